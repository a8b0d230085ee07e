/* Stand-in for a serial port's driver, for the CAN sniffer stand-in (sniffer.sh). Preloaded into
   Mono (LD_PRELOAD), it answers the ioctls that a pseudo-terminal refuses with "Inappropriate
   ioctl for device" but that Mono's SerialPort needs: the modem lines (DTR, RTS and the rest show
   as up, and setting them succeeds) and the serial info that a custom rate such as 2,000,000 baud
   reads and writes (a zeroed struct with a non-zero baud_base). Every other call, and every call
   that the device itself answers, goes to the real ioctl unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <string.h>
#include <sys/ioctl.h>
#include <linux/serial.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, void *);
    va_list args;
    void *arg;
    int result;

    va_start(args, request);
    arg = va_arg(args, void *);
    va_end(args);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    result = real_ioctl(fd, request, arg);
    if (result == 0 || errno != ENOTTY)
        return result;

    switch (request) {
    case TIOCMGET:
        *(int *)arg = TIOCM_DTR | TIOCM_RTS | TIOCM_CTS | TIOCM_DSR | TIOCM_CD;
        return 0;
    case TIOCMSET:
    case TIOCMBIS:
    case TIOCMBIC:
    case TIOCSSERIAL:
        return 0;
    case TIOCGSERIAL:
        memset(arg, 0, sizeof(struct serial_struct));
        ((struct serial_struct *)arg)->baud_base = 24000000;
        return 0;
    default:
        return result;
    }
}
