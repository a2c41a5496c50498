/* Stand-in for USER32.DLL, the Windows shell's top-level windows: the taskbar (class
 * Shell_TrayWnd) and its start button (class Button, caption スタート). Mono loads it as
 * libUSER32.DLL.so; strings arrive as UTF-8. It exports what Form1 declares, FindWindow and
 * ShowWindow, and IsWindowVisible, through which a test reads a window's state back. */
#include <stdint.h>
#include <stdio.h>
#include <string.h>

struct window { intptr_t handle; const char *class_name; const char *caption; int visible; };

static struct window windows[] = {
    { 0x10010, "Shell_TrayWnd", "", 1 },
    { 0x10020, "Button", "スタート", 1 },
};

static struct window *find(intptr_t handle)
{
    for (size_t i = 0; i < sizeof windows / sizeof *windows; i++)
        if (windows[i].handle == handle)
            return &windows[i];
    return NULL;
}

/* A null class name or caption matches any window. */
intptr_t FindWindow(const char *class_name, const char *caption)
{
    for (size_t i = 0; i < sizeof windows / sizeof *windows; i++)
        if ((!class_name || !strcmp(class_name, windows[i].class_name)) &&
            (!caption || !strcmp(caption, windows[i].caption)))
            return windows[i].handle;
    return 0;
}

/* SW_HIDE (0) hides the window, any other command shows it; returns whether it was visible. */
int ShowWindow(intptr_t handle, int command)
{
    struct window *w = find(handle);
    if (!w)
        return 0;
    int was_visible = w->visible;
    w->visible = command != 0;
    fprintf(stderr, "USER32 stand-in: %s \"%s\" %s\n", w->class_name, w->caption,
            w->visible ? "shown" : "hidden");
    return was_visible;
}

int IsWindowVisible(intptr_t handle)
{
    struct window *w = find(handle);
    return w && w->visible;
}
