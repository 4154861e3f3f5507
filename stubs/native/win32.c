/*
 * Stand-in for the Windows DLL entries (user32.dll, kernel32.dll) that SYREBEX and hm6 declare, for running
 * under Mono on X11, where those DLLs don't exist. Mono finds this library through the <dllmap> entries of
 * each program's .config. It does the real work on this host:
 *  - GetPrivateProfileStringA / WritePrivateProfileStringA: INI files (sections, keys, default value,
 *    returned length, replace / append / delete), paths with backslashes.
 *  - RegisterWindowMessage: the same number (0xC000-0xFFFF) for the same name in every process.
 *  - FindWindow: the top-level window on the X display with that title, returned as the handle Mono gives
 *    that Form (its client window, the child of the titled window).
 *  - PostMessage: an X ClientMessage of Mono's post type ("_SWF_PostMessageAtom"), which Mono turns into a
 *    message for that Form's WndProc, also in another process.
 *  - SetForegroundWindow raises the window; GetSystemMenu / DeleteMenu answer 0 (X11 has no system menu).
 * Strings arrive as UTF-8 (Mono's ANSI).
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <unistd.h>
#include <X11/Xlib.h>
#include <X11/Xatom.h>

/* ---- INI files ---- */

static char *ini_path(const char *name)
{
    char *p = strdup(name), *c;
    for (c = p; *c; c++)
        if (*c == '\\') *c = '/';
    return p;
}

static char *ini_load(const char *file)
{
    char *p = ini_path(file), *buf;
    FILE *f = fopen(p, "rb");
    long n;
    free(p);
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    n = ftell(f);
    fseek(f, 0, SEEK_SET);
    buf = malloc(n + 1);
    n = (long)fread(buf, 1, n, f);
    buf[n] = 0;
    fclose(f);
    return buf;
}

static char *trim(char *s)
{
    char *e;
    while (*s == ' ' || *s == '\t') s++;
    e = s + strlen(s);
    while (e > s && (e[-1] == ' ' || e[-1] == '\t' || e[-1] == '\r')) *--e = 0;
    return s;
}

/* Finds key in section; returns a malloc'd value or NULL. */
static char *ini_get(const char *text, const char *app, const char *key)
{
    char *copy = strdup(text), *line, *save = NULL, *res = NULL;
    int in = 0;
    for (line = strtok_r(copy, "\n", &save); line; line = strtok_r(NULL, "\n", &save)) {
        char *t = trim(line), *eq;
        if (*t == '[') {
            char *e = strchr(t, ']');
            if (e) *e = 0;
            in = strcasecmp(trim(t + 1), app) == 0;
        } else if (in && (eq = strchr(t, '='))) {
            *eq = 0;
            if (strcasecmp(trim(t), key) == 0) { res = strdup(trim(eq + 1)); break; }
        }
    }
    free(copy);
    return res;
}

static int copy_out(char *buf, int size, const char *s)
{
    int n = (int)strlen(s);
    if (size <= 0) return 0;
    if (n > size - 1) n = size - 1;
    memcpy(buf, s, n);
    buf[n] = 0;
    return n;
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def, char *buf, int size,
                             const char *file)
{
    char *text = ini_load(file), *val = NULL;
    int n;
    if (text && app && key) val = ini_get(text, app, key);
    n = copy_out(buf, size, val ? val : (def ? def : ""));
    free(val);
    free(text);
    return n;
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *val, const char *file)
{
    char *text = ini_load(file), *copy, *line, *save = NULL, *path;
    size_t cap;
    char *out;
    int in = 0, seen = 0, done = 0;
    FILE *f;
    if (!app) { free(text); return 0; }
    if (!text) text = strdup("");
    cap = strlen(text) + strlen(app) + (key ? strlen(key) : 0) + (val ? strlen(val) : 0) + 16;
    out = calloc(cap, 1);
    copy = strdup(text);
    for (line = strtok_r(copy, "\n", &save); line; line = strtok_r(NULL, "\n", &save)) {
        char raw[4096], *t, *eq;
        snprintf(raw, sizeof raw, "%s", line);
        t = trim(raw);
        if (*t == '[') {
            char *e = strchr(t, ']');
            if (in && !done && key && val) { strcat(out, key); strcat(out, "="); strcat(out, val); strcat(out, "\n"); done = 1; }
            if (e) *e = 0;
            in = strcasecmp(trim(t + 1), app) == 0;
            if (in) seen = 1;
            if (in && !key) continue;             /* delete the section */
        } else if (in) {
            if (!key) continue;
            if ((eq = strchr(t, '=')) != NULL) {
                *eq = 0;
                if (strcasecmp(trim(t), key) == 0) {
                    if (val && !done) { strcat(out, key); strcat(out, "="); strcat(out, val); strcat(out, "\n"); }
                    done = 1;
                    continue;
                }
            }
        }
        strcat(out, line);
        strcat(out, "\n");
    }
    if (key && val && !done) {
        if (!seen) { strcat(out, "["); strcat(out, app); strcat(out, "]\n"); }
        strcat(out, key); strcat(out, "="); strcat(out, val); strcat(out, "\n");
    }
    path = ini_path(file);
    f = fopen(path, "wb");
    free(path);
    if (f) { fputs(out, f); fclose(f); }
    free(out); free(copy); free(text);
    return f != NULL;
}

