/* Stand-in for Windows' user32, built as libuser32.so for Mono on X11: the four functions that
   Module1 declares, doing their work on the X display. Under Mono a form's handle is its client
   X window; the form's outer window is that window's ancestor just below the root. */
#include <X11/Xlib.h>

typedef struct { int Left, Top, Right, Bottom; } TRect;

static Display *dpy;

static Display *display(void)
{
    if (!dpy)
        dpy = XOpenDisplay(NULL);
    return dpy;
}

int GetWindowRect(int hWnd, TRect *lpRect)
{
    XWindowAttributes a;
    Window child;
    if (!XGetWindowAttributes(display(), hWnd, &a))
        return 0;
    XTranslateCoordinates(dpy, hWnd, a.root, 0, 0, &lpRect->Left, &lpRect->Top, &child);
    lpRect->Right = lpRect->Left + a.width;
    lpRect->Bottom = lpRect->Top + a.height;
    return 1;
}

int SetParent(int hWndChild, int hWndNewParent)
{
    Window w = hWndChild, root, parent, *children;
    unsigned int n;
    XWindowAttributes a;
    for (;;) {
        if (!XQueryTree(display(), w, &root, &parent, &children, &n))
            return 0;
        if (children)
            XFree(children);
        if (parent == root)
            break;
        w = parent;
    }
    XGetWindowAttributes(dpy, w, &a);
    XReparentWindow(dpy, w, hWndNewParent, a.x, a.y);
    XSync(dpy, False);
    return parent;
}

/* Each window's values, kept by window and index as user32 keeps them; past 64, one spare. */
static struct { int hWnd, nIndex, value; } longs[65];
static int count;

static int *slot(int hWnd, int nIndex)
{
    int i = 0;
    while (i < count && !(longs[i].hWnd == hWnd && longs[i].nIndex == nIndex))
        i++;
    if (i == count && count < 64) {
        longs[count].hWnd = hWnd;
        longs[count++].nIndex = nIndex;
    }
    return &longs[i].value;
}

int GetWindowLongA(int hWnd, int nIndex)
{
    return *slot(hWnd, nIndex);
}

int SetWindowLongA(int hWnd, int nIndex, int dwNewLong)
{
    int *value = slot(hWnd, nIndex), previous = *value;
    *value = dwNewLong;
    return previous;
}
