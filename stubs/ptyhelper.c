/* Stand-in for a serial line's modem lines on a pseudo-terminal: an LD_PRELOAD library that
   answers TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC with success on a pty slave (Unix98 ptys, majors
   136-143), where the kernel refuses them, so Mono's SerialPort opens the pty that socat gives
   the instrument stand-in. Every other ioctl, and these four on any other fd, go to libc. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <sys/sysmacros.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, void *);
    static int lines = TIOCM_DTR | TIOCM_RTS;
    struct stat st;
    va_list ap;
    void *arg;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    if ((request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)
        && fstat(fd, &st) == 0 && S_ISCHR(st.st_mode)
        && major(st.st_rdev) >= 136 && major(st.st_rdev) <= 143) {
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
