/* Stand-in for the user32 and gdi32 functions that Page Wunder calls and Mono does not serve
 * (GetAsyncKeyState, LockWindowUpdate, PrintWindow, StretchBlt), and for BitBlt, whose libgdiplus
 * version copies a window as it was at the first copy, however often the page scrolls between the
 * copies. Built as libwinapi.so and mapped in PageWunder.exe.config. */
#include <X11/Xlib.h>
#include <X11/keysym.h>
#include <cairo.h>
#include <stdint.h>

static Display *display;

/* The state of a mouse button (VK 1, 2, 4) or an arrow key (VK 37 to 40) as X reports it now:
 * 0x8000 while it is down, 0 otherwise. */
short GetAsyncKeyState(int vkey)
{
    static const KeySym arrows[] = { XK_Left, XK_Up, XK_Right, XK_Down };
    if (!display && !(display = XOpenDisplay(NULL)))
        return 0;
    if (vkey == 1 || vkey == 2 || vkey == 4) {
        Window root, child;
        int rx, ry, wx, wy;
        unsigned int mask;
        unsigned int button = vkey == 1 ? Button1Mask : vkey == 2 ? Button3Mask : Button2Mask;
        XQueryPointer(display, DefaultRootWindow(display), &root, &child, &rx, &ry, &wx, &wy, &mask);
        return (mask & button) ? (short)0x8000 : 0;
    }
    if (vkey >= 37 && vkey <= 40) {
        char keys[32];
        KeyCode code = XKeysymToKeycode(display, arrows[vkey - 37]);
        XQueryKeymap(display, keys);
        return (keys[code / 8] & (1 << (code % 8))) ? (short)0x8000 : 0;
    }
    return 0;
}

/* X redraws each window on its own, so there is nothing to hold back: it succeeds. */
int LockWindowUpdate(void *hwnd)
{
    return 1;
}

/* X can't render a window that is off the screen into a device context: it reports failure. */
int PrintWindow(void *hwnd, void *hdc, unsigned int flags)
{
    return 0;
}

/* Under Mono an HDC is libgdiplus's graphics object, whose cairo context follows its first field. */
typedef struct { int type; cairo_t *ct; } graphics_head;

/* Copies a rectangle of the source into a rectangle of the destination, scaled to fit. */
int StretchBlt(graphics_head *dest, int xd, int yd, int wd, int hd,
               graphics_head *src, int xs, int ys, int ws, int hs, unsigned int rop)
{
    if (!dest || !src || ws == 0 || hs == 0)
        return 0;
    cairo_t *ct = dest->ct;
    cairo_surface_t *source = cairo_get_target(src->ct);
    cairo_surface_flush(source);
    cairo_surface_mark_dirty(source);
    cairo_save(ct);
    cairo_identity_matrix(ct);
    cairo_rectangle(ct, xd, yd, wd, hd);
    cairo_clip(ct);
    cairo_translate(ct, xd, yd);
    cairo_scale(ct, (double)wd / ws, (double)hd / hs);
    cairo_set_source_surface(ct, source, -xs, -ys);
    cairo_set_operator(ct, CAIRO_OPERATOR_SOURCE);
    cairo_paint(ct);
    cairo_restore(ct);
    return 1;
}

/* Copies a rectangle of the source, as it is now, to the same size in the destination. */
int BitBlt(graphics_head *dest, int xd, int yd, int w, int h, graphics_head *src, int xs, int ys, unsigned int rop)
{
    return StretchBlt(dest, xd, yd, w, h, src, xs, ys, w, h, rop);
}
