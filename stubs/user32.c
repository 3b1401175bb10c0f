/* Stand-in for Windows' user32, for running the form under Mono on an X server (Xvfb here).
 * Holds only the five functions that Form1.vb declares, with the widths of its Declares,
 * doing their work on the X server named by DISPLAY. A window handle is an X window id.
 * Build: gcc -shared -fPIC -o libuser32.so user32.c -lX11 */
#include <stdint.h>
#include <string.h>
#include <X11/Xlib.h>
#include <X11/Xutil.h>
#include <X11/keysym.h>

typedef struct { int32_t Left, Top, Right, Bottom; } RECT;

static Display *dpy;
static XErrorHandler old_handler;
static char was_down[256];

static int ignore_error(Display *d, XErrorEvent *e) { return 0; }

/* Opens the connection once and makes X errors (a window that is gone) harmless until done(). */
static int begin(void)
{
    if (!dpy)
        dpy = XOpenDisplay(NULL);
    if (dpy)
        old_handler = XSetErrorHandler(ignore_error);
    return dpy != NULL;
}

static void done(void)
{
    XSync(dpy, False);
    XSetErrorHandler(old_handler);
}

static int key_down(const char *keys, KeySym sym)
{
    KeyCode code = XKeysymToKeycode(dpy, sym);
    return code && (keys[code / 8] & (1 << (code % 8)));
}

/* 32768 while the key is held, 32769 when it was up at the previous query of that key, 0 when up. */
int GetAsyncKeyState(int32_t vkey)
{
    char keys[32];
    int down;
    if (vkey < 0 || vkey > 255 || !begin())
        return 0;
    XQueryKeymap(dpy, keys);
    if (vkey == 0x10)
        down = key_down(keys, XK_Shift_L) || key_down(keys, XK_Shift_R);
    else if (vkey == 0x12)
        down = key_down(keys, XK_Alt_L) || key_down(keys, XK_Alt_R);
    else if (vkey == 0x4C)
        down = key_down(keys, XK_l);
    else
        down = 0;
    done();
    int state = down ? (was_down[vkey] ? 32768 : 32769) : 0;
    was_down[vkey] = down;
    return state;
}

/* The top-level window (a child of the root) that holds the input focus; 0 when none. */
int32_t GetForegroundWindow(void)
{
    Window focus, root, parent, *children;
    unsigned int n;
    int revert;
    if (!begin())
        return 0;
    XGetInputFocus(dpy, &focus, &revert);
    if (focus == None || focus == PointerRoot)
        focus = 0;
    while (focus && XQueryTree(dpy, focus, &root, &parent, &children, &n)) {
        if (children)
            XFree(children);
        if (parent == root)
            break;
        focus = parent;
    }
    done();
    return (int32_t)focus;
}

/* The window's title in UTF-8 (Mono's ANSI) into buf, at most cch-1 bytes and a NUL; its length,
 * 0 for none. _NET_WM_NAME first, else WM_NAME in whatever encoding it was set. */
int32_t GetWindowTextA(int32_t hwnd, char *buf, int32_t cch)
{
    XTextProperty prop;
    char **list = NULL;
    int count = 0;
    int32_t len = 0;
    if (cch <= 0)
        return 0;
    buf[0] = 0;
    if (!hwnd || !begin())
        return 0;
    if (XGetTextProperty(dpy, (Window)(uint32_t)hwnd, &prop, XInternAtom(dpy, "_NET_WM_NAME", False))
        || XGetWMName(dpy, (Window)(uint32_t)hwnd, &prop)) {
        if (Xutf8TextPropertyToTextList(dpy, &prop, &list, &count) >= Success && count > 0) {
            len = strlen(list[0]);
            if (len > cch - 1)
                len = cch - 1;
            memcpy(buf, list[0], len);
            buf[len] = 0;
        }
        if (list)
            XFreeStringList(list);
        XFree(prop.value);
    }
    done();
    return len;
}

/* The window's outer rectangle on the screen, border included. */
int GetWindowRect(int32_t hwnd, RECT *rect)
{
    XWindowAttributes a;
    Window child;
    int x, y, ok;
    if (!begin())
        return 0;
    ok = hwnd && XGetWindowAttributes(dpy, (Window)(uint32_t)hwnd, &a)
        && XTranslateCoordinates(dpy, (Window)(uint32_t)hwnd, a.root, -a.border_width, -a.border_width, &x, &y, &child);
    if (ok) {
        rect->Left = x;
        rect->Top = y;
        rect->Right = x + a.width + 2 * a.border_width;
        rect->Bottom = y + a.height + 2 * a.border_width;
    }
    done();
    return ok;
}

/* Moves and resizes the window so that GetWindowRect then reads x, y, x+w, y+h. */
int MoveWindow(int32_t hwnd, int32_t x, int32_t y, int32_t w, int32_t h, int32_t repaint)
{
    XWindowAttributes a;
    if (!begin())
        return 0;
    int ok = hwnd && XGetWindowAttributes(dpy, (Window)(uint32_t)hwnd, &a);
    if (ok)
        XMoveResizeWindow(dpy, (Window)(uint32_t)hwnd, x, y, w - 2 * a.border_width, h - 2 * a.border_width);
    done();
    return ok;
}
