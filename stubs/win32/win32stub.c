/*
 * Stand-in for the Windows system DLLs that 003_part, 004_ZalreVia and the Clock library call
 * through Declare / DllImport: user32, gdi32, kernel32, shell32, winmm and advapi32.
 * Windows is the host here, so this is a plain stand-in, mapped by the <dllmap> entries of
 * dllmap.config and run under Mono's X11 driver, where a control's Handle is its X11 window id.
 *
 * - INI files (GetPrivateProfileStringA / WritePrivateProfileStringA) are really read and written;
 *   a "\" in a path is a separator, and the bytes are kept as they come (UTF-8 under Mono).
 * - Windows: moving, sizing, raising, titles, the foreground window and dragging act on the X11
 *   windows. A Mono Handle is the client window inside the form's own X11 window; the calls that
 *   act on "the window" act on that outer one.
 * - GDI: a memory DC is a copy of a GDI+ graphics of its selected bitmap, placed below 2 GB so it
 *   survives the 32-bit Integer handles of the Declares; Mono's Graphics.FromHdc accepts it and
 *   draws into the bitmap. UpdateLayeredWindow shows that bitmap in the window (over black where it
 *   is partly transparent; fully transparent pixels are cut out of the window's shape).
 * - Hotkeys grab the key on the X11 root window and post WM_HOTKEY to the window.
 * - winmm: a sound device that plays nothing; "play ... notify" ends at once and posts
 *   MM_MCINOTIFY. ShellExecuteA opens nothing.
 * - Whatever would act on the machine (shutting down, trimming memory, the monitor's power) does
 *   nothing and answers success.
 */
#define _GNU_SOURCE
#include <X11/Xlib.h>
#include <X11/Xutil.h>
#include <X11/Xatom.h>
#include <X11/extensions/shape.h>
#include <X11/extensions/scrnsaver.h>
#include <ctype.h>
#include <errno.h>
#include <malloc.h>
#include <poll.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/mman.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>

#define WINAPI
#define EXPORT __attribute__((visibility("default")))

typedef int BOOL;
typedef uint32_t DWORD;
typedef uint32_t UINT;
typedef intptr_t HWND, HDC, HGDIOBJ, HBITMAP, HANDLE, HINSTANCE, LPARAM, WPARAM, LRESULT;
typedef struct { int x, y; } POINT;
typedef struct { int cx, cy; } SIZE;
typedef struct { int left, top, right, bottom; } RECT;
typedef struct { unsigned char BlendOp, BlendFlags, SourceConstantAlpha, AlphaFormat; } BLENDFUNCTION;
typedef struct { UINT cbSize; DWORD dwTime; } LASTINPUTINFO;
typedef struct { DWORD LowPart; int32_t HighPart; } LUID;
typedef BOOL (*WNDENUMPROC)(HWND, LPARAM);

/* The Declares pass handles as 32-bit Integer: every handle here fits in 32 bits. */
#define H32(h) ((uint32_t)(uintptr_t)(h))

/* libgdiplus (the GDI+ that Mono's System.Drawing uses) */
typedef struct { UINT Width, Height; int Stride; int PixelFormat; void *Scan0; uintptr_t Reserved; } BitmapData;
typedef struct { int X, Y, Width, Height; } GpRect;
typedef struct { UINT GdiplusVersion; void *DebugEventCallback; BOOL SuppressBackgroundThread, SuppressExternalCodecs; } GdiplusStartupInput;
extern int GdiplusStartup(uintptr_t *token, const GdiplusStartupInput *input, void *output);
extern int GdipCreateBitmapFromScan0(int w, int h, int stride, int format, unsigned char *scan0, void **bitmap);
extern int GdipGetImageGraphicsContext(void *image, void **graphics);
extern int GdipDeleteGraphics(void *graphics);
extern int GdipDisposeImage(void *image);
extern int GdipBitmapLockBits(void *bitmap, const GpRect *rect, UINT flags, int format, void *data);
extern int GdipBitmapUnlockBits(void *bitmap, void *data);
#define PixelFormat32bppARGB 0x26200A
#define PixelFormat32bppPARGB 0xE200B

/* ------------------------------------------------------------------------------------------ */
/* Strings from Mono                                                                            */

/* A Declare's "ByVal s As String" reaches here as a UTF-8 copy, and Mono reads it back into the
 * caller's string as many bytes as the string has characters. A Chinese string is longer in
 * bytes, and Mono throws when those bytes end inside a character. Once an input string has been
 * read, it is cut to whole characters within that many bytes (the rest zeroed). */
static void vbstr_done(char *s)
{
    size_t len, units = 0, i = 0;
    if (!s) return;
    len = strlen(s);
    for (const unsigned char *p = (const unsigned char *)s; *p; p++)
        if ((*p & 0xC0) != 0x80) units += (*p >= 0xF0) ? 2 : 1;
    if (units >= len) return;
    while (i < len) {
        unsigned char c = (unsigned char)s[i];
        size_t n = c < 0x80 ? 1 : c >= 0xF0 ? 4 : c >= 0xE0 ? 3 : c >= 0xC0 ? 2 : 1;
        if (i + n > units) break;
        i += n;
    }
    memset(s + i, 0, units - i);
}

/* Length of the longest prefix of s[0..n) that does not end inside a UTF-8 character. */
static size_t whole_chars(const char *s, size_t n)
{
    size_t i = n;
    while (i > 0 && ((unsigned char)s[i - 1] & 0xC0) == 0x80) i--;
    if (i > 0 && (unsigned char)s[i - 1] >= 0xC0) {
        unsigned char c = (unsigned char)s[i - 1];
        size_t need = c >= 0xF0 ? 4 : c >= 0xE0 ? 3 : 2;
        if (n - (i - 1) < need) return i - 1;
    }
    return n;
}

/* Copies up to size-1 bytes (whole characters) and a null into an out buffer of size bytes; the
 * rest of the buffer is zeroed so Mono's read-back stays valid. Returns the bytes copied. */
static int put_str(char *buf, int size, const char *src, size_t len)
{
    size_t n;
    if (!buf || size <= 0) return 0;
    n = len < (size_t)size - 1 ? len : whole_chars(src, (size_t)size - 1);
    memcpy(buf, src, n);
    memset(buf + n, 0, (size_t)size - n);
    return (int)n;
}

static char *unix_path(const char *p)
{
    char *s = strdup(p ? p : "");
    for (char *q = s; *q; q++) if (*q == '\\') *q = '/';
    return s;
}

static uint32_t tick_count(void)
{
    struct timespec t;
    clock_gettime(CLOCK_BOOTTIME, &t);
    return (uint32_t)((uint64_t)t.tv_sec * 1000 + t.tv_nsec / 1000000);
}

/* ------------------------------------------------------------------------------------------ */
/* kernel32: INI files                                                                          */

static pthread_mutex_t ini_lock = PTHREAD_MUTEX_INITIALIZER;

typedef struct { const char *s; size_t len, full; } line_t; /* len: without the line end */

static char *read_all(const char *path, size_t *n)
{
    FILE *f = fopen(path, "rb");
    char *buf = NULL;
    size_t cap = 0, got;
    *n = 0;
    if (!f) return NULL;
    do {
        if (*n + 4096 > cap) buf = realloc(buf, cap = cap * 2 + 8192);
        got = fread(buf + *n, 1, cap - *n - 1, f);
        *n += got;
    } while (got > 0);
    fclose(f);
    buf[*n] = 0;
    return buf;
}

static line_t *split_lines(const char *buf, size_t n, size_t *count)
{
    line_t *lines = NULL;
    size_t i = 0, c = 0;
    if (n >= 3 && memcmp(buf, "\xEF\xBB\xBF", 3) == 0) i = 3;   /* UTF-8 byte order mark */
    while (i < n) {
        size_t start = i;
        while (i < n && buf[i] != '\n' && buf[i] != '\r') i++;
        lines = realloc(lines, (c + 1) * sizeof *lines);
        lines[c].s = buf + start;
        lines[c].len = i - start;
        if (i < n && buf[i] == '\r') i++;
        if (i < n && buf[i] == '\n') i++;
        lines[c].full = i - start;
        c++;
    }
    *count = c;
    return lines;
}

