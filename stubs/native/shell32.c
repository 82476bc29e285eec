/*
 * shell32.c - stand-in for ShellExecuteA of the Windows shell32.dll, for running the
 * browser (003_ByomeiKunEx) under Mono on Linux. It replaces the declaration
 *   Declare Function shellExecute Lib "shell32.dll" Alias "ShellExecuteA" (...)
 * of mdlCommon.vb. Built into libshell32.so by native.targets; Mono finds it beside the exe.
 *
 * It starts lpFile with lpParameters (split like a Windows command line) in lpDirectory:
 * a .exe runs under the same mono that runs the caller, any other file or URL is handed to
 * xdg-open. It returns a value above 32 on success, as ShellExecute does, else 2 (file not
 * found) or 31 (no program for the file).
 */
#define _GNU_SOURCE
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <fcntl.h>
#include <unistd.h>
#include <sys/types.h>
#include <sys/wait.h>

/* Splits a Windows command line: blanks separate, double quotes group. */
static int split_args(const char *s, char **argv, int max, char *buf)
{
    int n = 0, quoted = 0, inarg = 0;
    char *p = buf;

    for (; s && *s; s++) {
        if (*s == '"') {
            quoted = !quoted;
            if (!inarg && n < max) { argv[n++] = p; inarg = 1; }
        } else if ((*s == ' ' || *s == '\t') && !quoted) {
            if (inarg) { *p++ = '\0'; inarg = 0; }
        } else {
            if (!inarg && n < max) { argv[n++] = p; inarg = 1; }
            *p++ = *s;
        }
    }
    if (inarg) *p = '\0';
    return n;
}

static int on_path(const char *name, char *out, size_t size)
{
    const char *path = getenv("PATH");
    char dir[4096];

    while (path && *path) {
        size_t len = strcspn(path, ":");
        if (len > 0 && len + strlen(name) + 2 < sizeof(dir)) {
            memcpy(dir, path, len);
            dir[len] = '\0';
            strcat(dir, "/");
            strcat(dir, name);
            if (access(dir, X_OK) == 0 && strlen(dir) < size) {
                strcpy(out, dir);
                return 1;
            }
        }
        path += len;
        if (*path == ':') path++;
    }
    return 0;
}

int ShellExecuteA(int hwnd, const char *lpOperation, const char *lpFile,
                  const char *lpParameters, const char *lpDirectory, int nShowCmd)
{
    char *argv[66];
    char prog[4096];
    char file[4096];
    char *buf, *c;
    size_t flen;
    int argc = 0;
    pid_t pid;

    (void)hwnd; (void)lpOperation; (void)nShowCmd;
    if (lpFile == NULL || *lpFile == '\0' || strlen(lpFile) >= sizeof(file))
        return 2;
    /* a backslash separates folders, as on Windows ("<exe folder>\fukuro-kun.exe") */
    for (strcpy(file, lpFile), c = file; *c; c++)
        if (*c == '\\') *c = '/';
    lpFile = file;

    flen = strlen(lpFile);
    if (flen > 4 && strcasecmp(lpFile + flen - 4, ".exe") == 0) {
        /* a .exe runs under mono: the caller's own runtime */
        ssize_t len;
        if (access(lpFile, F_OK) != 0)
            return 2;
        len = readlink("/proc/self/exe", prog, sizeof(prog) - 1);
        if (len <= 0)
            return 31;
        prog[len] = '\0';
    } else if (!on_path("xdg-open", prog, sizeof(prog))) {
        return 31;
    }

    buf = malloc(strlen(lpParameters ? lpParameters : "") + 2);
    if (buf == NULL)
        return 8;
    argv[argc++] = prog;
    argv[argc++] = (char *)lpFile;
    argc += split_args(lpParameters, argv + argc, 63, buf);
    argv[argc] = NULL;

    /* double fork: the program runs on its own (no shared terminal or pipes) and leaves no
       zombie behind */
    pid = fork();
    if (pid == 0) {
        setsid();
        if (fork() == 0) {
            int null = open("/dev/null", O_RDWR);
            dup2(null, 0); dup2(null, 1); dup2(null, 2);
            if (lpDirectory && *lpDirectory && chdir(lpDirectory) != 0)
                _exit(127);
            execv(prog, argv);
            _exit(127);
        }
        _exit(0);
    }
    free(buf);
    if (pid < 0)
        return 8;
    waitpid(pid, NULL, 0);
    return 42;
}