/* ---- window messages ---- */

static Display *dpy;
static XErrorHandler saved;

/* A window may vanish while it is searched: such X errors are ignored, not fatal. */
static int ignore_error(Display *d, XErrorEvent *e) { (void)d; (void)e; return 0; }

static Display *display(void)
{
    if (!dpy) dpy = XOpenDisplay(NULL);
    if (dpy) saved = XSetErrorHandler(ignore_error);
    return dpy;
}

static void *done(void *ret)
{
    XSync(dpy, False);
    XSetErrorHandler(saved);
    return ret;
}

void *RegisterWindowMessage(const char *name)
{
    unsigned long h = 2166136261u;
    for (; name && *name; name++) h = (h ^ (unsigned char)*name) * 16777619u;
    return (void *)(0xC000 + h % 0x4000);
}

static int has_title(Display *d, Window w, const char *title)
{
    Atom utf8 = XInternAtom(d, "UTF8_STRING", False), net = XInternAtom(d, "_NET_WM_NAME", False), type;
    int fmt, hit = 0;
    unsigned long n, after;
    unsigned char *prop = NULL;
    char *name = NULL;
    if (XGetWindowProperty(d, w, net, 0, 1024, False, utf8, &type, &fmt, &n, &after, &prop) == Success && prop) {
        hit = strcmp((char *)prop, title) == 0;
        XFree(prop);
    }
    if (!hit && XFetchName(d, w, &name) && name) {
        hit = strcmp(name, title) == 0;
        XFree(name);
    }
    return hit;
}

static Window find_titled(Display *d, Window w, const char *title, int depth)
{
    Window root, parent, *kids = NULL, found = 0;
    unsigned int n, i;
    if (depth > 0 && has_title(d, w, title)) return w;
    if (depth > 3 || !XQueryTree(d, w, &root, &parent, &kids, &n)) return 0;
    for (i = 0; i < n && !found; i++) found = find_titled(d, kids[i], title, depth + 1);
    if (kids) XFree(kids);
    return found;
}

void *FindWindow(const char *cls, const char *title)
{
    Display *d = display();
    Window w, root, parent, *kids = NULL, client;
    unsigned int n;
    (void)cls;
    if (!d) return NULL;
    w = title ? find_titled(d, DefaultRootWindow(d), title, 0) : 0;
    if (!w) return done(NULL);
    client = w;
    if (XQueryTree(d, w, &root, &parent, &kids, &n) && n > 0) client = kids[0];
    if (kids) XFree(kids);
    return done((void *)client);
}

void *PostMessage(void *hwnd, void *msg, void *wparam, void *lparam)
{
    Display *d = display();
    XEvent ev;
    if (!d) return NULL;
    if (!hwnd) return done(NULL);
    memset(&ev, 0, sizeof ev);
    ev.xclient.type = ClientMessage;
    ev.xclient.display = d;
    ev.xclient.window = (Window)hwnd;
    ev.xclient.message_type = XInternAtom(d, "_SWF_PostMessageAtom", False);
    ev.xclient.format = 32;
    ev.xclient.data.l[0] = (long)hwnd;
    ev.xclient.data.l[1] = (long)msg;
    ev.xclient.data.l[2] = (long)wparam;
    ev.xclient.data.l[3] = (long)lparam;
    if (!XSendEvent(d, (Window)hwnd, False, NoEventMask, &ev)) return done(NULL);
    done(NULL);
    usleep(2000);   /* Mono's queue may reorder messages that arrive in one burst: keep them apart */
    return (void *)1;
}

void *SetForegroundWindow(void *hwnd)
{
    Display *d = display();
    Window root, parent, *kids = NULL;
    unsigned int n;
    if (!d) return NULL;
    if (!hwnd) return done(NULL);
    if (XQueryTree(d, (Window)hwnd, &root, &parent, &kids, &n) && parent != root) XRaiseWindow(d, parent);
    if (kids) XFree(kids);
    XRaiseWindow(d, (Window)hwnd);
    return done((void *)1);
}

void *GetSystemMenu(void *hwnd, int revert) { (void)hwnd; (void)revert; return NULL; }
long DeleteMenu(void *menu, int pos, int flags) { (void)menu; (void)pos; (void)flags; return 0; }