static void trim(const char **s, size_t *n)
{
    while (*n && isspace((unsigned char)**s)) { (*s)++; (*n)--; }
    while (*n && isspace((unsigned char)(*s)[*n - 1])) (*n)--;
}

/* "[name]": gives the name. */
static int section_of(const line_t *l, const char **name, size_t *nlen)
{
    const char *s = l->s, *e;
    size_t n = l->len;
    trim(&s, &n);
    if (!n || *s != '[') return 0;
    e = memchr(s, ']', n);
    *name = s + 1;
    *nlen = e ? (size_t)(e - s - 1) : n - 1;
    trim(name, nlen);
    return 1;
}

/* "key=value" or "key": gives both, trimmed; blank lines, comments and sections give 0. */
static int key_of(const line_t *l, const char **k, size_t *klen, const char **v, size_t *vlen)
{
    const char *s = l->s, *eq;
    size_t n = l->len;
    trim(&s, &n);
    if (!n || *s == ';' || *s == '[') return 0;
    eq = memchr(s, '=', n);
    *k = s;
    *klen = eq ? (size_t)(eq - s) : n;
    trim(k, klen);
    *v = eq ? eq + 1 : s + n;
    *vlen = eq ? n - (size_t)(eq + 1 - s) : 0;
    trim(v, vlen);
    if (*vlen >= 2 && ((*v)[0] == '"' || (*v)[0] == '\'') && (*v)[*vlen - 1] == (*v)[0]) {
        (*v)++;
        *vlen -= 2;
    }
    return 1;
}

static int same_name(const char *a, size_t alen, const char *b)
{
    return strlen(b) == alen && strncasecmp(a, b, alen) == 0;
}

/* Lines [*first, *end) are the body of the first section named app; -1 when there is none. */
static long find_section(const line_t *lines, size_t count, const char *app, size_t *end)
{
    const char *nm;
    size_t nl;
    for (size_t i = 0; i < count; i++) {
        if (section_of(&lines[i], &nm, &nl) && same_name(nm, nl, app)) {
            size_t j = i + 1;
            while (j < count && !section_of(&lines[j], &nm, &nl)) j++;
            *end = j;
            return (long)i;
        }
    }
    return -1;
}

/* A list of null-terminated names ending with an extra null, cut like Windows when too long. */
static int put_list(char *buf, int size, const char *list, size_t len)
{
    if (size < 2) { if (size == 1) buf[0] = 0; return 0; }
    if (len + 1 <= (size_t)size) {
        memcpy(buf, list, len);
        memset(buf + len, 0, (size_t)size - len);
        return (int)len;
    }
    size_t n = whole_chars(list, (size_t)size - 2);
    memcpy(buf, list, n);
    memset(buf + n, 0, (size_t)size - n);
    return size - 2;
}

EXPORT DWORD WINAPI GetPrivateProfileStringA(char *lpAppName, char *lpKeyName, char *lpDefault,
                                             char *lpReturnedString, DWORD nSize, char *lpFileName)
{
    char *path = unix_path(lpFileName), *buf, *list = NULL;
    size_t n = 0, count = 0, end = 0, ll = 0;
    line_t *lines;
    int result = -1;

    pthread_mutex_lock(&ini_lock);
    buf = read_all(path, &n);
    lines = split_lines(buf ? buf : "", n, &count);
    if (!lpReturnedString || nSize == 0) {
        result = 0;
    } else if (!lpAppName || !lpKeyName) {
        /* every section name, or every key of one section */
        long first = lpAppName ? find_section(lines, count, lpAppName, &end) : 0;
        const char *nm, *v;
        size_t nl, vl;
        if (!lpAppName) end = count;
        list = malloc(n + 1);
        for (size_t i = first < 0 ? count : (size_t)first + (lpAppName ? 1 : 0); i < end; i++) {
            if (lpAppName ? key_of(&lines[i], &nm, &nl, &v, &vl) : section_of(&lines[i], &nm, &nl)) {
                memcpy(list + ll, nm, nl);
                ll += nl;
                list[ll++] = 0;
            }
        }
        result = put_list(lpReturnedString, (int)nSize, list, ll);
    } else {
        long first = find_section(lines, count, lpAppName, &end);
        const char *k, *v;
        size_t kl, vl;
        for (size_t i = (size_t)first + 1; first >= 0 && i < end && result < 0; i++)
            if (key_of(&lines[i], &k, &kl, &v, &vl) && same_name(k, kl, lpKeyName))
                result = put_str(lpReturnedString, (int)nSize, v, vl);
        if (result < 0) {
            const char *d = lpDefault ? lpDefault : "";
            size_t dl = strlen(d);
            while (dl && d[dl - 1] == ' ') dl--;
            result = put_str(lpReturnedString, (int)nSize, d, dl);
        }
    }
    pthread_mutex_unlock(&ini_lock);
    free(lines);
    free(buf);
    free(list);
    free(path);
    vbstr_done(lpAppName);
    vbstr_done(lpKeyName);
    vbstr_done(lpDefault);
    vbstr_done(lpFileName);
    return (DWORD)result;
}

EXPORT BOOL WINAPI WritePrivateProfileStringA(char *lpAppName, char *lpKeyName, char *lpString, char *lpFileName)
{
    char *path = unix_path(lpFileName), *buf, *out;
    size_t n = 0, count = 0, end = 0, ol = 0, skip_from = 0, skip_to = 0, insert_at = 0;
    line_t *lines;
    const char *insert = NULL, *eol = "\r\n";
    char *made = NULL;
    BOOL ok = 1;

    if (!lpAppName) {
        free(path);
        vbstr_done(lpKeyName);
        vbstr_done(lpString);
        vbstr_done(lpFileName);
        return 0;
    }
    pthread_mutex_lock(&ini_lock);
    buf = read_all(path, &n);
    lines = split_lines(buf ? buf : "", n, &count);
    long first = find_section(lines, count, lpAppName, &end);
    int change = 1;

    skip_from = skip_to = insert_at = count;
    if (first < 0) {
        if (lpKeyName && lpString) {
            made = malloc(strlen(lpAppName) + strlen(lpKeyName) + strlen(lpString) + 16);
            sprintf(made, "[%s]\r\n%s=%s\r\n", lpAppName, lpKeyName, lpString);
            insert = made;
        } else {
            change = 0;
        }
    } else if (!lpKeyName) {
        skip_from = (size_t)first;
        skip_to = end;
    } else {
        const char *k, *v;
        size_t kl, vl;
        long at = -1;
        size_t last = (size_t)first;
        for (size_t i = (size_t)first + 1; i < end; i++) {
            if (key_of(&lines[i], &k, &kl, &v, &vl)) {
                last = i;
                if (at < 0 && same_name(k, kl, lpKeyName)) at = (long)i;
            }
        }
        if (at >= 0) {
            skip_from = (size_t)at;
            skip_to = (size_t)at + 1;
            if (lpString) {
                key_of(&lines[at], &k, &kl, &v, &vl);
                made = malloc(kl + strlen(lpString) + 4);
                memcpy(made, k, kl);
                sprintf(made + kl, "=%s\r\n", lpString);
                insert = made;
                insert_at = (size_t)at;
            }
        } else if (lpString) {
            made = malloc(strlen(lpKeyName) + strlen(lpString) + 4);
            sprintf(made, "%s=%s\r\n", lpKeyName, lpString);
            insert = made;
            insert_at = last + 1;
        } else {
            change = 0;
        }
    }

    if (change) {
        out = malloc(n + (insert ? strlen(insert) : 0) + 4);
        for (size_t i = 0; i <= count; i++) {
            if (i == insert_at && insert) {
                if (ol && out[ol - 1] != '\n') { memcpy(out + ol, eol, 2); ol += 2; }
                memcpy(out + ol, insert, strlen(insert));
                ol += strlen(insert);
            }
            if (i < count && (i < skip_from || i >= skip_to)) {
                memcpy(out + ol, lines[i].s, lines[i].full);
                ol += lines[i].full;
            }
        }
        FILE *f = fopen(path, "wb");
        if (!f || fwrite(out, 1, ol, f) != ol) ok = 0;
        if (f && fclose(f) != 0) ok = 0;
        free(out);
    }
    pthread_mutex_unlock(&ini_lock);
    free(made);
    free(lines);
    free(buf);
    free(path);
    vbstr_done(lpAppName);
    vbstr_done(lpKeyName);
    vbstr_done(lpString);
    vbstr_done(lpFileName);
    return ok;
}

