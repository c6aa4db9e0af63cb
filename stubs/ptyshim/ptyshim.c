/*
 * Stand-in for the modem control lines (DTR, RTS, CTS, DSR, CD, RI) of a hardware serial line.
 *
 * A pseudo terminal (e.g. one made by socat for a meter stand-in) has no modem lines: the kernel
 * answers the TIOCM* ioctls with ENOTTY, and Mono's SerialPort.Open fails on that when it sets
 * DTR/RTS. Loaded with LD_PRELOAD, this ioctl passes every call through to the C library and
 * only where such a modem-line call fails with ENOTTY reports success instead, with all lines
 * reading 0 (TIOCMGET). Real serial ports are not affected.
 *
 * Build: gcc -shared -fPIC -o ptyshim.so ptyshim.c -ldl
 * Use:   LD_PRELOAD=<path>/ptyshim.so mono <program>.exe
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

typedef int (*ioctl_fn)(int, unsigned long, ...);

int ioctl(int fd, unsigned long request, ...)
{
    static ioctl_fn real_ioctl;
    va_list ap;
    void *arg;
    int result;
    int saved;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);

    if (!real_ioctl)
        real_ioctl = (ioctl_fn)dlsym(RTLD_NEXT, "ioctl");
    if (!real_ioctl) {
        errno = ENOSYS;
        return -1;
    }

    saved = errno;
    result = real_ioctl(fd, request, arg);
    if (result == -1 && errno == ENOTTY) {
        switch (request) {
        case TIOCMGET:
            if (arg)
                *(int *)arg = 0;
            errno = saved;
            return 0;
        case TIOCMSET:
        case TIOCMBIS:
        case TIOCMBIC:
            errno = saved;
            return 0;
        }
    }
    return result;
}
