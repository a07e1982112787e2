/* Stands in for two things a Windows serial port gives the program and Mono's SerialPort on Linux
 * does not, when preloaded into Mono (LD_PRELOAD=stubs/plc/build/libmonoserial.so):
 * - modem-control lines on a pseudo-terminal (socat's bridge to the PLC stand-in's serial framing):
 *   Linux ptys have none, TIOCMGET/TIOCMSET fail with ENOTTY, and SerialPort.Open fails with
 *   "Inappropriate ioctl for device" because it always sets DTR and RTS; here those calls succeed
 *   and report every line on;
 * - ReadExisting returning at once: Mono's waits (poll with no time limit) until a byte arrives when
 *   none is there, so the program's 20-25 ms receive timers, which take an empty read as the end of
 *   a reply, hang; here a wait for input on such a port with nothing to read ends at once, and
 *   Mono's read of the 0 bytes available returns "".
 * Only file descriptors on which SerialPort set its lines (TIOCMGET) and which are terminals are
 * touched; nothing else changes. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <poll.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

static int (*real_ioctl)(int, unsigned long, ...);
static int (*real_poll)(struct pollfd *, nfds_t, int);
static unsigned char serial_fd[4096];

int ioctl(int fd, unsigned long req, ...)
{
    va_list ap;
    va_start(ap, req);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl) real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int r = real_ioctl(fd, req, arg);
    if (req == TIOCMGET && fd >= 0 && fd < (int)sizeof serial_fd) serial_fd[fd] = 1;
    if (r == -1 && errno == ENOTTY && isatty(fd)
        && (req == TIOCMGET || req == TIOCMSET || req == TIOCMBIS || req == TIOCMBIC)) {
        if (req == TIOCMGET) *(int *)arg = TIOCM_DTR | TIOCM_RTS | TIOCM_CTS | TIOCM_DSR | TIOCM_CD;
        return 0;
    }
    return r;
}

int poll(struct pollfd *fds, nfds_t n, int timeout)
{
    int avail;
    if (!real_poll) real_poll = (int (*)(struct pollfd *, nfds_t, int))dlsym(RTLD_NEXT, "poll");
    if (!real_ioctl) real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    if (n == 1 && fds[0].events == POLLIN && fds[0].fd >= 0 && fds[0].fd < (int)sizeof serial_fd
        && serial_fd[fds[0].fd] && isatty(fds[0].fd)
        && real_ioctl(fds[0].fd, FIONREAD, &avail) == 0 && avail == 0) {
        fds[0].revents = POLLIN;
        return 1;
    }
    return real_poll(fds, n, timeout);
}
