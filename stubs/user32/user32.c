/* libuser32.so: small replacement for the Windows user32.dll functions the program imports
 * (SendMessage, PostMessage, GetKeyState, SetWindowPos, ReleaseCapture, GetWindowDC, ReleaseDC,
 * SetWindowsHookEx, CallNextHookEx, UnhookWindowsHookEx, FindWindow), for Mono's X11 WinForms.
 * SendMessage/PostMessage post the message for real: Mono's message loop takes an X ClientMessage
 * of type "_SWF_PostMessageAtom" (format 32, data.l = hwnd, msg, wParam, lParam) sent to the
 * control's window (Control.Handle is its X window id) as a posted window message. Delivery is
 * asynchronous (SendMessage returns 0, not the control's answer; a sent WM_LBUTTONDOWN is followed
 * by its WM_LBUTTONUP); wParam/lParam travel as 32-bit values. GetKeyState answers the left mouse
 * button from XQueryPointer. The rest are stand-ins. */
#include <X11/Xlib.h>
#include <pthread.h>
#include <stdint.h>

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static Display *dpy;
static Atom post_atom;

static int quiet_error(Display *d, XErrorEvent *e) { (void)d; (void)e; return 0; }

/* Opened on first use, after WinForms has set up X (and its error handler). */
static Display *display(void)
{
    if (!dpy && (dpy = XOpenDisplay(NULL))) {
        XErrorHandler prev = XSetErrorHandler(NULL);
        XErrorHandler dflt = XSetErrorHandler(prev);
        if (prev == dflt) /* nobody installed one: a bad handle must not end the process */
            XSetErrorHandler(quiet_error);
        post_atom = XInternAtom(dpy, "_SWF_PostMessageAtom", False);
    }
    return dpy;
}

int PostMessage(intptr_t hwnd, unsigned int msg, intptr_t wParam, intptr_t lParam)
{
    int ok = 0;
    Window w = (Window)(uint32_t)hwnd;
    if (!w)
        return 0;
    pthread_mutex_lock(&lock);
    if (display()) {
        XEvent ev = {0};
        ev.xclient.type = ClientMessage;
        ev.xclient.display = dpy;
        ev.xclient.window = w;
        ev.xclient.message_type = post_atom;
        ev.xclient.format = 32;
        ev.xclient.data.l[0] = (long)w;
        ev.xclient.data.l[1] = (long)msg;
        ev.xclient.data.l[2] = (long)(int32_t)wParam;
        ev.xclient.data.l[3] = (long)(int32_t)lParam;
        ok = XSendEvent(dpy, w, False, NoEventMask, &ev) != 0;
        XFlush(dpy);
    }
    pthread_mutex_unlock(&lock);
    return ok;
}

/* A sent WM_LBUTTONDOWN makes Mono's Control take the mouse capture, which on Windows the button's
 * release then ends at that window. Posted, it arrives after the release has gone to the window
 * clicked, so the matching WM_LBUTTONUP follows it and the window lets the mouse go. */
intptr_t SendMessage(intptr_t hwnd, unsigned int msg, intptr_t wParam, intptr_t lParam)
{
    PostMessage(hwnd, msg, wParam, lParam);
    if (msg == 0x0201)
        PostMessage(hwnd, 0x0202, 0, lParam);
    return 0;
}

/* VK_LBUTTON (1) pressed: a negative value, as Windows gives; anything else: 0. */
int GetKeyState(int vk)
{
    int res = 0;
    Window root, child;
    int rx, ry, wx, wy;
    unsigned int mask = 0;
    if (vk != 1)
        return 0;
    pthread_mutex_lock(&lock);
    if (display() && XQueryPointer(dpy, DefaultRootWindow(dpy), &root, &child, &rx, &ry, &wx, &wy, &mask)
        && (mask & Button1Mask))
        res = -32768;
    pthread_mutex_unlock(&lock);
    return res;
}

int SetWindowPos(void *hWnd, void *after, int x, int y, int cx, int cy, int flags) { return 1; }
int ReleaseCapture(void) { return 1; }
void *GetWindowDC(void *hWnd) { return 0; } /* no DC: the caller then draws nothing */
int ReleaseDC(void *hWnd, void *hDC) { return 1; }
intptr_t SetWindowsHookEx(int idHook, void *proc, void *hMod, int threadId) { return 0; } /* no hook */
intptr_t CallNextHookEx(intptr_t hhk, int nCode, intptr_t wParam, intptr_t lParam) { return 0; }
int UnhookWindowsHookEx(intptr_t hhk) { return 1; }
void *FindWindow(const char *cls, const char *name) { return 0; }
