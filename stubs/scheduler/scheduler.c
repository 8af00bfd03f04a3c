/*
 * STAND-IN: the "scheduler" program that RsInteropClassifier.StartScheduler starts from the log
 * folder, where it is installed as scheduler.exe (arguments "<confirm>;<owner window>"), and that
 * the classifier service stops. The real scheduler runs the classifier's timed jobs; this one
 * only runs until it is told to stop.
 * It is a launcher and a worker process, both named "scheduler" (IsSchedulerRunning counts them).
 * The worker writes its arguments to scheduler.run beside the program and ends when a file
 * scheduler.stop appears there (the classifier service stand-in writes it on "stopscheduler");
 * both files are removed when it ends.
 */
#include <limits.h>
#include <stdio.h>
#include <string.h>
#include <sys/wait.h>
#include <unistd.h>

int main(int argc, char **argv)
{
    char dir[PATH_MAX], run[PATH_MAX + 16], stop[PATH_MAX + 16];
    ssize_t n = readlink("/proc/self/exe", dir, sizeof dir - 1);
    pid_t worker;
    FILE *f;
    if (n <= 0) return 1;
    dir[n] = 0;
    *strrchr(dir, '/') = 0;
    snprintf(run, sizeof run, "%s/scheduler.run", dir);
    snprintf(stop, sizeof stop, "%s/scheduler.stop", dir);
    worker = fork();
    if (worker < 0) return 1;
    if (worker > 0) {
        waitpid(worker, NULL, 0);
        return 0;
    }
    if ((f = fopen(run, "w")) != NULL) {
        fprintf(f, "%s\n", argc > 1 ? argv[1] : "");
        fclose(f);
    }
    while (access(stop, F_OK) != 0) usleep(100000);
    unlink(stop);
    unlink(run);
    return 0;
}
