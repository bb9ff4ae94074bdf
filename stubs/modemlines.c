/* Stand-in for the modem lines (DTR, RTS, ...) that a pseudo-terminal lacks. Loaded with
 * LD_PRELOAD, it answers ioctl TIOCMGET (no lines up) and TIOCMSET as done where the real call
 * fails with ENOTTY, so Mono's SerialPort can open the board stand-in's pty. Every other call
 * passes through unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    va_list args;
    va_start(args, request);
    void *arg = va_arg(args, void *);
    va_end(args);
    static int (*real)(int, unsigned long, void *);
    if (!real)
        real = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    int result = real(fd, request, arg);
    if (result == -1 && errno == ENOTTY && (request == TIOCMGET || request == TIOCMSET)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return result;
}
