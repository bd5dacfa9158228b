/* Stand-in for the Windows DLLs that the program declares (user32, kernel32, ShFolder, shell32):
 * Mono loads lib<name>.so for Lib "<name>", so this one library is built under each of those names.
 * Only the functions that the program calls are here. Each says on stderr what reached the host. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include <sys/stat.h>

#define SPI_SETSCREENSAVETIMEOUT 15
#define SPI_SETSCREENSAVEACTIVE 17
#define SPI_GETSCREENSAVERRUNNING 114
#define SPIF_UPDATEINIFILE 1
#define CSIDL_STARTUP 0x07
#define CSIDL_COMMON_STARTUP 0x18

static void mkdirs(const char *path)
{
    char buf[1024];
    snprintf(buf, sizeof buf, "%s", path);
    for (char *p = buf + 1; *p; p++)
        if (*p == '/') { *p = 0; mkdir(buf, 0755); *p = '/'; }
    mkdir(buf, 0755);
}

/* Sets a string value of HKCU\Control Panel\Desktop in Mono's registry file, keeping the others. */
static void set_desktop_value(const char *name, int value)
{
    char dir[1024], file[1100], elem[256], key[128], *old = NULL, *out;
    long len = 0;
    FILE *f;
    snprintf(dir, sizeof dir, "%s/.mono/registry/CurrentUser/control panel/desktop", getenv("HOME"));
    snprintf(file, sizeof file, "%s/values.xml", dir);
    snprintf(elem, sizeof elem, "<value name=\"%s\" type=\"string\">%d</value>", name, value);
    snprintf(key, sizeof key, "name=\"%s\"", name);
    mkdirs(dir);
    if ((f = fopen(file, "r"))) {
        fseek(f, 0, SEEK_END);
        len = ftell(f);
        rewind(f);
        old = calloc(len + 1, 1);
        len = fread(old, 1, len, f);
        fclose(f);
    }
    out = calloc(len + sizeof elem + 32, 1);
    char *at = old ? strstr(old, key) : NULL, *end = old ? strstr(old, "</values>") : NULL;
    if (at) {                       /* replace the element that holds the name */
        char *start = at;
        while (start > old && strncmp(start, "<value", 6) != 0) start--;
        char *stop = strstr(at, "</value>");
        stop = stop ? stop + 8 : at + strlen(at);
        sprintf(out, "%.*s%s%s", (int)(start - old), old, elem, stop);
    } else if (end) {               /* add it before the end of the list */
        sprintf(out, "%.*s  %s\n%s", (int)(end - old), old, elem, end);
    } else {
        sprintf(out, "<values>\n  %s\n</values>\n", elem);
    }
    if ((f = fopen(file, "w"))) {
        fputs(out, f);
        fclose(f);
    }
    free(old);
    free(out);
}

int SystemParametersInfoA(int action, int param, int *pv, int winini)
{
    fprintf(stderr, "user32: SystemParametersInfoA(%d, %d, flags %d)\n", action, param, winini);
    if (action == SPI_SETSCREENSAVETIMEOUT && (winini & SPIF_UPDATEINIFILE))
        set_desktop_value("ScreenSaveTimeOut", param);
    else if (action == SPI_SETSCREENSAVEACTIVE && (winini & SPIF_UPDATEINIFILE))
        set_desktop_value("ScreenSaveActive", param != 0);
    else if (action == SPI_GETSCREENSAVERRUNNING && pv)
        *pv = 0;                    /* no screen saver runs here */
    return 1;
}

int FindWindowA(const char *cls, const char *title)
{
    fprintf(stderr, "user32: FindWindowA(\"%s\") taken as open\n", title ? title : "");
    return 1;
}

int SendMessageA(int hwnd, int msg, int wparam, int *lparam)
{
    fprintf(stderr, "user32: SendMessageA(%d, 0x%x, 0x%x)\n", hwnd, msg, wparam);
    return 0;
}

void Sleep(int ms)
{
    fprintf(stderr, "kernel32: Sleep(%d)\n", ms);
    usleep(ms * 1000);
}

/* The startup folders are the XDG autostart folders. */
int SHGetFolderPathA(int hwnd, int csidl, int token, int flags, char *path)
{
    char dir[260];
    fprintf(stderr, "ShFolder: SHGetFolderPathA(0x%x)\n", csidl);
    if (csidl == CSIDL_STARTUP)
        snprintf(dir, sizeof dir, "%s/.config/autostart", getenv("HOME"));
    else if (csidl == CSIDL_COMMON_STARTUP)
        snprintf(dir, sizeof dir, "/etc/xdg/autostart");
    else
        return 0x80004005;          /* E_FAIL */
    mkdirs(dir);
    strcpy(path, dir);
    return 0;
}

int ShellExecuteA(int hwnd, const char *op, const char *file, const char *params, const char *dir, int show)
{
    fprintf(stderr, "shell32: ShellExecuteA(\"%s\", \"%s\", \"%s\")\n", op, file, dir);
    return 42;                      /* above 32: started */
}
