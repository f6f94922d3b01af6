/* Stand-in for the modem lines (DTR/RTS/CTS/DSR/DCD) of a real serial port, for the socat link
 * of stubs/serial/link.sh. Loaded with LD_PRELOAD into the mono process of 005 (and 001).
 * Mono's SerialPort sets DTR and RTS on open (libMonoPosixHelper's set_signal: ioctl TIOCMGET,
 * then TIOCMSET), which a pseudo-terminal refuses with ENOTTY. Only when the real call fails
 * that way on a terminal are TIOCMGET and TIOCMSET (the only two it uses) answered here, from a
 * line state kept per descriptor (CTS, DSR and DCD read as on, as with a connected cable);
 * every other call is left as it is.
 * Built by: gcc -shared -fPIC -o stubs/serial/ptyshim.so stubs/serial/ptyshim.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

static int linien[1024];

int ioctl(int fd, unsigned long request, ...)
{
    static int (*echt)(int, unsigned long, void *);
    va_list ap;
    va_start(ap, request);
    int *arg = va_arg(ap, int *);
    va_end(ap);
    if (!echt)
        echt = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    int r = echt(fd, request, arg);
    if (r == 0 || errno != ENOTTY || fd < 0 || fd >= 1024 || !arg)
        return r;
    if (request != TIOCMGET && request != TIOCMSET)
        return r;
    if (!isatty(fd)) {
        errno = ENOTTY;
        return r;
    }
    if (request == TIOCMGET)
        *arg = linien[fd] | TIOCM_CTS | TIOCM_DSR | TIOCM_CAR;
    else
        linien[fd] = *arg;
    return 0;
}
