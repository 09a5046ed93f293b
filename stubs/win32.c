/*
 * Stand-in for the Windows DLLs user32, gdi32 and winmm that the program declares, for running
 * it under Mono on X11. Built as libuser32.so, libgdi32.so and libwinmm.so beside MHFTS3.exe.
 * It is native code because a Declare ... Lib can only reach a native library.
 *
 * - RegisterHotKey/UnregisterHotKey: grab the key on the X root window; on a press, post
 *   WM_HOTKEY with the id to the window given (Mono's "_SWF_PostMessageAtom" client message).
 * - GetForegroundWindow/GetDC/GetClientRect/BitBlt/ReleaseDC: a "DC" is the X window itself;
 *   BitBlt reads the window with XGetImage and draws it on the libgdiplus Graphics that Mono's
 *   Graphics.GetHdc hands out.
 * - SetWindowPos, PlaySound: succeed and do nothing.
 * - joyGetNumDevs/joyGetPosEx: one game pad whose pressed buttons are a bit mask read from the
 *   file that MHFTS3_JOYSTICK names; without that variable there is no pad, and while the file
 *   is missing the pad is unplugged. A JOYINFOEX whose dwSize is wrong is refused.
 */
#include <X11/Xlib.h>
#include <X11/Xutil.h>
#include <X11/keysym.h>
#include <pthread.h>
#include <poll.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <stdint.h>

#define WM_HOTKEY 0x312
#define MAX_HOTKEYS 32

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static Display *display;
static pthread_t listener;

static struct hotkey {
    int used;
    Window target;
    int id;
    KeyCode code;
    unsigned int mods;
} hotkeys[MAX_HOTKEYS];

/* The lock bits that must not keep a grab from matching: Caps Lock and Num Lock. */
static const unsigned int ignored[] = { 0, LockMask, Mod2Mask, LockMask | Mod2Mask };

static int ignore_errors(Display *d, XErrorEvent *e) { (void)d; (void)e; return 0; }

/* Opens the shared display; the caller holds lock. */
static Display *open_display(void)
{
    if (!display) {
        display = XOpenDisplay(NULL);
        if (display) XSetErrorHandler(ignore_errors);
    }
    return display;
}

static void post_hotkey(Window target, int id)
{
    XEvent ev;
    memset(&ev, 0, sizeof ev);
    ev.xclient.type = ClientMessage;
    ev.xclient.window = target;
    ev.xclient.message_type = XInternAtom(display, "_SWF_PostMessageAtom", False);
    ev.xclient.format = 32;
    ev.xclient.data.l[0] = (long)target;
    ev.xclient.data.l[1] = WM_HOTKEY;
    ev.xclient.data.l[2] = id;
    ev.xclient.data.l[3] = 0;
    XSendEvent(display, target, False, 0, &ev);
    XFlush(display);
}

static void *listen_keys(void *unused)
{
    (void)unused;
    for (;;) {
        pthread_mutex_lock(&lock);
        while (XPending(display)) {
            XEvent ev;
            XNextEvent(display, &ev);
            if (ev.type != KeyPress) continue;
            unsigned int mods = ev.xkey.state & (ShiftMask | ControlMask | Mod1Mask | Mod4Mask);
            for (int i = 0; i < MAX_HOTKEYS; i++)
                if (hotkeys[i].used && hotkeys[i].code == ev.xkey.keycode && hotkeys[i].mods == mods)
                    post_hotkey(hotkeys[i].target, hotkeys[i].id);
        }
        int fd = ConnectionNumber(display);
        pthread_mutex_unlock(&lock);
        struct pollfd p = { fd, POLLIN, 0 };
        poll(&p, 1, 100);
    }
    return NULL;
}

static void grab(struct hotkey *h, int on)
{
    Window root = DefaultRootWindow(display);
    for (size_t i = 0; i < sizeof ignored / sizeof ignored[0]; i++) {
        if (on) XGrabKey(display, h->code, h->mods | ignored[i], root, False, GrabModeAsync, GrabModeAsync);
        else XUngrabKey(display, h->code, h->mods | ignored[i], root);
    }
    XSync(display, False);
}

int RegisterHotKey(int hwnd, int id, int fsModifiers, int vk)
{
    int done = 0;
    pthread_mutex_lock(&lock);
    if (open_display()) {
        unsigned int mods = 0;
        if (fsModifiers & 1) mods |= Mod1Mask;
        if (fsModifiers & 2) mods |= ControlMask;
        if (fsModifiers & 4) mods |= ShiftMask;
        if (fsModifiers & 8) mods |= Mod4Mask;
        /* Letters and digits: the virtual key is the character; X names letters in lower case. */
        KeySym sym = (vk >= 'A' && vk <= 'Z') ? (KeySym)(vk - 'A' + 'a') : (KeySym)vk;
        KeyCode code = XKeysymToKeycode(display, sym);
        for (int i = 0; code && i < MAX_HOTKEYS; i++) {
            if (!hotkeys[i].used) {
                hotkeys[i] = (struct hotkey){ 1, (Window)(unsigned int)hwnd, id, code, mods };
                grab(&hotkeys[i], 1);
                done = 1;
                break;
            }
        }
        if (done && !listener) pthread_create(&listener, NULL, listen_keys, NULL);
    }
    pthread_mutex_unlock(&lock);
    return done;
}

