/* Stand-in for Windows' user32.dll (FindWindow and PostMessage only), over X11, for Mono, which
   loads it as libuser32.so. Mono's WinForms takes a ClientMessage of atom _SWF_PostMessageAtom as
   a posted message, and a form's Handle is the client window: the child of the top-level window
   that bears the title. */
#include <X11/Xlib.h>
#include <X11/Xatom.h>
#include <stdint.h>
#include <string.h>

static Display *display(void)
{
    static Display *d;
    if (!d)
        d = XOpenDisplay(NULL);
    return d;
}

static int ignore_error(Display *d, XErrorEvent *e)
{
    return 0;
}

/* A client leader window only carries a program's session properties (toolkits name it after the
   program): X's, not a window that Windows would list. */
static int is_client_leader(Display *d, Window w)
{
    Atom type;
    int format;
    unsigned long n, left;
    unsigned char *leader = NULL;
    int itself = XGetWindowProperty(d, w, XInternAtom(d, "WM_CLIENT_LEADER", False), 0, 1, False,
                                    XA_WINDOW, &type, &format, &n, &left, &leader) == Success
                 && n == 1 && *(Window *)leader == w;
    if (leader)
        XFree(leader);
    return itself;
}

/* Depth first, topmost first, as Windows searches in Z order. */
static Window find_titled(Display *d, Window w, const char *title)
{
    Window root, parent, *children, found = 0;
    unsigned int n;
    char *name;
    if (XFetchName(d, w, &name)) {
        found = strcmp(name, title) == 0 && !is_client_leader(d, w) ? w : 0;
        XFree(name);
    }
    if (!found && XQueryTree(d, w, &root, &parent, &children, &n)) {
        while (!found && n > 0)
            found = find_titled(d, children[--n], title);
        if (children)
            XFree(children);
    }
    return found;
}

/* The class name is not matched: Mono's windows carry none of Windows' class names. */
intptr_t FindWindow(const char *class_name, const char *title)
{
    Display *d = display();
    Window root, parent, *children, client = 0;
    unsigned int n;
    if (!d || !title)
        return 0;
    XErrorHandler old = XSetErrorHandler(ignore_error);
    Window top = find_titled(d, DefaultRootWindow(d), title);
    if (top && XQueryTree(d, top, &root, &parent, &children, &n)) {
        if (n > 0)
            client = children[0];
        if (children)
            XFree(children);
    }
    XSync(d, False);
    XSetErrorHandler(old);
    return (intptr_t)client;
}

int PostMessage(intptr_t hwnd, int msg, intptr_t wparam, intptr_t lparam)
{
    Display *d = display();
    XEvent e;
    if (!d || !hwnd)
        return 0;
    memset(&e, 0, sizeof e);
    e.xclient.type = ClientMessage;
    e.xclient.window = (Window)hwnd;
    e.xclient.message_type = XInternAtom(d, "_SWF_PostMessageAtom", False);
    e.xclient.format = 32;
    e.xclient.data.l[0] = hwnd;
    e.xclient.data.l[1] = msg;
    e.xclient.data.l[2] = wparam;
    e.xclient.data.l[3] = lparam;
    int sent = XSendEvent(d, (Window)hwnd, False, NoEventMask, &e);
    XFlush(d);
    return sent != 0;
}
