/* Stand-in for the controller maker's serial driver library (the Lib of ClsDriverVxm), a Windows
 * DLL that is not to be had here, together with a plain stand-in for the controller on the port,
 * a device this machine does not have. Only the functions the program calls. It keeps in memory
 * the port, online or offline, the stored program, the four motors' positions in steps and the
 * escape flag. The motors move at once and have no limit switches. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define MOTORS 4
#define MAX_MOVES 256

/* A ByVal Decimal arrives as this 16-byte struct. */
typedef struct {
    unsigned short reserved;
    unsigned char scale;
    unsigned char sign;
    unsigned int hi32;
    unsigned long long lo64;
} Decimal;

static int port_open, port_number, port_baud, online, escaped, program_number;
static long positions[MOTORS];
static struct { int motor; long steps; } program[MAX_MOVES];
static int program_length;

int OpenPort(int ComPortNumber, int ComPortBaudRate)
{
    port_number = ComPortNumber;
    port_baud = ComPortBaudRate;
    port_open = 1;
    return 1;
}

int IsPortOpen(void)
{
    return port_open;
}

int ClosePort(void)
{
    port_open = 0;
    online = 0;
    return 1;
}

int Online(void)
{
    online = port_open;
    return online;
}

int Offline(void)
{
    online = 0;
    return 1;
}

char *VerifyControlStatus(void)
{
    return strdup(!port_open ? "Closed" : online ? "Online" : "Offline");
}

/* One command as the controller reads it: PM-n selects program n and clears it, ImMx is stored
 * in the program; every other command changes nothing. */
static void read_command(const char *command)
{
    int motor, used = 0;
    long steps;
    if (sscanf(command, "PM-%d%n", &program_number, &used) == 1 && command[used] == 0)
        program_length = 0;
    else if (sscanf(command, "I%1dM%ld%n", &motor, &steps, &used) == 2 && command[used] == 0
             && motor >= 1 && motor <= MOTORS && program_length < MAX_MOVES) {
        program[program_length].motor = motor;
        program[program_length].steps = steps;
        program_length++;
    }
}

/* Commands are separated by commas; CR, LF, tabs and spaces are ignored. */
int SendToPort(const char *CommandOut)
{
    char command[64];
    size_t n = 0;
    const char *p;
    if (!port_open)
        return 0;
    for (p = CommandOut ? CommandOut : ""; ; p++) {
        if (*p == ',' || *p == 0) {
            command[n] = 0;
            read_command(command);
            n = 0;
            if (*p == 0)
                break;
        } else if (!strchr(" \t\r\n", *p) && n < sizeof command - 1) {
            command[n++] = *p;
        }
    }
    return 1;
}

int RunProgramAndWaitForFinish(Decimal TimeOutTime)
{
    int i;
    (void)TimeOutTime;
    if (!port_open || !online)
        return 0;
    for (i = 0; i < program_length; i++)
        positions[program[i].motor - 1] += program[i].steps;
    return 1;
}

char *GetMotorPosition(int MotorNumber)
{
    char text[32] = "";
    if (MotorNumber >= 1 && MotorNumber <= MOTORS) {
        long position = positions[MotorNumber - 1];
        snprintf(text, sizeof text, "%c%07ld", position < 0 ? '-' : '+', labs(position));
    }
    return strdup(text);
}

int FunctionEscapeTrue(void)
{
    escaped = 1;
    return 1;
}

int FunctionEscapeFalse(void)
{
    escaped = 0;
    return 1;
}

int AreAllFunctionsEnabled(void)
{
    return !escaped;
}
