/* Stand-in for the Windows gdi32.dll entry point DeleteObject that the programs declare (not the real
   DLL; Mono's own System.Drawing does not go through it). GDI handles do not exist here, so the call
   is recorded and reported as done. Every call appends one line to the file named by PB_STUB_LOG. */
#include "stublog.h"

int DeleteObject(void *object)
{
    stub_log("gdi32 DeleteObject object=%p", object);
    return 1;
}
