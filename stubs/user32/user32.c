/* libuser32.so: a stand-in on X11 for the few functions of Windows' user32.dll that PasteMenu
 * imports (Form1, Module1, ModuleAPI). Mono loads it for DllImport("user32") and ("user32.dll").
 * A window handle is an X window id, as Mono's Windows Forms uses for Form.Handle. The work is done
 * on the X display with Xlib, XTest (keystrokes) and X-Resource (process id fallback).
 * A registered hotkey is a key grab on the root window, watched by a thread with its own display
 * connection, which posts WM_HOTKEY to the window as Mono's posted-message ClientMessage
 * ("_SWF_PostMessageAtom", data {hwnd, message, wParam, lParam}). */
#define _GNU_SOURCE   /* struct ucred */
#include <X11/Xlib.h>
#include <X11/keysym.h>
#include <X11/extensions/XTest.h>
#include <X11/extensions/XRes.h>
#include <sys/socket.h>
#include <pthread.h>
#include <string.h>

static Display *d, *hk;            /* the callers' connection; the hotkey thread's connection */
static int err;
static XErrorHandler prev;
static pthread_mutex_t mu = PTHREAD_MUTEX_INITIALIZER;
static struct { Window w; int id, mods, vk; KeyCode kc; unsigned xm; } hot[16];
static int nhot;

/* Errors on our connections are noted, not fatal; other errors go to the handler set before. */
static int onerr(Display *x, XErrorEvent *e) {
    if (x == d || x == hk) { err = 1; return 0; }
    return prev ? prev(x, e) : 0;
}
static Display *dpy(void) {
    if (!d) { XInitThreads(); d = XOpenDisplay(NULL); prev = XSetErrorHandler(onerr); }
    return d;
}
static Atom atom(Display *x, const char *n) { return XInternAtom(x, n, False); }

/* The window's ancestor that is a child of the root (a frame under a window manager). The root
 * window stands for the desktop: it is the foreground window when no other window is. */
static Window top(Window w) {
    Window r, p, *c;
    unsigned n;
    while (w && XQueryTree(d, w, &r, &p, &c, &n)) {
        if (c) XFree(c);
        if (p == r || w == r) return w;
        w = p;
    }
    return 0;
}
/* First of w and its descendants that has property a; v gets its value if v is given. */
static Window find(Window w, Atom a, unsigned char **v, unsigned long *n) {
    Atom t; int f; unsigned long cnt, after; unsigned char *p = NULL;
    Window r, par, *c, got = 0;
    unsigned nc, i;
    if (XGetWindowProperty(d, w, a, 0, 4096, False, AnyPropertyType, &t, &f, &cnt, &after, &p) == Success && t) {
        if (v) { *v = p; *n = cnt; } else XFree(p);
        return w;
    }
    if (p) XFree(p);
    if (w == DefaultRootWindow(d) || !XQueryTree(d, w, &r, &par, &c, &nc)) return 0;
    for (i = 0; i < nc && !got; i++) got = find(c[i], a, v, n);
    if (c) XFree(c);
    return got;
}
/* The application's window: below a frame, the one with WM_STATE; else the top-level itself. */
static Window client(Window w) {
    Window c;
    w = top(w);
    if (!w) return 0;
    c = w == DefaultRootWindow(d) ? 0 : find(w, atom(d, "WM_STATE"), NULL, NULL);
    return c ? c : w;
}
static int text(Window w, const char *name, char *buf, int max) {
    unsigned char *v = NULL; unsigned long n = 0;
    if (max > 0) buf[0] = 0;
    if (max <= 0 || !(w = client(w)) || !find(w, atom(d, name), &v, &n)) return 0;
    if ((int)n >= max) n = max - 1;
    memcpy(buf, v, n); buf[n] = 0;
    XFree(v);
    return n;
}