/* kernel32: memory */

EXPORT HANDLE WINAPI GetCurrentProcess(void) { return (HANDLE)-1; }
/* Trimming the working set acts on the machine's memory: nothing is done. */
EXPORT BOOL WINAPI SetProcessWorkingSetSize(HANDLE hProcess, intptr_t dwMinimumWorkingSetSize, intptr_t dwMaximumWorkingSetSize)
{
    (void)hProcess; (void)dwMinimumWorkingSetSize; (void)dwMaximumWorkingSetSize;
    return 1;
}

/* ------------------------------------------------------------------------------------------ */
/* X11                                                                                          */

static pthread_mutex_t xlock;
static pthread_once_t xonce = PTHREAD_ONCE_INIT;
static Display *dpy, *hk_dpy;
static int x_failed, hk_failed;
static XErrorHandler prev_handler;

/* Errors on the stand-in's own connections are noted; others go to the handler that was there. */
static int on_x_error(Display *d, XErrorEvent *e)
{
    if (d == dpy || (hk_dpy && d == hk_dpy)) {
        if (d == dpy) x_failed = 1;
        else hk_failed = 1;
        return 0;
    }
    return prev_handler ? prev_handler(d, e) : 0;
}

static void x_init(void)
{
    pthread_mutexattr_t a;
    pthread_mutexattr_init(&a);
    pthread_mutexattr_settype(&a, PTHREAD_MUTEX_RECURSIVE);
    pthread_mutex_init(&xlock, &a);
    dpy = XOpenDisplay(NULL);
    if (dpy) {
        prev_handler = XSetErrorHandler(on_x_error);
    }
}

/* Every use of the connection is between xbegin and xend; xend tells whether X refused any of it. */
static Display *xbegin(void)
{
    pthread_once(&xonce, x_init);
    if (!dpy) return NULL;
    pthread_mutex_lock(&xlock);
    x_failed = 0;
    return dpy;
}

static int xend(Display *d)
{
    int ok;
    XSync(d, False);
    ok = !x_failed;
    pthread_mutex_unlock(&xlock);
    return ok;
}

static Window parent_of(Display *d, Window w)
{
    Window root = 0, parent = 0, *kids = NULL;
    unsigned int n;
    if (!XQueryTree(d, w, &root, &parent, &kids, &n)) return 0;
    if (kids) XFree(kids);
    return parent == root ? 0 : parent;
}

/* The X11 window that Windows means by a handle: a Mono Handle is the client window inside the
 * control's own window, whose parent is the root for a form. */
static Window outer(Display *d, HWND hwnd)
{
    Window w = H32(hwnd), p = w ? parent_of(d, w) : 0;
    return p ? p : w;
}

/* Mono's X11 driver turns this client message into a posted window message. */
static void post_message(Display *d, Window w, UINT msg, uintptr_t wParam, uintptr_t lParam)
{
    XEvent ev;
    memset(&ev, 0, sizeof ev);
    ev.xclient.type = ClientMessage;
    ev.xclient.window = w;
    ev.xclient.message_type = XInternAtom(d, "_SWF_PostMessageAtom", False);
    ev.xclient.format = 32;
    ev.xclient.data.l[0] = (long)w;
    ev.xclient.data.l[1] = (long)msg;
    ev.xclient.data.l[2] = (long)wParam;
    ev.xclient.data.l[3] = (long)lParam;
    XSendEvent(d, w, False, NoEventMask, &ev);
    XFlush(d);
}

static char *window_name(Display *d, Window w)
{
    Atom net_name = XInternAtom(d, "_NET_WM_NAME", False), utf8 = XInternAtom(d, "UTF8_STRING", False);
    for (int tries = 0; w && tries < 2; tries++) {
        Atom type;
        int format;
        unsigned long items, after;
        unsigned char *data = NULL;
        char *name = NULL;
        if (XGetWindowProperty(d, w, net_name, 0, 4096, False, utf8, &type, &format, &items, &after, &data) == Success
            && data && type == utf8) {
            name = strndup((char *)data, items);
        }
        if (data) XFree(data);
        if (!name && XFetchName(d, w, &name) && name) {
            char *copy = strdup(name);
            XFree(name);
            name = copy;
        }
        if (name) return name;
        w = parent_of(d, w);   /* a Mono Handle: the title is on the form's own window */
    }
    return NULL;
}

/* ------------------------------------------------------------------------------------------ */
/* user32: windows                                                                              */

#define SWP_NOSIZE 0x1
#define SWP_NOMOVE 0x2
#define SWP_NOZORDER 0x4
#define SWP_SHOWWINDOW 0x40
#define SWP_HIDEWINDOW 0x80

/* Mono places a form where its Location says when it shows it, so a move or size asked for while
 * the window is hidden waits until it is shown, as the window's real position does on Windows. */
typedef struct pending { Window w; int x, y, cx, cy; UINT flags; struct pending *next; } pending;
static pending *pendings;

static void place(Display *d, Window w, int x, int y, int cx, int cy, UINT flags)
{
    if (!(flags & SWP_NOMOVE)) XMoveWindow(d, w, x, y);
    if (!(flags & SWP_NOSIZE) && cx > 0 && cy > 0) XResizeWindow(d, w, (unsigned)cx, (unsigned)cy);
}

static void *place_when_shown(void *arg)
{
    Window w = (Window)(uintptr_t)arg;
    for (int i = 0; i < 500; i++) {   /* up to 10 s */
        usleep(20000);
        Display *d = xbegin();
        pending **pp = &pendings, *p;
        while (*pp && (*pp)->w != w) pp = &(*pp)->next;
        XWindowAttributes a;
        int gone = !*pp || !XGetWindowAttributes(d, w, &a);
        if (!gone && a.map_state == IsUnmapped) { xend(d); continue; }
        if ((p = *pp) != NULL) {
            if (!gone) place(d, w, p->x, p->y, p->cx, p->cy, p->flags);
            *pp = p->next;
            free(p);
        }
        xend(d);
        break;
    }
    return NULL;
}

EXPORT BOOL WINAPI SetWindowPos(HWND hWnd, HWND hWndInsertAfter, int X, int Y, int cx, int cy, UINT uFlags)
{
    Display *d = xbegin();
    XWindowAttributes a;
    if (!d) return 0;
    Window w = outer(d, hWnd);
    int after = (int)H32(hWndInsertAfter);
    pending **pp = &pendings;
    while (*pp && (*pp)->w != w) pp = &(*pp)->next;
    if ((uFlags & (SWP_NOMOVE | SWP_NOSIZE)) != (SWP_NOMOVE | SWP_NOSIZE)) {
        if (XGetWindowAttributes(d, w, &a) && a.map_state == IsUnmapped && !(uFlags & SWP_SHOWWINDOW)) {
            if (!*pp) {
                pthread_t t;
                *pp = calloc(1, sizeof **pp);
                (*pp)->w = w;
                if (pthread_create(&t, NULL, place_when_shown, (void *)(uintptr_t)w) == 0) pthread_detach(t);
            }
            (*pp)->x = X; (*pp)->y = Y; (*pp)->cx = cx; (*pp)->cy = cy; (*pp)->flags = uFlags;
        } else {
            if (*pp) { pending *p = *pp; *pp = p->next; free(p); }
            place(d, w, X, Y, cx, cy, uFlags);
        }
    }
    if (!(uFlags & SWP_NOZORDER)) {
        if (after == 0 || after == -1) XRaiseWindow(d, w);      /* HWND_TOP, HWND_TOPMOST */
        else if (after == 1) XLowerWindow(d, w);                /* HWND_BOTTOM */
    }
    if (uFlags & SWP_SHOWWINDOW) XMapWindow(d, w);
    if (uFlags & SWP_HIDEWINDOW) XUnmapWindow(d, w);
    return xend(d);
}

