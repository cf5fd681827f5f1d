/*
 * Under Mono a program started by another one (Shell "<folder>\<Program>.exe") runs on the starting
 * program's runtime copy, so it bears the starter's name, and its folder is read from the path with
 * the backslash, so it finds neither its libraries nor its files. Preloaded (LD_PRELOAD) into the
 * programs, this runs such a start on the runtime copy named after the program, beside it, with the
 * path written with slashes. A shell in between waits for it, so the starter does not take it for its
 * own child (Mono names a child after the starter's runtime).
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <limits.h>
#include <stdio.h>
#include <string.h>
#include <unistd.h>

int execve(const char *path, char *const argv[], char *const envp[])
{
    int (*real)(const char *, char *const[], char *const[]) = (int (*)(const char *, char *const[], char *const[]))dlsym(RTLD_NEXT, "execve");
    char self[PATH_MAX], exe[PATH_MAX], named[PATH_MAX];
    ssize_t n = readlink("/proc/self/exe", self, sizeof self - 1);
    if (n <= 0 || !argv[0] || !argv[1])
        return real(path, argv, envp);
    self[n] = 0;
    size_t len = strlen(argv[1]);
    if (strcmp(path, self) != 0 || len <= 4 || len >= PATH_MAX || strcmp(argv[1] + len - 4, ".exe") != 0)
        return real(path, argv, envp);
    strcpy(exe, argv[1]);
    for (char *c = exe; *c; c++)
        if (*c == '\\') *c = '/';
    snprintf(named, sizeof named, "%.*s", (int)(len - 4), exe);
    if (access(named, X_OK) != 0)
        return real(path, argv, envp);

    size_t argc = 0;
    while (argv[argc]) argc++;
    char *args[argc + 5];
    args[0] = "sh";
    args[1] = "-c";
    args[2] = "\"$@\"; exit $?";
    args[3] = "sh";
    args[4] = named;
    args[5] = exe;
    memcpy(args + 6, argv + 2, (argc - 1) * sizeof *args);
    return real("/bin/sh", args, envp);
}
