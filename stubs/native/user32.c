/* Stand-in for the Windows user32.dll entry points that the programs declare (not the real DLL).
   It keeps a small table of the shell windows Windows always has (desktop "Progman", taskbar
   "Shell_TrayWnd" with its "Button" child, the top-level start orb "Button") with their visibility,
   which ShowWindow and SetWindowPos change. ExitWindowsEx and SystemParametersInfoA (the desktop
   wallpaper) are recorded, never done.
   Every call appends one line to the file named by PB_STUB_LOG (stublog.h). */
#include <string.h>
#include <strings.h>
#include "stublog.h"

struct window { int hwnd; int parent; const char *cls; const char *title; int visible; };

static struct window windows[] = {
    { 0x10010, 0, "Progman", "Program Manager", 1 },
    { 0x10020, 0, "Shell_TrayWnd", "", 1 },
    { 0x10030, 0x10020, "Button", "Start", 1 },
    { 0x10040, 0, "Button", "Start", 1 },
};
#define NWINDOWS (int)(sizeof windows / sizeof windows[0])

static struct window *find(int hwnd)
{
    for (int i = 0; i < NWINDOWS; i++)
        if (windows[i].hwnd == hwnd)
            return &windows[i];
    return NULL;
}

static const char *name(int hwnd)
{
    struct window *w = find(hwnd);
    return w ? w->cls : "?";
}

/* Class names compare without case, as on Windows; a NULL class or title matches any. */
static int search(int parent, int after, const char *cls, const char *title)
{
    int i = 0;
    if (after)
        while (i < NWINDOWS && windows[i++].hwnd != after)
            ;
    for (; i < NWINDOWS; i++)
        if (windows[i].parent == parent && (!cls || !strcasecmp(cls, windows[i].cls)) &&
            (!title || !strcmp(title, windows[i].title)))
            return windows[i].hwnd;
    return 0;
}

int FindWindowA(const char *cls, const char *title)
{
    int h = search(0, 0, cls, title);
    stub_log("user32 FindWindowA class=%s title=%s -> 0x%x", cls ? cls : "(null)", title ? title : "(null)", h);
    return h;
}

int FindWindowExA(int parent, int after, const char *cls, const char *title)
{
    int h = search(parent, after, cls, title);
    stub_log("user32 FindWindowExA parent=0x%x after=0x%x class=%s title=%s -> 0x%x", parent, after,
             cls ? cls : "(null)", title ? title : "(null)", h);
    return h;
}

/* Returns whether the window was visible before; SW_HIDE (0) hides, any other command shows. */
int ShowWindow(int hwnd, int cmd)
{
    struct window *w = find(hwnd);
    int was = w ? w->visible : 0;
    if (w)
        w->visible = cmd != 0;
    stub_log("user32 ShowWindow hwnd=0x%x (%s) nCmdShow=%d visible=%d", hwnd, name(hwnd), cmd, w ? w->visible : -1);
    return was;
}

/* SWP_SHOWWINDOW (0x40) and SWP_HIDEWINDOW (0x80) change the visibility; position and size are only recorded. */
int SetWindowPos(int hwnd, int after, int x, int y, int cx, int cy, int flags)
{
    struct window *w = find(hwnd);
    if (w && (flags & 0x40))
        w->visible = 1;
    if (w && (flags & 0x80))
        w->visible = 0;
    stub_log("user32 SetWindowPos hwnd=0x%x (%s) after=0x%x x=%d y=%d cx=%d cy=%d flags=0x%x visible=%d", hwnd,
             name(hwnd), after, x, y, cx, cy, flags, w ? w->visible : -1);
    return 1;
}

/* Recorded, never done: this machine is not logged off, shut down or restarted. */
int ExitWindowsEx(int flags, int reason)
{
    stub_log("user32 ExitWindowsEx flags=0x%x reason=0x%x (not done)", flags, reason);
    return 1;
}

/* Recorded, never done: with SPI_SETDESKWALLPAPER (0x14) the parameter is the wallpaper's file ("" none). */
int SystemParametersInfoA(unsigned action, unsigned param, const char *file, unsigned flags)
{
    stub_log("user32 SystemParametersInfoA action=0x%x param=%u file=%s flags=0x%x (not done)", action, param,
             file ? file : "(null)", flags);
    return 1;
}

/* The one monitor of this machine, whatever the window and flags. */
void *MonitorFromWindow(void *hwnd, unsigned flags)
{
    stub_log("user32 MonitorFromWindow hwnd=%p flags=0x%x -> 0x20001", hwnd, flags);
    return (void *)0x20001;
}

/* Window activation and key strokes (021's SendKeysToWindow): recorded only. */
int ShowWindowAsync(int hwnd, int cmd)
{
    stub_log("user32 ShowWindowAsync hwnd=0x%x nCmdShow=%d", hwnd, cmd);
    return 1;
}

int SetForegroundWindow(int hwnd)
{
    stub_log("user32 SetForegroundWindow hwnd=0x%x", hwnd);
    return hwnd != 0;
}

void keybd_event(unsigned char vk, unsigned char scan, int flags, void *extra)
{
    stub_log("user32 keybd_event vk=0x%x %s", vk, (flags & 2) ? "up" : "down");
}

/* Display modes (021's WindowsDisplayResolutionAPI): a mode set for a device is kept, so that
   EnumDisplaySettingsA returns it; the screen itself is never changed. DEVMODEA fields by offset. */
#define DM_WIDTH 108
#define DM_HEIGHT 112
#define DM_FREQ 120
static struct { char dev[32]; int w, h, hz; } modes[8];

int ChangeDisplaySettingsExA(const char *dev, const char *dm, void *hwnd, int flags, void *param)
{
    if (!dm) {
        stub_log("user32 ChangeDisplaySettingsExA apply (not done)");
        return 0;
    }
    int i = 0;
    while (i < 7 && modes[i].dev[0] && strcmp(modes[i].dev, dev ? dev : ""))
        i++;
    strncpy(modes[i].dev, dev ? dev : "", 31);
    memcpy(&modes[i].w, dm + DM_WIDTH, 4);
    memcpy(&modes[i].h, dm + DM_HEIGHT, 4);
    memcpy(&modes[i].hz, dm + DM_FREQ, 4);
    stub_log("user32 ChangeDisplaySettingsExA device=%s %dx%d@%d flags=0x%x (not done)", modes[i].dev, modes[i].w,
             modes[i].h, modes[i].hz, flags);
    return 0;
}

int EnumDisplaySettingsA(const char *dev, int mode, char *dm)
{
    for (int i = 0; i < 8; i++)
        if (modes[i].dev[0] && !strcmp(modes[i].dev, dev ? dev : "")) {
            memcpy(dm + DM_WIDTH, &modes[i].w, 4);
            memcpy(dm + DM_HEIGHT, &modes[i].h, 4);
            memcpy(dm + DM_FREQ, &modes[i].hz, 4);
            stub_log("user32 EnumDisplaySettingsA device=%s -> %dx%d@%d", dev, modes[i].w, modes[i].h, modes[i].hz);
            return 1;
        }
    stub_log("user32 EnumDisplaySettingsA device=%s -> 0", dev ? dev : "(null)");
    return 0;
}
