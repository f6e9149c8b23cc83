/* Stand-in for the Windows DLL functions the program calls (kernel32, user32, shell32), which
 * Mono can't have here; App.config maps those DLLs to this library. SetProcessWorkingSetSize
 * only reports success. RegisterHotKey grabs the key on the X display's root window, and a
 * thread of its own posts WM_HOTKEY to the window for each press, as Mono's PostMessage does;
 * UnregisterHotKey ungrabs it. SHFileOperation does FO_DELETE for real: each path goes to the
 * freedesktop trash. */
#include <errno.h>
#include <limits.h>
#include <poll.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>
#include <X11/Xlib.h>
#include <X11/keysym.h>

int SetProcessWorkingSetSize(void *process, int min, int max) { return 1; }

/* A registered key: the window and id it was registered with, and its grab. */
typedef struct { unsigned long hwnd; int id; KeyCode code; unsigned int mods; } HotKey;
static HotKey keys[64];
static int key_count;
static Display *display;
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static int (*next_handler)(Display *, XErrorEvent *);
/* Lock and NumLock (Mod2) must not stop a key, so each is grabbed with them too. */
static const unsigned int ignored[] = { 0, LockMask, Mod2Mask, LockMask | Mod2Mask };

/* Errors on this library's own connection (a window that is gone) are dropped; the rest go to
 * the handler that was there before, Mono's. */
static int on_error(Display *d, XErrorEvent *e) {
    return d == display ? 0 : next_handler ? next_handler(d, e) : 0;
}

static int window_exists(unsigned long hwnd) {
    XWindowAttributes a;
    return XGetWindowAttributes(display, hwnd, &a) != 0;
}

static void grab(HotKey *k, int on) {
    Window root = DefaultRootWindow(display);
    for (int i = 0; i < 4; i++)
        if (on) XGrabKey(display, k->code, k->mods | ignored[i], root, False, GrabModeAsync, GrabModeAsync);
        else XUngrabKey(display, k->code, k->mods | ignored[i], root);
}

static void forget(int i) {
    grab(&keys[i], 0);
    keys[i] = keys[--key_count];
}

/* Waits for the grabbed keys and posts WM_HOTKEY (0x312, wParam the id) for each press. */
static void *listen_keys(void *unused) {
    Atom post = XInternAtom(display, "_SWF_PostMessageAtom", False);
    struct pollfd fd = { ConnectionNumber(display), POLLIN, 0 };
    for (;;) {
        pthread_mutex_lock(&lock);
        while (XPending(display)) {
            XEvent e;
            XNextEvent(display, &e);
            if (e.type != KeyPress) continue;
            /* The grab holds the keyboard until released here; the keys after this one (the
             * release of Ctrl too) then reach the focused window, as they do on Windows. */
            XUngrabKeyboard(display, CurrentTime);
            unsigned int mods = e.xkey.state & (ShiftMask | ControlMask | Mod1Mask | Mod4Mask);
            for (int i = 0; i < key_count; i++) {
                if (keys[i].code != e.xkey.keycode || keys[i].mods != mods) continue;
                if (!window_exists(keys[i].hwnd)) { forget(i); break; }
                XEvent m = { 0 };
                m.xclient.type = ClientMessage;
                m.xclient.window = keys[i].hwnd;
                m.xclient.message_type = post;
                m.xclient.format = 32;
                m.xclient.data.l[0] = keys[i].hwnd;
                m.xclient.data.l[1] = 0x312;
                m.xclient.data.l[2] = keys[i].id;
                XSendEvent(display, keys[i].hwnd, False, NoEventMask, &m);
                XFlush(display);
                break;
            }
        }
        pthread_mutex_unlock(&lock);
        poll(&fd, 1, 100);
    }
    return NULL;
}

/* Fails, as Windows does, for a key that a window still open holds, or an id the window holds. */
int RegisterHotKey(void *hwnd, int id, int modifiers, int vk) {
    int ok = 0;
    pthread_mutex_lock(&lock);
    if (!display && (display = XOpenDisplay(NULL))) {
        pthread_t thread;
        next_handler = XSetErrorHandler(on_error);
        pthread_create(&thread, NULL, listen_keys, NULL);
    }
    if (display && key_count < 64) {
        KeySym sym = vk >= 0x70 && vk <= 0x87 ? XK_F1 + (vk - 0x70) : vk; /* F1 and up, else ASCII */
        HotKey k = { (unsigned long)hwnd, id, XKeysymToKeycode(display, sym),
            (modifiers & 1 ? Mod1Mask : 0) | (modifiers & 2 ? ControlMask : 0) | (modifiers & 4 ? ShiftMask : 0) | (modifiers & 8 ? Mod4Mask : 0) };
        ok = k.code != 0;
        for (int i = key_count - 1; ok && i >= 0; i--)
            if ((keys[i].code == k.code && keys[i].mods == k.mods) || (keys[i].hwnd == k.hwnd && keys[i].id == id)) {
                if (window_exists(keys[i].hwnd)) ok = 0;
                else forget(i);
            }
        if (ok) { keys[key_count++] = k; grab(&k, 1); XFlush(display); }
    }
    pthread_mutex_unlock(&lock);
    return ok;
}

