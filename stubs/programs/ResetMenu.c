/* Stand-in for ResetMenu.exe, which restarts the menu shell after a reset: it records its start in
   $PB_STUB_LOG, waits (up to 30 s) until no process runs DalneLio.exe any more, then starts
   "mono DalneLio.exe Reset" from its own folder; "Reset" skips the autostart. */
#include <dirent.h>
#include <fcntl.h>
#include <libgen.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include "../native/stublog.h"

static int menu_running(void)
{
    DIR *d = opendir("/proc");
    struct dirent *e;
    int found = 0;
    while (d && !found && (e = readdir(d))) {
        char path[64], cmd[4096];
        if (atoi(e->d_name) <= 0)
            continue;
        snprintf(path, sizeof path, "/proc/%s/cmdline", e->d_name);
        int f = open(path, O_RDONLY);
        ssize_t n = f >= 0 ? read(f, cmd, sizeof cmd - 1) : 0;
        if (f >= 0)
            close(f);
        for (ssize_t i = 0; i < n; i++)
            if (!cmd[i])
                cmd[i] = ' ';
        cmd[n > 0 ? n : 0] = 0;
        found = strstr(cmd, "DalneLio.exe") != NULL;
    }
    if (d)
        closedir(d);
    return found;
}

int main(void)
{
    char self[4096];
    ssize_t n = readlink("/proc/self/exe", self, sizeof self - 1);
    self[n > 0 ? n : 0] = 0;
    stub_log("ResetMenu started");
    for (int i = 0; i < 300 && menu_running(); i++)
        usleep(100000);
    if (chdir(dirname(self)) != 0)
        return 1;
    execlp("mono", "mono", "DalneLio.exe", "Reset", (char *)NULL);
    return 1;
}