/* Windows virtual-key code -> X keysym (US layout for the OEM punctuation). */
static KeySym sym(int vk) {
    static const int t[][2] = {
        {8, XK_BackSpace}, {9, XK_Tab}, {13, XK_Return}, {16, XK_Shift_L}, {17, XK_Control_L},
        {18, XK_Alt_L}, {19, XK_Pause}, {20, XK_Caps_Lock}, {27, XK_Escape}, {32, XK_space},
        {33, XK_Prior}, {34, XK_Next}, {35, XK_End}, {36, XK_Home}, {37, XK_Left}, {38, XK_Up},
        {39, XK_Right}, {40, XK_Down}, {44, XK_Print}, {45, XK_Insert}, {46, XK_Delete},
        {91, XK_Super_L}, {92, XK_Super_R}, {93, XK_Menu}, {106, XK_KP_Multiply}, {107, XK_KP_Add},
        {109, XK_KP_Subtract}, {110, XK_KP_Decimal}, {111, XK_KP_Divide}, {144, XK_Num_Lock},
        {145, XK_Scroll_Lock}, {160, XK_Shift_L}, {161, XK_Shift_R}, {162, XK_Control_L},
        {163, XK_Control_R}, {164, XK_Alt_L}, {165, XK_Alt_R}, {186, XK_semicolon}, {187, XK_equal},
        {188, XK_comma}, {189, XK_minus}, {190, XK_period}, {191, XK_slash}, {192, XK_grave},
        {219, XK_bracketleft}, {220, XK_backslash}, {221, XK_bracketright}, {222, XK_apostrophe}};
    unsigned i;
    if (vk >= '0' && vk <= '9') return vk;
    if (vk >= 'A' && vk <= 'Z') return XK_a + vk - 'A';
    if (vk >= 0x60 && vk <= 0x69) return XK_KP_0 + vk - 0x60;
    if (vk >= 0x70 && vk <= 0x87) return XK_F1 + vk - 0x70;
    for (i = 0; i < sizeof t / sizeof t[0]; i++)
        if (t[i][0] == vk) return t[i][1];
    return NoSymbol;
}

long GetForegroundWindow(void) {
    Window w, r; int rv, x, y, wx, wy; unsigned m;
    if (!dpy()) return 0;
    XGetInputFocus(d, &w, &rv);
    /* With the focus following the pointer (bare X server), keys go to the window under it. */
    if (w == PointerRoot || w == None) XQueryPointer(d, DefaultRootWindow(d), &r, &w, &x, &y, &wx, &wy, &m);
    return w ? top(w) : DefaultRootWindow(d);
}

int SetForegroundWindow(long hwnd) {
    XWindowAttributes a;
    Window w;
    Atom t; int f; unsigned long n, after; unsigned char *p = NULL;
    if (!dpy()) return 0;
    err = 0;
    w = client(hwnd);
    if (!w || !XGetWindowAttributes(d, w, &a) || a.map_state != IsViewable) return 0;
    XRaiseWindow(d, top(w));
    if (XGetWindowProperty(d, DefaultRootWindow(d), atom(d, "_NET_SUPPORTING_WM_CHECK"), 0, 1, False,
                           AnyPropertyType, &t, &f, &n, &after, &p) == Success && t) {
        XEvent e = {0};   /* a window manager is running: ask it to activate the window */
        e.xclient.type = ClientMessage; e.xclient.window = w; e.xclient.format = 32;
        e.xclient.message_type = atom(d, "_NET_ACTIVE_WINDOW"); e.xclient.data.l[0] = 2;
        XSendEvent(d, DefaultRootWindow(d), False, SubstructureRedirectMask | SubstructureNotifyMask, &e);
    }
    if (p) XFree(p);
    XSetInputFocus(d, w, RevertToPointerRoot, CurrentTime);
    XSync(d, False);
    return !err;
}

