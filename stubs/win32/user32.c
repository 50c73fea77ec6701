/* Stand-in for the Windows user32.dll functions the code declares.
 * RegisterWindowMessageA gives the same id for the same string in every process (0xC000-0xFFFF).
 * PostMessageA and SendMessage to HWND_BROADCAST with such an id reach the top-level windows of
 * the Mono WinForms programs on the X display, in this and other processes: Mono's X11 driver
 * turns a ClientMessage of its "_SWF_PostMessageAtom" type into a posted message (l[0] = hwnd,
 * l[1] = msg, l[2] = wParam, l[3] = lParam). libX11 is loaded when a message is first broadcast.
 * The other window calls (ShowWindow, SetParent, MoveWindow, ...) are plain and return success:
 * under Mono an outside program's window handle is 0 and can be neither embedded nor moved. */
#include <X11/Xlib.h>
#include <X11/Xatom.h>
#include <dlfcn.h>
#include <stdint.h>
#include <string.h>

#define HWND_BROADCAST 0xFFFF
#define WM_SETTEXT 0x000C

/* ---- Registered messages ---- */

/* Windows matches the string without regard to case; the id is an FNV-1a hash of it, so two
 * different strings share an id once in 16384. */
int32_t RegisterWindowMessageA(const char *name)
{
    uint32_t h = 2166136261u;
    if (!name || !*name) return 0;
    for (const unsigned char *c = (const unsigned char *)name; *c; c++) {
        unsigned char l = *c >= 'A' && *c <= 'Z' ? *c + 32 : *c;
        h = (h ^ l) * 16777619u;
    }
    return 0xC000 + (int32_t)(h % 0x4000);
}

/* ---- Broadcast to the windows of Mono WinForms programs ---- */

static struct {
    Display *(*open)(const char *);
    int (*close)(Display *);
    Atom (*atom)(Display *, const char *, Bool);
    Status (*tree)(Display *, Window, Window *, Window *, Window **, unsigned *);
    Status (*send)(Display *, Window, Bool, long, XEvent *);
    int (*prop)(Display *, Window, Atom, long, long, Bool, Atom, Atom *, int *, unsigned long *, unsigned long *, unsigned char **);
    int (*free)(void *);
    int (*sync)(Display *, Bool);
    XErrorHandler (*handler)(XErrorHandler);
} x;

static int load_x11(void)
{
    static void *lib;
    if (lib) return 1;
    void *l = dlopen("libX11.so.6", RTLD_NOW | RTLD_GLOBAL);
    if (!l) return 0;
    x.open = dlsym(l, "XOpenDisplay");
    x.close = dlsym(l, "XCloseDisplay");
    x.atom = dlsym(l, "XInternAtom");
    x.tree = dlsym(l, "XQueryTree");
    x.send = dlsym(l, "XSendEvent");
    x.prop = dlsym(l, "XGetWindowProperty");
    x.free = dlsym(l, "XFree");
    x.sync = dlsym(l, "XSync");
    x.handler = dlsym(l, "XSetErrorHandler");
    lib = l;
    return 1;
}

/* A window may go away while the tree is walked. */
static int ignore_error(Display *d, XErrorEvent *e) { return 0; }

/* Sends the message to the top-level windows at or below w. A form's X window carries the
 * WM_PROTOCOLS property and holds one child window, whose id is the form's Handle. */
static void post_tree(Display *d, Window w, Atom protocols, XEvent *ev)
{
    Window root, parent, *kids = NULL;
    unsigned n = 0;
    Atom type = None;
    int format;
    unsigned long count, after;
    unsigned char *data = NULL;
    if (!x.tree(d, w, &root, &parent, &kids, &n)) return;
    x.prop(d, w, protocols, 0, 0, False, AnyPropertyType, &type, &format, &count, &after, &data);
    if (data) x.free(data);
    for (unsigned i = 0; i < n; i++) {
        if (type != None) {
            ev->xclient.window = kids[i];
            ev->xclient.data.l[0] = (long)kids[i];
            x.send(d, kids[i], False, NoEventMask, ev);
        } else {
            post_tree(d, kids[i], protocols, ev);
        }
    }
    if (kids) x.free(kids);
}

static int broadcast(int32_t msg, intptr_t wParam, intptr_t lParam)
{
    if (!load_x11()) return 0;
    Display *d = x.open(NULL);
    if (!d) return 0;
    XEvent ev;
    memset(&ev, 0, sizeof ev);
    ev.xclient.type = ClientMessage;
    ev.xclient.format = 32;
    ev.xclient.message_type = x.atom(d, "_SWF_PostMessageAtom", False);
    ev.xclient.data.l[1] = msg;
    ev.xclient.data.l[2] = (int32_t)wParam;
    ev.xclient.data.l[3] = (int32_t)lParam;
    XErrorHandler old = x.handler(ignore_error);
    post_tree(d, DefaultRootWindow(d), x.atom(d, "WM_PROTOCOLS", False), &ev);
    x.sync(d, False);
    x.handler(old);
    x.close(d);
    return 1;
}

/* Only a broadcast of a registered message goes anywhere: the code's other messages are for the
 * engine's window, whose handle is 0 under Mono. hwnd and the values are 32-bit, as in the
 * 32-bit Windows the code was written for. */
static int32_t message(intptr_t hwnd, int32_t msg, intptr_t wParam, intptr_t lParam, int32_t sent)
{
    if ((uint32_t)hwnd == HWND_BROADCAST && (uint32_t)msg >= 0xC000 && (uint32_t)msg <= 0xFFFF)
        return broadcast(msg, wParam, lParam);
    return msg == WM_SETTEXT ? 1 : sent;
}

int32_t PostMessageA(intptr_t hwnd, int32_t msg, intptr_t wParam, intptr_t lParam)
{
    return message(hwnd, msg, wParam, lParam, 1);
}

/* The code's "Declare Auto ... Alias "SendMessage"" binds to this exact name. */
int32_t SendMessage(intptr_t hwnd, int32_t msg, int32_t wParam, int32_t lParam)
{
    return message(hwnd, msg, wParam, lParam, 0);
}

/* lParam is a string (WM_SETTEXT) or a pointer to an Integer. */
int32_t SendMessageA(int32_t hwnd, int32_t msg, int32_t wParam, intptr_t lParam)
{
    return message(hwnd, msg, wParam, lParam, 0);
}

/* ---- Window calls: plain ---- */

int32_t ShowWindow(intptr_t hwnd, int32_t cmd) { return 1; }
intptr_t SetParent(intptr_t child, intptr_t parent) { return parent; }
int32_t MoveWindow(int32_t hwnd, int32_t left, int32_t top, int32_t w, int32_t h, int32_t repaint) { return 1; }
int32_t SetForegroundWindow(intptr_t hwnd) { return 1; }
int32_t ReleaseCapture(void) { return 1; }
int32_t SetWindowTextW(int32_t hwnd, const uint16_t *text) { return 1; }

/* No window has a caption to read: the text is empty. */
int32_t GetWindowTextA(int32_t hwnd, char *buf, int32_t size)
{
    if (buf && size > 0) buf[0] = '\0';
    return 0;
}

/* The engine's window (handle 0 under Mono) has no child windows to visit. */
int32_t EnumChildWindows(intptr_t hwnd, int32_t (*callback)(intptr_t, int32_t), int32_t lParam)
{
    return 0;
}