EXPORT BOOL WINAPI GetWindowRect(HWND hWnd, RECT *lpRect)
{
    Display *d = xbegin();
    Window root, child;
    int x = 0, y = 0, rx = 0, ry = 0;
    unsigned int w = 0, h = 0, bw, depth;
    if (!d) return 0;
    Window win = outer(d, hWnd);
    int ok = win && XGetGeometry(d, win, &root, &x, &y, &w, &h, &bw, &depth)
             && XTranslateCoordinates(d, win, root, 0, 0, &rx, &ry, &child);
    if (!xend(d) || !ok) return 0;
    lpRect->left = rx;
    lpRect->top = ry;
    lpRect->right = rx + (int)w;
    lpRect->bottom = ry + (int)h;
    return 1;
}

EXPORT HWND WINAPI GetForegroundWindow(void)
{
    Display *d = xbegin();
    Window w = 0, focus = 0, root;
    int revert;
    Atom type;
    int format;
    unsigned long items, after;
    unsigned char *data = NULL;
    if (!d) return 0;
    root = DefaultRootWindow(d);
    if (XGetWindowProperty(d, root, XInternAtom(d, "_NET_ACTIVE_WINDOW", False), 0, 1, False, XA_WINDOW,
                           &type, &format, &items, &after, &data) == Success && data && items == 1)
        w = *(Window *)data;
    if (data) XFree(data);
    if (!w) {
        XGetInputFocus(d, &focus, &revert);
        if (focus == PointerRoot) {   /* the keyboard goes to the window under the pointer */
            Window r, child = 0;
            int rx, ry, x, y;
            unsigned int mask;
            XQueryPointer(d, root, &r, &child, &rx, &ry, &x, &y, &mask);
            w = child;
        } else if (focus != None) {
            w = focus;
            for (Window p; (p = parent_of(d, w)) != 0;) w = p;   /* its top-level window */
        }
    }
    xend(d);
    return (HWND)w;
}

EXPORT BOOL WINAPI SetForegroundWindow(HWND hWnd)
{
    Display *d = xbegin();
    if (!d) return 0;
    Window w = outer(d, hWnd);
    XRaiseWindow(d, w);
    XSetInputFocus(d, w, RevertToParent, CurrentTime);
    return xend(d);
}

EXPORT BOOL WINAPI EnumWindows(WNDENUMPROC lpEnumFunc, LPARAM lParam)
{
    Display *d = xbegin();
    Window root, parent, *kids = NULL, *list = NULL;
    unsigned int n = 0;
    if (!d) return 1;
    if (XQueryTree(d, DefaultRootWindow(d), &root, &parent, &kids, &n) && n) {
        list = malloc(n * sizeof *list);
        memcpy(list, kids, n * sizeof *list);
    }
    if (kids) XFree(kids);
    xend(d);
    BOOL go = 1;
    for (unsigned int i = n; go && i-- > 0;)     /* top of the stack first, like Windows */
        go = lpEnumFunc((HWND)list[i], lParam);
    free(list);
    return go;
}

EXPORT int WINAPI GetWindowTextLengthA(HWND hWnd)
{
    Display *d = xbegin();
    if (!d) return 0;
    char *name = window_name(d, H32(hWnd));
    xend(d);
    int n = name ? (int)strlen(name) : 0;
    free(name);
    return n;
}
EXPORT int WINAPI GetWindowTextLength(HWND hWnd) { return GetWindowTextLengthA(hWnd); }

EXPORT int WINAPI GetWindowTextA(HWND hWnd, char *lpString, int nMaxCount)
{
    Display *d = xbegin();
    if (!d) return put_str(lpString, nMaxCount, "", 0);
    char *name = window_name(d, H32(hWnd));
    xend(d);
    int n = put_str(lpString, nMaxCount, name ? name : "", name ? strlen(name) : 0);
    free(name);
    return n;
}
EXPORT int WINAPI GetWindowText(HWND hWnd, char *lpString, int nMaxCount) { return GetWindowTextA(hWnd, lpString, nMaxCount); }

/* Window longs: kept per window. GWL_EXSTYLE's WS_EX_LAYERED with WS_EX_TRANSPARENT lets the
 * mouse through the window, as on Windows. */
#define GWL_EXSTYLE (-20)
#define WS_EX_TRANSPARENT 0x20
#define WS_EX_LAYERED 0x80000

typedef struct wlong { Window w; int index; int32_t value; struct wlong *next; } wlong;
static wlong *wlongs;

static wlong *find_long(Window w, int index, int make)
{
    for (wlong *l = wlongs; l; l = l->next) if (l->w == w && l->index == index) return l;
    if (!make) return NULL;
    wlong *l = calloc(1, sizeof *l);
    l->w = w;
    l->index = index;
    l->next = wlongs;
    wlongs = l;
    return l;
}

EXPORT int32_t WINAPI GetWindowLongA(HWND hWnd, int nIndex)
{
    Display *d = xbegin();
    if (!d) return 0;
    wlong *l = find_long(outer(d, hWnd), nIndex, 0);
    int32_t v = l ? l->value : 0;
    xend(d);
    return v;
}

EXPORT int32_t WINAPI SetWindowLongA(HWND hWnd, int nIndex, int32_t dwNewLong)
{
    Display *d = xbegin();
    if (!d) return 0;
    Window w = outer(d, hWnd);
    wlong *l = find_long(w, nIndex, 1);
    int32_t old = l->value;
    l->value = dwNewLong;
    if (nIndex == GWL_EXSTYLE) {
        int through = (dwNewLong & (WS_EX_LAYERED | WS_EX_TRANSPARENT)) == (WS_EX_LAYERED | WS_EX_TRANSPARENT);
        if (through) XShapeCombineRectangles(d, w, ShapeInput, 0, 0, NULL, 0, ShapeSet, Unsorted);
        else XShapeCombineMask(d, w, ShapeInput, 0, 0, None, ShapeSet);
    }
    xend(d);
    return old;
}

EXPORT BOOL WINAPI ReleaseCapture(void) { return 1; }

#define WM_NCLBUTTONDOWN 0xA1
#define HTCAPTION 2
#define CB_SHOWDROPDOWN 0x14F

/* WM_NCLBUTTONDOWN on the caption: Windows' move loop, following the pointer while the left button
 * is down. CB_SHOWDROPDOWN answers TRUE as Windows does (the list is Mono's and is not opened here);
 * other messages are answered 0 (WM_SYSCOMMAND's monitor power acts on the machine: not done). */
