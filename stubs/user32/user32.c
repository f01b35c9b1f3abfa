/*
 * Stand-in for Windows' user32.dll, for running vkb under Mono on Linux. It is no part of the
 * program: it plays the host operating system. Mono finds it as libuser32.so beside vkb.exe.
 * It exports the functions that the DllImports of KeyCodeTranslator, NativeMethods and Keyboard
 * name. Key events sent with SendInput are written one a line to the file named by the
 * environment variable USER32_STANDIN_LOG, or to standard error when that is unset. As on
 * Windows, each key-down of Caps Lock, Num Lock or Scroll Lock flips its toggle state, which
 * GetKeyState reports; Num Lock starts on.
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>

#define INPUT_KEYBOARD 1
#define KEYEVENTF_KEYUP 2
#define KEYEVENTF_UNICODE 4
#define US_LAYOUT ((void *)(intptr_t)0x04090409)

typedef struct {
    uint16_t wVk;
    uint16_t wScan;
    uint32_t dwFlags;
    uint32_t time;
    uintptr_t dwExtraInfo;
} KEYBDINPUT;

typedef struct {
    uint32_t type;
    KEYBDINPUT ki;
} INPUT_HEAD;

static void *foreground = 0;
/* Toggle states by virtual key: Caps Lock (20), Num Lock (144), Scroll Lock (145). */
static uint8_t toggled[256] = {[144] = 1};

int SetForegroundWindow(void *hwnd) { foreground = hwnd; return 1; }
void *GetForegroundWindow(void) { return foreground; }
void *GetKeyboardLayout(uint32_t thread) { (void)thread; return US_LAYOUT; }
uint32_t GetWindowThreadProcessId(void *hwnd, uint32_t *pid) { (void)hwnd; if (pid) *pid = 0; return 0; }
short GetKeyState(int vk) { return (short)(vk >= 0 && vk < 256 ? toggled[vk] : 0); }
int MoveWindow(void *hwnd, int x, int y, int w, int h, int repaint) { (void)hwnd; (void)x; (void)y; (void)w; (void)h; (void)repaint; return 1; }
int ReleaseCapture(void) { return 1; }
intptr_t SendMessage(void *hwnd, int msg, intptr_t wparam, intptr_t lparam) { (void)hwnd; (void)msg; (void)wparam; (void)lparam; return 0; }

/* The character of a key on a US layout, or 0 for a key without one. */
static uint16_t us_char(unsigned vk, int shift, int caps)
{
    static const char *digits = "0123456789", *shifted_digits = ")!@#$%^&*(";
    static const struct { unsigned vk; char plain, shifted; } punct[] = {
        {186, ';', ':'}, {187, '=', '+'}, {188, ',', '<'}, {189, '-', '_'}, {190, '.', '>'},
        {191, '/', '?'}, {192, '`', '~'}, {219, '[', '{'}, {220, '\\', '|'}, {221, ']', '}'},
        {222, '\'', '"'}, {226, '\\', '|'}};
    static const char *numpad_ops = "*+ -./";
    size_t i;
    if (vk >= 'A' && vk <= 'Z') return (uint16_t)((shift != caps) ? vk : vk + 32);
    if (vk >= '0' && vk <= '9') return (uint16_t)(shift ? shifted_digits[vk - '0'] : digits[vk - '0']);
    if (vk >= 96 && vk <= 105) return (uint16_t)('0' + vk - 96);
    if (vk >= 106 && vk <= 111 && numpad_ops[vk - 106] != ' ') return (uint16_t)numpad_ops[vk - 106];
    if (vk == 32) return ' ';
    for (i = 0; i < sizeof punct / sizeof punct[0]; i++)
        if (punct[i].vk == vk) return (uint16_t)(shift ? punct[i].shifted : punct[i].plain);
    return 0;
}

int ToUnicodeEx(unsigned vk, unsigned scan, const uint8_t *state, uint16_t *buf, int cch, unsigned flags, void *hkl)
{
    uint16_t c;
    (void)scan; (void)flags; (void)hkl;
    c = us_char(vk, state && (state[0x10] & 0x80), state && (state[0x14] & 1));
    if (c == 0 || cch < 2) return 0;
    buf[0] = c;
    buf[1] = 0;
    return 1;
}

unsigned SendInput(unsigned count, const uint8_t *inputs, int size)
{
    const char *path = getenv("USER32_STANDIN_LOG");
    FILE *log = path && *path ? fopen(path, "a") : stderr;
    unsigned i;
    if (!log) return 0;
    for (i = 0; i < count; i++) {
        const INPUT_HEAD *in = (const INPUT_HEAD *)(inputs + (size_t)i * size);
        const char *dir = (in->ki.dwFlags & KEYEVENTF_KEYUP) ? "up" : "down";
        if (in->type != INPUT_KEYBOARD) continue;
        if (in->ki.dwFlags & KEYEVENTF_UNICODE) {
            unsigned c = in->ki.wScan;
            if (c < 0x80) fprintf(log, "char %c %s\n", (int)c, dir);
            else if (c < 0x800) fprintf(log, "char %c%c %s\n", 0xC0 | (c >> 6), 0x80 | (c & 0x3F), dir);
            else fprintf(log, "char %c%c%c %s\n", 0xE0 | (c >> 12), 0x80 | ((c >> 6) & 0x3F), 0x80 | (c & 0x3F), dir);
        } else {
            fprintf(log, "key %u %s\n", in->ki.wVk, dir);
            if (!(in->ki.dwFlags & KEYEVENTF_KEYUP) && (in->ki.wVk == 20 || in->ki.wVk == 144 || in->ki.wVk == 145))
                toggled[in->ki.wVk] ^= 1;
        }
    }
    if (log != stderr) fclose(log); else fflush(log);
    return count;
}
