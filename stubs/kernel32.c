/* Stand-in for the two kernel32 calls the program declares (LoadLibraryA, FreeLibrary), which
 * Mono looks for as libkernel32.so in the program's folder. Handles are small numbers that are
 * never 0 or 1: 0 means failure, and 1 is what a successful FreeLibrary returns, which the
 * callers' "hLib = FreeLibrary(hLib)" loops then hand back in to end on their second call. */
#include <dlfcn.h>

#define MAX_HANDLES 64
#define FIRST_HANDLE 2

static void *loaded[MAX_HANDLES];

int LoadLibraryA(const char *path)
{
    int i;
    for (i = 0; i < MAX_HANDLES; i++) {
        if (!loaded[i]) {
            loaded[i] = dlopen(path, RTLD_NOW);
            return loaded[i] ? i + FIRST_HANDLE : 0;
        }
    }
    return 0;
}

int FreeLibrary(int handle)
{
    int i = handle - FIRST_HANDLE;
    if (i < 0 || i >= MAX_HANDLES || !loaded[i])
        return 0;
    dlclose(loaded[i]);
    loaded[i] = 0;
    return 1;
}
