/*
 * Stand-in for the parts of Windows' user32.dll that LanroBex calls: keybd_event and IsIconic.
 * Mono loads it as libuser32.so for "user32.dll" when this folder is on LD_LIBRARY_PATH.
 * keybd_event injects the key into the X server with XTest; the key goes to the focused window.
 * IsIconic reads the window's WM_STATE and answers 0 for a window it can't read.
 * Build: gcc -shared -fPIC -o stubs/libuser32.so stubs/user32.c -lXtst -lX11
 */
#include <stdint.h>
#include <X11/Xlib.h>
#include <X11/keysym.h>
#include <X11/extensions/XTest.h>

#define KEYEVENTF_KEYUP 2
#define ICONIC_STATE 3

static Display *display;

static int ignore_error(Display *d, XErrorEvent *e) { return 0; }

static Display *open_display(void)
{
	if (!display)
		display = XOpenDisplay(NULL);
	return display;
}

/* the virtual keys the program sends */
static KeySym vk_keysym(unsigned char vk)
{
	switch (vk) {
	case 0x08: return XK_BackSpace;
	case 0x0D: return XK_Return;
	case 0x11: return XK_Control_L;
	case 0x1C: return XK_Henkan;
	case 0x2E: return XK_Delete;
	case 0x56: return XK_v;
	}
	return NoSymbol;
}

void keybd_event(unsigned char vk, unsigned char scan, uint32_t flags, uintptr_t extra)
{
	Display *d = open_display();
	KeyCode code;
	if (!d || vk_keysym(vk) == NoSymbol)
		return;
	code = XKeysymToKeycode(d, vk_keysym(vk));
	if (!code)
		return;
	XTestFakeKeyEvent(d, code, !(flags & KEYEVENTF_KEYUP), CurrentTime);
	XFlush(d);
}

int IsIconic(uintptr_t hwnd)
{
	Display *d = open_display();
	XErrorHandler previous;
	Atom wm_state, type;
	int format, iconic = 0;
	unsigned long count, after;
	unsigned char *data = NULL;
	if (!d || !hwnd)
		return 0;
	wm_state = XInternAtom(d, "WM_STATE", False);
	previous = XSetErrorHandler(ignore_error);
	if (XGetWindowProperty(d, (Window)hwnd, wm_state, 0, 1, False, wm_state, &type, &format,
			&count, &after, &data) == Success && data) {
		iconic = count > 0 && *(unsigned long *)data == ICONIC_STATE;
		XFree(data);
	}
	XSync(d, False);
	XSetErrorHandler(previous);
	return iconic;
}
