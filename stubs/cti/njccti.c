/*
 * Stand-in for NJCCTI.exe, the caller-ID helper that SYREBEX starts from its program folder (Wnd_Main,
 * CTI_ChkProcess) and finds by the process name "NJCCTI" and the window title "MITEBEX CTI". Built as a
 * native program named NJCCTI.exe beside SYREBEX.exe (stubs/cti/njccti.targets), with the user32 stand-in
 * stubs/native/win32.c (RegisterWindowMessage, FindWindow, PostMessage over X).
 *  - NJCCTI.exe RECORD: hands RECORD (one caller record, e.g. "TEL1" + 9 characters + the number) to
 *    SYREBEX's main window as the device would: message "_SM5_CTI_SEND", wParam 3, then one byte (CP932)
 *    per message with wParam 4, then wParam 5. If a helper is already running, this one only sends and ends.
 *  - The window "MITEBEX CTI" takes SYREBEX's dial requests ("_SM5_CTI_RECEIVE", same byte protocol) and
 *    logs each with the text of SM5CTI.TXT from the program folder, to NJCCTI.log there and to stdout.
 */
#include <iconv.h>
#include <libgen.h>
#include <limits.h>
#include <stdio.h>
#include <string.h>
#include <time.h>
#include <unistd.h>
#include <X11/Xlib.h>
#include <X11/Xatom.h>

void *RegisterWindowMessage(const char *name);
void *FindWindow(const char *cls, const char *title);
void *PostMessage(void *hwnd, void *msg, void *wparam, void *lparam);

#define TITLE "MITEBEX CTI"

/* SYREBEX's main window takes its title from APPNAME (Bas_010OEM) */
static const char *mains[] = { "MITEBEX Salon Manager", "PJ顧客管理" };

static char folder[PATH_MAX];

static int send_record(const char *rec)
{
    void *id = RegisterWindowMessage("_SM5_CTI_SEND"), *h = NULL;
    char out[4096], *in = (char *)rec, *o = out;
    size_t il = strlen(rec), ol = sizeof out;
    unsigned i, n, tries;
    iconv_t cd = iconv_open("CP932", "UTF-8");
    iconv(cd, &in, &il, &o, &ol);
    iconv_close(cd);
    n = (unsigned)(o - out);
    for (tries = 0; !h && tries < 300; tries++) {
        for (i = 0; i < sizeof mains / sizeof *mains && !h; i++) h = FindWindow(NULL, mains[i]);
        if (!h) usleep(100000);
    }
    if (!h) {
        fprintf(stderr, "NJCCTI: SYREBEX window not found\n");
        return 1;
    }
    /* one message at a time: Mono's X event queue loses their order when many arrive at once */
    PostMessage(h, id, (void *)3, (void *)0);
    for (i = 0; i < n; i++) {
        usleep(2000);
        PostMessage(h, id, (void *)4, (void *)(long)(unsigned char)out[i]);
    }
    usleep(2000);
    PostMessage(h, id, (void *)5, (void *)0);
    printf("NJCCTI: sent %s\n", rec);
    fflush(stdout);
    return 0;
}

static void log_request(const char *msg)
{
    char path[PATH_MAX + 32], text[4096] = "", stamp[32];
    FILE *f;
    size_t n = 0;
    time_t t = time(NULL);
    snprintf(path, sizeof path, "%s/SM5CTI.TXT", folder);
    if ((f = fopen(path, "rb"))) {
        n = fread(text, 1, sizeof text - 1, f);
        text[n] = 0;
        fclose(f);
    }
    strftime(stamp, sizeof stamp, "%Y/%m/%d %H:%M:%S", localtime(&t));
    printf("%s %s %s\n", stamp, msg, text);
    fflush(stdout);
    snprintf(path, sizeof path, "%s/NJCCTI.log", folder);
    if ((f = fopen(path, "ab"))) {
        fprintf(f, "%s %s %s\n", stamp, msg, text);
        fclose(f);
    }
}

int main(int argc, char **argv)
{
    Display *d;
    Window w;
    XEvent ev;
    Atom post;
    long recv_id = (long)RegisterWindowMessage("_SM5_CTI_RECEIVE");
    char buf[10000];
    int len = 0;
    ssize_t n = readlink("/proc/self/exe", folder, sizeof folder - 1);

    folder[n > 0 ? n : 0] = 0;
    dirname(folder);
    if (FindWindow(NULL, TITLE)) return argc > 1 ? send_record(argv[1]) : 0;

    d = XOpenDisplay(NULL);
    if (!d) {
        fprintf(stderr, "NJCCTI: no X display\n");
        return 1;
    }
    w = XCreateSimpleWindow(d, DefaultRootWindow(d), 0, 0, 200, 40, 0, 0, WhitePixel(d, DefaultScreen(d)));
    XStoreName(d, w, TITLE);
    XChangeProperty(d, w, XInternAtom(d, "_NET_WM_NAME", False), XInternAtom(d, "UTF8_STRING", False), 8,
                    PropModeReplace, (unsigned char *)TITLE, strlen(TITLE));
    XMapWindow(d, w);
    XSync(d, False);
    post = XInternAtom(d, "_SWF_PostMessageAtom", False);

    if (argc > 1) send_record(argv[1]);

    for (;;) {
        XNextEvent(d, &ev);
        if (ev.type != ClientMessage || ev.xclient.message_type != post || ev.xclient.data.l[1] != recv_id) continue;
        switch (ev.xclient.data.l[2]) {
        case 3: len = 0; break;
        case 4: if (len < (int)sizeof buf - 1) buf[len++] = (char)ev.xclient.data.l[3]; break;
        case 5: buf[len] = 0; log_request(buf); break;
        }
    }
}
