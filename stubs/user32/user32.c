/* libuser32.so: small replacement for the Windows user32.dll functions the program imports
 * (SendMessage, PostMessage, GetKeyState, SetWindowPos, ReleaseCapture, GetWindowDC, ReleaseDC,
 * SetWindowsHookEx, CallNextHookEx, UnhookWindowsHookEx, FindWindow), for Mono's X11 WinForms.
 * PostMessage posts the message for real: Mono's message loop takes an X ClientMessage of type
 * "_SWF_PostMessageAtom" (format 32, data.l = hwnd, msg, wParam, lParam) sent to the control's
 * window (Control.Handle is its X window id) as a posted window message; wParam/lParam travel as
 * 32-bit values. SendMessage, on the window's own thread, hands the message to Mono's own
 * XplatUI.SendMessage (through Mono's embedding API), which, as on Windows, runs the window
 * procedure at once and returns its answer; from another thread it posts. GetKeyState
 * answers the left mouse button from XQueryPointer. The rest are stand-ins. */
#include <X11/Xlib.h>
#include <dlfcn.h>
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

typedef void *(*mono_fn)();

/* On the window's own thread the message goes to Mono's XplatUI.SendMessage, which runs the window
 * procedure at once, as Windows does. (Posted, a WM_LBUTTONDOWN would arrive after the button's
 * release had gone elsewhere, and Mono's Control would keep the mouse until the next press.)
 * From another thread, or without WinForms, it is posted. */
intptr_t SendMessage(intptr_t hwnd, unsigned int msg, intptr_t wParam, intptr_t lParam)
{
    mono_fn image_loaded = (mono_fn)dlsym(RTLD_DEFAULT, "mono_image_loaded");
    mono_fn class_from_name = (mono_fn)dlsym(RTLD_DEFAULT, "mono_class_from_name");
    mono_fn method = (mono_fn)dlsym(RTLD_DEFAULT, "mono_class_get_method_from_name");
    mono_fn invoke = (mono_fn)dlsym(RTLD_DEFAULT, "mono_runtime_invoke");
    mono_fn unbox = (mono_fn)dlsym(RTLD_DEFAULT, "mono_object_unbox");
    void *image = image_loaded && invoke && unbox ? image_loaded("System.Windows.Forms") : 0;
    void *control = image ? class_from_name(image, "System.Windows.Forms", "Control") : 0;
    void *xplatui = image ? class_from_name(image, "System.Windows.Forms", "XplatUI") : 0;
    if (control && xplatui) {
        void *exc = 0, *args[] = {&hwnd};
        void *ctl = invoke(method(control, "FromHandle", 1), 0, args, &exc);
        void *other = ctl && !exc ? invoke(method(control, "get_InvokeRequired", 0), ctl, 0, &exc) : 0;
        if (other && !exc && !*(char *)unbox(other)) {
            int32_t m = (int32_t)msg; /* the Msg enum */
            void *send_args[] = {&hwnd, &m, &wParam, &lParam};
            void *result = invoke(method(xplatui, "SendMessage", 4), 0, send_args, &exc);
            return result && !exc ? *(intptr_t *)unbox(result) : 0;
        }
    }
    PostMessage(hwnd, msg, wParam, lParam);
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
