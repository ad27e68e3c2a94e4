/* Stands in for the modem-control lines (DTR, RTS) of a serial port on a pseudo-terminal, so that the
 * pole display's serial port can be a pty (socat). Mono 6.8's SerialPort sets those lines with
 * TIOCMGET/TIOCMSET when it opens a port, and a pty refuses them with ENOTTY on current kernels, which
 * that Mono takes for a failure (later Mono releases accept it). Preloaded into mono (LD_PRELOAD), this
 * answers those requests, when the device refuses them, as a port whose lines are all off.
 * Build: gcc -shared -fPIC -O2 -o ptyserial.so ptyserial.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long req, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, req);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real) real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int r = real(fd, req, arg);
    if (r == -1 && (errno == ENOTTY || errno == EINVAL) &&
        (req == TIOCMGET || req == TIOCMSET || req == TIOCMBIS || req == TIOCMBIC))
    {
        if (req == TIOCMGET) *(int *)arg = 0;
        return 0;
    }
    return r;
}
