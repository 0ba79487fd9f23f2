/* Stands in for the Windows print spooler (winspool.drv) entry points that POSOperate declares
   for RAW printing (POSOperate.SpoolerAndPortIO.vb; called in POSOperate.PrintDispatchAndDevices.vb PDevicePrint): OpenPrinterW,
   StartDocPrinterW, WritePrinter, EndDocPrinter, ClosePrinter. OpenPrinterW opens only a printer
   that CUPS knows, as the spooler opens only an installed one. Nothing reaches a printer: each
   call is recorded, with its arguments and the bytes written, as one line in the file named by
   the environment variable CS_DEVICE_LOG (see devlog.h), e.g.
     OpenPrinterW("PDF") -> 1
     WritePrinter(1, 5, "\x1bp\x002?") -> 1
   Built by .ci/run: gcc -shared -fPIC -O2 -o libwinspool.so winspool.c
   and mapped by the dllmap in ClientShare.dll.config (dll="winspool.drv"). */
#include <dlfcn.h>
#include "devlog.h"

typedef struct { const uint16_t *pDocName, *pOutputFile, *pDatatype; } DOC_INFO_1W;

static intptr_t iLastHandle;

/* a printer CUPS knows: the cups library (libcups.so.2) finds it by name */
static int printer_known(const uint16_t *pName)
{
    unsigned char b[4096];
    void *hCups = dlopen("libcups.so.2", RTLD_LAZY), *pDest = NULL;
    void *(*pGet)(void *, const char *, const char *) = hCups ? dlsym(hCups, "cupsGetNamedDest") : NULL;
    void (*pFree)(int, void *) = hCups ? dlsym(hCups, "cupsFreeDests") : NULL;
    wstr_utf8(pName, b);
    if (pGet && pFree && (pDest = pGet(NULL, (const char *)b, NULL))) pFree(1, pDest);
    return pDest != NULL;
}

/* an installed printer opens (handle 1, 2, ...); no name or one CUPS doesn't know fails, as on Windows */
int OpenPrinterW(const uint16_t *pPrinterName, intptr_t *phPrinter, void *pDefault)
{
    FILE *f = rec_open("OpenPrinterW");
    int ok = pPrinterName && *pPrinterName && printer_known(pPrinterName);
    if (f) rec_wstr(f, pPrinterName);
    if (ok && phPrinter) *phPrinter = ++iLastHandle;
    return rec_end(f, ok ? (int)iLastHandle : 0);
}

/* returns the job id (the handle stands for it) */
int StartDocPrinterW(intptr_t hPrinter, int Level, DOC_INFO_1W *pDocInfo)
{
    FILE *f = rec_open("StartDocPrinterW");
    if (f) {
        fprintf(f, "%ld, %d, ", (long)hPrinter, Level);
        rec_wstr(f, pDocInfo ? pDocInfo->pDocName : NULL); fputs(", ", f);
        rec_wstr(f, pDocInfo ? pDocInfo->pOutputFile : NULL); fputs(", ", f);
        rec_wstr(f, pDocInfo ? pDocInfo->pDatatype : NULL);
    }
    return rec_end(f, hPrinter ? (int)hPrinter : 0);
}

int WritePrinter(intptr_t hPrinter, const unsigned char *pBuf, int cbBuf, int *pcWritten)
{
    FILE *f = rec_open("WritePrinter");
    if (f) { fprintf(f, "%ld, %d, ", (long)hPrinter, cbBuf); rec_bytes(f, pBuf, pBuf ? cbBuf : 0, 0); }
    if (pcWritten) *pcWritten = cbBuf;
    return rec_end(f, 1);
}

int EndDocPrinter(intptr_t hPrinter)
{
    FILE *f = rec_open("EndDocPrinter");
    if (f) fprintf(f, "%ld", (long)hPrinter);
    return rec_end(f, 1);
}

int ClosePrinter(intptr_t hPrinter)
{
    FILE *f = rec_open("ClosePrinter");
    if (f) fprintf(f, "%ld", (long)hPrinter);
    return rec_end(f, 1);
}
