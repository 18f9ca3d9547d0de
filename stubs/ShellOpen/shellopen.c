/* Stand-in for the desktop's document association under Mono (see README.md). Mono 6.8's
   Process.Start(document) first tries to run the document itself and, when that fails, gives up
   instead of handing it to xdg-open ("Access denied"). Preloaded (LD_PRELOAD), this library lets a
   PDF pass Mono's check that the file can be run and, where Mono then runs it, opens it with
   xdg-open instead; every other file and program is left alone.
   Build: gcc -shared -fPIC -o libshellopen.so shellopen.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <string.h>
#include <strings.h>
#include <unistd.h>

extern char **environ;

static int is_pdf(const char *path)
{
    size_t length = path ? strlen(path) : 0;
    return length > 4 && strcasecmp(path + length - 4, ".pdf") == 0;
}

int access(const char *path, int mode)
{
    int (*real_access)(const char *, int) = (int (*)(const char *, int))dlsym(RTLD_NEXT, "access");
    /* A PDF that can be read can be "run": it is opened, see execve. */
    if (mode == X_OK && is_pdf(path))
        return real_access(path, R_OK);
    return real_access(path, mode);
}

int execve(const char *path, char *const argv[], char *const envp[])
{
    int (*real_execve)(const char *, char *const[], char *const[]) =
        (int (*)(const char *, char *const[], char *const[]))dlsym(RTLD_NEXT, "execve");
    if (is_pdf(path)) {
        char *const open_argv[] = {"xdg-open", (char *)path, NULL};
        environ = (char **)envp;
        return execvp("xdg-open", open_argv);
    }
    return real_execve(path, argv, envp);
}
