/* Stand-in for a real serial device's modem lines, for the robot controller's virtual serial line:
   a pty refuses TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC with ENOTTY, and Mono's SerialPort.Open sets
   DTR/RTS with them and fails. Preloaded (LD_PRELOAD), this answers those four requests for ptys
   only, keeping the lines in memory; every other call goes on to the real ioctl. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdio.h>
#include <stdarg.h>
#include <string.h>
#include <sys/ioctl.h>
#include <unistd.h>

static int lines = TIOCM_DTR | TIOCM_RTS | TIOCM_CTS | TIOCM_DSR | TIOCM_CD;

static int is_pty(int fd)
{
    char path[64], target[64];
    ssize_t n;
    snprintf(path, sizeof path, "/proc/self/fd/%d", fd);
    n = readlink(path, target, sizeof target - 1);
    if (n < 0) return 0;
    target[n] = 0;
    return strncmp(target, "/dev/pts/", 9) == 0 || strcmp(target, "/dev/ptmx") == 0;
}

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, void *);
    va_list ap;
    void *arg;
    int r, saved = errno;
    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real) real = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    r = real(fd, request, arg);
    if (r == -1 && errno == ENOTTY && is_pty(fd)) {
        int *v = arg;
        switch (request) {
        case TIOCMGET: *v = lines; errno = saved; return 0;
        case TIOCMSET: lines = *v; errno = saved; return 0;
        case TIOCMBIS: lines |= *v; errno = saved; return 0;
        case TIOCMBIC: lines &= ~*v; errno = saved; return 0;
        }
    }
    return r;
}
