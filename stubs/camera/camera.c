/* Stands in for the Video-for-Windows capture library (avicap32.dll) and the three user32 window
   calls that mwGPS's frmSelectCamera makes. Mono maps both DLL names to this library through
   mwGPS.dll.config. It reports one stand-in capture driver and keeps a table of the capture
   windows created, so the window calls act on real handles. */
#include <string.h>

#define DRIVER_NAME "Stand-in capture driver"
#define DRIVER_VERSION "1.0"
#define MAX_WINDOWS 64
#define WM_CAP_DRIVER_CONNECT 0x40A
#define WM_CAP_SET_PREVIEW 0x432
#define WM_CAP_SET_PREVIEWRATE 0x434
#define WM_CAP_SET_SCALE 0x435

static struct { int used, parent, connected, x, y, w, h; } windows[MAX_WINDOWS];

/* Copies text into a caller buffer of size n; the rest of the buffer is padded with spaces
   (VB callers pre-fill the buffer with spaces and Trim the result). */
static void fill(char *buf, int n, const char *text)
{
    int len = (int)strlen(text);
    if (buf == 0 || n <= 0) return;
    if (len > n) len = n;
    memcpy(buf, text, len);
    memset(buf + len, ' ', n - len);
}

int capGetDriverDescriptionA(int index, char *name, int cbName, char *ver, int cbVer)
{
    if (index != 0) return 0;
    fill(name, cbName, DRIVER_NAME);
    fill(ver, cbVer, DRIVER_VERSION);
    return 1;
}

int capCreateCaptureWindowA(const char *title, int style, int x, int y, int w, int h, int parent, int id)
{
    (void)title; (void)style; (void)id;
    for (int i = 1; i < MAX_WINDOWS; i++)
        if (!windows[i].used) {
            windows[i].used = 1; windows[i].parent = parent; windows[i].connected = 0;
            windows[i].x = x; windows[i].y = y; windows[i].w = w; windows[i].h = h;
            return 0x7C00 + i;
        }
    return 0;
}

static int slot(int hwnd)
{
    int i = hwnd - 0x7C00;
    return (i > 0 && i < MAX_WINDOWS && windows[i].used) ? i : 0;
}

int SendMessageA(int hwnd, int msg, int wParam, int lParam)
{
    int i = slot(hwnd);
    (void)lParam;
    if (!i) return 0;
    switch (msg) {
    case WM_CAP_DRIVER_CONNECT: windows[i].connected = (wParam == 0); return windows[i].connected;
    case WM_CAP_SET_PREVIEW: case WM_CAP_SET_PREVIEWRATE: case WM_CAP_SET_SCALE: return windows[i].connected;
    default: return 0;
    }
}

int SetWindowPos(int hwnd, int after, int x, int y, int cx, int cy, int flags)
{
    int i = slot(hwnd);
    (void)after;
    if (!i) return 0;
    if (!(flags & 0x2)) { windows[i].x = x; windows[i].y = y; }   /* SWP_NOMOVE */
    if (!(flags & 0x1)) { windows[i].w = cx; windows[i].h = cy; } /* SWP_NOSIZE */
    return 1;
}

int DestroyWindow(int hwnd)
{
    int i = slot(hwnd);
    if (!i) return 0;
    windows[i].used = 0;
    return 1;
}
