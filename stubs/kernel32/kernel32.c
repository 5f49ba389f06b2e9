/* Stand-in for the Windows kernel32 profile-string (INI file) functions, which do not exist on
 * Linux. DorraLor.WinForms FktIni reaches them unchanged through its `Declare ... Lib "kernel32" Alias
 * "GetPrivateProfileStringA" / "WritePrivateProfileStringA"` lines: Mono looks for a library
 * named kernel32 and finds this libkernel32.so beside DorraLor.WinForms.dll. FormatMessageA is
 * here because FktIni.WertSchreiben asks FktApi for the error text when a write fails.
 *
 * Mono marshals Ansi strings as UTF-8 here, so the files are read and written as UTF-8 bytes.
 * Counts handed back are in characters (UTF-16 units), because the caller cuts its buffer string
 * with Left(buffer, count).
 *
 * Built by DorraLor.WinForms's DorraLor.vbproj (target BuildKernel32Stub):
 *   gcc -shared -fPIC -O2 -o libkernel32.so kernel32.c
 */
#include <ctype.h>
#include <errno.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

typedef struct {
    char **items;
    int count;
    int cap;
} lines_t;

static void lines_free(lines_t *l)
{
    for (int i = 0; i < l->count; i++) free(l->items[i]);
    free(l->items);
    l->items = NULL;
    l->count = l->cap = 0;
}

static int lines_insert(lines_t *l, int at, const char *s, size_t len)
{
    if (l->count == l->cap) {
        int cap = l->cap ? l->cap * 2 : 32;
        char **n = realloc(l->items, cap * sizeof(char *));
        if (!n) return 0;
        l->items = n;
        l->cap = cap;
    }
    char *c = malloc(len + 1);
    if (!c) return 0;
    memcpy(c, s, len);
    c[len] = 0;
    memmove(l->items + at + 1, l->items + at, (l->count - at) * sizeof(char *));
    l->items[at] = c;
    l->count++;
    return 1;
}

static void lines_remove(lines_t *l, int at)
{
    free(l->items[at]);
    memmove(l->items + at, l->items + at + 1, (l->count - at - 1) * sizeof(char *));
    l->count--;
}

/* Reads the file into lines without their line ends. Returns 0 when the file cannot be read
 * (errno set); *crlf tells whether the file uses CR LF (new files do, as on Windows). */
static int read_lines(const char *file, lines_t *l, int *crlf)
{
    *crlf = 1;
    FILE *f = fopen(file, "rb");
    if (!f) return 0;
    char *buf = NULL;
    size_t len = 0, cap = 0, n;
    char chunk[4096];
    while ((n = fread(chunk, 1, sizeof chunk, f)) > 0) {
        if (len + n > cap) {
            cap = (len + n) * 2;
            char *b = realloc(buf, cap);
            if (!b) { free(buf); fclose(f); return 0; }
            buf = b;
        }
        memcpy(buf + len, chunk, n);
        len += n;
    }
    fclose(f);
    size_t start = 0;
    int first = 1;
    for (size_t i = 0; i <= len; i++) {
        if (i == len || buf[i] == '\n') {
            size_t end = i;
            if (i < len && end > start && buf[end - 1] == '\r') end--;
            if (first && i < len) *crlf = (end != i);
            first = 0;
            if (i < len || end > start) lines_insert(l, l->count, buf + start, end - start);
            start = i + 1;
        }
    }
    free(buf);
    return 1;
}

static int write_lines(const char *file, lines_t *l, int crlf)
{
    FILE *f = fopen(file, "wb");
    if (!f) return 0;
    for (int i = 0; i < l->count; i++) {
        fputs(l->items[i], f);
        fputs(crlf ? "\r\n" : "\n", f);
    }
    return fclose(f) == 0;
}

/* Finds the trimmed text s..e within a line. */
static void trim(const char **s, const char **e)
{
    while (*s < *e && isspace((unsigned char)**s)) (*s)++;
    while (*e > *s && isspace((unsigned char)(*e)[-1])) (*e)--;
}

static int same(const char *s, const char *e, const char *name)
{
    size_t n = strlen(name);
    const char *ns = name, *ne = name + n;
    trim(&ns, &ne);
    return (size_t)(e - s) == (size_t)(ne - ns) && strncasecmp(s, ns, e - s) == 0;
}

/* If the line is "[name]", returns 1 and the name's bounds. */
static int is_section(const char *line, const char **s, const char **e)
{
    const char *a = line, *b = line + strlen(line);
    trim(&a, &b);
    if (a == b || *a != '[') return 0;
    const char *close = memchr(a, ']', b - a);
    if (!close) return 0;
    *s = a + 1;
    *e = close;
    trim(s, e);
    return 1;
}

/* If the line is "key=value", returns 1 and the trimmed key and value bounds. */
static int is_key(const char *line, const char **ks, const char **ke, const char **vs, const char **ve)
{
    const char *a = line, *b = line + strlen(line);
    trim(&a, &b);
    if (a == b || *a == ';' || *a == '[') return 0;
    const char *eq = memchr(a, '=', b - a);
    if (!eq) return 0;
    *ks = a; *ke = eq; trim(ks, ke);
    *vs = eq + 1; *ve = b; trim(vs, ve);
    return 1;
}

