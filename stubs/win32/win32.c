/*
 * STAND-IN for the Windows user32 and advapi32 calls that CommonLibrary's modCommonAPIs declares
 * (window z-order and the user name): Windows is not on these machines. It answers from the X
 * display the program runs on. Window handles are the X ids of the top-level windows, the root
 * window's children; a window manager's frame has the title of its client. CommonLibrary.dll.config
 * maps both DLLs here.
 */
#include <X11/Xlib.h>
#include <pwd.h>
#include <stdint.h>
#include <string.h>
#include <unistd.h>

#define GW_HWNDNEXT 2

static Display *dpy;
static XErrorHandler previous;

static int ignore_error(Display *d, XErrorEvent *e) { (void)d; (void)e; return 0; }

/* Opens the display once; X errors (a window that is gone) are ignored until done(). */
static int begin(void) {
    if (!dpy) dpy = XOpenDisplay(NULL);
    if (dpy) previous = XSetErrorHandler(ignore_error);
    return dpy != NULL;
}

static void done(void) {
    XSync(dpy, False);
    XSetErrorHandler(previous);
}

/* The root window's children, bottom-most first. */
static unsigned int children(Window **list) {
    Window root, parent;
    unsigned int n = 0;
    *list = NULL;
    if (!XQueryTree(dpy, DefaultRootWindow(dpy), &root, &parent, list, &n)) n = 0;
    return n;
}

intptr_t GetTopWindow(intptr_t hwnd) {
    Window *list;
    unsigned int n;
    intptr_t top = 0;
    if (hwnd != 0 || !begin()) return 0;
    n = children(&list);
    if (n > 0) top = (intptr_t)list[n - 1];
    if (list) XFree(list);
    done();
    return top;
}

intptr_t GetWindow(intptr_t hwnd, int cmd) {
    Window *list;
    unsigned int n, i;
    intptr_t next = 0;
    if (cmd != GW_HWNDNEXT || !begin()) return 0;
    n = children(&list);
    for (i = 1; i < n; i++)
        if ((intptr_t)list[i] == hwnd) next = (intptr_t)list[i - 1];
    if (list) XFree(list);
    done();
    return next;
}

int IsWindowVisible(intptr_t hwnd) {
    XWindowAttributes attributes;
    int visible = 0;
    if (!begin()) return 0;
    if (XGetWindowAttributes(dpy, (Window)hwnd, &attributes)) visible = attributes.map_state == IsViewable;
    done();
    return visible;
}

/* A window's name, or, when it has none (a window manager's frame), that of the first window
 * inside it that has one (its client), as a framed window has its title on Windows. */
static char *name_of(Window window) {
    Window root, parent, *list = NULL;
    unsigned int n = 0, i;
    char *name = NULL;
    if (XFetchName(dpy, window, &name) && name) return name;
    if (XQueryTree(dpy, window, &root, &parent, &list, &n))
        for (i = 0; i < n && !name; i++) name = name_of(list[i]);
    if (list) XFree(list);
    return name;
}

int GetWindowTextA(intptr_t hwnd, char *text, int max) {
    char *name;
    int length = 0;
    if (max <= 0 || !begin()) return 0;
    text[0] = 0;
    if ((name = name_of((Window)hwnd))) {
        strncpy(text, name, max - 1);
        text[max - 1] = 0;
        length = (int)strlen(text);
        XFree(name);
    }
    done();
    return length;
}

/* Restacks hwnd directly below after; position and size are left alone. */
int SetWindowPos(intptr_t hwnd, intptr_t after, int x, int y, int cx, int cy, unsigned int flags) {
    XWindowChanges changes;
    (void)x; (void)y; (void)cx; (void)cy; (void)flags;
    if (!begin()) return 0;
    changes.sibling = (Window)after;
    changes.stack_mode = Below;
    XConfigureWindow(dpy, (Window)hwnd, CWSibling | CWStackMode, &changes);
    done();
    return 1;
}

/* The process's user; size takes the length with its terminating null, as Windows gives it. */
int GetUserNameA(char *buffer, unsigned int *size) {
    struct passwd *user = getpwuid(geteuid());
    unsigned int need;
    if (!user) return 0;
    need = (unsigned int)strlen(user->pw_name) + 1;
    if (*size < need) {
        *size = need;
        return 0;
    }
    memcpy(buffer, user->pw_name, need);
    *size = need;
    return 1;
}
