/*
 * Stand-in for the three functions of Windows' user32.dll that Capting calls
 * (GetAsyncKeyState, GetForegroundWindow, GetWindowRect), done over Xlib on the
 * X display the program uses ($DISPLAY). Mono loads it as libuser32.so for both
 * "user32" and "user32.dll".
 */
#include <X11/Xlib.h>
#include <X11/keysym.h>

typedef struct { int left, top, right, bottom; } RECT;

static Display *display;

static Display *get_display(void)
{
    if (!display)
        display = XOpenDisplay(NULL);
    return display;
}

/* Windows virtual-key code (System.Windows.Forms.Keys) to X keysym; 0 where there is none. */
static KeySym vk_to_keysym(int vk)
{
    if (vk >= 'A' && vk <= 'Z')
        return XK_a + (vk - 'A');
    if (vk >= '0' && vk <= '9')
        return XK_0 + (vk - '0');
    if (vk >= 0x70 && vk <= 0x87)           /* F1 .. F24 */
        return XK_F1 + (vk - 0x70);
    if (vk >= 0x60 && vk <= 0x69)           /* NumPad0 .. NumPad9 */
        return XK_KP_0 + (vk - 0x60);
    switch (vk) {
    case 0x08: return XK_BackSpace;
    case 0x09: return XK_Tab;
    case 0x0D: return XK_Return;
    case 0x10: case 0xA0: return XK_Shift_L;
    case 0xA1: return XK_Shift_R;
    case 0x11: case 0xA2: return XK_Control_L;
    case 0xA3: return XK_Control_R;
    case 0x12: case 0xA4: return XK_Alt_L;
    case 0xA5: return XK_Alt_R;
    case 0x13: return XK_Pause;
    case 0x1B: return XK_Escape;
    case 0x20: return XK_space;
    case 0x21: return XK_Prior;
    case 0x22: return XK_Next;
    case 0x23: return XK_End;
    case 0x24: return XK_Home;
    case 0x25: return XK_Left;
    case 0x26: return XK_Up;
    case 0x27: return XK_Right;
    case 0x28: return XK_Down;
    case 0x2C: return XK_Print;
    case 0x2D: return XK_Insert;
    case 0x2E: return XK_Delete;
    case 0x91: return XK_Scroll_Lock;
    }
    return 0;
}

short GetAsyncKeyState(int vk)
{
    Display *d = get_display();
    KeySym sym = vk_to_keysym(vk & 0xFFFF);
    KeyCode code;
    char keys[32];

    if (!d || !sym)
        return 0;
    code = XKeysymToKeycode(d, sym);
    if (!code)
        return 0;
    XQueryKeymap(d, keys);
    return (keys[code / 8] & (1 << (code % 8))) ? (short)0x8000 : 0;
}

Window GetForegroundWindow(void)
{
    Display *d = get_display();
    Window focus;
    int revert;

    if (!d)
        return 0;
    XGetInputFocus(d, &focus, &revert);
    if (focus == None || focus == PointerRoot)
        return DefaultRootWindow(d);
    return focus;
}

int GetWindowRect(Window hwnd, RECT *rect)
{
    Display *d = get_display();
    XWindowAttributes attr;
    Window child;
    int x, y;

    if (!d || !hwnd || !XGetWindowAttributes(d, hwnd, &attr))
        return 0;
    XTranslateCoordinates(d, hwnd, DefaultRootWindow(d), 0, 0, &x, &y, &child);
    rect->left = x;
    rect->top = y;
    rect->right = x + attr.width;
    rect->bottom = y + attr.height;
    return 1;
}
