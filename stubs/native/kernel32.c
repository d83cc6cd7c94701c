/* kernel32.c - stands in for the kernel32.dll functions DraveRa calls through Declare (general.vb,
   frmMain.vb): GetPrivateProfileStringW, WritePrivateProfileStringW and Sleep. Built as
   libkernel32.so, which Mono loads for Lib "kernel32".

   INI files: "[Section]" lines and "Key=Value" lines, section and key names compared without
   regard to case, blanks around names and values ignored, a value in matching quotes given
   without them. Files are read and written as UTF-8 (a leading BOM is skipped; a byte that is no
   UTF-8 is read as Latin-1); a rewritten file keeps its line ends (CRLF if it has any CR).
   "\" in a file name is taken as "/". */
#include <errno.h>
#include <sched.h>
#include <stdio.h>
#include <stdlib.h>
#include <strings.h>
#include <time.h>
#include "vbstr.h"

/* Whole file, NUL-terminated, or NULL if it cannot be read. */
static char *load(const char *winpath, size_t *n)
{
    char path[4096];
    FILE *f;
    char *d = NULL;
    size_t cap = 0, r;
    unix_path(path, sizeof path, winpath);
    *n = 0;
    if (!(f = fopen(path, "rb"))) return NULL;
    do {
        if (*n + 4096 + 1 > cap) d = realloc(d, cap = 2 * cap + 8192);
        r = fread(d + *n, 1, 4096, f);
        *n += r;
    } while (r > 0);
    fclose(f);
    d[*n] = 0;
    return d;
}

static void trim(const char **s, size_t *n)
{
    while (*n && (**s == ' ' || **s == '\t')) (*s)++, (*n)--;
    while (*n && ((*s)[*n - 1] == ' ' || (*s)[*n - 1] == '\t')) (*n)--;
}

static int same(const char *s, size_t n, const char *name)
{
    size_t m = strlen(name);
    trim(&name, &m);
    return m == n && strncasecmp(s, name, n) == 0;
}

/* Where Key lies in the first [App] section of d: sec_end is the offset after the last non-blank
   line of the section (-1 without the section); key_beg/key_end enclose the key's line (-1 if
   absent) and val/vlen give its value. */
struct hit { long sec_end, key_beg, key_end; const char *val; size_t vlen; };

static void find(const char *d, size_t n, const char *app, const char *key, struct hit *h)
{
    size_t i = n >= 3 && memcmp(d, "\xEF\xBB\xBF", 3) == 0 ? 3 : 0;
    int in = 0;
    h->sec_end = h->key_beg = h->key_end = -1;
    while (i < n) {
        size_t b = i, l;
        const char *s = d + i, *eq, *k;
        while (i < n && d[i] != '\n') i++;
        l = i - b;
        if (i < n) i++;
        if (l && s[l - 1] == '\r') l--;
        trim(&s, &l);
        if (l && *s == '[') {
            const char *c = memchr(s, ']', l), *sn = s + 1;
            size_t sl = c ? (size_t)(c - sn) : l - 1;
            if (in) return;
            trim(&sn, &sl);
            if (same(sn, sl, app)) in = 1, h->sec_end = i;
            continue;
        }
        if (!in) continue;
        if (l) h->sec_end = i;
        if (!(eq = memchr(s, '=', l))) continue;
        k = s;
        size_t kl = eq - s;
        trim(&k, &kl);
        if (same(k, kl, key)) {
            h->key_beg = b; h->key_end = i;
            h->val = eq + 1; h->vlen = l - (eq + 1 - s);
            trim(&h->val, &h->vlen);
            if (h->vlen >= 2 && (*h->val == '"' || *h->val == '\'') && h->val[h->vlen - 1] == *h->val)
                h->val++, h->vlen -= 2;
            return;
        }
    }
}

int GetPrivateProfileStringW(char *app, char *key, char *def, char *buf, int size, char *file)
{
    size_t n;
    struct hit h = { -1, -1, -1, NULL, 0 };
    char *d = app && key && file ? load(file, &n) : NULL;
    int r;
    if (d) find(d, n, app, key, &h);
    if (h.key_beg < 0) { h.val = def ? def : ""; h.vlen = strlen(h.val); }
    r = buf && size > 0 ? vb_put(buf, size, h.val, h.vlen) : 0;
    free(d);
    vb_done(app); vb_done(key); vb_done(def); vb_done(file);
    return r;
}

/* Sets Key in [App], adding the section or the key if missing. */
int WritePrivateProfileStringW(char *app, char *key, char *value, char *file)
{
    size_t n = 0, a, b, il = 0;
    struct hit h;
    char *d, *ins = NULL, path[4096];
    const char *eol;
    int ok = 0;
    FILE *f;
    if (!app || !key || !value || !file) return 0;
    if (!(d = load(file, &n))) d = calloc(1, 1);
    eol = memchr(d, '\r', n) ? "\r\n" : "\n";
    find(d, n, app, key, &h);
    ins = malloc(strlen(app) + strlen(key) + strlen(value) + 16);
    a = b = h.key_beg >= 0 ? (size_t)h.key_beg : h.sec_end >= 0 ? (size_t)h.sec_end : n;
    if (a && d[a - 1] != '\n') il += sprintf(ins, "%s", eol);
    if (h.sec_end < 0) il += sprintf(ins + il, "[%s]%s", app, eol);
    il += sprintf(ins + il, "%s=%s%s", key, value, eol);
    if (h.key_beg >= 0) b = h.key_end;
    unix_path(path, sizeof path, file);
    if ((f = fopen(path, "wb"))) {
        ok = fwrite(d, 1, a, f) == a && fwrite(ins, 1, il, f) == il && fwrite(d + b, 1, n - b, f) == n - b;
        ok = fclose(f) == 0 && ok;
    }
    free(d); free(ins);
    vb_done(app); vb_done(key); vb_done(value); vb_done(file);
    return ok;
}

void Sleep(unsigned ms)
{
    struct timespec t = { ms / 1000, (ms % 1000) * 1000000L };
    if (ms == 0) sched_yield();
    else while (nanosleep(&t, &t) != 0 && errno == EINTR);
}
