/*
 * ptyshim.c - LD_PRELOAD library that stands in for the modem lines of a real serial cable.
 *
 * Mono's System.IO.Ports.SerialPort (through libMonoPosixHelper) reads and sets the modem
 * control lines when it opens a port and when DtrEnable/RtsEnable change: ioctl TIOCMGET,
 * TIOCMSET, TIOCMBIS, TIOCMBIC. A pseudo-terminal has no modem lines and refuses these with
 * ENOTTY/EINVAL, so opening a pty as "COM1" throws. This library wraps ioctl and, for those
 * four requests only, answers as a cable would when the real call fails that way: TIOCMGET
 * reports DSR, CTS and CD set (plus the DTR/RTS state last set), the set requests succeed.
 * Every other call goes to the real ioctl unchanged.
 *
 * Build: gcc -shared -fPIC -O2 -o ptyshim.so ptyshim.c -ldl
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

static int lines = TIOCM_DTR | TIOCM_RTS;

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    void *arg;
    int r;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");

    r = real_ioctl(fd, request, arg);
    if (r == -1 && (errno == ENOTTY || errno == EINVAL) && arg) {
        int *bits = (int *)arg;
        switch (request) {
        case TIOCMGET: *bits = (lines & (TIOCM_DTR | TIOCM_RTS)) | TIOCM_DSR | TIOCM_CTS | TIOCM_CD; return 0;
        case TIOCMSET: lines = *bits; return 0;
        case TIOCMBIS: lines |= *bits; return 0;
        case TIOCMBIC: lines &= ~*bits; return 0;
        }
    }
    return r;
}
