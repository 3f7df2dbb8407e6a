/* Stand-in for the Windows dxva2.dll monitor configuration (DDC/CI) entry points that the programs
   declare (not the real DLL). One physical monitor; each VCP code keeps the value that SetVCPFeature
   gave it (50 of 100 until then), so a later GetVCPFeatureAndVCPFeatureReply returns it. Nothing on
   this machine changes. Every call appends one line to the file named by PB_STUB_LOG (stublog.h). */
#include <stdint.h>
#include <string.h>
#include "stublog.h"

#define MONITOR ((void *)0x30001)
static const char capabilities[] = "(prot(monitor)type(lcd)model(stand-in)vcp(10 12 60 D6))";
static const char description[] = "Generic PnP Monitor";
static unsigned values[256] = { [0 ... 255] = 50 }; /* until SetVCPFeature */

typedef struct { void *handle; char description[128]; } PHYSICAL_MONITOR;

int GetNumberOfPhysicalMonitorsFromHMONITOR(void *hmonitor, unsigned *count)
{
    if (count)
        *count = 1;
    stub_log("dxva2 GetNumberOfPhysicalMonitorsFromHMONITOR hmonitor=%p -> 1", hmonitor);
    return 1;
}

int GetPhysicalMonitorsFromHMONITOR(void *hmonitor, unsigned size, PHYSICAL_MONITOR *monitors)
{
    if (size >= 1 && monitors) {
        memset(&monitors[0], 0, sizeof monitors[0]);
        monitors[0].handle = MONITOR;
        strcpy(monitors[0].description, description);
    }
    stub_log("dxva2 GetPhysicalMonitorsFromHMONITOR hmonitor=%p size=%u", hmonitor, size);
    return size >= 1;
}

int DestroyPhysicalMonitors(unsigned size, PHYSICAL_MONITOR *monitors)
{
    stub_log("dxva2 DestroyPhysicalMonitors size=%u", size);
    return 1;
}

int GetCapabilitiesStringLength(void *monitor, unsigned *length)
{
    if (length)
        *length = sizeof capabilities;
    stub_log("dxva2 GetCapabilitiesStringLength monitor=%p -> %u", monitor, (unsigned)sizeof capabilities);
    return 1;
}

int CapabilitiesRequestAndCapabilitiesReply(void *monitor, char *reply, unsigned length)
{
    int ok = reply && length >= sizeof capabilities;
    if (ok)
        memcpy(reply, capabilities, sizeof capabilities);
    stub_log("dxva2 CapabilitiesRequestAndCapabilitiesReply monitor=%p length=%u -> %d", monitor, length, ok);
    return ok;
}

int GetVCPFeatureAndVCPFeatureReply(void *monitor, unsigned char code, int *type, unsigned *current, unsigned *maximum)
{
    if (type)
        *type = 1; /* MC_SET_PARAMETER */
    if (current)
        *current = values[code];
    if (maximum)
        *maximum = 100;
    stub_log("dxva2 GetVCPFeatureAndVCPFeatureReply monitor=%p code=0x%02x -> %u", monitor, code, values[code]);
    return 1;
}

int SetVCPFeature(void *monitor, unsigned char code, unsigned value)
{
    values[code] = value;
    stub_log("dxva2 SetVCPFeature monitor=%p code=0x%02x value=%u", monitor, code, value);
    return 1;
}
