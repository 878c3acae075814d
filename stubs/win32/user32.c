/* Stands in for the Windows USER32 functions that NACServerCtrl calls (FindWindowA, SendMessageA,
 * SetForegroundWindow, CloseWindow) for windows of local programs that register themselves. */
#include <dirent.h>
#include <errno.h>
#include <netinet/in.h>
#include <signal.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/socket.h>
#include <sys/time.h>
#include <unistd.h>
#include <arpa/inet.h>

/* A window is a file named by its handle in the window folder ($NAC_WINDOWS, else
 * /tmp/nac-windows) holding "<pid> <title>"; the handle is the loopback TCP port on which the
 * owning program takes "<msg> <wParam> <lParam>\n" and answers "<result>\n". */
#define WM_ACTIVATE 0x0006
#define WM_SYSCOMMAND 0x0112
#define SC_MINIMIZE 0xF020

static const char *window_dir(void)
{
    const char *dir = getenv("NAC_WINDOWS");
    return dir && *dir ? dir : "/tmp/nac-windows";
}

intptr_t FindWindowA(const char *lpClassName, const char *lpWindowName)
{
    char path[4096], line[1024];
    const char *dir = window_dir();
    struct dirent *e;
    intptr_t found = 0;
    DIR *d = opendir(dir);
    (void)lpClassName;
    if (!d || !lpWindowName)
        return d ? (closedir(d), 0) : 0;
    while (!found && (e = readdir(d)) != NULL) {
        char *title;
        long pid;
        FILE *f;
        if (strspn(e->d_name, "0123456789") != strlen(e->d_name) || !*e->d_name)
            continue;
        snprintf(path, sizeof path, "%s/%s", dir, e->d_name);
        if (!(f = fopen(path, "r")))
            continue;
        if (!fgets(line, sizeof line, f)) {
            fclose(f);
            continue;
        }
        fclose(f);
        line[strcspn(line, "\n")] = 0;
        pid = strtol(line, &title, 10);
        if (kill((pid_t)pid, 0) != 0 && errno == ESRCH) {
            unlink(path); /* its program is gone */
            continue;
        }
        if (*title == ' ' && strcmp(title + 1, lpWindowName) == 0)
            found = (intptr_t)atoll(e->d_name);
    }
    closedir(d);
    return found;
}

/* Delivers the message; *delivered tells whether the window answered. */
static int64_t deliver(int64_t hwnd, int64_t msg, int64_t wParam, int64_t lParam, int *delivered)
{
    struct sockaddr_in addr;
    struct timeval tv = { 10, 0 };
    char buf[256];
    size_t got = 0;
    ssize_t n;
    int s;

    *delivered = 0;
    if (hwnd <= 0 || hwnd > 65535)
        return 0;
    if ((s = socket(AF_INET, SOCK_STREAM, 0)) < 0)
        return 0;
    memset(&addr, 0, sizeof addr);
    addr.sin_family = AF_INET;
    addr.sin_port = htons((uint16_t)hwnd);
    addr.sin_addr.s_addr = htonl(INADDR_LOOPBACK);
    setsockopt(s, SOL_SOCKET, SO_RCVTIMEO, &tv, sizeof tv);
    if (connect(s, (struct sockaddr *)&addr, sizeof addr) != 0) {
        close(s);
        return 0;
    }
    n = snprintf(buf, sizeof buf, "%lld %lld %lld\n", (long long)msg, (long long)wParam, (long long)lParam);
    if (write(s, buf, (size_t)n) != n) {
        close(s);
        return 0;
    }
    while (got < sizeof buf - 1 && (n = read(s, buf + got, sizeof buf - 1 - got)) > 0) {
        got += (size_t)n;
        if (memchr(buf, '\n', got))
            break;
    }
    close(s);
    buf[got] = 0;
    if (!memchr(buf, '\n', got))
        return 0;
    *delivered = 1;
    return atoll(buf);
}

intptr_t SendMessageA(intptr_t hwnd, unsigned int wMsg, intptr_t wParam, intptr_t lParam)
{
    int delivered;
    return deliver(hwnd, wMsg, wParam, lParam, &delivered);
}

int SetForegroundWindow(intptr_t hwnd)
{
    int delivered;
    deliver(hwnd, WM_ACTIVATE, 1, 0, &delivered);
    return delivered;
}

/* CloseWindow minimizes the window; it does not end its program. */
int CloseWindow(intptr_t hwnd)
{
    int delivered;
    deliver(hwnd, WM_SYSCOMMAND, SC_MINIMIZE, 0, &delivered);
    return delivered;
}