EXPORT LRESULT WINAPI SendMessageA(HWND hWnd, UINT Msg, WPARAM wParam, LPARAM lParam)
{
    (void)lParam;
    if ((Msg & 0xFFFF) == CB_SHOWDROPDOWN) return 1;
    if ((Msg & 0xFFFF) != WM_NCLBUTTONDOWN || H32(wParam) != HTCAPTION) return 0;
    Display *d = xbegin();
    Window root, child, w;
    int px, py, x, y, wx, wy, ox, oy;
    unsigned int mask;
    if (!d) return 0;
    w = outer(d, hWnd);
    if (XQueryPointer(d, DefaultRootWindow(d), &root, &child, &px, &py, &x, &y, &mask) && (mask & Button1Mask)
        && XTranslateCoordinates(d, w, root, 0, 0, &wx, &wy, &child)) {
        ox = wx;
        oy = wy;
        for (;;) {
            if (!XQueryPointer(d, root, &root, &child, &x, &y, &wx, &wy, &mask) || !(mask & Button1Mask)) break;
            XMoveWindow(d, w, ox + x - px, oy + y - py);
            XFlush(d);
            usleep(10000);
        }
    }
    xend(d);
    return 0;
}
EXPORT LRESULT WINAPI SendMessage(HWND hWnd, UINT Msg, WPARAM wParam, LPARAM lParam) { return SendMessageA(hWnd, Msg, wParam, lParam); }

/* ------------------------------------------------------------------------------------------ */
/* user32: hotkeys. The key is grabbed on the root window; pressing it posts WM_HOTKEY.         */

#define WM_HOTKEY 0x312
typedef struct hotkey { Window w; int id; UINT mods, vk; int keycode; unsigned int xmods; struct hotkey *next; } hotkey;
static hotkey *hotkeys;
static pthread_mutex_t hk_lock = PTHREAD_MUTEX_INITIALIZER;
static pthread_t hk_thread;
static const unsigned int lock_masks[] = { 0, LockMask, Mod2Mask, LockMask | Mod2Mask };

static KeySym vk_keysym(UINT vk)
{
    if (vk >= 'A' && vk <= 'Z') return XK_a + (vk - 'A');
    if (vk >= '0' && vk <= '9') return XK_0 + (vk - '0');
    if (vk >= 0x70 && vk <= 0x87) return XK_F1 + (vk - 0x70);
    if (vk >= 0x60 && vk <= 0x69) return XK_KP_0 + (vk - 0x60);
    switch (vk) {
    case 0x08: return XK_BackSpace;  case 0x09: return XK_Tab;     case 0x0D: return XK_Return;
    case 0x13: return XK_Pause;      case 0x1B: return XK_Escape;  case 0x20: return XK_space;
    case 0x21: return XK_Prior;      case 0x22: return XK_Next;    case 0x23: return XK_End;
    case 0x24: return XK_Home;       case 0x25: return XK_Left;    case 0x26: return XK_Up;
    case 0x27: return XK_Right;      case 0x28: return XK_Down;    case 0x2C: return XK_Print;
    case 0x2D: return XK_Insert;     case 0x2E: return XK_Delete;  case 0x6A: return XK_KP_Multiply;
    case 0x6B: return XK_KP_Add;     case 0x6D: return XK_KP_Subtract; case 0x6E: return XK_KP_Decimal;
    case 0x6F: return XK_KP_Divide;  case 0xBA: return XK_semicolon; case 0xBB: return XK_equal;
    case 0xBC: return XK_comma;      case 0xBD: return XK_minus;   case 0xBE: return XK_period;
    case 0xBF: return XK_slash;      case 0xC0: return XK_grave;   case 0xDB: return XK_bracketleft;
    case 0xDC: return XK_backslash;  case 0xDD: return XK_bracketright; case 0xDE: return XK_apostrophe;
    }
    return NoSymbol;
}

static void *hotkey_loop(void *arg)
{
    struct pollfd p = { ConnectionNumber(hk_dpy), POLLIN, 0 };
    (void)arg;
    for (;;) {
        poll(&p, 1, 200);
        pthread_mutex_lock(&hk_lock);
        while (XPending(hk_dpy)) {
            XEvent ev;
            XNextEvent(hk_dpy, &ev);
            if (ev.type != KeyPress) continue;
            XUngrabKeyboard(hk_dpy, ev.xkey.time);   /* end the grab the press began: the keys' releases reach the focused window */
            unsigned int state = ev.xkey.state & (ShiftMask | ControlMask | Mod1Mask | Mod4Mask);
            for (hotkey *k = hotkeys; k; k = k->next)
                if (k->keycode == (int)ev.xkey.keycode && k->xmods == state)
                    post_message(hk_dpy, k->w, WM_HOTKEY, (uintptr_t)k->id, (k->vk << 16) | (k->mods & 0xF));
        }
        pthread_mutex_unlock(&hk_lock);
    }
    return NULL;
}

EXPORT BOOL WINAPI RegisterHotKey(HWND hWnd, int id, UINT fsModifiers, UINT vk)
{
    BOOL ok = 0;
    pthread_once(&xonce, x_init);
    pthread_mutex_lock(&hk_lock);
    if (!hk_dpy && (hk_dpy = XOpenDisplay(NULL)) != NULL)
        pthread_create(&hk_thread, NULL, hotkey_loop, NULL);
    KeySym sym = vk_keysym(vk & 0xFF);
    int keycode = hk_dpy && sym != NoSymbol ? XKeysymToKeycode(hk_dpy, sym) : 0;
    if (keycode) {
        unsigned int xmods = (fsModifiers & 1 ? Mod1Mask : 0) | (fsModifiers & 2 ? ControlMask : 0)
                             | (fsModifiers & 4 ? ShiftMask : 0) | (fsModifiers & 8 ? Mod4Mask : 0);
        Window root = DefaultRootWindow(hk_dpy);
        hk_failed = 0;
        for (int i = 0; i < 4; i++)
            XGrabKey(hk_dpy, keycode, xmods | lock_masks[i], root, False, GrabModeAsync, GrabModeAsync);
        XSync(hk_dpy, False);
        ok = !hk_failed;   /* another program holds the same key combination */
        if (!ok) {
            for (int i = 0; i < 4; i++) XUngrabKey(hk_dpy, keycode, xmods | lock_masks[i], root);
            XSync(hk_dpy, False);
        }
        if (ok) {
            hotkey *k = calloc(1, sizeof *k);
            k->w = H32(hWnd);
            k->id = id;
            k->mods = fsModifiers;
            k->vk = vk & 0xFF;
            k->keycode = keycode;
            k->xmods = xmods;
            k->next = hotkeys;
            hotkeys = k;
        }
    }
    pthread_mutex_unlock(&hk_lock);
    return ok;
}

EXPORT BOOL WINAPI UnregisterHotKey(HWND hWnd, int id)
{
    BOOL ok = 0;
    pthread_mutex_lock(&hk_lock);
    for (hotkey **p = &hotkeys; *p; p = &(*p)->next) {
        hotkey *k = *p;
        if (k->w != H32(hWnd) || k->id != id) continue;
        *p = k->next;
        int shared = 0;
        for (hotkey *o = hotkeys; o; o = o->next) shared |= o->keycode == k->keycode && o->xmods == k->xmods;
        if (!shared) {
            for (int i = 0; i < 4; i++) XUngrabKey(hk_dpy, k->keycode, k->xmods | lock_masks[i], DefaultRootWindow(hk_dpy));
            XFlush(hk_dpy);
        }
        free(k);
        ok = 1;
        break;
    }
    pthread_mutex_unlock(&hk_lock);
    return ok;
}

/* ------------------------------------------------------------------------------------------ */
/* gdi32: device contexts and bitmaps                                                           */

enum { K_WINDC = 1, K_MEMDC, K_BITMAP };
typedef struct obj {
    int kind;
    uint32_t h;
    struct obj *next;
    /* K_BITMAP */
    void *image;
    int w, hgt;
    struct obj *in_dc;
    /* K_MEMDC: h is the address of block, a copy of a GDI+ graphics of the selected bitmap */
    void *block, *graphics;
    size_t block_size;
    struct obj *selected, *stock;
} obj;
static obj *objs;
static uint32_t next_handle = 0x10000;
static pthread_mutex_t gdi_lock = PTHREAD_MUTEX_INITIALIZER;

static obj *find_obj(uint32_t h, int kind)
{
    for (obj *o = objs; o; o = o->next) if (o->h == h && (!kind || o->kind == kind)) return o;
    return NULL;
}

