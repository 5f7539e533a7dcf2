/* Stand-in for a real serial port's driver (part of the SC22 module stand-in), loaded with
 * LD_PRELOAD into the program's Mono process, so that Mono's SerialPort works on the
 * pseudo-terminals that stand in for the module's serial lines:
 * - Mono's SerialPort.Open sets DTR/RTS with TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC, which a
 *   pseudo-terminal refuses with ENOTTY: those four requests answer 0 when the real call fails so.
 * - SerialPort.ReadExisting with nothing received reads 0 bytes, which Mono first polls for without
 *   end, where a serial driver answers at once: a poll for input on a pseudo-terminal with nothing
 *   received and no time limit answers "readable" at once, and the read of 0 bytes gives "". */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <poll.h>
#include <stdarg.h>
#include <string.h>
#include <sys/ioctl.h>
#include <unistd.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, void *);
    va_list ap;
    void *arg;
    int rc;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    rc = real_ioctl(fd, request, arg);
    if (rc == -1 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET && arg)
            *(int *)arg = 0;
        return 0;
    }
    return rc;
}

int poll(struct pollfd *fds, nfds_t nfds, int timeout)
{
    static int (*real_poll)(struct pollfd *, nfds_t, int);
    char name[64];
    int waiting = 0;

    if (!real_poll)
        real_poll = (int (*)(struct pollfd *, nfds_t, int))dlsym(RTLD_NEXT, "poll");
    if (nfds == 1 && timeout < 0 && fds[0].events == POLLIN &&
        ttyname_r(fds[0].fd, name, sizeof name) == 0 && strncmp(name, "/dev/pts/", 9) == 0 &&
        ioctl(fds[0].fd, FIONREAD, &waiting) == 0 && waiting == 0) {
        fds[0].revents = POLLIN;
        return 1;
    }
    return real_poll(fds, nfds, timeout);
}