int UnregisterHotKey(int hwnd, int id)
{
    int done = 0;
    pthread_mutex_lock(&lock);
    for (int i = 0; display && i < MAX_HOTKEYS; i++) {
        if (hotkeys[i].used && hotkeys[i].target == (Window)(unsigned int)hwnd && hotkeys[i].id == id) {
            grab(&hotkeys[i], 0);
            hotkeys[i].used = 0;
            done = 1;
        }
    }
    pthread_mutex_unlock(&lock);
    return done;
}

int SetWindowPos(void *hwnd, int after, int x, int y, int cx, int cy, int flags)
{
    (void)hwnd; (void)after; (void)x; (void)y; (void)cx; (void)cy; (void)flags;
    return 1;
}

int PlaySound(const void *sound, void *module, int flags)
{
    (void)sound; (void)module; (void)flags;
    return 1;
}

/* The window with the input focus, or the root window (the whole screen) when none has it. */
void *GetForegroundWindow(void)
{
    Window focus = None;
    int revert;
    pthread_mutex_lock(&lock);
    if (open_display()) {
        XGetInputFocus(display, &focus, &revert);
        if (focus == None || focus == PointerRoot) focus = DefaultRootWindow(display);
    }
    pthread_mutex_unlock(&lock);
    return (void *)(uintptr_t)focus;
}

void *GetDC(void *hwnd)
{
    if (hwnd) return hwnd;
    pthread_mutex_lock(&lock);
    Window root = open_display() ? DefaultRootWindow(display) : None;
    pthread_mutex_unlock(&lock);
    return (void *)(uintptr_t)root;
}

int ReleaseDC(void *hwnd, void *hdc)
{
    (void)hwnd; (void)hdc;
    return 1;
}

/* Fills a RECT (left, top, right, bottom) with the window's size. */
int GetClientRect(void *hwnd, int *rect)
{
    XWindowAttributes attributes;
    int done = 0;
    pthread_mutex_lock(&lock);
    if (open_display() && XGetWindowAttributes(display, (Window)(uintptr_t)hwnd, &attributes)) {
        rect[0] = 0;
        rect[1] = 0;
        rect[2] = attributes.width;
        rect[3] = attributes.height;
        done = 1;
    }
    pthread_mutex_unlock(&lock);
    return done;
}

/* libgdiplus, which Mono's System.Drawing runs on. */
extern int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, unsigned char *scan0, void **bitmap);
extern int GdipDrawImageI(void *graphics, void *image, int x, int y);
extern int GdipDisposeImage(void *image);
extern int GdipGetDC(void *graphics, void **hdc);
extern int GdipReleaseDC(void *graphics, void *hdc);
#define PixelFormat32bppRGB 0x00022009

int BitBlt(void *hDestDC, int x, int y, int width, int height, void *hSrcDC, int xSrc, int ySrc, int rop)
{
    (void)rop;
    if (width <= 0 || height <= 0) return 0;
    pthread_mutex_lock(&lock);
    XImage *image = open_display() ? XGetImage(display, (Window)(uintptr_t)hSrcDC, xSrc, ySrc, width, height, AllPlanes, ZPixmap) : NULL;
    pthread_mutex_unlock(&lock);
    if (!image) return 0;

    uint32_t *pixels = malloc((size_t)width * height * 4);
    for (int row = 0; row < height; row++)
        for (int col = 0; col < width; col++) {
            unsigned long p = XGetPixel(image, col, row);
            uint32_t r = (p & image->red_mask) * 255 / image->red_mask;
            uint32_t g = (p & image->green_mask) * 255 / image->green_mask;
            uint32_t b = (p & image->blue_mask) * 255 / image->blue_mask;
            pixels[(size_t)row * width + col] = 0xFF000000u | r << 16 | g << 8 | b;
        }
    XDestroyImage(image);

    /* The Graphics is busy while its "DC" is out: hand it back, draw, and take it out again. */
    void *bitmap = NULL, *dc = NULL;
    GdipReleaseDC(hDestDC, hDestDC);
    int done = GdipCreateBitmapFromScan0(width, height, width * 4, PixelFormat32bppRGB, (unsigned char *)pixels, &bitmap) == 0
        && GdipDrawImageI(hDestDC, bitmap, x, y) == 0;
    GdipGetDC(hDestDC, &dc);
    if (bitmap) GdipDisposeImage(bitmap);
    free(pixels);
    return done;
}

/* JOYINFOEX, as JoyStick.vb lays it out: thirteen 32-bit fields, dwSize the first, dwButtons
 * the ninth. */
typedef struct { int32_t dwSize; int32_t fields[7]; int32_t dwButtons; int32_t rest[4]; } JOYINFOEX;
#define JOYERR_PARMS 165
#define JOYERR_UNPLUGGED 167

int joyGetNumDevs(void)
{
    return getenv("MHFTS3_JOYSTICK") ? 1 : 0;
}

int joyGetPosEx(unsigned int id, JOYINFOEX *info)
{
    const char *path = getenv("MHFTS3_JOYSTICK");
    if (!path || id != 0) return JOYERR_UNPLUGGED;
    if (info->dwSize != sizeof(JOYINFOEX)) return JOYERR_PARMS;
    long mask = 0;
    FILE *f = fopen(path, "r");
    if (!f) return JOYERR_UNPLUGGED;
    if (fscanf(f, "%li", &mask) != 1) mask = 0;
    fclose(f);
    info->dwButtons = (int32_t)mask;
    return 0;
}
