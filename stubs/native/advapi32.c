/* advapi32.c - stands in for the advapi32.dll functions frmAbout.vb calls (RegOpenKeyExA,
   RegQueryValueExA, RegCloseKey) to find the system information program. Built as
   libadvapi32.so, which Mono loads for Lib "advapi32".

   It reads the registry that Mono's Microsoft.Win32.Registry keeps in files, so a value set from
   .NET under Mono is found here:
     HKEY_LOCAL_MACHINE  $MONO_REGISTRY_PATH/LocalMachine  (default /etc/mono/registry/LocalMachine)
     HKEY_CURRENT_USER   $HOME/.mono/registry/CurrentUser
   A key is a folder below that, each name in lower case ("SOFTWARE\Microsoft\Shared Tools\MSINFO"
   -> software/microsoft/shared tools/msinfo); its values are in values.xml in that folder:
     <values>
     <value name="PATH"
     type="string">text with &lt; &gt; &amp; &quot; &apos; escaped</value>
     </values>
   String values (type "string", REG_SZ) are served; value names are compared without regard to
   case. The size given back counts characters plus the terminating NUL, as an ANSI call counts
   bytes, since the caller cuts its buffer by that count. */
#include <stdlib.h>
#include <stdio.h>
#include <strings.h>
#include <sys/stat.h>
#include "vbstr.h"

#define HKEY_CURRENT_USER  0x80000001u
#define HKEY_LOCAL_MACHINE 0x80000002u
#define ERROR_FILE_NOT_FOUND 2
#define ERROR_INVALID_HANDLE 6
#define ERROR_OUTOFMEMORY 14
#define ERROR_MORE_DATA 234
#define REG_SZ 1
#define NKEYS 64

static char *keys[NKEYS]; /* folder of each open key; the handle is its index + 1 */

static int key_dir(unsigned h, char *p, size_t cap)
{
    const char *s;
    if (h == HKEY_LOCAL_MACHINE)
        snprintf(p, cap, "%s/LocalMachine", (s = getenv("MONO_REGISTRY_PATH")) ? s : "/etc/mono/registry");
    else if (h == HKEY_CURRENT_USER)
        snprintf(p, cap, "%s/.mono/registry/CurrentUser", (s = getenv("HOME")) ? s : "");
    else if (h >= 1 && h <= NKEYS && keys[h - 1])
        snprintf(p, cap, "%s", keys[h - 1]);
    else return 0;
    return 1;
}

int RegOpenKeyExA(unsigned hKey, char *sub, int options, int sam, int *result)
{
    char p[4096];
    size_t n;
    struct stat st;
    int i, r = ERROR_INVALID_HANDLE;
    (void)options; (void)sam;
    if (key_dir(hKey, p, sizeof p)) {
        n = strlen(p);
        p[n++] = '/';
        for (const char *s = sub ? sub : ""; *s && n + 1 < sizeof p; s++)
            if (*s != '\\' || p[n - 1] != '/') p[n++] = *s == '\\' ? '/' : *s >= 'A' && *s <= 'Z' ? *s + 32 : *s;
        p[n - (p[n - 1] == '/')] = 0;
        for (i = 0; i < NKEYS && keys[i]; i++);
        if (stat(p, &st) != 0 || !S_ISDIR(st.st_mode)) r = ERROR_FILE_NOT_FOUND;
        else if (i == NKEYS) r = ERROR_OUTOFMEMORY;
        else { keys[i] = strdup(p); *result = i + 1; r = 0; }
    }
    vb_done(sub);
    return r;
}

/* Undoes the XML escapes of s[0..n) in place; returns the new length. */
static size_t unescape(char *s, size_t n)
{
    static const char *ent[] = { "&lt;<", "&gt;>", "&amp;&", "&quot;\"", "&apos;'" };
    size_t o = 0;
    for (size_t i = 0; i < n; ) {
        size_t j = 0, l = 0;
        if (s[i] == '&')
            for (j = 0; j < 5; j++)
                if (l = strlen(ent[j]) - 1, i + l <= n && strncmp(s + i, ent[j], l) == 0) break;
        if (s[i] == '&' && j < 5) s[o++] = ent[j][l], i += l;
        else s[o++] = s[i++];
    }
    return o;
}

int RegQueryValueExA(unsigned hKey, char *name, int reserved, int *type, char *data, int *size)
{
    char p[4096], *d = NULL, *v, *e, *nm, *tp, *tx;
    size_t len, tl = 0;
    FILE *f;
    int r = ERROR_INVALID_HANDLE;
    (void)reserved;
    if (hKey >= 1 && hKey <= NKEYS && key_dir(hKey, p, sizeof p - 12)) {
        r = ERROR_FILE_NOT_FOUND;
        strcat(p, "/values.xml");
        if ((f = fopen(p, "rb"))) {
            fseek(f, 0, SEEK_END); len = ftell(f); rewind(f);
            d = malloc(len + 1);
            d[fread(d, 1, len, f)] = 0;
            fclose(f);
        }
        for (v = d; v && name && (v = strstr(v, "<value ")); v = e) {
            if (!(e = strchr(v, '>'))) break;
            *e++ = 0;
            if (!(nm = strstr(v, "name=\"")) || !(tp = strstr(v, "type=\""))) continue;
            nm += 6; tp += 6;
            *strchr(nm, '"') = 0;
            nm[unescape(nm, strlen(nm))] = 0;
            if (strcasecmp(nm, name) != 0) continue;
            if (strncmp(tp, "string\"", 7) != 0) break;
            tx = e;
            if (e[-2] != '/' && (e = strstr(tx, "</value>"))) tl = unescape(tx, e - tx);
            if (type) *type = REG_SZ;
            if (*size < (int)tl + 1) { *size = tl + 1; r = ERROR_MORE_DATA; }
            else { *size = vb_put(data, *size, tx, tl) + 1; r = 0; }
            break;
        }
        free(d);
    }
    vb_done(name);
    return r;
}

int RegCloseKey(unsigned hKey)
{
    if (hKey == HKEY_LOCAL_MACHINE || hKey == HKEY_CURRENT_USER) return 0;
    if (hKey < 1 || hKey > NKEYS || !keys[hKey - 1]) return ERROR_INVALID_HANDLE;
    free(keys[hKey - 1]);
    keys[hKey - 1] = NULL;
    return 0;
}