/* Line index of the section header, or -1. */
static int find_section(lines_t *l, const char *app)
{
    const char *s, *e;
    for (int i = 0; i < l->count; i++)
        if (is_section(l->items[i], &s, &e) && same(s, e, app)) return i;
    return -1;
}

/* One past the last line of the section that starts at header. */
static int section_end(lines_t *l, int header)
{
    const char *s, *e;
    int i = header + 1;
    while (i < l->count && !is_section(l->items[i], &s, &e)) i++;
    return i;
}

/* Characters (UTF-16 units) in n bytes of UTF-8. */
static int utf16_len(const char *s, size_t n)
{
    int c = 0;
    for (size_t i = 0; i < n; i++) {
        unsigned char b = (unsigned char)s[i];
        if ((b & 0xC0) != 0x80) c += (b >= 0xF0) ? 2 : 1;
    }
    return c;
}

/* Copies at most size-1 bytes (not splitting a UTF-8 sequence) plus the terminating null. */
static int copy_out(char *ret, int size, const char *s, size_t n)
{
    if (!ret || size <= 0) return 0;
    if (n > (size_t)(size - 1)) {
        n = size - 1;
        while (n > 0 && ((unsigned char)s[n] & 0xC0) == 0x80) n--;
    }
    memcpy(ret, s, n);
    ret[n] = 0;
    return utf16_len(s, n);
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def,
                             char *ret, int size, const char *file)
{
    const char *ds = def ? def : "", *de = ds + strlen(ds);
    while (de > ds && isspace((unsigned char)de[-1])) de--;

    lines_t l = {0};
    int crlf;
    if (app && key && file && read_lines(file, &l, &crlf)) {
        int h = find_section(&l, app);
        if (h >= 0) {
            int end = section_end(&l, h);
            const char *ks, *ke, *vs, *ve;
            for (int i = h + 1; i < end; i++) {
                if (is_key(l.items[i], &ks, &ke, &vs, &ve) && same(ks, ke, key)) {
                    if (ve - vs >= 2 && (*vs == '"' || *vs == '\'') && ve[-1] == *vs) { vs++; ve--; }
                    int r = copy_out(ret, size, vs, ve - vs);
                    lines_free(&l);
                    return r;
                }
            }
        }
    }
    lines_free(&l);
    return copy_out(ret, size, ds, de - ds);
}

/* key == NULL deletes the section, str == NULL deletes the key (as on Windows). Returns 1 on
 * success, 0 on failure with errno set. */
int WritePrivateProfileStringA(const char *app, const char *key, const char *str, const char *file)
{
    if (!app || !file) { errno = EINVAL; return 0; }
    lines_t l = {0};
    int crlf;
    errno = 0;
    if (!read_lines(file, &l, &crlf)) {
        if (errno != ENOENT) return 0;
        if (!key || !str) return 1; /* nothing to delete */
    }

    int h = find_section(&l, app);
    if (!key) {
        if (h >= 0) {
            int end = section_end(&l, h);
            while (end > h) lines_remove(&l, --end);
        }
    } else {
        int found = -1, end = -1;
        if (h >= 0) {
            end = section_end(&l, h);
            const char *ks, *ke, *vs, *ve;
            for (int i = h + 1; i < end && found < 0; i++)
                if (is_key(l.items[i], &ks, &ke, &vs, &ve) && same(ks, ke, key)) found = i;
        }
        if (!str) {
            if (found >= 0) lines_remove(&l, found);
        } else {
            size_t n = strlen(key) + strlen(str) + 2;
            char *kv = malloc(n);
            if (!kv) { lines_free(&l); errno = ENOMEM; return 0; }
            snprintf(kv, n, "%s=%s", key, str);
            if (found >= 0) {
                lines_remove(&l, found);
                lines_insert(&l, found, kv, strlen(kv));
            } else if (h >= 0) {
                /* after the section's last non-blank line */
                int at = end;
                while (at > h + 1 && l.items[at - 1][strspn(l.items[at - 1], " \t")] == 0) at--;
                lines_insert(&l, at, kv, strlen(kv));
            } else {
                size_t m = strlen(app) + 3;
                char *sec = malloc(m);
                if (!sec) { free(kv); lines_free(&l); errno = ENOMEM; return 0; }
                snprintf(sec, m, "[%s]", app);
                lines_insert(&l, l.count, sec, strlen(sec));
                lines_insert(&l, l.count, kv, strlen(kv));
                free(sec);
            }
            free(kv);
        }
    }
    int ok = write_lines(file, &l, crlf);
    lines_free(&l);
    return ok ? 1 : 0;
}

/* FORMAT_MESSAGE_FROM_SYSTEM: the C library's text for the error number (errno here). */
int FormatMessageA(int flags, int source, int messageId, int languageId, char *buffer, int size,
                   int arguments)
{
    (void)flags; (void)source; (void)languageId; (void)arguments;
    const char *msg = strerror(messageId);
    if (!msg) return 0;
    return copy_out(buffer, size, msg, strlen(msg));
}
