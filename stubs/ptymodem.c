/* Part of the indicator stand-in (stubs/indikator.sh): a pty has no modem lines, and Mono's
   SerialPort asks for them (TIOCMGET) when it opens a port, so it cannot open the stand-in's pty.
   Loaded with LD_PRELOAD into mono, this answers those requests on a pty as a serial line with no
   lines raised would, and hands every other ioctl on unchanged. indikator.sh builds it. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long req, ...)
{
    static int (*asli)(int, unsigned long, void *);
    va_list ap;
    va_start(ap, req);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!asli)
        asli = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    int r = asli(fd, req, arg);
    if (r == -1 && errno == ENOTTY &&
        (req == TIOCMGET || req == TIOCMSET || req == TIOCMBIS || req == TIOCMBIC)) {
        if (req == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return r;
}
