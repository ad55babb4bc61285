/* Stand-in for the Windows kernel32.dll calls that the managed code makes (Mono maps
 * kernel32.dll to libkernel32.so): SetDllDirectory and LoadLibrary, so that clsBMD2's loader runs.
 * The native libraries themselves are found by Mono next to the assembly that loads them. */
#include <dlfcn.h>
#include <stdio.h>
#include <string.h>
#include <sys/stat.h>

static char dll_directory[4096];

/* Keeps the folder; succeeds when it exists, as the Windows call does. */
int SetDllDirectory(const char *path)
{
    struct stat st;
    if (path == NULL) { dll_directory[0] = 0; return 1; }
    if (stat(path, &st) != 0 || !S_ISDIR(st.st_mode)) return 0;
    snprintf(dll_directory, sizeof dll_directory, "%s", path);
    return 1;
}
int SetDllDirectoryW(const char *path) { return SetDllDirectory(path); }
int SetDllDirectoryA(const char *path) { return SetDllDirectory(path); }

/* Loads a library by name, looking first in the folder that SetDllDirectory gave. */
void *LoadLibrary(const char *name)
{
    char full[8192];
    void *h = NULL;
    if (name == NULL) return NULL;
    if (dll_directory[0] && strchr(name, '/') == NULL) {
        snprintf(full, sizeof full, "%s/%s", dll_directory, name);
        h = dlopen(full, RTLD_NOW);
    }
    if (h == NULL) h = dlopen(name, RTLD_NOW);
    return h;
}
void *LoadLibraryA(const char *name) { return LoadLibrary(name); }
void *LoadLibraryW(const char *name) { return LoadLibrary(name); }
