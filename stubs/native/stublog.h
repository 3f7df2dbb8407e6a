/* Stand-in helper shared by the C stand-ins in stubs/native (not the real Windows or device DLLs):
   appends one line per call to the file that the environment variable PB_STUB_LOG names. */
#ifndef STUBLOG_H
#define STUBLOG_H
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>

static void stub_log(const char *fmt, ...)
{
    const char *path = getenv("PB_STUB_LOG");
    if (!path || !*path)
        return;
    FILE *f = fopen(path, "a");
    if (!f)
        return;
    va_list ap;
    va_start(ap, fmt);
    vfprintf(f, fmt, ap);
    va_end(ap);
    fputc('\n', f);
    fclose(f);
}
#endif
