/* Stand-in for poseidon.exe, the script editor, which is not part of this code. A native program,
 * so that Process.GetProcessesByName("poseidon") finds it: it appends the arguments it was started
 * with to poseidon.log beside itself, then stays running, as the editor window would, until ended. */
#include <limits.h>
#include <stdio.h>
#include <string.h>
#include <unistd.h>

int main(int argc, char **argv)
{
    char path[PATH_MAX];
    ssize_t n = readlink("/proc/self/exe", path, sizeof path - 16);
    FILE *log;
    int i;

    if (n < 0) return 1;
    path[n] = '\0';
    strcpy(strrchr(path, '/') + 1, "poseidon.log");
    log = fopen(path, "a");
    if (!log) return 1;
    fputs("started", log);
    for (i = 1; i < argc; i++) fprintf(log, " %s", argv[i]);
    fputc('\n', log);
    fclose(log);
    for (;;) pause();
}
