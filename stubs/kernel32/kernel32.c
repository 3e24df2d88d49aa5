/* Stand-in for kernel32.dll: just the calls pblock makes. The serial port calls work on this
   machine's ports (see ../ports.h) through termios; GetShortPathNameA gives the path back whole,
   as there are no short names here. pblock.exe.config maps kernel32.dll to this library. */
#include <errno.h>
#include <fcntl.h>
#include <poll.h>
#include <stdint.h>
#include <termios.h>
#include <time.h>
#include "../ports.h"

typedef struct {
    int DCBlength, BaudRate, fBitFields;
    short wReserved, XonLim, XoffLim;
    unsigned char ByteSize, Parity, StopBits, XonChar, XoffChar, ErrorChar, EofChar, EvtChar;
    short wReserved1;
} DCB;

typedef struct {
    int ReadIntervalTimeout, ReadTotalTimeoutMultiplier, ReadTotalTimeoutConstant;
    int WriteTotalTimeoutMultiplier, WriteTotalTimeoutConstant;
} COMMTIMEOUTS;

#define MAX_HANDLES 1024
static COMMTIMEOUTS timeouts[MAX_HANDLES];

static const struct { int baud; speed_t speed; } speeds[] = {
    {1200, B1200}, {2400, B2400}, {4800, B4800}, {9600, B9600}, {19200, B19200},
    {38400, B38400}, {57600, B57600}, {115200, B115200}};
#define NSPEEDS (sizeof speeds / sizeof speeds[0])

intptr_t CreateFile(const char *lpFileName, int dwDesiredAccess, int dwShareMode, void *lpSecurityAttributes,
                    int dwCreationDisposition, int dwFlagsAndAttributes, void *hTemplateFile)
{
    char path[4096];
    int com, fd;

    if (sscanf(lpFileName, "\\\\.\\COM%d", &com) != 1 || port_find(NULL, com, path, sizeof path) == -1)
        return -1;
    fd = open(path, O_RDWR | O_NOCTTY);
    if (fd < 0 || fd >= MAX_HANDLES || !isatty(fd)) {
        if (fd >= 0)
            close(fd);
        return -1;
    }
    memset(&timeouts[fd], 0, sizeof timeouts[fd]);
    return fd;
}

int GetCommState(intptr_t hFile, DCB *dcb)
{
    struct termios t;
    size_t i;

    if (tcgetattr((int)hFile, &t) != 0)
        return 0;
    dcb->DCBlength = sizeof *dcb;
    dcb->BaudRate = 0;
    for (i = 0; i < NSPEEDS; i++)
        if (speeds[i].speed == cfgetospeed(&t))
            dcb->BaudRate = speeds[i].baud;
    dcb->ByteSize = (t.c_cflag & CSIZE) == CS5 ? 5 : (t.c_cflag & CSIZE) == CS6 ? 6 : (t.c_cflag & CSIZE) == CS7 ? 7 : 8;
    dcb->Parity = !(t.c_cflag & PARENB) ? 0 : (t.c_cflag & PARODD) ? 1 : 2;
    dcb->StopBits = (t.c_cflag & CSTOPB) ? 2 : 0;
    return 1;
}

int SetCommState(intptr_t hFile, DCB *dcb)
{
    static const tcflag_t sizes[] = {CS5, CS6, CS7, CS8};
    struct termios t;
    size_t i;

    if (tcgetattr((int)hFile, &t) != 0 || dcb->ByteSize < 5 || dcb->ByteSize > 8 || dcb->Parity > 2)
        return 0;
    for (i = 0; i < NSPEEDS && speeds[i].baud != dcb->BaudRate; i++)
        ;
    if (i == NSPEEDS)
        return 0;
    cfmakeraw(&t);
    cfsetispeed(&t, speeds[i].speed);
    cfsetospeed(&t, speeds[i].speed);
    t.c_cflag = (t.c_cflag & ~(CSIZE | PARENB | PARODD | CSTOPB)) | sizes[dcb->ByteSize - 5] | CLOCAL | CREAD;
    if (dcb->Parity != 0)
        t.c_cflag |= PARENB | (dcb->Parity == 1 ? PARODD : 0);
    if (dcb->StopBits == 2)
        t.c_cflag |= CSTOPB;
    return tcsetattr((int)hFile, TCSANOW, &t) == 0;
}

int GetCommTimeouts(intptr_t hFile, COMMTIMEOUTS *lpCommTimeouts)
{
    if (hFile < 0 || hFile >= MAX_HANDLES)
        return 0;
    *lpCommTimeouts = timeouts[hFile];
    return 1;
}

int SetCommTimeouts(intptr_t hFile, COMMTIMEOUTS *lpCommTimeouts)
{
    if (hFile < 0 || hFile >= MAX_HANDLES)
        return 0;
    timeouts[hFile] = *lpCommTimeouts;
    return 1;
}

int WriteFile(intptr_t hFile, const unsigned char *lpBuffer, int nNumberOfBytesToWrite, int *lpNumberOfBytesWritten, void *lpOverlapped)
{
    int done = 0;
    while (done < nNumberOfBytesToWrite) {
        ssize_t r = write((int)hFile, lpBuffer + done, nNumberOfBytesToWrite - done);
        if (r < 0 && errno != EINTR)
            return 0;
        if (r > 0)
            done += r;
    }
    *lpNumberOfBytesWritten = done;
    return 1;
}

static long now_ms(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return ts.tv_sec * 1000L + ts.tv_nsec / 1000000L;
}

/* As on Windows: the read ends when the bytes are in, when the total timeout (constant +
   multiplier x bytes) runs out, or when the interval between two bytes does; a timeout is a
   success with fewer bytes. With no timeouts set, it waits for all the bytes. */
int ReadFile(intptr_t hFile, unsigned char *lpBuffer, int nNumberOfBytesToRead, int *lpNumberOfBytesRead, void *lpOverlapped)
{
    COMMTIMEOUTS *t = &timeouts[hFile];
    long total = t->ReadTotalTimeoutConstant + (long)t->ReadTotalTimeoutMultiplier * nNumberOfBytesToRead;
    long deadline = now_ms() + total;
    int got = 0;

    while (got < nNumberOfBytesToRead) {
        struct pollfd p = {(int)hFile, POLLIN, 0};
        long wait = total > 0 ? deadline - now_ms() : -1;
        ssize_t r;
        if (got > 0 && t->ReadIntervalTimeout > 0 && (wait < 0 || wait > t->ReadIntervalTimeout))
            wait = t->ReadIntervalTimeout;
        if (total > 0 && wait <= 0)
            break;
        r = poll(&p, 1, (int)wait);
        if (r == 0)
            break;
        if (r < 0) {
            if (errno == EINTR)
                continue;
            return 0;
        }
        r = read((int)hFile, lpBuffer + got, nNumberOfBytesToRead - got);
        if (r < 0 && errno != EINTR && errno != EAGAIN)
            return 0;
        if (r > 0)
            got += r;
    }
    *lpNumberOfBytesRead = got;
    return 1;
}

int CloseHandle(intptr_t hObject)
{
    return close((int)hObject) == 0;
}

int GetShortPathNameA(const char *lpszLongPath, char *lpszShortPath, int cchBuffer)
{
    int len = (int)strlen(lpszLongPath);
    if (len + 1 > cchBuffer)
        return len + 1;
    memcpy(lpszShortPath, lpszLongPath, len + 1);
    return len;
}
