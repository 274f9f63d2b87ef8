/* Stand-in for a serial line's modem lines on a pseudo-terminal: an LD_PRELOAD library that
   answers TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC with success on a pty slave (Unix98 ptys,
   majors 136-143), where the kernel refuses them, so Mono's SerialPort opens the pty that socat
   gives the instrument stand-in. On such a pty tcflush leaves the output queue alone: a real line
   has sent the last session's output when the port is opened again and flushed, while a pty still
   holds what socat has not read yet. Everything else goes to libc. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <sys/sysmacros.h>
#include <termios.h>

static int is_pty(int fd)
{
    struct stat st;
    return fstat(fd, &st) == 0 && S_ISCHR(st.st_mode)
        && major(st.st_rdev) >= 136 && major(st.st_rdev) <= 143;
}

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, void *);
    static int lines = TIOCM_DTR | TIOCM_RTS;
    va_list ap;
    void *arg;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    if ((request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)
        && is_pty(fd)) {
        /* The lines set are reported back; the far end (the stand-in) is always ready. */
        if (request == TIOCMSET)
            lines = *(int *)arg;
        else if (request == TIOCMBIS)
            lines |= *(int *)arg;
        else if (request == TIOCMBIC)
            lines &= ~*(int *)arg;
        else
            *(int *)arg = lines | TIOCM_CTS | TIOCM_DSR | TIOCM_CAR;
        return 0;
    }
    return real_ioctl(fd, request, arg);
}

int tcflush(int fd, int queue)
{
    static int (*real_tcflush)(int, int);

    if (!real_tcflush)
        real_tcflush = (int (*)(int, int))dlsym(RTLD_NEXT, "tcflush");
    if ((queue == TCOFLUSH || queue == TCIOFLUSH) && is_pty(fd)) {
        if (queue == TCOFLUSH)
            return 0;
        queue = TCIFLUSH;
    }
    return real_tcflush(fd, queue);
}
