/* Stand-in for the one function of Windows' User32.dll that MonitorShutdown calls,
   GetLastInputInfo. Mono loads it as libUser32.so from beside the program. It reads the
   X display's idle time (MIT-SCREEN-SAVER extension) and gives the time of the last keyboard
   or mouse input on the clock of Mono's Environment.TickCount (milliseconds since boot). */
#include <time.h>
#include <X11/Xlib.h>
#include <X11/extensions/scrnsaver.h>

typedef struct {
    unsigned int cbSize;
    unsigned int dwTime;
} LASTINPUTINFO;

int GetLastInputInfo(LASTINPUTINFO *plii)
{
    static Display *display;
    XScreenSaverInfo info;
    struct timespec now;

    if (display == NULL)
        display = XOpenDisplay(NULL);
    if (display == NULL || !XScreenSaverQueryInfo(display, DefaultRootWindow(display), &info))
        return 0;
    clock_gettime(CLOCK_BOOTTIME, &now);
    plii->dwTime = (unsigned int)(now.tv_sec * 1000 + now.tv_nsec / 1000000 - info.idle);
    return 1;
}
