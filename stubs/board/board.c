/* Stand-in for the board with its clock: opens a pseudo-terminal and links it into the folder
   PBLOCK_PORTS names as "USB Serial Port (COMn)", so that pblock finds it as its COM port. Each
   byte it receives is appended to the log file and answered with byte 42, as the board's clock
   sync does; with "silent" it answers nothing. Ends on SIGTERM or SIGINT, removing the link.
   Usage: board n logfile [silent] */
#define _GNU_SOURCE
#include <fcntl.h>
#include <signal.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <termios.h>
#include <unistd.h>

static char link_path[4096];

static void stop(int sig)
{
    unlink(link_path);
    _exit(0);
}

int main(int argc, char **argv)
{
    const char *dir = getenv("PBLOCK_PORTS");
    int master, slave, silent = argc > 3 && strcmp(argv[3], "silent") == 0;
    struct termios t;
    unsigned char c, answer = 42;
    FILE *log;

    if (argc < 3 || dir == NULL) {
        fprintf(stderr, "usage: PBLOCK_PORTS=folder board n logfile [silent]\n");
        return 2;
    }
    master = posix_openpt(O_RDWR | O_NOCTTY);
    if (master < 0 || grantpt(master) != 0 || unlockpt(master) != 0)
        return 1;
    /* The slave stays open in raw mode, so that nothing is echoed back and the pty lives on
       between pblock's openings of the port. */
    slave = open(ptsname(master), O_RDWR | O_NOCTTY);
    if (slave < 0 || tcgetattr(slave, &t) != 0)
        return 1;
    cfmakeraw(&t);
    tcsetattr(slave, TCSANOW, &t);
    snprintf(link_path, sizeof link_path, "%s/USB Serial Port (COM%s)", dir, argv[1]);
    unlink(link_path);
    if (symlink(ptsname(master), link_path) != 0)
        return 1;
    signal(SIGTERM, stop);
    signal(SIGINT, stop);
    log = fopen(argv[2], "a");
    if (log == NULL)
        return 1;
    printf("%s -> %s\n", link_path, ptsname(master));
    fflush(stdout);
    while (read(master, &c, 1) == 1) {
        fputc(c, log);
        fflush(log);
        if (!silent)
            write(master, &answer, 1);
    }
    stop(0);
    return 0;
}
