/* Stand-in for the shell's "open this address in the browser" that Process.Start(url) asks
 * for: Mono 6.8's ShellExecute gives up before it reaches xdg-open (a known Mono fault, mended
 * in later Mono). It first tries to run the address itself as a program, so this LD_PRELOAD
 * shim lets that try find a "program" whose path holds http:// or https:// and execs
 * xdg-open with the address instead. Every other call goes to libc unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <string.h>
#include <sys/stat.h>
#include <unistd.h>

static const char *address(const char *path)
{
    const char *found = path ? strstr(path, "http://") : NULL;
    return found ? found : (path ? strstr(path, "https://") : NULL);
}

int access(const char *path, int mode)
{
    static int (*real_access)(const char *, int);
    if (address(path))
        return 0;
    if (!real_access)
        real_access = (int (*)(const char *, int))dlsym(RTLD_NEXT, "access");
    return real_access(path, mode);
}

/* The "program" is a regular executable file: the shell's. */
int stat(const char *path, struct stat *buf)
{
    static int (*real_stat)(const char *, struct stat *);
    if (!real_stat)
        real_stat = (int (*)(const char *, struct stat *))dlsym(RTLD_NEXT, "stat");
    return real_stat(address(path) ? "/bin/sh" : path, buf);
}

int execve(const char *path, char *const argv[], char *const envp[])
{
    static int (*real_execve)(const char *, char *const[], char *const[]);
    if (!real_execve)
        real_execve = (int (*)(const char *, char *const[], char *const[]))dlsym(RTLD_NEXT, "execve");
    if (address(path)) {
        char *open_argv[] = { "xdg-open", (char *)address(path), NULL };
        environ = (char **)envp;
        return execvp("xdg-open", open_argv);
    }
    return real_execve(path, argv, envp);
}
