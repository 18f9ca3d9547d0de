/* Stand-in helper for the TwinTo20 device stand-in: an LD_PRELOAD library that lets
   Mono's SerialPort open a pseudo terminal (socat pty) as if it were a serial line.
   - ioctl: Mono always sets DTR/RTS via TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC, which a pty
     refuses with ENOTTY/EINVAL; those calls succeed instead (TIOCMGET reports DSR|CTS|CD).
   - tcsetattr: a pty ignores parity and data bits (7E2 stays 8N2), and glibc reports
     EINVAL when nothing of the request took effect, which happens when the port is opened
     again with the same settings; on a line without modem control this counts as success.
   Build: gcc -shared -fPIC -o libptyioctl.so ptyioctl.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <termios.h>

static int (*real_ioctl)(int, unsigned long, ...);

static int call_real_ioctl(int fd, unsigned long request, void *arg)
{
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    return real_ioctl(fd, request, arg);
}

/* A pseudo terminal has no modem control lines. */
static int is_pty_like(int fd)
{
    int bits;
    int saved = errno;
    int rc = call_real_ioctl(fd, TIOCMGET, &bits);
    int e = errno;
    errno = saved;
    return rc == -1 && (e == ENOTTY || e == EINVAL);
}

int ioctl(int fd, unsigned long request, ...)
{
    va_list ap;
    void *arg;
    int rc;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);

    rc = call_real_ioctl(fd, request, arg);
    if (rc == -1 && (errno == ENOTTY || errno == EINVAL) &&
        (request == TIOCMGET || request == TIOCMSET ||
         request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET && arg)
            *(int *)arg = TIOCM_DSR | TIOCM_CTS | TIOCM_CD;
        errno = 0;
        return 0;
    }
    return rc;
}

int tcsetattr(int fd, int optional_actions, const struct termios *termios_p)
{
    static int (*real_tcsetattr)(int, int, const struct termios *);
    int rc;

    if (!real_tcsetattr)
        real_tcsetattr = (int (*)(int, int, const struct termios *))dlsym(RTLD_NEXT, "tcsetattr");
    rc = real_tcsetattr(fd, optional_actions, termios_p);
    if (rc == -1 && errno == EINVAL && is_pty_like(fd)) {
        errno = 0;
        return 0;
    }
    return rc;
}
