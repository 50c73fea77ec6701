/* Stand-in for Windows' file-name rules in native code (loaded with LD_PRELOAD).
 * Mono's MONO_IOMAP maps "\" and letter case for managed file calls only; libgdiplus opens the
 * files of Image.FromFile, New Bitmap(path) and Image.Save itself with fopen. This library makes
 * fopen take a path with backslashes as Windows does: "\" is a folder separator and each name
 * matches without regard to case. Paths without a backslash pass through unchanged.
 * It also lets a pseudo-terminal stand in for a COM port (a device): Mono's SerialPort.Open sets
 * the DTR and RTS lines, which a terminal with no modem lines refuses; there those calls succeed
 * with no line set, as on a cable that carries none. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <sys/ioctl.h>
#include <unistd.h>
#include "winpath.h"

static FILE *open_with(const char *name, const char *path, const char *mode)
{
    FILE *(*real)(const char *, const char *) = (FILE *(*)(const char *, const char *))dlsym(RTLD_NEXT, name);
    if (path && strchr(path, '\\')) {
        char mapped[4096];
        win_path(path, mapped, sizeof mapped);
        return real(mapped, mode);
    }
    return real(path, mode);
}

FILE *fopen(const char *path, const char *mode) { return open_with("fopen", path, mode); }
FILE *fopen64(const char *path, const char *mode) { return open_with("fopen64", path, mode); }

/* A program started by a path such as StartupPath & "\vpWizard.exe" is run by the runtime with
 * that path, from which it takes its folder (for its DLLs and .config): each argument that names
 * an existing file by a path with backslashes is given mapped. */
int execve(const char *path, char *const argv[], char *const envp[])
{
    int (*real)(const char *, char *const[], char *const[]) = (int (*)(const char *, char *const[], char *const[]))dlsym(RTLD_NEXT, "execve");
    size_t n = 0;
    while (argv[n]) n++;
    char *args[n + 1];
    struct stat st;
    for (size_t i = 0; i <= n; i++) {
        args[i] = argv[i];
        if (i < n && strchr(argv[i], '\\')) {
            char *mapped = malloc(4096);
            win_path(argv[i], mapped, 4096);
            if (stat(mapped, &st) == 0) args[i] = mapped;
        }
    }
    return real(path, args, envp);
}

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, ...);
    if (!real) real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    int result = real(fd, request, arg);
    if (result == -1 && errno == ENOTTY && (request == TIOCMGET || request == TIOCMSET) && isatty(fd)) {
        if (request == TIOCMGET) *(int *)arg = 0;
        return 0;
    }
    return result;
}
