/* Stand-in for the winspool.drv spooler calls of mdlprint.OpenCashDrawer (a raw print job that
   kicks the receipt printer's cash drawer). The raw bytes of a job are appended to a file named
   after the printer in the temp folder ($TMPDIR or /tmp): "<printer>.raw". */
#include <stdio.h>
#include <stdlib.h>
#include <stdint.h>

/* Mono hands the printer name (a VB ByVal String) over as 8-bit text. */
static char *file_name(const char *s, char *out, size_t n)
{
    size_t i = 0;
    for (; s && s[i] && i + 1 < n; i++) out[i] = s[i] == '/' ? '_' : s[i];
    out[i] = 0;
    return out;
}

int OpenPrinterW(const char *name, intptr_t *handle, int defaults)
{
    char printer[256], path[512];
    const char *tmp = getenv("TMPDIR");
    (void)defaults;
    snprintf(path, sizeof path, "%s/%s.raw", tmp && *tmp ? tmp : "/tmp", file_name(name, printer, sizeof printer));
    *handle = (intptr_t)fopen(path, "ab");
    return *handle != 0;
}

int StartDocPrinterW(intptr_t h, int level, void *docinfo) { (void)level; (void)docinfo; return h != 0; }
int StartPagePrinter(intptr_t h) { return h != 0; }
int EndPagePrinter(intptr_t h) { return h != 0; }
int EndDocPrinter(intptr_t h) { return h != 0; }

int WritePrinter(intptr_t h, const void *buf, int len, int *written)
{
    *written = h ? (int)fwrite(buf, 1, (size_t)len, (FILE *)h) : 0;
    return h != 0;
}

int ClosePrinter(intptr_t h) { return h ? fclose((FILE *)h) == 0 : 0; }
