/* Stand-in for the Windows advapi32.dll token entry points that the programs declare (not the real
   DLL). One process token; LookupPrivilegeValueA gives each privilege name its own LUID, and
   AdjustTokenPrivileges keeps the attributes set per LUID and returns the previous ones. Nothing on
   this machine changes. Every call appends one line to the file named by PB_STUB_LOG (stublog.h). */
#include <stdint.h>
#include <string.h>
#include "stublog.h"

#define TOKEN ((void *)(intptr_t)0x7001)
#define MAXPRIV 32

typedef struct { int32_t low, high; } LUID;
typedef struct { int32_t count; LUID luid; int32_t attributes; } TOKEN_PRIVILEGES; /* one entry */

static char names[MAXPRIV][64];
static int32_t attributes[MAXPRIV];
static int npriv;

int OpenProcessToken(void *process, int access, void **token)
{
    if (token)
        *token = TOKEN;
    stub_log("advapi32 OpenProcessToken process=%p access=0x%x -> %p", process, access, TOKEN);
    return 1;
}

int LookupPrivilegeValueA(const char *system, const char *name, LUID *luid)
{
    int i = 0;
    while (i < npriv && strcmp(names[i], name ? name : ""))
        i++;
    if (i == npriv && npriv < MAXPRIV)
        strncpy(names[npriv++], name ? name : "", sizeof names[0] - 1);
    if (luid) {
        luid->low = i + 1;
        luid->high = 0;
    }
    stub_log("advapi32 LookupPrivilegeValueA system=%s name=%s -> luid=%d", system ? system : "(null)",
             name ? name : "(null)", i + 1);
    return i < MAXPRIV;
}

int AdjustTokenPrivileges(void *token, int disableAll, TOKEN_PRIVILEGES *state, int length,
                          TOKEN_PRIVILEGES *previous, int *returnLength)
{
    int i = state ? state->luid.low - 1 : -1;
    int ok = i >= 0 && i < npriv;
    if (ok && previous && length >= (int)sizeof *previous) {
        previous->count = 1;
        previous->luid = state->luid;
        previous->attributes = attributes[i];
    }
    if (ok)
        attributes[i] = disableAll ? 0 : state->attributes;
    if (returnLength)
        *returnLength = sizeof(TOKEN_PRIVILEGES);
    stub_log("advapi32 AdjustTokenPrivileges token=%p disableAll=%d privilege=%s attributes=0x%x -> %d", token,
             disableAll, ok ? names[i] : "?", ok ? attributes[i] : 0, ok);
    return ok;
}
