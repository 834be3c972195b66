/* Stand-in plumbing, not part of the robot program: an LD_PRELOAD shim for running the program on
 * this machine's pseudo-terminals. Mono's SerialPort.Open always sets DTR/RTS through
 * TIOCMGET/TIOCMSET, which a pty does not support, so Open fails. Where the real ioctl() fails on
 * one of the modem-line requests, this answers 0 (all lines low) instead; every other call is
 * passed through unchanged.
 * Build: gcc -shared -fPIC -o ioctl_shim.so ioctl_shim.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    void *arg;
    int ret;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    ret = real_ioctl(fd, request, arg);
    if (ret < 0 && (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET && arg)
            *(int *)arg = 0;
        return 0;
    }
    return ret;
}
