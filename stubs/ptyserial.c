/* Stand-in for a serial driver, loaded with LD_PRELOAD under Mono so that SerialPort can use one
 * end of a pseudo-terminal pair as its port. Two calls differ from a serial driver's:
 * - a pseudo-terminal has no modem lines, and Mono's SerialPort fails to open one when
 *   TIOCMGET/TIOCMSET answer ENOTTY: those calls answer success and no lines set;
 * - SerialPort.ReadExisting asks how many bytes wait (FIONREAD), then reads that many after a
 *   poll that, under Mono, waits without end when none wait: as a serial driver does on Windows,
 *   that read of nothing completes at once.
 * Every other call goes to the real one. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <poll.h>
#include <stdarg.h>
#include <sys/ioctl.h>

#define MAXFD 1024
static unsigned char port[MAXFD], none_waiting[MAXFD];

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, void *);
    va_list ap;
    void *arg;
    int rc;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real)
        real = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    rc = real(fd, request, arg);
    if (fd < 0 || fd >= MAXFD)
        return rc;
    if (rc == -1 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        port[fd] = 1;
        return 0;
    }
    if (request == FIONREAD && rc == 0 && port[fd])
        none_waiting[fd] = *(int *)arg == 0;
    return rc;
}

int poll(struct pollfd *fds, nfds_t nfds, int timeout)
{
    static int (*real)(struct pollfd *, nfds_t, int);

    if (!real)
        real = (int (*)(struct pollfd *, nfds_t, int))dlsym(RTLD_NEXT, "poll");
    if (nfds == 1 && fds[0].fd >= 0 && fds[0].fd < MAXFD && none_waiting[fds[0].fd]) {
        none_waiting[fds[0].fd] = 0;
        fds[0].revents = POLLIN;
        return 1;
    }
    return real(fds, nfds, timeout);
}
