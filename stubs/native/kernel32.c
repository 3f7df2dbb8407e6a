/* Stand-in for the Windows kernel32.dll entry points that the programs declare (not the real DLL).
   GetCurrentProcess gives the Windows pseudo handle; GetDiskFreeSpaceExA reads the real free space of
   the volume holding the path (backslashes read as '/', the current folder's volume when the path
   does not exist here). Every call appends one line to the file named by PB_STUB_LOG (stublog.h). */
#include <stdint.h>
#include <string.h>
#include <sys/statvfs.h>
#include "stublog.h"

void *GetCurrentProcess(void)
{
    stub_log("kernel32 GetCurrentProcess -> -1");
    return (void *)(intptr_t)-1;
}

int GetDiskFreeSpaceExA(const char *dir, uint64_t *freeToCaller, uint64_t *total, uint64_t *totalFree)
{
    char path[4096] = ".";
    struct statvfs s;
    if (dir) {
        strncpy(path, dir, sizeof path - 1);
        for (char *p = path; *p; p++)
            if (*p == '\\')
                *p = '/';
    }
    if (statvfs(path, &s) != 0 && statvfs(".", &s) != 0) {
        stub_log("kernel32 GetDiskFreeSpaceExA dir=%s -> 0", dir ? dir : "(null)");
        return 0;
    }
    if (freeToCaller)
        *freeToCaller = (uint64_t)s.f_bavail * s.f_frsize;
    if (total)
        *total = (uint64_t)s.f_blocks * s.f_frsize;
    if (totalFree)
        *totalFree = (uint64_t)s.f_bfree * s.f_frsize;
    stub_log("kernel32 GetDiskFreeSpaceExA dir=%s free=%llu", dir ? dir : "(null)",
             (unsigned long long)s.f_bavail * s.f_frsize);
    return 1;
}

/* Clock and time zone changes (021's TimeZoneInfo): recorded, never done on this machine. */
typedef struct { unsigned short year, month, dayOfWeek, day, hour, minute, second, ms; } SYSTEMTIME;

int SetSystemTime(const SYSTEMTIME *t)
{
    stub_log("kernel32 SetSystemTime %04u-%02u-%02u %02u:%02u:%02u UTC (not done)", t->year, t->month, t->day,
             t->hour, t->minute, t->second);
    return 1;
}

int SetTimeZoneInformation(const int *tzi)
{
    char name[33] = "";
    const unsigned short *w = (const unsigned short *)(tzi + 1); /* StandardName, UTF-16, after Bias */
    for (int i = 0; i < 32 && w[i]; i++)
        name[i] = w[i] < 128 ? (char)w[i] : '?';
    stub_log("kernel32 SetTimeZoneInformation bias=%d name=%s (not done)", tzi[0], name);
    return 1;
}
