/* Shared by the stand-ins for kernel32.dll and search_devicemanager.dll: this machine's serial
   ports as Windows names them. PBLOCK_PORTS names a folder whose entries, named as the device
   manager shows a port ("USB Serial Port (COM3)"), lead to the port devices. */
#include <dirent.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>

/* The number n of the first entry whose name starts with name (any name when NULL) and ends with
   "(COMn)", n being com unless com is -1; its path goes into path. -1 when there is none. */
static int port_find(const char *name, int com, char *path, size_t size)
{
    const char *dir = getenv("PBLOCK_PORTS");
    DIR *d;
    struct dirent *e;
    int n = -1;

    if (dir == NULL || (d = opendir(dir)) == NULL)
        return -1;
    while (n == -1 && (e = readdir(d)) != NULL) {
        const char *p = strrchr(e->d_name, '(');
        int found;
        char end;
        if (p == NULL || sscanf(p, "(COM%d%c", &found, &end) != 2 || end != ')' || p[strlen(p) - 1] != ')')
            continue;
        if ((name != NULL && strncmp(e->d_name, name, strlen(name)) != 0) || (com != -1 && found != com))
            continue;
        snprintf(path, size, "%s/%s", dir, e->d_name);
        if (access(path, R_OK | W_OK) == 0)
            n = found;
    }
    closedir(d);
    return n;
}
