/* Stands in for the EE desktop shell's native executable, FE7Shell: it starts the example shell
   (FE7Shell.exe beside it) under Mono with its own arguments and waits for it. So the process that 022
   finds by the name FE7Shell, and starts again from its image path after an update, is this one; the shell
   itself runs in the plain Mono runtime, which also starts the managed programs the plug-in launches.
   022 asks it to close with Process.CloseMainWindow, which Mono sends as SIGTERM: it passes that on to the
   shell, which closes its window as its user would, and ends when the shell has ended. */
#include <errno.h>
#include <libgen.h>
#include <limits.h>
#include <signal.h>
#include <stdio.h>
#include <stdlib.h>
#include <sys/wait.h>
#include <unistd.h>

static pid_t child;

static void pass_on(int sig) { kill(child, sig); }

int main(int argc, char **argv)
{
    char self[PATH_MAX], exe[PATH_MAX];
    ssize_t n = readlink("/proc/self/exe", self, sizeof self - 1);
    if (n < 0) { perror("FE7Shell"); return 1; }
    self[n] = 0;
    snprintf(exe, sizeof exe, "%s/FE7Shell.exe", dirname(self));

    char **args = calloc(argc + 2, sizeof *args);
    args[0] = "mono";
    args[1] = exe;
    for (int i = 1; i < argc; i++) args[i + 1] = argv[i];

    child = fork();
    if (child == 0) { execvp("mono", args); perror("mono"); _exit(127); }
    if (child < 0) { perror("FE7Shell"); return 1; }
    signal(SIGTERM, pass_on);
    int status;
    while (waitpid(child, &status, 0) < 0)
        if (errno != EINTR) { perror("FE7Shell"); return 1; }
    return WIFEXITED(status) ? WEXITSTATUS(status) : 1;
}
