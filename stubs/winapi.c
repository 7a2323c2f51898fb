/*
 * Stand-in for the Windows DLLs that src/modImport.vb declares (comctl32.dll, kernel32.dll,
 * user32.dll, shell32.dll). They do not exist under Mono on Linux, so src/App.config maps their
 * names to this library, which the build compiles with the machine's C compiler. Each function
 * does the same work on Linux.
 */
#define _GNU_SOURCE
#include <spawn.h>
#include <stdio.h>
#include <unistd.h>
#include <sys/wait.h>

extern char **environ;

/* The common controls need no set-up here. */
void InitCommonControls(void)
{
}

/* Non-zero while a tracer (a debugger) is attached to this process. */
int IsDebuggerPresent(void)
{
    char line[256];
    int tracer = 0;
    FILE *status = fopen("/proc/self/status", "r");

    if (status == NULL)
        return 0;
    while (fgets(line, sizeof line, status) != NULL)
        if (sscanf(line, "TracerPid: %d", &tracer) == 1)
            break;
    fclose(status);
    return tracer != 0;
}

/* The cursor is shown while the display counter is 0 or more; returns the new counter. */
static int display_count = 0;

int ShowCursor(int show)
{
    return show ? ++display_count : --display_count;
}

void OutputDebugStringA(const char *text)
{
    if (text != NULL) {
        fputs(text, stderr);
        fflush(stderr);
    }
}

/*
 * Hands the file or address to the desktop's opener (xdg-open) in the given directory, without
 * waiting for the program it opens. Returns more than 32 if the opener started, else 2.
 */
int ShellExecuteA(int hwnd, const char *operation, const char *file, const char *parameters,
                  const char *directory, int show)
{
    char *argv[] = { "xdg-open", (char *)file, NULL };
    int status;
    pid_t opener;
    pid_t child = fork();

    if (child == 0) {
        /* The opener runs in a grandchild, so it is not left behind as this process's zombie. */
        if (directory != NULL && *directory != '\0' && chdir(directory) != 0)
            _exit(1);
        _exit(posix_spawnp(&opener, "xdg-open", NULL, NULL, argv, environ) == 0 ? 0 : 1);
    }
    if (child < 0 || waitpid(child, &status, 0) < 0)
        return 2;
    return WIFEXITED(status) && WEXITSTATUS(status) == 0 ? 42 : 2;
}
