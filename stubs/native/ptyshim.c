/* Stand-in for the modem-control lines of a real serial port (RS-232 DTR/RTS/CTS/DSR/CD).
 * LD_PRELOAD shim: a pseudo-terminal has no modem lines, so the modem-control ioctls fail on it
 * (ENOTTY) and Mono's SerialPort.Open fails when it sets DTR/RTS. When such an ioctl fails on a
 * terminal, this answers it from one stored set of lines per process, with CTS, DSR and CD on
 * (the machine at the other end of the socat pty pair is there). Other ioctls pass unchanged.
 * Built by native.targets into ptyshim.so beside the program; run with LD_PRELOAD=<that path>. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <termios.h>
#include <unistd.h>

static int lines = TIOCM_DTR | TIOCM_RTS;

int ioctl(int fd, unsigned long req, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list ap;
    void *arg;
    int r;
    if (!real) real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    va_start(ap, req);
    arg = va_arg(ap, void *);
    va_end(ap);
    r = real(fd, req, arg);
    if (r == 0 || (errno != ENOTTY && errno != EINVAL) || !isatty(fd)) return r;
    switch (req) {
    case TIOCMGET: *(int *)arg = lines | TIOCM_CTS | TIOCM_DSR | TIOCM_CAR; return 0;
    case TIOCMSET: lines = *(int *)arg; return 0;
    case TIOCMBIS: lines |= *(int *)arg; return 0;
    case TIOCMBIC: lines &= ~*(int *)arg; return 0;
    }
    return r;
}
