/* Stand-in for "PB VNC Server.exe", the VNC server 021 starts beside itself (no VNC service here):
   it records each start with its arguments in $PB_STUB_LOG and runs until it is ended. Started with
   "close", it ends the running server instead (as 021 asks before a restart) and exits. */
#include <dirent.h>
#include <signal.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include "../native/stublog.h"

int main(int argc, char **argv)
{
    stub_log("PB VNC Server started %s", argc > 1 ? argv[1] : "");
    if (argc > 1 && !strcmp(argv[1], "close")) {
        char self[4096], link[64], path[4096];
        ssize_t n = readlink("/proc/self/exe", self, sizeof self - 1);
        self[n > 0 ? n : 0] = 0;
        DIR *d = opendir("/proc");
        struct dirent *e;
        while (d && (e = readdir(d))) {
            int pid = atoi(e->d_name);
            if (pid <= 0 || pid == getpid())
                continue;
            snprintf(link, sizeof link, "/proc/%d/exe", pid);
            n = readlink(link, path, sizeof path - 1);
            if (n > 0 && (path[n] = 0, !strcmp(path, self)))
                kill(pid, SIGTERM);
        }
        if (d)
            closedir(d);
        return 0;
    }
    for (;;)
        pause();
}
