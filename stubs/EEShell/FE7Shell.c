/* Stands in for the EE desktop shell's native executable, FE7Shell: it starts the example shell
   (FE7Shell.exe beside it) under Mono with its own arguments and waits for it. So the process that 022
   finds by the name FE7Shell, and starts again from its image path after an update, is this one; the shell
   itself runs in the plain Mono runtime, which also starts the managed programs the plug-in launches. */
#include <libgen.h>
#include <limits.h>
#include <stdio.h>
#include <stdlib.h>
#include <sys/wait.h>
#include <unistd.h>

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

    pid_t child = fork();
    if (child == 0) { execvp("mono", args); perror("mono"); _exit(127); }
    if (child < 0) { perror("FE7Shell"); return 1; }
    int status;
    if (waitpid(child, &status, 0) < 0) { perror("FE7Shell"); return 1; }
    return WIFEXITED(status) ? WEXITSTATUS(status) : 1;
}
