/* STAND-IN: not part of the product. An LD_PRELOAD shim that makes a pseudo-terminal accept the
 * modem-line ioctls (TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC) as a USB serial adapter would, so
 * Mono's SerialPort.Open, which sets DTR and RTS, works on the sensor stand-in's pty.
 * Build: gcc -shared -fPIC -o ptyshim.so ptyshim.c -ldl   Use: LD_PRELOAD=/path/ptyshim.so mono ...
 * Other ioctls, and these on real serial ports, go to the C library unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

static int lines[1024]; /* DTR/RTS state kept per descriptor */

int ioctl(int fd, unsigned long req, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, req);
    int *arg = va_arg(ap, int *);
    va_end(ap);
    if (!real) real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int r = real(fd, req, arg), err = errno;
    if (r == 0 || err != ENOTTY || fd < 0 || fd >= 1024 || !isatty(fd)) { errno = err; return r; }
    switch (req) {
    case TIOCMGET: *arg = lines[fd] | TIOCM_CTS | TIOCM_DSR | TIOCM_CD; return 0;
    case TIOCMSET: lines[fd] = *arg; return 0;
    case TIOCMBIS: lines[fd] |= *arg; return 0;
    case TIOCMBIC: lines[fd] &= ~*arg; return 0;
    }
    errno = err;
    return r;
}
