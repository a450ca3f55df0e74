/* Stand-in for the modem lines a pseudo-terminal lacks (stubs/Instrument): preloaded into the
 * program that opens the stand-in instrument's port, it wraps ioctl so that TIOCMGET, TIOCMSET,
 * TIOCMBIS and TIOCMBIC succeed where the pty answers ENOTTY or EINVAL (TIOCMGET then reads no
 * line set), so Mono's SerialPort.Open can set DTR and RTS.
 * Build: gcc -shared -fPIC -o modemlines.so modemlines.c -ldl
 * Use:   LD_PRELOAD=stubs/Instrument/modemlines.so mono ... */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long requete, ...)
{
    static int (*ioctl_reel)(int, unsigned long, ...);
    va_list ap;
    void *arg;
    int r;

    va_start(ap, requete);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!ioctl_reel)
        ioctl_reel = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    r = ioctl_reel(fd, requete, arg);
    if (r == -1 && (errno == ENOTTY || errno == EINVAL) &&
        (requete == TIOCMGET || requete == TIOCMSET || requete == TIOCMBIS || requete == TIOCMBIC)) {
        if (requete == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return r;
}
