/* Stand-in for the Windows CE system library coredll: only the entries the programs call.
   Built to libcoredll.so beside each program. There is no idle timer and no sound device here,
   so those entries report on stderr; the window entries ask the X server. */
#include <stdio.h>
#include <string.h>
#include <unistd.h>
#include <X11/Xlib.h>
#include <X11/Xutil.h>

void SystemIdleTimerReset(void)
{
    fprintf(stderr, "coredll: SystemIdleTimerReset\n");
}

/* Returns whether the sound file exists; nothing is played. */
int PlaySound(const char *sound, void *module, int flags)
{
    (void)module; (void)flags;
    fprintf(stderr, "coredll: PlaySound %s\n", sound ? sound : "");
    return sound != NULL && access(sound, R_OK) == 0;
}

static Display *display(void)
{
    static Display *d;
    if (d == NULL) d = XOpenDisplay(NULL);
    return d;
}

/* No window manager runs, so X focus says nothing: the top-most viewable top-level window
   stands for the foreground window. */
unsigned long GetForegroundWindow(void)
{
    Display *d = display();
    Window root, parent, *children = NULL, found = 0;
    unsigned int n, i;
    if (d == NULL || !XQueryTree(d, DefaultRootWindow(d), &root, &parent, &children, &n)) return 0;
    for (i = n; i-- > 0 && found == 0;) {
        XWindowAttributes a;
        if (XGetWindowAttributes(d, children[i], &a) && a.map_state == IsViewable) found = children[i];
    }
    if (children) XFree(children);
    return found;
}

/* Copies at most cch - 1 characters of the title of the window or its nearest titled ancestor. */
int GetWindowText(unsigned long window, char *text, int cch)
{
    Display *d = display();
    Window w = window, root, parent, *children;
    unsigned int n;
    char *name = NULL;
    int length = 0;
    if (text == NULL || cch <= 0) return 0;
    text[0] = '\0';
    if (d == NULL) return 0;
    while (w != 0 && !XFetchName(d, w, &name)) {
        if (!XQueryTree(d, w, &root, &parent, &children, &n)) break;
        if (children) XFree(children);
        w = (parent == root) ? 0 : parent;
    }
    if (name != NULL) {
        strncpy(text, name, cch - 1);
        text[cch - 1] = '\0';
        length = (int)strlen(text);
        XFree(name);
    }
    return length;
}