int GetWindowThreadProcessId(long hwnd, int *pid) {
    unsigned char *v = NULL; unsigned long n;
    XResClientIdSpec spec;
    XResClientIdValue *ids = NULL;
    long cnt = 0, i;
    Window w;
    *pid = 0;
    if (!dpy() || !(w = client(hwnd))) return 0;
    if (find(w, atom(d, "_NET_WM_PID"), &v, &n) && n) *pid = *(long *)v;
    if (v) XFree(v);
    if (!*pid) {   /* the X server knows the process of the client that made the window */
        spec.client = w; spec.mask = XRES_CLIENT_ID_PID_MASK;
        if (XResQueryClientIds(d, 1, &spec, &cnt, &ids) == Success) {
            for (i = 0; i < cnt && *pid <= 0; i++) *pid = XResGetClientPid(&ids[i]);
            XResClientIdsDestroy(cnt, ids);
        }
        if (*pid < 0) *pid = 0;
    }
    if (!*pid && w == DefaultRootWindow(d)) {   /* the desktop belongs to the X server */
        struct ucred cr;
        socklen_t len = sizeof cr;
        if (!getsockopt(ConnectionNumber(d), SOL_SOCKET, SO_PEERCRED, &cr, &len)) *pid = cr.pid;
    }
    return *pid;
}

/* WM_CLASS holds the instance name and then the class name; the class name is returned. */
int GetClassName(long hwnd, char *buf, int max) {
    char s[256];
    int n, k;
    if (max > 0) buf[0] = 0;
    if (!dpy() || max <= 0 || !(n = text(hwnd, "WM_CLASS", s, sizeof s))) return 0;
    k = strlen(s) + 1;
    k = k < n ? k : 0;
    strncpy(buf, s + k, max - 1); buf[max - 1] = 0;
    return strlen(buf);
}

int GetWindowText(long hwnd, char *buf, int max) {
    int n;
    if (!dpy()) return 0;
    n = text(hwnd, "_NET_WM_NAME", buf, max);
    return n ? n : text(hwnd, "WM_NAME", buf, max);
}

void keybd_event(unsigned char vk, unsigned char scan, int flags, long extra) {
    KeyCode k;
    if (!dpy() || !(k = XKeysymToKeycode(d, sym(vk)))) return;
    XTestFakeKeyEvent(d, k, !(flags & 2), CurrentTime);   /* flag 2: KEYEVENTF_KEYUP */
    XSync(d, False);   /* processed before a later grab from the hotkey connection */
}

/* Only WM_CLOSE (0x10) is posted: it becomes WM_DELETE_WINDOW to the application's window. */
int PostMessage(long hwnd, int msg, long wp, long lp) {
    XEvent e = {0};
    Window w;
    if (!dpy() || msg != 0x10 || !(w = client(hwnd))) return 0;
    err = 0;
    e.xclient.type = ClientMessage; e.xclient.window = w; e.xclient.format = 32;
    e.xclient.message_type = atom(d, "WM_PROTOCOLS");
    e.xclient.data.l[0] = atom(d, "WM_DELETE_WINDOW"); e.xclient.data.l[1] = CurrentTime;
    XSendEvent(d, w, False, 0, &e);
    XSync(d, False);
    return !err;
}

typedef struct { int left, top, right, bottom; } RECT;

/* The outer window's rectangle on the screen (with its frame, as on Windows). */
int GetWindowRect(long hwnd, RECT *r) {
    XWindowAttributes a;
    Window w, c;
    if (!dpy() || !(w = top(hwnd)) || !XGetWindowAttributes(d, w, &a)) return 0;
    XTranslateCoordinates(d, w, a.root, 0, 0, &r->left, &r->top, &c);
    r->right = r->left + a.width + 2 * a.border_width;
    r->bottom = r->top + a.height + 2 * a.border_width;
    return 1;
}

/* Flags: 1 SWP_NOSIZE, 2 SWP_NOMOVE, 4 SWP_NOZORDER, 0x40 SWP_SHOWWINDOW, 0x80 SWP_HIDEWINDOW.
 * The size asked for includes the frame, which is taken off for the application's window. */
int SetWindowPos(long hwnd, long after, int x, int y, int cx, int cy, int flags) {
    XWindowAttributes t, a;
    XWindowChanges ch;
    Window w;
    unsigned m = 0;
    if (!dpy() || !(w = client(hwnd)) || !XGetWindowAttributes(d, top(w), &t) || !XGetWindowAttributes(d, w, &a)) return 0;
    err = 0;
    ch.x = x; ch.y = y;
    ch.width = cx - (t.width - a.width); ch.height = cy - (t.height - a.height);
    if (!(flags & 2)) m |= CWX | CWY;
    if (!(flags & 1) && ch.width > 0 && ch.height > 0) m |= CWWidth | CWHeight;
    if (m) XConfigureWindow(d, w, m, &ch);
    if (flags & 0x40) XMapWindow(d, w);
    if (flags & 0x80) XUnmapWindow(d, w);
    if (!(flags & 4)) XRaiseWindow(d, top(w));
    XSync(d, False);
    (void)after;
    return !err;
}

