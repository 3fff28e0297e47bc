/* Stand-in for the lab's serial device (with run.sh): preloaded into the program, it lets the
 * modem-line ioctls that SerialPort.Open sends (TIOCMBIS, TIOCMBIC, TIOCMGET, TIOCMSET) succeed
 * where a pseudo-terminal answers ENOTTY, as a real serial line would. A pseudo-terminal also
 * forces 8 data bits and no parity, and tcsetattr refuses a request that asks for others, so the
 * data bits and parity are kept aside here and given back by tcgetattr, as a real line keeps
 * them. All else goes through. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <termios.h>

#define LINE_BITS (CSIZE | PARENB | PARODD | CMSPAR)

static tcflag_t line_bits[1024];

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
        (request == TIOCMBIS || request == TIOCMBIC || request == TIOCMGET || request == TIOCMSET)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return result;
}

int tcsetattr(int fd, int actions, const struct termios *settings)
{
    static int (*real_tcsetattr)(int, int, const struct termios *);
    struct termios pseudo_terminal = *settings;
    int result;

    if (!real_tcsetattr)
        real_tcsetattr = (int (*)(int, int, const struct termios *))dlsym(RTLD_NEXT, "tcsetattr");
    pseudo_terminal.c_cflag = (settings->c_cflag & ~LINE_BITS) | CS8;
    result = real_tcsetattr(fd, actions, &pseudo_terminal);
    if (result == 0 && fd >= 0 && fd < 1024)
        line_bits[fd] = settings->c_cflag & LINE_BITS;
    return result;
}

int tcgetattr(int fd, struct termios *settings)
{
    static int (*real_tcgetattr)(int, struct termios *);
    int result;

    if (!real_tcgetattr)
        real_tcgetattr = (int (*)(int, struct termios *))dlsym(RTLD_NEXT, "tcgetattr");
    result = real_tcgetattr(fd, settings);
    if (result == 0 && fd >= 0 && fd < 1024 && line_bits[fd])
        settings->c_cflag = (settings->c_cflag & ~LINE_BITS) | line_bits[fd];
    return result;
}
