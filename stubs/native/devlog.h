/* Record helper of the native stand-ins in this folder (winspool.c, winppla.c).
   Each call appends one line to the file named by the environment variable CS_DEVICE_LOG;
   unset or empty, nothing is recorded. Strings and bytes are written between quotes:
   printable ASCII as is, quote and backslash escaped, other bytes as \xNN (UTF-8 text kept
   as is where the caller hands text, see rec_str). */
#include <stdio.h>
#include <stdlib.h>
#include <stdint.h>

static inline FILE *rec_open(const char *fn)
{
    const char *p = getenv("CS_DEVICE_LOG");
    FILE *f = (p && *p) ? fopen(p, "a") : NULL;
    if (f) fprintf(f, "%s(", fn);
    return f;
}

static inline void rec_bytes(FILE *f, const unsigned char *b, long n, int bText)
{
    long i;
    fputc('"', f);
    for (i = 0; i < n; i++) {
        if (b[i] == '"' || b[i] == '\\') fprintf(f, "\\%c", b[i]);
        else if ((b[i] >= 0x20 && b[i] < 0x7f) || (bText && b[i] >= 0x80)) fputc(b[i], f);
        else fprintf(f, "\\x%02x", b[i]);
    }
    fputc('"', f);
}

/* a char* string (Ansi Declare: Mono hands UTF-8) */
static inline void rec_str(FILE *f, const char *s)
{
    long n = 0;
    if (!s) { fputs("null", f); return; }
    while (s[n]) n++;
    rec_bytes(f, (const unsigned char *)s, n, 1);
}

/* a UTF-16 string as UTF-8 into b (4096 bytes, ended by a 0); returns its length */
static inline long wstr_utf8(const uint16_t *s, unsigned char *b)
{
    long n = 0;
    for (; *s && n < 4096 - 5; s++) {
        uint32_t c = *s;
        if (c >= 0xD800 && c < 0xDC00 && s[1] >= 0xDC00 && s[1] < 0xE000) c = 0x10000 + ((c - 0xD800) << 10) + (*++s - 0xDC00);
        if (c < 0x80) b[n++] = c;
        else if (c < 0x800) { b[n++] = 0xC0 | c >> 6; b[n++] = 0x80 | (c & 63); }
        else if (c < 0x10000) { b[n++] = 0xE0 | c >> 12; b[n++] = 0x80 | (c >> 6 & 63); b[n++] = 0x80 | (c & 63); }
        else { b[n++] = 0xF0 | c >> 18; b[n++] = 0x80 | (c >> 12 & 63); b[n++] = 0x80 | (c >> 6 & 63); b[n++] = 0x80 | (c & 63); }
    }
    b[n] = 0;
    return n;
}

/* a UTF-16 string (Unicode Declare / LPWStr), written as UTF-8 */
static inline void rec_wstr(FILE *f, const uint16_t *s)
{
    unsigned char b[4096];
    if (!s) { fputs("null", f); return; }
    rec_bytes(f, b, wstr_utf8(s, b), 1);
}

static inline int rec_end(FILE *f, int ret)
{
    if (f) { fprintf(f, ") -> %d\n", ret); fclose(f); }
    return ret;
}
