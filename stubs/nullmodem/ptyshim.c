/* Stand-in for the modem-control lines of a real serial port: a pty pair made by socat has no
 * DTR/RTS, so Mono's SerialPort.Open fails with ENOTTY on TIOCMGET/TIOCMSET. Preloaded with
 * LD_PRELOAD, this wraps ioctl and, only when the real call fails with ENOTTY for one of the
 * modem-line requests, reports success (TIOCMGET gives no lines set). Built by nullmodem.sh. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list ap;
    void *arg;
    int r;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real)
        real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    r = real(fd, request, arg);
    if (r == -1 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET && arg)
            *(int *)arg = 0;
        errno = 0;
        return 0;
    }
    return r;
}