int UnregisterHotKey(void *hwnd, int id) {
    int ok = 0;
    pthread_mutex_lock(&lock);
    for (int i = 0; display && i < key_count; i++)
        if (keys[i].hwnd == (unsigned long)hwnd && keys[i].id == id) { forget(i); XFlush(display); ok = 1; break; }
    pthread_mutex_unlock(&lock);
    return ok;
}

/* The layout of the program's SHFILEOPSTRUCT class (sequential, Unicode strings). */
typedef struct {
    void *hwnd;
    uint32_t wFunc;
    const uint16_t *pFrom;
    const uint16_t *pTo;
    uint16_t fFlags;
    int32_t fAnyOperationsAborted;
    void *hNameMappings;
    const uint16_t *lpszProgressTitle;
} SHFILEOPSTRUCT;

/* UTF-16 to UTF-8; backslashes become slashes. Returns the units read, NUL included. */
static size_t to_utf8(const uint16_t *s, char *out, size_t size) {
    size_t i = 0, n = 0;
    for (; s[i]; i++) {
        uint32_t c = s[i];
        if (c >= 0xD800 && c < 0xDC00 && s[i + 1] >= 0xDC00 && s[i + 1] < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (s[++i] - 0xDC00);
        if (c == '\\') c = '/';
        if (n + 5 >= size) break;
        if (c < 0x80) out[n++] = c;
        else if (c < 0x800) { out[n++] = 0xC0 | c >> 6; out[n++] = 0x80 | (c & 0x3F); }
        else if (c < 0x10000) { out[n++] = 0xE0 | c >> 12; out[n++] = 0x80 | (c >> 6 & 0x3F); out[n++] = 0x80 | (c & 0x3F); }
        else { out[n++] = 0xF0 | c >> 18; out[n++] = 0x80 | (c >> 12 & 0x3F); out[n++] = 0x80 | (c >> 6 & 0x3F); out[n++] = 0x80 | (c & 0x3F); }
    }
    out[n] = 0;
    return i + 1;
}

static int copy_file(const char *from, const char *to) {
    FILE *in = fopen(from, "rb"), *out = in ? fopen(to, "wb") : NULL;
    char buf[65536];
    size_t n;
    int ok = out != NULL;
    while (ok && (n = fread(buf, 1, sizeof buf, in)) > 0) ok = fwrite(buf, 1, n, out) == n;
    if (in) fclose(in);
    if (out && fclose(out) != 0) ok = 0;
    return ok ? unlink(from) : -1;
}

/* Moves one file to $XDG_DATA_HOME/Trash (or ~/.local/share/Trash), with its .trashinfo. */
static int trash(const char *path) {
    char home[PATH_MAX], dir[PATH_MAX], target[PATH_MAX], info[PATH_MAX], full[PATH_MAX];
    const char *data = getenv("XDG_DATA_HOME"), *name = strrchr(path, '/');
    struct stat st;
    name = name ? name + 1 : path;
    if (data && *data) snprintf(home, sizeof home, "%s/Trash", data);
    else snprintf(home, sizeof home, "%s/.local/share/Trash", getenv("HOME") ? getenv("HOME") : ".");
    if (lstat(path, &st) != 0 || !realpath(path, full)) return -1;
    snprintf(dir, sizeof dir, "%s/files", home);
    snprintf(info, sizeof info, "%s/info", home);
    char parent[PATH_MAX];
    snprintf(parent, sizeof parent, "%s", home);
    for (char *p = parent + 1; *p; p++) if (*p == '/') { *p = 0; mkdir(parent, 0700); *p = '/'; }
    mkdir(home, 0700); mkdir(dir, 0700); mkdir(info, 0700);
    /* A name already in the trash gets a number: Note.mdb, Note.2.mdb, Note.3.mdb ... */
    const char *dot = strrchr(name, '.');
    int stem = dot && dot != name ? (int)(dot - name) : (int)strlen(name);
    for (int i = 1;; i++) {
        if (i == 1) snprintf(target, sizeof target, "%s/%s", dir, name);
        else snprintf(target, sizeof target, "%s/%.*s.%d%s", dir, stem, name, i, name + stem);
        if (access(target, F_OK) != 0) break;
    }
    const char *base = strrchr(target, '/') + 1;
    snprintf(info, sizeof info, "%s/info/%s.trashinfo", home, base);
    FILE *f = fopen(info, "w");
    if (!f) return -1;
    char date[32];
    time_t now = time(NULL);
    strftime(date, sizeof date, "%Y-%m-%dT%H:%M:%S", localtime(&now));
    fprintf(f, "[Trash Info]\nPath=%s\nDeletionDate=%s\n", full, date);
    fclose(f);
    if (rename(path, target) == 0) return 0;
    if (errno == EXDEV && copy_file(path, target) == 0) return 0;
    unlink(info);
    return -1;
}

#define FO_DELETE 3

int SHFileOperation(SHFILEOPSTRUCT *op) {
    char path[PATH_MAX];
    if (op->wFunc != FO_DELETE) return 1;
    for (const uint16_t *p = op->pFrom; p && *p;) {
        p += to_utf8(p, path, sizeof path);
        if (trash(path) != 0) return 2;
    }
    return 0;
}
