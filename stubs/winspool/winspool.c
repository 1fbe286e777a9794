/*
 * Stand-in for the Windows print spooler DLL (winspool.drv) and for the label printer
 * "Argox OS-2130D PPLA" it reaches. It exports the functions RawPrinterHelper imports
 * (ACSControl/src/RawPrinterHelper.vb). Every printer name is a queue: a folder
 * <spool>/<printer name>/, where <spool> is $ACS_SPOOL_DIR, or "spool" in the working
 * directory when it is not set. Each raw job becomes one file 1.prn, 2.prn, ... in that
 * folder holding exactly the bytes written to it. Errors return 0 and set the last error
 * (errno, read by SetLastError) to a Windows error code.
 */
#include <errno.h>
#include <fcntl.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <unistd.h>

#define ERROR_INVALID_HANDLE 6
#define ERROR_WRITE_FAULT 29
#define ERROR_INVALID_PRINTER_NAME 1801

typedef struct {
    char *pDocName;
    char *pOutputFile;
    char *pDatatype;
} DOC_INFO_1A;

typedef struct {
    char queue[4096];
    int job;   /* number of the open job, 0 when none */
    int fd;
} PRINTER;

static int fail(int code) { errno = code; return 0; }

int OpenPrinterA(const char *name, void **phPrinter, void *pDefault)
{
    const char *spool = getenv("ACS_SPOOL_DIR");
    PRINTER *p;
    char *c;
    if (!name || !*name || !phPrinter) return fail(ERROR_INVALID_PRINTER_NAME);
    p = calloc(1, sizeof(PRINTER));
    snprintf(p->queue, sizeof p->queue, "%s/", spool && *spool ? spool : "spool");
    mkdir(p->queue, 0777);
    c = p->queue + strlen(p->queue);
    snprintf(c, sizeof p->queue - (c - p->queue), "%s", name);
    for (; *c; c++) if (*c == '/') *c = '_';
    if (mkdir(p->queue, 0777) != 0 && errno != EEXIST) { free(p); return fail(ERROR_INVALID_PRINTER_NAME); }
    p->fd = -1;
    *phPrinter = p;
    return 1;
}

int StartDocPrinterA(void *hPrinter, int level, DOC_INFO_1A *docInfo)
{
    PRINTER *p = hPrinter;
    char path[4200];
    if (!p || p->fd >= 0) return fail(ERROR_INVALID_HANDLE);
    for (p->job = 1;; p->job++) {
        snprintf(path, sizeof path, "%s/%d.prn", p->queue, p->job);
        p->fd = open(path, O_WRONLY | O_CREAT | O_EXCL, 0666);
        if (p->fd >= 0) return p->job;
        if (errno != EEXIST) return fail(ERROR_WRITE_FAULT);
    }
}

int StartPagePrinter(void *hPrinter)
{
    PRINTER *p = hPrinter;
    return p && p->fd >= 0 ? 1 : fail(ERROR_INVALID_HANDLE);
}

int WritePrinter(void *hPrinter, const void *pBuf, int cbBuf, int *pcWritten)
{
    PRINTER *p = hPrinter;
    int done = 0, n;
    if (!p || p->fd < 0) return fail(ERROR_INVALID_HANDLE);
    while (done < cbBuf) {
        n = write(p->fd, (const char *)pBuf + done, cbBuf - done);
        if (n <= 0) break;
        done += n;
    }
    if (pcWritten) *pcWritten = done;
    return done == cbBuf ? 1 : fail(ERROR_WRITE_FAULT);
}

int EndPagePrinter(void *hPrinter)
{
    return StartPagePrinter(hPrinter);
}

int EndDocPrinter(void *hPrinter)
{
    PRINTER *p = hPrinter;
    if (!p || p->fd < 0) return fail(ERROR_INVALID_HANDLE);
    if (close(p->fd) != 0) { p->fd = -1; return fail(ERROR_WRITE_FAULT); }
    p->fd = -1;
    return 1;
}

int ClosePrinter(void *hPrinter)
{
    PRINTER *p = hPrinter;
    if (!p) return fail(ERROR_INVALID_HANDLE);
    if (p->fd >= 0) close(p->fd);
    free(p);
    return 1;
}