static obj *add_obj(int kind)
{
    obj *o = calloc(1, sizeof *o);
    o->kind = kind;
    o->h = next_handle += 4;
    o->next = objs;
    objs = o;
    return o;
}

static void drop_obj(obj *o)
{
    for (obj **p = &objs; *p; p = &(*p)->next) if (*p == o) { *p = o->next; break; }
    free(o);
}

static void gdiplus_start(void)
{
    static int started;
    if (!started) {
        uintptr_t token;
        GdiplusStartupInput in = { 1, NULL, 0, 0 };
        GdiplusStartup(&token, &in, NULL);
        started = 1;
    }
}

static obj *new_bitmap(int w, int h)
{
    void *image = NULL;
    if (w <= 0 || h <= 0) w = h = 1;
    if (GdipCreateBitmapFromScan0(w, h, 0, PixelFormat32bppARGB, NULL, &image) != 0 || !image) return NULL;
    obj *b = add_obj(K_BITMAP);
    b->image = image;
    b->w = w;
    b->hgt = h;
    return b;
}

/* Puts a copy of a GDI+ graphics of the bitmap at the DC's handle address. libgdiplus's
 * GdipCreateFromHDC reads such a graphics' type and image and makes a new graphics of that image. */
static int select_bitmap(obj *dc, obj *bmp)
{
    void *g = NULL;
    if (GdipGetImageGraphicsContext(bmp->image, &g) != 0 || !g) return 0;
    size_t size = malloc_usable_size(g);
    if (!dc->block) {
        dc->block_size = (size + 4095) & ~(size_t)4095;
        dc->block = mmap(NULL, dc->block_size, PROT_READ | PROT_WRITE, MAP_PRIVATE | MAP_ANONYMOUS | MAP_32BIT, -1, 0);
        if (dc->block == MAP_FAILED) { dc->block = NULL; GdipDeleteGraphics(g); return 0; }
    }
    memcpy(dc->block, g, size < dc->block_size ? size : dc->block_size);
    if (dc->graphics) GdipDeleteGraphics(dc->graphics);
    dc->graphics = g;
    if (dc->selected) dc->selected->in_dc = NULL;
    dc->selected = bmp;
    bmp->in_dc = dc;
    return 1;
}

EXPORT HDC WINAPI GetDC(HWND hWnd)
{
    pthread_mutex_lock(&gdi_lock);
    obj *o = add_obj(K_WINDC);
    o->w = (int)H32(hWnd);
    uint32_t h = o->h;
    pthread_mutex_unlock(&gdi_lock);
    return (HDC)h;
}

EXPORT int WINAPI ReleaseDC(HWND hWnd, HDC hDC)
{
    (void)hWnd;
    pthread_mutex_lock(&gdi_lock);
    obj *o = find_obj(H32(hDC), K_WINDC);
    if (o) drop_obj(o);
    pthread_mutex_unlock(&gdi_lock);
    return o != NULL;
}

EXPORT HDC WINAPI CreateCompatibleDC(HDC hdc)
{
    (void)hdc;
    HDC result = 0;
    pthread_mutex_lock(&gdi_lock);
    gdiplus_start();
    obj *stock = new_bitmap(1, 1);   /* a new memory DC holds a 1x1 bitmap, as on Windows */
    if (stock) {
        obj *dc = add_obj(K_MEMDC);
        dc->stock = stock;
        if (select_bitmap(dc, stock)) {
            dc->h = H32(dc->block);
            result = (HDC)dc->h;
        } else {
            drop_obj(dc);
            GdipDisposeImage(stock->image);
            drop_obj(stock);
        }
    }
    pthread_mutex_unlock(&gdi_lock);
    return result;
}

EXPORT HBITMAP WINAPI CreateCompatibleBitmap(HDC hdc, int cx, int cy)
{
    (void)hdc;
    pthread_mutex_lock(&gdi_lock);
    gdiplus_start();
    obj *b = new_bitmap(cx, cy);
    uint32_t h = b ? b->h : 0;
    pthread_mutex_unlock(&gdi_lock);
    return (HBITMAP)h;
}

EXPORT HGDIOBJ WINAPI SelectObject(HDC hdc, HGDIOBJ h)
{
    uint32_t old = 0;
    pthread_mutex_lock(&gdi_lock);
    obj *dc = find_obj(H32(hdc), K_MEMDC), *bmp = find_obj(H32(h), K_BITMAP);
    if (dc && bmp && (!bmp->in_dc || bmp->in_dc == dc)) {
        obj *prev = dc->selected;
        if (select_bitmap(dc, bmp)) old = prev->h;
    }
    pthread_mutex_unlock(&gdi_lock);
    return (HGDIOBJ)old;
}

EXPORT BOOL WINAPI DeleteObject(HGDIOBJ ho)
{
    BOOL ok = 0;
    pthread_mutex_lock(&gdi_lock);
    obj *b = find_obj(H32(ho), K_BITMAP);
    if (b && !b->in_dc) {
        GdipDisposeImage(b->image);
        drop_obj(b);
        ok = 1;
    }
    pthread_mutex_unlock(&gdi_lock);
    return ok;
}

EXPORT BOOL WINAPI DeleteDC(HDC hdc)
{
    BOOL ok = 0;
    pthread_mutex_lock(&gdi_lock);
    obj *dc = find_obj(H32(hdc), 0);
    if (dc && dc->kind == K_WINDC) {
        drop_obj(dc);
        ok = 1;
    } else if (dc && dc->kind == K_MEMDC) {
        GdipDeleteGraphics(dc->graphics);
        dc->selected->in_dc = NULL;
        GdipDisposeImage(dc->stock->image);
        drop_obj(dc->stock);
        munmap(dc->block, dc->block_size);
        drop_obj(dc);
        ok = 1;
    }
    pthread_mutex_unlock(&gdi_lock);
    return ok;
}

/* ------------------------------------------------------------------------------------------ */
/* user32: UpdateLayeredWindow                                                                  */

#define ULW_COLORKEY 1
#define ULW_ALPHA 2
#define AC_SRC_ALPHA 1

/* The picture is the background of a child window laid over the whole window; it takes no input,
 * so the mouse still reaches the form. */
typedef struct layer { Window top, over; struct layer *next; } layer;
static layer *layers;

static Window overlay(Display *d, Window top, int w, int h)
{
    XWindowAttributes a;
    layer *l;
    for (l = layers; l && l->top != top; l = l->next) {}
    if (!l) {
        l = calloc(1, sizeof *l);
        l->top = top;
        l->next = layers;
        layers = l;
    }
    if (l->over && !XGetWindowAttributes(d, l->over, &a)) l->over = 0;   /* gone with its window */
    if (!l->over) {
        l->over = XCreateWindow(d, top, 0, 0, (unsigned)w, (unsigned)h, 0, CopyFromParent, InputOutput,
                                CopyFromParent, 0, NULL);
        XShapeCombineRectangles(d, l->over, ShapeInput, 0, 0, NULL, 0, ShapeSet, Unsorted);
        XMapRaised(d, l->over);
    } else {
        XResizeWindow(d, l->over, (unsigned)w, (unsigned)h);
        XRaiseWindow(d, l->over);
    }
    return l->over;
}

static unsigned long channel(unsigned v, unsigned long mask)
{
    int shift = 0, bits = 0;
    if (!mask) return 0;
    while (!(mask & 1)) { mask >>= 1; shift++; }
    while (mask & 1) { mask >>= 1; bits++; }
    return (unsigned long)(bits >= 8 ? v << (bits - 8) : v >> (8 - bits)) << shift;
}