/* The hotkey thread: a grabbed key press is posted as WM_HOTKEY to the registering window. */
static void *watch(void *unused) {
    XEvent e, m;
    int i;
    for (;;) {
        XNextEvent(hk, &e);
        if (e.type != KeyPress) continue;
        /* The grab ends at once, so the releases that follow reach the focused window, as on Windows. */
        XUngrabKeyboard(hk, e.xkey.time);
        memset(&m, 0, sizeof m);
        pthread_mutex_lock(&mu);
        for (i = 0; i < nhot; i++)
            if (hot[i].kc == e.xkey.keycode && hot[i].xm == (e.xkey.state & (ShiftMask | ControlMask | Mod1Mask | Mod4Mask))) {
                m.xclient.window = hot[i].w;
                m.xclient.data.l[0] = hot[i].w; m.xclient.data.l[1] = 0x312;   /* WM_HOTKEY */
                m.xclient.data.l[2] = hot[i].id; m.xclient.data.l[3] = (hot[i].vk << 16) | hot[i].mods;
            }
        pthread_mutex_unlock(&mu);
        if (!m.xclient.window) continue;
        m.xclient.type = ClientMessage; m.xclient.format = 32;
        m.xclient.message_type = atom(hk, "_SWF_PostMessageAtom");
        XSendEvent(hk, m.xclient.window, False, 0, &m);
        XFlush(hk);
    }
    return unused;
}

/* Each grab is made also with Caps Lock and Num Lock (Mod2) on, so those locks do not stop it. */
static void grab(KeyCode kc, unsigned xm, int on) {
    static const unsigned locks[] = {0, LockMask, Mod2Mask, LockMask | Mod2Mask};
    int i;
    for (i = 0; i < 4; i++)
        if (on) XGrabKey(hk, kc, xm | locks[i], DefaultRootWindow(hk), False, GrabModeAsync, GrabModeAsync);
        else XUngrabKey(hk, kc, xm | locks[i], DefaultRootWindow(hk));
    err = 0;
    XSync(hk, False);
}

/* Modifiers: 1 MOD_ALT, 2 MOD_CONTROL, 4 MOD_SHIFT, 8 MOD_WIN. */
int RegisterHotKey(long hwnd, int id, int mods, int vk) {
    pthread_t t;
    KeyCode kc;
    unsigned xm = (mods & 1 ? Mod1Mask : 0) | (mods & 2 ? ControlMask : 0) | (mods & 4 ? ShiftMask : 0) | (mods & 8 ? Mod4Mask : 0);
    if (!dpy() || nhot == 16) return 0;
    if (!hk) {
        if (!(hk = XOpenDisplay(NULL))) return 0;
        pthread_create(&t, NULL, watch, NULL);
    }
    if (!(kc = XKeysymToKeycode(hk, sym(vk)))) return 0;
    grab(kc, xm, 1);
    if (err) { grab(kc, xm, 0); return 0; }   /* another program holds the key */
    pthread_mutex_lock(&mu);
    hot[nhot].w = hwnd; hot[nhot].id = id; hot[nhot].mods = mods; hot[nhot].vk = vk;
    hot[nhot].kc = kc; hot[nhot++].xm = xm;
    pthread_mutex_unlock(&mu);
    return 1;
}

int UnregisterHotKey(long hwnd, int id) {
    int i, found;
    KeyCode kc = 0;
    unsigned xm = 0;
    pthread_mutex_lock(&mu);
    for (i = 0; i < nhot && !(hot[i].w == (Window)hwnd && hot[i].id == id); i++);
    if ((found = i < nhot)) {
        kc = hot[i].kc; xm = hot[i].xm;
        hot[i] = hot[--nhot];
    }
    pthread_mutex_unlock(&mu);
    if (found) grab(kc, xm, 0);
    return found;
}
