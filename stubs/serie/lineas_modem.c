/* Stand-in for a serial port's modem lines (DTR, RTS...) on a pseudo-terminal, which has none:
 * preloaded (LD_PRELOAD), it answers TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC on a pty and keeps the
 * lines set per descriptor; every other call goes to the real ioctl. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <sys/sysmacros.h>

static int lineas[1024];

static int es_pty(int fd)
{
    struct stat st;
    return fd >= 0 && fd < 1024 && fstat(fd, &st) == 0 && S_ISCHR(st.st_mode) &&
           major(st.st_rdev) >= 136 && major(st.st_rdev) <= 143;
}

int ioctl(int fd, unsigned long peticion, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list ap;
    int *valor;
    va_start(ap, peticion);
    valor = va_arg(ap, int *);
    va_end(ap);
    if (!real) real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    if ((peticion == TIOCMGET || peticion == TIOCMSET || peticion == TIOCMBIS ||
         peticion == TIOCMBIC) && es_pty(fd)) {
        if (peticion == TIOCMGET) *valor = lineas[fd];
        else if (peticion == TIOCMSET) lineas[fd] = *valor;
        else if (peticion == TIOCMBIS) lineas[fd] |= *valor;
        else lineas[fd] &= ~*valor;
        return 0;
    }
    return real(fd, peticion, valor);
}