EXPORT BOOL WINAPI UpdateLayeredWindow(HWND hWnd, HDC hdcDst, POINT *pptDst, SIZE *psize, HDC hdcSrc,
                                       POINT *pptSrc, DWORD crKey, BLENDFUNCTION *pblend, DWORD dwFlags)
{
    (void)hdcDst;
    /* Declared with ByVal Integer for pptDst: 0 arrives as a null pointer. */
    if (H32(pptDst) == 0) pptDst = NULL;
    Display *d = xbegin();
    if (!d) return 0;
    Window top = outer(d, hWnd), root;
    int x, y;
    unsigned int w = 0, h = 0, bw, depth;
    XWindowAttributes attr;
    if (!top || !XGetGeometry(d, top, &root, &x, &y, &w, &h, &bw, &depth) || !XGetWindowAttributes(d, top, &attr)) {
        xend(d);
        return 0;
    }
    if (pptDst) XMoveWindow(d, top, pptDst->x, pptDst->y);
    if (psize && psize->cx > 0 && psize->cy > 0 && ((unsigned)psize->cx != w || (unsigned)psize->cy != h)) {
        w = (unsigned)psize->cx;
        h = (unsigned)psize->cy;
        XResizeWindow(d, top, w, h);
    }

    pthread_mutex_lock(&gdi_lock);
    obj *dc = H32(hdcSrc) ? find_obj(H32(hdcSrc), K_MEMDC) : NULL;
    unsigned char buf[512] __attribute__((aligned(16)));
    BitmapData *bd = (BitmapData *)buf;
    GpRect rect;
    int locked = 0;
    if (dc) {
        memset(buf, 0, sizeof buf);
        rect.X = rect.Y = 0;
        rect.Width = dc->selected->w;
        rect.Height = dc->selected->hgt;
        locked = GdipBitmapLockBits(dc->selected->image, &rect, 1, PixelFormat32bppPARGB, bd) == 0;
    }
    if (locked) {
        int sx = pptSrc ? pptSrc->x : 0, sy = pptSrc ? pptSrc->y : 0;
        unsigned sca = pblend ? pblend->SourceConstantAlpha : 255;
        int use_alpha = (dwFlags & ULW_ALPHA) && pblend && (pblend->AlphaFormat & AC_SRC_ALPHA);
        int blend = (dwFlags & ULW_ALPHA) && pblend;
        Visual *vis = attr.visual;
        XImage *img = XCreateImage(d, vis, attr.depth, ZPixmap, 0, calloc((size_t)w * h, 4), w, h, 32, 0);
        int mstride = (int)((w + 7) / 8);
        XImage *mask = XCreateImage(d, vis, 1, XYBitmap, 0, calloc((size_t)mstride * h, 1), w, h, 8, mstride);
        for (unsigned int row = 0; row < h; row++) {
            for (unsigned int col = 0; col < w; col++) {
                int bx = sx + (int)col, by = sy + (int)row;
                unsigned a = 0, r = 0, g = 0, b = 0;
                if (bx >= 0 && by >= 0 && bx < (int)bd->Width && by < (int)bd->Height) {
                    uint32_t p = ((uint32_t *)((unsigned char *)bd->Scan0 + (size_t)by * bd->Stride))[bx];
                    unsigned pa = p >> 24, pr = (p >> 16) & 255, pg = (p >> 8) & 255, pb = p & 255;
                    if (!use_alpha && pa) {   /* the bitmap's alpha does not count: straight colours */
                        pr = pr * 255 / pa; pg = pg * 255 / pa; pb = pb * 255 / pa;
                    }
                    unsigned f = blend ? sca : 255;
                    a = use_alpha ? pa * f / 255 : f;
                    if ((dwFlags & ULW_COLORKEY) && !use_alpha && (crKey & 0xFFFFFF) == ((pb << 16) | (pg << 8) | pr))
                        a = 0;
                    r = pr * f / 255; g = pg * f / 255; b = pb * f / 255;   /* over black */
                }
                XPutPixel(img, (int)col, (int)row, channel(r, vis->red_mask) | channel(g, vis->green_mask) | channel(b, vis->blue_mask));
                XPutPixel(mask, (int)col, (int)row, a > 0);
            }
        }
        GdipBitmapUnlockBits(dc->selected->image, bd);

        Window over = overlay(d, top, (int)w, (int)h);
        Pixmap pix = XCreatePixmap(d, over, w, h, (unsigned)attr.depth);
        GC gc = XCreateGC(d, pix, 0, NULL);
        XPutImage(d, pix, gc, img, 0, 0, 0, 0, w, h);
        XFreeGC(d, gc);
        XSetWindowBackgroundPixmap(d, over, pix);
        XClearWindow(d, over);
        XFreePixmap(d, pix);
        Pixmap shape = XCreatePixmap(d, top, w, h, 1);
        XGCValues bits = { .foreground = 1, .background = 0 };   /* an XYBitmap is drawn in these */
        gc = XCreateGC(d, shape, GCForeground | GCBackground, &bits);
        XPutImage(d, shape, gc, mask, 0, 0, 0, 0, w, h);
        XFreeGC(d, gc);
        XShapeCombineMask(d, top, ShapeBounding, 0, 0, shape, ShapeSet);
        XFreePixmap(d, shape);
        XDestroyImage(img);
        XDestroyImage(mask);
    }
    pthread_mutex_unlock(&gdi_lock);
    int ok = xend(d);
    return ok && (locked || !H32(hdcSrc));
}

/* ------------------------------------------------------------------------------------------ */
/* winmm: a sound device that plays nothing                                                     */

#define MM_MCINOTIFY 0x3B9
#define MCI_NOTIFY_SUCCESSFUL 1
#define MCIERR_INVALID_DEVICE_NAME 263
#define MCIERR_FILE_NOT_FOUND 275
#define MCIERR_DUPLICATE_ALIAS 289
#define MCIERR_UNRECOGNIZED_COMMAND 261

typedef struct mcidev { char *name; int id; const char *mode; struct mcidev *next; } mcidev;
static mcidev *mcidevs;
static int mci_next_id = 1;
static pthread_mutex_t mci_lock = PTHREAD_MUTEX_INITIALIZER;

EXPORT UINT WINAPI waveOutGetNumDevs(void) { return 1; }

/* Next word of an MCI command; a quoted word keeps its spaces. */
static char *mci_word(char **p)
{
    char *s = *p, *w;
    while (*s == ' ' || *s == '\t') s++;
    if (!*s) { *p = s; return NULL; }
    if (*s == '"') {
        w = ++s;
        while (*s && *s != '"') s++;
    } else {
        w = s;
        while (*s && *s != ' ' && *s != '\t') s++;
    }
    if (*s) *s++ = 0;
    *p = s;
    return w;
}

static mcidev *mci_find(const char *name)
{
    for (mcidev *m = mcidevs; m; m = m->next) if (strcasecmp(m->name, name) == 0) return m;
    return NULL;
}

