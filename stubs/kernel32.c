/* Stand-in for the two INI calls of Windows' kernel32 that MainForm declares (Declare Ansi ... Lib
 * "kernel32"): GetPrivateProfileStringA and WritePrivateProfileStringA. Built as libkernel32.so
 * beside the exe, where Mono finds it. Section and key names compare case-insensitively, blanks
 * around them and around the value are ignored, and a backslash in the file name is a separator. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* The file name with backslashes read as separators, as Windows reads them. */
static void unix_path(const char *file, char *out, size_t size)
{
    size_t i;
    for (i = 0; file[i] && i < size - 1; i++)
        out[i] = file[i] == '\\' ? '/' : file[i];
    out[i] = 0;
}

/* The text between s and e without the blanks around it, written back through s and e. */
static void trim(const char **s, const char **e)
{
    while (*s < *e && isspace((unsigned char)**s)) (*s)++;
    while (*e > *s && isspace((unsigned char)(*e)[-1])) (*e)--;
}

static int same(const char *s, const char *e, const char *name)
{
    return (size_t)(e - s) == strlen(name) && strncasecmp(s, name, e - s) == 0;
}

/* The whole file, NUL-ended, with its length in *len; an empty text when there is no file. */
static char *read_all(const char *path, size_t *len)
{
    FILE *f = fopen(path, "rb");
    char *data;
    long n = 0;
    if (f && fseek(f, 0, SEEK_END) == 0) n = ftell(f);
    if (n < 0) n = 0;
    data = malloc(n + 1);
    if (f) {
        rewind(f);
        n = (long)fread(data, 1, n, f);
        fclose(f);
    }
    data[n] = 0;
    *len = (size_t)n;
    return data;
}

/* Walks the file for key in [section]. Returns 1 when found, with the line in [*ls, *le) and the
 * value in [*vs, *ve). Otherwise returns 0, and *ins is where a new key line of the section goes
 * (after its last non-blank line), or (size_t)-1 when the section is missing. */
static int find(const char *data, size_t len, const char *section, const char *key, size_t *ls,
                size_t *le, const char **vs, const char **ve, size_t *ins)
{
    size_t p = 0, next;
    int in_section = 0;
    *ins = (size_t)-1;
    for (; p < len; p = next) {
        const char *s = data + p, *e = memchr(s, '\n', len - p), *eq;
        next = e ? (size_t)(e - data) + 1 : len;
        if (!e) e = data + len;
        trim(&s, &e);
        if (s < e && *s == '[') {
            const char *ns = s + 1, *ne = memchr(ns, ']', e - ns);
            if (!ne) ne = e;
            trim(&ns, &ne);
            in_section = same(ns, ne, section);
            if (in_section) *ins = next;
        } else if (in_section && s < e) {
            *ins = next;
            eq = memchr(s, '=', e - s);
            if (eq) {
                const char *ks = s, *ke = eq;
                trim(&ks, &ke);
                if (same(ks, ke, key)) {
                    *vs = eq + 1;
                    *ve = e;
                    trim(vs, ve);
                    *ls = p;
                    *le = next;
                    return 1;
                }
            }
        }
    }
    return 0;
}

unsigned int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                                      char *buf, unsigned int size, const char *file)
{
    char path[4096];
    size_t len, ls, le, ins, n;
    const char *vs, *ve, *value;
    char *data = NULL;
    if (!buf || size == 0) return 0;
    value = def ? def : "";
    n = strlen(value);
    if (section && key && file) {
        unix_path(file, path, sizeof path);
        data = read_all(path, &len);
        if (find(data, len, section, key, &ls, &le, &vs, &ve, &ins)) {
            value = vs;
            n = ve - vs;
        }
    }
    if (n > size - 1) n = size - 1;
    memcpy(buf, value, n);
    buf[n] = 0;
    free(data);
    return (unsigned int)n;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value, const char *file)
{
    char path[4096];
    size_t len, ls, le, ins, at, cut;
    const char *vs, *ve;
    char *data;
    FILE *f;
    int ok;
    if (!section || !key || !value || !file) return 0;
    unix_path(file, path, sizeof path);
    data = read_all(path, &len);
    if (find(data, len, section, key, &ls, &le, &vs, &ve, &ins)) {
        at = ls;    /* the key's line is replaced */
        cut = le;
    } else {
        at = cut = ins == (size_t)-1 ? len : ins;
    }
    f = fopen(path, "wb");
    ok = f != NULL;
    if (f) {
        fwrite(data, 1, at, f);
        if (at > 0 && data[at - 1] != '\n') fputs("\r\n", f);
        if (ins == (size_t)-1 && at == len) fprintf(f, "[%s]\r\n", section);
        fprintf(f, "%s=%s\r\n", key, value);
        fwrite(data + cut, 1, len - cut, f);
        ok = fclose(f) == 0;
    }
    free(data);
    return ok;
}
