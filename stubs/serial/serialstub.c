/*
 * Stand-in for the UART lines of a serial device (COMn) off Windows. The serial devices (cash drawer, receipt
 * printer, caller-ID device) are stood in for by socat pty pairs linked as COM<n> (stubs/hosts/start.sh), and
 * a pty has no modem lines and keeps only 8 data bits, no parity. Mono's SerialPort sets and reads those, so
 * this library, loaded with LD_PRELOAD, answers for a pty:
 *  - TIOCMGET / TIOCMSET / TIOCMBIS / TIOCMBIC: the lines the program set (DTR, RTS), the device's lines
 *    (CTS, DSR, CD) on;
 *  - TIOCSBRK / TIOCCBRK, TIOCGSERIAL / TIOCSSERIAL: accepted;
 *  - tcsetattr: succeeds though the pty keeps 8 data bits and no parity (the C library's check says EINVAL),
 *    and tcgetattr after it gives the data bits, parity, stop bits and speed that were set.
 * Every other descriptor and request goes to the C library unchanged.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <stdio.h>
#include <string.h>
#include <termios.h>
#include <unistd.h>
#include <sys/ioctl.h>
#include <linux/serial.h>

#define MAXFD 4096

static int lines[MAXFD];          /* TIOCM_* the program set */
static int has_cflag[MAXFD];
static struct termios wanted[MAXFD];

static int is_pty(int fd)
{
    char link[64], path[256];
    ssize_t n;
    if (fd < 0 || fd >= MAXFD) return 0;
    snprintf(link, sizeof link, "/proc/self/fd/%d", fd);
    n = readlink(link, path, sizeof path - 1);
    if (n <= 0) return 0;
    path[n] = 0;
    return strncmp(path, "/dev/pts/", 9) == 0;
}

int ioctl(int fd, unsigned long req, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list ap;
    void *arg;
    va_start(ap, req);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real) real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");

    switch (req) {
    case TIOCMGET: case TIOCMSET: case TIOCMBIS: case TIOCMBIC:
    case TIOCSBRK: case TIOCCBRK: case TIOCGSERIAL: case TIOCSSERIAL:
        if (!is_pty(fd)) break;
        switch (req) {
        case TIOCMGET: *(int *)arg = lines[fd] | TIOCM_CTS | TIOCM_DSR | TIOCM_CD; break;
        case TIOCMSET: lines[fd] = *(int *)arg & (TIOCM_DTR | TIOCM_RTS); break;
        case TIOCMBIS: lines[fd] |= *(int *)arg & (TIOCM_DTR | TIOCM_RTS); break;
        case TIOCMBIC: lines[fd] &= ~*(int *)arg; break;
        case TIOCGSERIAL: memset(arg, 0, sizeof(struct serial_struct)); ((struct serial_struct *)arg)->baud_base = 115200; break;
        }
        return 0;
    }
    return real(fd, req, arg);
}

int tcsetattr(int fd, int act, const struct termios *t)
{
    static int (*real)(int, int, const struct termios *);
    int r;
    if (!real) real = (int (*)(int, int, const struct termios *))dlsym(RTLD_NEXT, "tcsetattr");
    r = real(fd, act, t);
    /* the C library reports EINVAL when the pty kept 8 bits / no parity; the rest was set */
    if (r != 0 && errno == EINVAL && is_pty(fd)) r = 0;
    if (r == 0 && is_pty(fd)) {
        wanted[fd] = *t;
        has_cflag[fd] = 1;
    }
    return r;
}

int tcgetattr(int fd, struct termios *t)
{
    static int (*real)(int, struct termios *);
    int r;
    if (!real) real = (int (*)(int, struct termios *))dlsym(RTLD_NEXT, "tcgetattr");
    r = real(fd, t);
    if (r == 0 && fd >= 0 && fd < MAXFD && has_cflag[fd] && is_pty(fd)) {
        t->c_cflag = wanted[fd].c_cflag;
        t->c_ispeed = wanted[fd].c_ispeed;
        t->c_ospeed = wanted[fd].c_ospeed;
    }
    return r;
}

int close(int fd)
{
    static int (*real)(int);
    if (!real) real = (int (*)(int))dlsym(RTLD_NEXT, "close");
    if (fd >= 0 && fd < MAXFD) {
        lines[fd] = 0;
        has_cflag[fd] = 0;
    }
    return real(fd);
}