EXPORT DWORD WINAPI mciSendStringA(char *lpstrCommand, char *lpstrReturnString, UINT uReturnLength, HWND hwndCallback)
{
    char *cmd = strdup(lpstrCommand ? lpstrCommand : ""), *p = cmd, *verb, *dev, *flag;
    const char *answer = "";
    char num[16];
    int notify = 0, wait_flag = 0, repeat = 0, id = 0;
    DWORD err = 0;
    vbstr_done(lpstrCommand);
    pthread_mutex_lock(&mci_lock);
    verb = mci_word(&p);
    dev = mci_word(&p);
    if (!verb || !dev) {
        err = MCIERR_UNRECOGNIZED_COMMAND;
    } else if (strcasecmp(verb, "open") == 0) {
        char *alias = NULL, *path = unix_path(dev);
        struct stat st;
        while ((flag = mci_word(&p)) != NULL) {
            if (strcasecmp(flag, "alias") == 0) alias = mci_word(&p);
            else if (strcasecmp(flag, "type") == 0) mci_word(&p);
            else if (strcasecmp(flag, "notify") == 0) notify = 1;
        }
        if (stat(path, &st) != 0) err = MCIERR_FILE_NOT_FOUND;
        else if (mci_find(alias ? alias : dev)) err = MCIERR_DUPLICATE_ALIAS;
        else {
            mcidev *m = calloc(1, sizeof *m);
            m->name = strdup(alias ? alias : dev);
            m->id = id = mci_next_id++;
            m->mode = "stopped";
            m->next = mcidevs;
            mcidevs = m;
            snprintf(num, sizeof num, "%d", m->id);
            answer = num;
        }
        free(path);
    } else if (strcasecmp(verb, "close") == 0 && strcasecmp(dev, "all") == 0) {
        while (mcidevs) { mcidev *m = mcidevs; mcidevs = m->next; free(m->name); free(m); }
    } else {
        mcidev *m = mci_find(dev);
        while ((flag = mci_word(&p)) != NULL) {
            if (strcasecmp(flag, "notify") == 0) notify = 1;
            else if (strcasecmp(flag, "wait") == 0) wait_flag = 1;
            else if (strcasecmp(flag, "repeat") == 0) repeat = 1;
            else if (strcasecmp(verb, "status") == 0 && strcasecmp(flag, "mode") == 0 && m) answer = m->mode;
            else if (strcasecmp(verb, "status") == 0 && (strcasecmp(flag, "length") == 0 || strcasecmp(flag, "position") == 0)) answer = "0";
        }
        if (!m) err = MCIERR_INVALID_DEVICE_NAME;
        else {
            id = m->id;
            /* nothing is played: a play without repeat is over at once */
            if (strcasecmp(verb, "play") == 0 || strcasecmp(verb, "resume") == 0) m->mode = repeat ? "playing" : "stopped";
            else if (strcasecmp(verb, "pause") == 0) m->mode = "paused";
            else if (strcasecmp(verb, "stop") == 0 || strcasecmp(verb, "seek") == 0) m->mode = "stopped";
            else if (strcasecmp(verb, "close") == 0) {
                for (mcidev **q = &mcidevs; *q; q = &(*q)->next) if (*q == m) { *q = m->next; break; }
                free(m->name);
                free(m);
            } else if (strcasecmp(verb, "status") != 0 && strcasecmp(verb, "set") != 0 && strcasecmp(verb, "setaudio") != 0)
                err = MCIERR_UNRECOGNIZED_COMMAND;
            if (repeat) notify = 0;   /* a repeated play never ends */
        }
    }
    (void)wait_flag;
    if (lpstrReturnString && uReturnLength) put_str(lpstrReturnString, (int)uReturnLength, answer, strlen(answer));
    pthread_mutex_unlock(&mci_lock);
    free(cmd);
    if (!err && notify && H32(hwndCallback)) {
        Display *d = xbegin();
        if (d) {
            post_message(d, H32(hwndCallback), MM_MCINOTIFY, MCI_NOTIFY_SUCCESSFUL, (uintptr_t)id);
            xend(d);
        }
    }
    return err;
}

EXPORT BOOL WINAPI sndPlaySoundA(char *lpszSound, UINT fuSound) { (void)fuSound; vbstr_done(lpszSound); return 1; }
/* PlaySound: no sound device here. An in-memory WAV (SND_MEMORY 0x4) is left untouched; played
   synchronously (no SND_ASYNC 0x1) the call lasts as long as the sound would. */
EXPORT BOOL WINAPI PlaySoundA(char *pszSound, HANDLE hmod, DWORD fdwSound)
{
    (void)hmod;
    if (!(fdwSound & 0x4)) { vbstr_done(pszSound); return 1; }
    if (pszSound && !(fdwSound & 0x1) && memcmp(pszSound, "RIFF", 4) == 0) {
        uint32_t byteRate = *(uint32_t *)(pszSound + 28), size = 0;
        for (uint32_t off = 12; off + 8 <= 8 + *(uint32_t *)(pszSound + 4); off += 8 + size) {
            size = *(uint32_t *)(pszSound + off + 4);
            if (memcmp(pszSound + off, "data", 4) == 0) break;
        }
        if (byteRate) {
            /* Mono's collector stops threads with signals; the sleep goes on after each one. */
            uint64_t ns = (uint64_t)size * 1000000000 / byteRate;
            struct timespec left = { (time_t)(ns / 1000000000), (long)(ns % 1000000000) };
            while (nanosleep(&left, &left) == -1 && errno == EINTR) {}
        }
    }
    return 1;
}

/* ------------------------------------------------------------------------------------------ */
/* shell32: nothing is opened (a browser or viewer would leave this machine). A file that is    */
/* not there gets Windows' "file not found"; anything else is answered as opened.              */

EXPORT HINSTANCE WINAPI ShellExecuteA(HWND hwnd, char *lpOperation, char *lpFile, char *lpParameters,
                                      char *lpDirectory, int nShowCmd)
{
    (void)hwnd; (void)nShowCmd;
    intptr_t result = 42;
    if (lpFile && !strstr(lpFile, ":/") && strncasecmp(lpFile, "mailto:", 7) != 0) {
        char *path = unix_path(lpFile), *full = path;
        struct stat st;
        if (path[0] != '/' && lpDirectory && *lpDirectory) {
            char *dir = unix_path(lpDirectory);
            full = malloc(strlen(dir) + strlen(path) + 2);
            sprintf(full, "%s/%s", dir, path);
            free(dir);
        }
        if (stat(full, &st) != 0) result = 2;   /* SE_ERR_FNF */
        if (full != path) free(full);
        free(path);
    }
    vbstr_done(lpOperation);
    vbstr_done(lpFile);
    vbstr_done(lpParameters);
    vbstr_done(lpDirectory);
    return (HINSTANCE)result;
}

/* ------------------------------------------------------------------------------------------ */
/* user32 / advapi32: session and idle time. Shutting down, logging off or restarting is not   */
/* done; the calls that lead up to it answer success.                                          */

EXPORT BOOL WINAPI ExitWindowsEx(UINT uFlags, DWORD dwReason) { (void)uFlags; (void)dwReason; return 1; }

EXPORT BOOL WINAPI OpenProcessToken(HANDLE ProcessHandle, DWORD DesiredAccess, HANDLE *TokenHandle)
{
    (void)ProcessHandle; (void)DesiredAccess;
    if (TokenHandle) *TokenHandle = 4;
    return 1;
}

EXPORT BOOL WINAPI LookupPrivilegeValueA(char *lpSystemName, char *lpName, LUID *lpLuid)
{
    if (lpLuid) { lpLuid->LowPart = 19; lpLuid->HighPart = 0; }   /* SE_SHUTDOWN_PRIVILEGE */
    vbstr_done(lpSystemName);
    vbstr_done(lpName);
    return 1;
}

EXPORT BOOL WINAPI AdjustTokenPrivileges(HANDLE TokenHandle, BOOL DisableAllPrivileges, void *NewState,
                                         DWORD BufferLength, void *PreviousState, DWORD *ReturnLength)
{
    (void)TokenHandle; (void)DisableAllPrivileges; (void)NewState; (void)BufferLength; (void)PreviousState;
    if (ReturnLength) *ReturnLength = 0;
    return 1;
}

EXPORT BOOL WINAPI CloseHandle(HANDLE hObject) { (void)hObject; return 1; }

/* Time of the last keyboard or mouse input, from the X server's idle counter. */
EXPORT BOOL WINAPI GetLastInputInfo(LASTINPUTINFO *plii)
{
    unsigned long idle = 0;
    Display *d = xbegin();
    if (d) {
        int ev, er;
        if (XScreenSaverQueryExtension(d, &ev, &er)) {
            XScreenSaverInfo *info = XScreenSaverAllocInfo();
            if (XScreenSaverQueryInfo(d, DefaultRootWindow(d), info)) idle = info->idle;
            XFree(info);
        }
        xend(d);
    }
    plii->dwTime = tick_count() - (DWORD)idle;
    return 1;
}

/* kernel32: setting the clock (VB's Today / TimeOfDay) would change this machine's: nothing is done. */
EXPORT BOOL WINAPI SetLocalTime(const void *lpSystemTime) { (void)lpSystemTime; return 1; }
