/* Stand-in for the Windows DLLs the programs call (kernel32, user32 and the PPPMAN32.dll licence dongle).
   Each program's App.config maps those DLL names to this library with Mono's <dllmap>. */
#include <stdlib.h>
#include <string.h>
#include <dlfcn.h>

typedef void Display;
typedef unsigned long Window;

/* kernel32 GetSystemDefaultLCID: the LCID of the LANG locale. */
int GetSystemDefaultLCID(void)
{
    const char *lang = getenv("LANG");
    if (lang == NULL) return 1033;
    if (strncmp(lang, "zh_TW", 5) == 0) return 1028;
    if (strncmp(lang, "zh_CN", 5) == 0) return 2052;
    return 1033;
}

/* user32 FindWindow: a top-level X11 window whose caption is the one asked for; 0 when none. A window manager puts
   each top-level window inside a frame, so the frames' children are looked at too.
   Xlib is loaded at run time, so a machine without it simply finds no window. */
static int (*queryTree)(Display *, Window, Window *, Window *, Window **, unsigned int *);
static int (*fetchName)(Display *, Window, char **);
static int (*xfree)(void *);

static Window FindCaption(Display *dpy, Window parent, const char *caption, int depth)
{
    Window root, up, *children = NULL, found = 0;
    unsigned int count = 0, i;
    if (!queryTree(dpy, parent, &root, &up, &children, &count)) return 0;
    for (i = 0; i < count && !found; i++) {
        char *name = NULL;
        if (fetchName(dpy, children[i], &name) && name != NULL) {
            if (strcmp(name, caption) == 0) found = children[i];
            xfree(name);
        }
        if (!found && depth > 0) found = FindCaption(dpy, children[i], caption, depth - 1);
    }
    if (children != NULL) xfree(children);
    return found;
}

int FindWindow(const char *className, const char *caption)
{
    void *x11 = dlopen("libX11.so.6", RTLD_LAZY);
    Display *(*openDisplay)(const char *);
    int (*closeDisplay)(Display *);
    Window (*defaultRoot)(Display *);
    Display *dpy;
    int found;
    (void)className;
    if (x11 == NULL || caption == NULL) return 0;
    openDisplay = dlsym(x11, "XOpenDisplay");
    queryTree = dlsym(x11, "XQueryTree");
    fetchName = dlsym(x11, "XFetchName");
    xfree = dlsym(x11, "XFree");
    closeDisplay = dlsym(x11, "XCloseDisplay");
    defaultRoot = dlsym(x11, "XDefaultRootWindow");
    dpy = openDisplay(NULL);
    if (dpy == NULL) return 0;
    found = (int)FindCaption(dpy, defaultRoot(dpy), caption, 1);
    closeDisplay(dpy);
    return found;
}

/* PPPMAN32.dll, the licence dongle: no dongle is here, so every call refuses. */
int PPP_Find(void) { return 0; }
int PPP_Read(short rkyAddress, short hspAddress) { (void)rkyAddress; (void)hspAddress; return 0; }
int PPP_Check(short rkyAddress, short hspAddress, unsigned char mask) { (void)rkyAddress; (void)hspAddress; (void)mask; return 0; }
