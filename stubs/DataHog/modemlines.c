/*
 * Stands in for the modem lines (DTR, RTS, CTS, DSR, CD) of a real serial port, which the
 * DataHog stand-in's pseudo-terminal does not have. Loaded with LD_PRELOAD into the program
 * that opens the port: Mono's SerialPort always sets DTR and RTS on open, and a pseudo-terminal
 * answers those ioctls with ENOTTY/EINVAL. Here TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC then
 * succeed on a pseudo-terminal, keeping the lines in a variable; every other call passes through.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <stddef.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <sys/sysmacros.h>

/* DTR and RTS as last set; CTS, DSR and CD read as raised, as from an attached device. */
static int modem_lines = TIOCM_DTR | TIOCM_RTS;

static int is_pseudo_terminal(int fd)
{
    struct stat st;
    if (fstat(fd, &st) != 0 || !S_ISCHR(st.st_mode))
        return 0;
    /* Unix98 pseudo-terminal slaves (/dev/pts/N) use majors 136 to 143. */
    return major(st.st_rdev) >= 136 && major(st.st_rdev) <= 143;
}

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    void *arg;
    int result;
    int saved_errno;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);

    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");

    result = real_ioctl(fd, request, arg);
    if (result != -1 || (errno != ENOTTY && errno != EINVAL))
        return result;
    if (request != TIOCMGET && request != TIOCMSET && request != TIOCMBIS && request != TIOCMBIC)
        return result;

    saved_errno = errno;
    if (!is_pseudo_terminal(fd) || arg == NULL) {
        errno = saved_errno;
        return result;
    }

    switch (request) {
    case TIOCMGET:
        *(int *)arg = modem_lines | TIOCM_CTS | TIOCM_DSR | TIOCM_CD;
        break;
    case TIOCMSET:
        modem_lines = *(int *)arg & (TIOCM_DTR | TIOCM_RTS);
        break;
    case TIOCMBIS:
        modem_lines |= *(int *)arg & (TIOCM_DTR | TIOCM_RTS);
        break;
    case TIOCMBIC:
        modem_lines &= ~*(int *)arg;
        break;
    }
    return 0;
}
