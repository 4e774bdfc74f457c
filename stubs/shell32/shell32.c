/*
 * Stand-in for Windows' shell32.dll, which cannot be had here. It holds only SHFileOperationW,
 * which the launcher calls to copy, move and delete data files on disk. Built as libshell32.so,
 * where Mono finds it for DllImport "shell32.dll" on LD_LIBRARY_PATH.
 *
 * pFrom is a list of paths, each ended by a null char, closed by an empty one; pTo holds the
 * destination folder first. Paths arrive with "\" separators, which are mapped to "/". Returns 0
 * when every source was handled and an errno value otherwise. Undo (FOF_ALLOWUNDO) is not kept.
 */
#include <errno.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <unistd.h>

#define FO_MOVE 1
#define FO_COPY 2
#define FO_DELETE 3

typedef struct {
    void *hwnd;
    uint32_t wFunc;
    const uint16_t *pFrom;
    const uint16_t *pTo;
    uint16_t fFlags;
    int32_t fAnyOperationsAborted;
    void *hNameMappings;
    const uint16_t *lpszProgressTitle;
} SHFILEOPSTRUCTW;

/* Converts one null-ended UTF-16 path to UTF-8 with "/" separators; returns the next path. */
static const uint16_t *next_path(const uint16_t *in, char *out, size_t size)
{
    size_t n = 0;
    for (; *in; in++) {
        uint32_t c = *in;
        if (c >= 0xD800 && c < 0xDC00 && in[1] >= 0xDC00 && in[1] < 0xE000) {
            c = 0x10000 + ((c - 0xD800) << 10) + (*++in - 0xDC00);
        }
        if (c == '\\') c = '/';
        if (n + 5 >= size) break;
        if (c < 0x80) {
            out[n++] = (char)c;
        } else if (c < 0x800) {
            out[n++] = (char)(0xC0 | (c >> 6));
            out[n++] = (char)(0x80 | (c & 0x3F));
        } else if (c < 0x10000) {
            out[n++] = (char)(0xE0 | (c >> 12));
            out[n++] = (char)(0x80 | ((c >> 6) & 0x3F));
            out[n++] = (char)(0x80 | (c & 0x3F));
        } else {
            out[n++] = (char)(0xF0 | (c >> 18));
            out[n++] = (char)(0x80 | ((c >> 12) & 0x3F));
            out[n++] = (char)(0x80 | ((c >> 6) & 0x3F));
            out[n++] = (char)(0x80 | (c & 0x3F));
        }
    }
    out[n] = '\0';
    return in + 1;
}

static int copy_file(const char *from, const char *to)
{
    char buf[65536];
    size_t n;
    int err = 0;
    FILE *in = fopen(from, "rb");
    FILE *out;

    if (in == NULL) return errno;
    out = fopen(to, "wb");
    if (out == NULL) {
        err = errno;
        fclose(in);
        return err;
    }
    while ((n = fread(buf, 1, sizeof buf, in)) > 0) {
        if (fwrite(buf, 1, n, out) != n) {
            err = errno ? errno : EIO;
            break;
        }
    }
    if (ferror(in) && err == 0) err = EIO;
    fclose(in);
    if (fclose(out) != 0 && err == 0) err = errno;
    return err;
}

int SHFileOperationW(SHFILEOPSTRUCTW *op)
{
    char from[4096], folder[4096], to[8192];
    const uint16_t *src;
    int result = 0;

    folder[0] = '\0';
    if (op->pTo != NULL) next_path(op->pTo, folder, sizeof folder);
    op->fAnyOperationsAborted = 0;

    for (src = op->pFrom; src != NULL && *src; ) {
        const char *name;
        int err = 0;

        src = next_path(src, from, sizeof from);
        name = strrchr(from, '/');
        name = name ? name + 1 : from;
        snprintf(to, sizeof to, "%s/%s", folder, name);

        switch (op->wFunc) {
        case FO_MOVE:
            if (rename(from, to) != 0) {
                err = errno;
                if (err == EXDEV && (err = copy_file(from, to)) == 0 && unlink(from) != 0) err = errno;
            }
            break;
        case FO_COPY:
            err = copy_file(from, to);
            break;
        case FO_DELETE:
            if (remove(from) != 0) err = errno;
            break;
        default:
            err = EINVAL;
        }
        if (err != 0) result = err;
    }
    return result;
}
