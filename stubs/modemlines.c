/*
 * Stand-in for a serial port's modem lines, for running the form against stubs/transmitter.py.
 *
 * A pseudo-terminal has no DTR, RTS, DSR, CTS or CD lines, so Mono's SerialPort.Open fails
 * there with "Inappropriate ioctl for device" when the form sets DtrEnable and RtsEnable.
 * Preloaded (LD_PRELOAD), this library lets TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC succeed
 * on a descriptor that answers ENOTTY; TIOCMGET then reports DSR, CTS and CD. Every other call
 * goes to the C library unchanged.
 *
 * Build: gcc -shared -fPIC -o stubs/modemlines.so stubs/modemlines.c -ldl
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list args;
    void *arg;
    int result;

    va_start(args, request);
    arg = va_arg(args, void *);
    va_end(args);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    result = real_ioctl(fd, request, arg);
    if (result == -1 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = TIOCM_DSR | TIOCM_CTS | TIOCM_CD;
        return 0;
    }
    return result;
}
