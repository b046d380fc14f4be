/* Stand-in for the modem control lines of a real serial adapter (LD_PRELOAD library, libptyshim.so).
 * Under Mono the program opens a socat pty instead of an RS-485 adapter. Mono's SerialPort.Open
 * sets DTR and RTS through ioctl TIOCMGET/TIOCMSET, which a pty refuses with ENOTTY ("Inappropriate
 * ioctl for device"), so Open fails. Every ioctl goes to the real one first; only when a modem-line
 * request (TIOCMGET, TIOCMSET, TIOCMBIS, TIOCMBIC) is refused with ENOTTY is it answered here, from
 * bits kept per file descriptor. Nothing else Mono calls on a pty fails (checked with strace). */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

static int modem_bits[1024];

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
    if (r != -1 || errno != ENOTTY || fd < 0 || fd >= 1024)
        return r;
    switch (request) {
    case TIOCMGET: *(int *)arg = modem_bits[fd]; return 0;
    case TIOCMSET: modem_bits[fd] = *(int *)arg; return 0;
    case TIOCMBIS: modem_bits[fd] |= *(int *)arg; return 0;
    case TIOCMBIC: modem_bits[fd] &= ~*(int *)arg; return 0;
    }
    return r;
}
