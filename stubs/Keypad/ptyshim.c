/*
 * Stand-in shim for the keypad stand-in's serial line, preloaded (LD_PRELOAD) into a program that
 * opens the line with Mono's SerialPort. A pseudo-terminal is not a serial port: it refuses odd
 * parity in tcsetattr and the modem-line ioctls. For a pseudo-terminal only, tcsetattr goes
 * through without the parity bits, and TIOCMGET / TIOCMSET / TIOCMBIS / TIOCMBIC succeed with no
 * lines set. Every other descriptor is left to the C library.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdarg.h>
#include <string.h>
#include <unistd.h>
#include <sys/ioctl.h>
#include <termios.h>

static int is_pty(int fd)
{
    char *name = ttyname(fd);
    return name != NULL && strncmp(name, "/dev/pts/", 9) == 0;
}

int tcsetattr(int fd, int when, const struct termios *t)
{
    static int (*real)(int, int, const struct termios *);
    struct termios copy = *t;
    if (!real) real = dlsym(RTLD_NEXT, "tcsetattr");
    if (is_pty(fd)) copy.c_cflag &= ~(PARENB | PARODD);
    return real(fd, when, &copy);
}

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, void *);
    va_list ap;
    void *arg;
    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real) real = dlsym(RTLD_NEXT, "ioctl");
    if (is_pty(fd) && (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET) *(int *)arg = 0;
        return 0;
    }
    return real(fd, request, arg);
}
