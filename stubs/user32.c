/* Stand-in for the Windows host's user32.dll, built as libuser32.so beside ZapIcones.exe.
 * Only the calls that Form1 declares, in the argument forms of its Declares. It keeps a small
 * desktop (Progman, its child, the icon window) and reads the X display's keyboard. */
#include <stdint.h>
#include <stdio.h>
#include <string.h>
#include <X11/Xlib.h>
#include <X11/keysym.h>

#define PROGMAN 0x10010
#define DEFVIEW 0x10020
#define ICONES 0x10030
#define GW_CHILD 5
#define VK_LWIN 91
#define VK_M 0x4D
#define KEYEVENTF_KEYUP 2

static int icones_visibles = 1;
static int lwin_enfoncee = 0;
static Display *affichage;

int32_t FindWindowA(const char *classe, const char *titre)
{
    return (classe != NULL && strcmp(classe, "Progman") == 0) ? PROGMAN : 0;
}

int32_t GetWindow(int32_t hwnd, int32_t cmd)
{
    if (cmd != GW_CHILD) return 0;
    if (hwnd == PROGMAN) return DEFVIEW;
    if (hwnd == DEFVIEW) return ICONES;
    return 0;
}

int32_t ShowWindow(int32_t hwnd, int32_t cmdshow)
{
    int avant;
    if (hwnd != ICONES) return 0;
    avant = icones_visibles;
    icones_visibles = cmdshow != 0;
    printf("user32: desktop icons %s\n", icones_visibles ? "shown" : "hidden");
    fflush(stdout);
    return avant;
}

void keybd_event(uint8_t vk, uint8_t scan, int64_t flags, int64_t extra)
{
    int relache = (flags & KEYEVENTF_KEYUP) != 0;
    printf("user32: keybd_event key %d %s\n", vk, relache ? "up" : "down");
    if (vk == VK_LWIN) lwin_enfoncee = !relache;
    else if (vk == VK_M && !relache && lwin_enfoncee) printf("user32: Win+M, minimize all windows\n");
    fflush(stdout);
}

/* Letters, digits, space and return: negative while the key is down on the X display. */
int32_t GetAsyncKeyState(int64_t vk)
{
    KeySym sym;
    KeyCode code;
    char touches[32];
    if (vk >= 'A' && vk <= 'Z') sym = XK_a + (vk - 'A');
    else if (vk >= '0' && vk <= '9') sym = XK_0 + (vk - '0');
    else if (vk == 0x20) sym = XK_space;
    else if (vk == 0x0D) sym = XK_Return;
    else return 0;
    if (affichage == NULL && (affichage = XOpenDisplay(NULL)) == NULL) return 0;
    code = XKeysymToKeycode(affichage, sym);
    XQueryKeymap(affichage, touches);
    return (code != 0 && (touches[code / 8] & (1 << (code % 8)))) ? (int16_t)0x8000 : 0;
}
