/* Stand-in for user32.dll on Linux: the two functions Trainner calls, over X11. A window
   handle is the X window id; a top-level window's title is its _NET_WM_NAME (UTF-8). */
#include <X11/Xatom.h>
#include <X11/Xlib.h>
#include <stdint.h>
#include <string.h>

static Display *display(void)
{
    static Display *d;
    if (!d)
        d = XOpenDisplay(NULL);
    return d;
}

static unsigned char *property(Window w, const char *name, Atom type)
{
    Atom actual;
    int format;
    unsigned long count, left;
    unsigned char *data = NULL;
    if (XGetWindowProperty(display(), w, XInternAtom(display(), name, False), 0, 1024, False, type,
                           &actual, &format, &count, &left, &data) == Success && actual == type && count)
        return data;
    if (data)
        XFree(data);
    return NULL;
}

intptr_t FindWindow(const char *className, const char *title)
{
    Window root, parent, *children = NULL;
    unsigned int count;
    intptr_t found = 0;
    if (!display() || !XQueryTree(display(), DefaultRootWindow(display()), &root, &parent, &children, &count))
        return 0;
    for (unsigned int i = 0; i < count && !found; i++) {
        char *name = (char *)property(children[i], "_NET_WM_NAME", XInternAtom(display(), "UTF8_STRING", False));
        if (name && strcmp(name, title) == 0)
            found = children[i];
        if (name)
            XFree(name);
    }
    if (children)
        XFree(children);
    return found;
}

uint32_t GetWindowThreadProcessId(intptr_t window, uint32_t *pid)
{
    unsigned char *data = display() ? property(window, "_NET_WM_PID", XA_CARDINAL) : NULL;
    uint32_t id = data ? (uint32_t) * (unsigned long *)data : 0;
    if (data)
        XFree(data);
    if (pid)
        *pid = id;
    return id;
}
