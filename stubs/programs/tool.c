/* Stand-in for the media server's tools, help, Widget Designer and RAID utility, which 021 starts
   beside itself by their shortcut or program names (none of them exist here): it records its start
   with its first argument in $PB_STUB_LOG and exits. */
#include <string.h>
#include "../native/stublog.h"

int main(int argc, char **argv)
{
    const char *name = strrchr(argv[0], '/');
    stub_log("%s started %s", name ? name + 1 : argv[0], argc > 1 ? argv[1] : "");
    return 0;
}
