/* Stand-in for the two functions of the Windows shell (shell32.dll) that xlsDiff2010 declares,
 * for Mono on Linux, which maps "Shell32" and "shell32.dll" to this library (xlsDiff2010's
 * App.config). */
#include <stdio.h>
#include <stdlib.h>
#include <sys/stat.h>

#define MAX_PATH 260

/* Fills path with this machine's desktop folder, $HOME/Desktop, made when missing; the folder
 * number is not looked at. */
int SHGetSpecialFolderPathA(int hwnd, char *path, int folder, int create)
{
    const char *home = getenv("HOME");
    if (home == NULL || snprintf(path, MAX_PATH, "%s/Desktop", home) >= MAX_PATH)
        return 0;
    mkdir(path, 0755);
    return 1;
}

/* There is no shell to open a file with: prints the operation and the file on standard output
 * and reports success (a value over 32). */
int ShellExecuteA(int hwnd, const char *operation, const char *file, const char *parameters,
                  const char *directory, int show)
{
    printf("%s %s\n", operation, file);
    fflush(stdout);
    return 42;
}
