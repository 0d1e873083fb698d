/*
 * Stand-in for the Windows DLL entry points that QUARORIO declares (kernel32 Sleep, shell32
 * ShellExecuteA, user32 GetDesktopWindow), and for the modem lines and transmit queue of its USB
 * serial adapter.
 * This is the one part of the project not written in VB: Mono looks these entry points up as
 * native symbols. Loaded with LD_PRELOAD (kernel32 resolves in the process itself, and the ioctl
 * and tcflush wrappers must come first); also found as libshell32.so and libuser32.so.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <spawn.h>
#include <stdarg.h>
#include <stdlib.h>
#include <string.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <sys/sysmacros.h>
#include <sys/wait.h>
#include <termios.h>
#include <time.h>
#include <unistd.h>

extern char **environ;

void Sleep(int ms)
{
    struct timespec ts = { ms / 1000, (long)(ms % 1000) * 1000000L };
    while (nanosleep(&ts, &ts) == -1 && errno == EINTR)
        ;
}

int GetDesktopWindow(void)
{
    return 0x10010;
}

/* Opens the file with the desktop's opener (QUARORIO_OPENER, else xdg-open). Windows paths use
 * backslashes; here they become slashes. */
int ShellExecuteA(int hwnd, const char *op, const char *file, const char *params, const char *dir, int show)
{
    (void)hwnd; (void)op; (void)params; (void)dir; (void)show;
    if (file == NULL)
        return 2;
    char *path = strdup(file);
    for (char *p = path; *p; p++)
        if (*p == '\\')
            *p = '/';
    struct stat st;
    if (stat(path, &st) != 0) {
        free(path);
        return 2; /* SE_ERR_FNF */
    }
    const char *opener = getenv("QUARORIO_OPENER");
    if (opener == NULL || *opener == '\0')
        opener = "xdg-open";
    char *argv[] = { (char *)opener, path, NULL };
    pid_t pid;
    int rc = posix_spawnp(&pid, opener, NULL, NULL, argv, environ);
    free(path);
    return rc == 0 ? 42 : 31; /* above 32 on success, else SE_ERR_NOASSOC */
}

/* A pseudo-terminal has no modem lines, so Mono's DTR/RTS calls fail on it. For a tty they are
 * kept here instead. */
static int modem_bits = TIOCM_DSR | TIOCM_CTS | TIOCM_CD;

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (real_ioctl == NULL)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int rc = real_ioctl(fd, request, arg);
    if (rc == -1 && isatty(fd) && arg != NULL &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        int *bits = (int *)arg;
        switch (request) {
        case TIOCMGET: *bits = modem_bits; break;
        case TIOCMSET: modem_bits = *bits; break;
        case TIOCMBIS: modem_bits |= *bits; break;
        case TIOCMBIC: modem_bits &= ~*bits; break;
        }
        errno = 0;
        return 0;
    }
    return rc;
}

/* The adapter sends each byte within microseconds, so by the time the program discards its
 * output buffer nothing is left to discard. A pseudo-terminal instead keeps written bytes until
 * the other side reads them; discarding them there would lose bytes already sent. */
int tcflush(int fd, int queue)
{
    static int (*real_tcflush)(int, int);
    if (real_tcflush == NULL)
        real_tcflush = (int (*)(int, int))dlsym(RTLD_NEXT, "tcflush");
    struct stat st;
    if ((queue == TCOFLUSH || queue == TCIOFLUSH) && fstat(fd, &st) == 0 && S_ISCHR(st.st_mode) &&
        major(st.st_rdev) >= 136 && major(st.st_rdev) <= 143) {
        if (queue == TCOFLUSH)
            return 0;
        queue = TCIFLUSH;
    }
    return real_tcflush(fd, queue);
}
