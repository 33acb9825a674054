/* Stand-in for Windows' user32.dll (not on Linux), built to libuser32.so beside ClickGET.exe,
 * where Mono looks for "user32.dll". Only the functions ClickGET declares in static_lib.
 * Its windows are folders: $USER32_WINDOWS (default /tmp/user32-windows)/HANDLE/ holding
 * `text` (the window text, UTF-8) and `parent` (the parent's handle; absent: top level).
 * SendMessage(WM_COPYDATA) appends the string to HANDLE/input, a line each; the IJCAD stand-in
 * in stubs/IJCAD makes the folders and reads that file. */
#include <dirent.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>

typedef int (*WNDENUMPROC)(intptr_t hWnd, intptr_t lParam);
typedef struct { intptr_t dwData; int cbData; const char *lpData; } COPYDATASTRUCT;

static const char *root(void)
{
    const char *dir = getenv("USER32_WINDOWS");
    return dir && *dir ? dir : "/tmp/user32-windows";
}

static void path(char *buf, intptr_t hWnd, const char *name)
{
    snprintf(buf, 4096, "%s/%ld/%s", root(), (long)hWnd, name);
}

static int exists(intptr_t hWnd)
{
    char buf[4096];
    struct stat st;
    path(buf, hWnd, "");
    return hWnd > 0 && stat(buf, &st) == 0 && S_ISDIR(st.st_mode);
}

/* Reads HANDLE/name into buf (NUL-terminated, at most size - 1 bytes); returns the file's length, -1 if absent. */
static long readfile(intptr_t hWnd, const char *name, char *buf, long size)
{
    char p[4096];
    path(p, hWnd, name);
    FILE *f = fopen(p, "rb");
    if (!f) return -1;
    fseek(f, 0, SEEK_END);
    long len = ftell(f);
    rewind(f);
    long n = buf ? (long)fread(buf, 1, size - 1, f) : 0;
    if (buf) buf[n] = 0;
    fclose(f);
    return len;
}

static intptr_t parent(intptr_t hWnd)
{
    char buf[32];
    return readfile(hWnd, "parent", buf, sizeof buf) < 0 ? 0 : (intptr_t)atoll(buf);
}

static int numeric(const struct dirent *e)
{
    return e->d_name[0] && strspn(e->d_name, "0123456789") == strlen(e->d_name);
}

static int byhandle(const struct dirent **a, const struct dirent **b)
{
    long long x = atoll((*a)->d_name), y = atoll((*b)->d_name);
    return (x > y) - (x < y);
}

/* Calls proc for each window under ancestor (0: the top-level ones), in handle order, until it returns 0. */
static int enumerate(intptr_t ancestor, WNDENUMPROC proc, intptr_t lParam)
{
    struct dirent **list;
    int n = scandir(root(), &list, numeric, byhandle), go = 1;
    for (int i = 0; i < n; i++) {
        intptr_t h = (intptr_t)atoll(list[i]->d_name), p = parent(h);
        if (ancestor) while (p && p != ancestor) p = parent(p);
        if (go && exists(h) && p == ancestor) go = proc(h, lParam);
        free(list[i]);
    }
    if (n > 0) free(list);
    return 1;
}

int EnumWindows(WNDENUMPROC proc, intptr_t lParam) { return enumerate(0, proc, lParam); }

/* As on Windows, a null parent stands for the desktop: the top-level windows. */
int EnumChildWindows(intptr_t hWndParent, WNDENUMPROC proc, intptr_t lParam) { return enumerate(hWndParent, proc, lParam); }

int GetWindowTextLength(intptr_t hWnd)
{
    long len = readfile(hWnd, "text", NULL, 0);
    return len < 0 ? 0 : (int)len;
}

int GetWindowText(intptr_t hWnd, char *lpString, int nMaxCount)
{
    if (nMaxCount <= 0) return 0;
    if (readfile(hWnd, "text", lpString, nMaxCount) < 0) lpString[0] = 0;
    return (int)strlen(lpString);
}

int SetForegroundWindow(intptr_t hWnd) { return exists(hWnd); }

int PostMessage(intptr_t hWnd, unsigned msg, intptr_t wParam, intptr_t lParam) { return exists(hWnd); }

/* WM_COPYDATA (74): lpData is a NUL-terminated string (Mono marshals it as UTF-8, and cbData
 * counts characters, not bytes), so the string is taken up to its NUL. */
intptr_t SendMessage(intptr_t hWnd, unsigned msg, intptr_t wParam, const COPYDATASTRUCT *data)
{
    char p[4096];
    if (msg != 74 || !exists(hWnd) || !data || !data->lpData) return 0;
    path(p, hWnd, "input");
    FILE *f = fopen(p, "ab");
    if (!f) return 0;
    fprintf(f, "%s\n", data->lpData);
    fclose(f);
    return 1;
}
