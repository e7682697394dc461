/* Stand-in helper for the SVG device stand-in (svgdevice.sh), loaded with LD_PRELOAD: Debian's
 * Mono 6.8 asks a serial line for its modem lines (TIOCMGET) when it opens it, and a
 * pseudo-terminal answers ENOTTY, so the open fails. Here such a line answers "no modem lines". */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
	static int (*real)(int, unsigned long, void *);
	va_list ap;
	void *arg;
	int r;

	va_start(ap, request);
	arg = va_arg(ap, void *);
	va_end(ap);
	if (!real)
		real = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
	r = real(fd, request, arg);
	if (r == -1 && errno == ENOTTY && request == TIOCMGET) {
		*(int *)arg = 0;
		return 0;
	}
	return r;
}
