/* Stand-in for the controller maker's command formatting library (the Lib of ClsVxmCommands),
 * a Windows DLL that is not to be had here: FormatCommands only, the one function the program
 * calls. It lays a command string out one command per line for reading. */
#include <ctype.h>
#include <stdlib.h>
#include <string.h>

static int is_blank(char c)
{
    return c == ' ' || c == '\t' || c == '\r' || c == '\n';
}

/* The text is split after each comma; each piece is trimmed of blanks, empty pieces are dropped
 * and each line ends in a CR. With AutoComment 1 a numbered line ("10 I1M400,") gets a ';' before
 * the text after its number, unless that text already starts a comment with ' or ;.
 * The result is malloc'd: the caller's runtime frees it. */
char *FormatCommands(const char *CommandString, int AutoComment)
{
    const char *p = CommandString ? CommandString : "";
    char *out = malloc(2 * strlen(p) + 1), *o = out;

    while (*p) {
        const char *end = strchr(p, ',');
        const char *next = end ? end + 1 : p + strlen(p);
        const char *a = p, *b = next, *text;
        while (a < b && is_blank(*a)) a++;
        while (b > a && is_blank(b[-1])) b--;
        p = next;
        if (a == b)
            continue;
        for (text = a; text < b && isdigit((unsigned char)*text); text++);
        if (AutoComment == 1 && text > a && text < b && *text == ' ') {
            while (text < b && *text == ' ') text++;
            memcpy(o, a, text - a);
            o += text - a;
            if (text < b && *text != '\'' && *text != ';')
                *o++ = ';';
            a = text;
        }
        memcpy(o, a, b - a);
        o += b - a;
        *o++ = '\r';
    }
    *o = 0;
    return out;
}
