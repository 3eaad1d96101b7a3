/* Stand-in for a serial line's modem lines (DTR, RTS, CTS, DSR) on the printer stand-in's
 * pseudo-terminal, loaded with LD_PRELOAD by stubs/printer. A pseudo-terminal has no modem
 * lines, so ioctl fails there with ENOTTY for TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC, and
 * Mono's SerialPort.Open fails with it. Where the real call fails so, those four requests are
 * answered as a serial line would: the bits set are kept and read back. Every other call is
 * handed on. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

static int lines = TIOCM_CTS | TIOCM_DSR;

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list args;
    va_start(args, request);
    void *arg = va_arg(args, void *);
    va_end(args);
    if (!real)
        real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int result = real(fd, request, arg);
    if (result != -1 || errno != ENOTTY)
        return result;
    int *bits = arg;
    switch (request) {
    case TIOCMGET: *bits = lines; return 0;
    case TIOCMSET: lines = *bits; return 0;
    case TIOCMBIS: lines |= *bits; return 0;
    case TIOCMBIC: lines &= ~*bits; return 0;
    }
    return result;
}
