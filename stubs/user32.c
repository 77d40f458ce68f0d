/* Stand-in for the two user32 functions that the program declares, GetCursorPos and
   ScreenToClient, which Mono does not have: they answer from the X server. A window handle
   under Mono's Windows Forms is its X window. The program's .exe.config maps "user32" here. */
#include <X11/Xlib.h>

typedef struct { int x; int y; } POINT;

static Display *display;

static Display *open_display(void)
{
    if (!display)
        display = XOpenDisplay(NULL);
    return display;
}

int GetCursorPos(POINT *point)
{
    Window root, child;
    int root_x, root_y, x, y;
    unsigned int mask;
    Display *d = open_display();
    if (!d || !XQueryPointer(d, DefaultRootWindow(d), &root, &child, &root_x, &root_y, &x, &y, &mask))
        return 0;
    point->x = root_x;
    point->y = root_y;
    return 1;
}

int ScreenToClient(int hwnd, POINT *point)
{
    Window child;
    int x, y;
    Display *d = open_display();
    if (!d || !XTranslateCoordinates(d, DefaultRootWindow(d), (Window)(unsigned int)hwnd, point->x, point->y, &x, &y, &child))
        return 0;
    point->x = x;
    point->y = y;
    return 1;
}
