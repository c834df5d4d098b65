/* Stand-in piece for running the program on a machine without serial ports: a library
   loaded with LD_PRELOAD. Mono's SerialPort sets DTR and RTS with TIOCMGET, TIOCMBIS and
   TIOCMBIC, which a Linux pseudo-terminal refuses with ENOTTY; for those requests alone,
   and only when they fail so, it reports success, so that a port linked to a
   pseudo-terminal opens. */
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
        (request == TIOCMGET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return result;
}
