/* Stand-in for Windows' user32.dll (not to be had here): the members the library calls, for Mono, which loads
 * this libuser32.so for "user32.dll".
 *   GetLastInputInfo  the time of the last input, from the X server's idle time (XScreenSaver extension), in
 *                     the tick base of Environment.TickCount (Mono: CLOCK_MONOTONIC in milliseconds).
 *   SendMessage       WM_SETREDRAW and other messages: Mono's windows are not Win32 windows, so nothing is
 *                     sent; 0 is returned, as a window that processed WM_SETREDRAW returns.
 *   SetFocus          SetFocus(NULL), which the library calls to drop the keyboard focus before disabling a
 *                     button: Mono moves the focus on by itself, so nothing is done; NULL is returned. */
#include <stdint.h>
#include <time.h>
#include <X11/Xlib.h>
#include <X11/extensions/scrnsaver.h>

typedef struct { uint32_t cbSize; uint32_t dwTime; } LASTINPUTINFO;

static uint32_t tick_count(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (uint32_t)((uint64_t)ts.tv_sec * 1000 + ts.tv_nsec / 1000000);
}

int GetLastInputInfo(LASTINPUTINFO *plii)
{
    static Display *dpy;
    XScreenSaverInfo *info;
    int ev, err;
    uint32_t idle;

    if (plii == NULL || plii->cbSize != sizeof(LASTINPUTINFO)) return 0;
    if (dpy == NULL) dpy = XOpenDisplay(NULL);
    if (dpy == NULL || !XScreenSaverQueryExtension(dpy, &ev, &err)) return 0;
    info = XScreenSaverAllocInfo();
    if (info == NULL) return 0;
    XScreenSaverQueryInfo(dpy, DefaultRootWindow(dpy), info);
    idle = (uint32_t)info->idle;
    XFree(info);
    plii->dwTime = tick_count() - idle;
    return 1;
}

intptr_t SendMessage(intptr_t hWnd, uint32_t msg, intptr_t wParam, intptr_t lParam)
{
    (void)hWnd; (void)msg; (void)wParam; (void)lParam;
    return 0;
}

intptr_t SetFocus(intptr_t hWnd)
{
    (void)hWnd;
    return 0;
}
