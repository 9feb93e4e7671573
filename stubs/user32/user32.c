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

/* Windows lists an application's top-level windows by their titles. X also names windows that
   Windows does not title: a client leader, which only carries a program's session properties (a
   toolkit names it after the program), and override-redirect popups, such as the window Mono
   keeps for a notify icon under its text. */
static int is_titled_on_windows(Display *d, Window w)
{
    XWindowAttributes attributes;
    Atom type;
    int format;
    unsigned long n, left;
    unsigned char *leader = NULL;
    int own_leader = XGetWindowProperty(d, w, XInternAtom(d, "WM_CLIENT_LEADER", False), 0, 1, False,
                                        XA_WINDOW, &type, &format, &n, &left, &leader) == Success
                     && n == 1 && *(Window *)leader == w;
    if (leader)
        XFree(leader);
    return !own_leader && XGetWindowAttributes(d, w, &attributes) && !attributes.override_redirect;
}

/* Depth first, topmost first, as Windows searches in Z order. */
static Window find_titled(Display *d, Window w, const char *title)
{
    Window root, parent, *children, found = 0;
    unsigned int n;
    char *name;
    if (XFetchName(d, w, &name)) {
        found = strcmp(name, title) == 0 && is_titled_on_windows(d, w) ? w : 0;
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
