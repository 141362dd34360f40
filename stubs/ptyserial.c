/* Stand-in for a serial port's modem-control lines and parity, preloaded (LD_PRELOAD) into Mono.
 * A pseudo-terminal has no such lines: TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC fail on it with
 * ENOTTY, and Mono's SerialPort.Open() gives up. Where the real call fails so, this answers with
 * success (TIOCMGET: no line raised), so a pseudo-terminal from socat serves as the COM port.
 * Nor does it take parity: tcsetattr with PARENB fails with EINVAL, so that is set without it. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <termios.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, void *);
    va_list args;
    va_start(args, request);
    void *arg = va_arg(args, void *);
    va_end(args);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    int result = real_ioctl(fd, request, arg);
    if (result == -1 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return result;
}

int tcsetattr(int fd, int actions, const struct termios *settings)
{
    static int (*real_tcsetattr)(int, int, const struct termios *);
    if (!real_tcsetattr)
        real_tcsetattr = (int (*)(int, int, const struct termios *))dlsym(RTLD_NEXT, "tcsetattr");
    int result = real_tcsetattr(fd, actions, settings);
    if (result == -1 && errno == EINVAL && (settings->c_cflag & PARENB)) {
        struct termios plain = *settings;
        plain.c_cflag &= ~(PARENB | PARODD);
        result = real_tcsetattr(fd, actions, &plain);
    }
    return result;
}
