/* vbstr.h - string helpers shared by the native stand-ins for the Windows DLLs (kernel32.c,
   advapi32.c, user32.c).

   VB passes every "ByVal x As String" of a Declare as a VBByRefStr. Mono hands it to C as a
   UTF-8 char* (also for Declare Unicode) and afterwards copies the first Len(x) bytes back into
   the VB variable as UTF-8. So:
   - a buffer the call fills gets UTF-8, and the count returned is in characters (UTF-16 units),
     since the callers cut it with Left(buffer, count);
   - an input string with a non-ASCII character is longer in bytes than in characters, so after
     use each such character is replaced by '?' in place (as an ANSI call does with an
     unmappable character); otherwise Mono would read a cut sequence back and throw. */
#include <string.h>

/* Length of a valid UTF-8 sequence at s (at most n bytes), 0 if the bytes are not one. */
static inline int utf8_len(const unsigned char *s, size_t n)
{
    int k = s[0] < 0x80 ? 1 : s[0] < 0xC2 ? 0 : s[0] < 0xE0 ? 2 : s[0] < 0xF0 ? 3 : s[0] < 0xF5 ? 4 : 0;
    if (k == 0 || (size_t)k > n) return 0;
    for (int i = 1; i < k; i++) if ((s[i] & 0xC0) != 0x80) return 0;
    if ((s[0] == 0xE0 && s[1] < 0xA0) || (s[0] == 0xED && s[1] >= 0xA0) ||
        (s[0] == 0xF0 && s[1] < 0x90) || (s[0] == 0xF4 && s[1] >= 0x90)) return 0;
    return k;
}

/* Copies text s (n bytes of UTF-8; a byte that is no valid UTF-8 is taken as Latin-1) into the
   VB buffer buf of cap bytes, NUL-terminated, cut at a character. Returns the characters copied. */
static inline int vb_put(char *buf, int cap, const char *s, size_t n)
{
    int o = 0, chars = 0;
    for (size_t i = 0; i < n;) {
        const unsigned char *p = (const unsigned char *)s + i;
        unsigned char t[4];
        int k = utf8_len(p, n - i), tl = k;
        if (k) memcpy(t, p, k); else { t[0] = 0xC0 | p[0] >> 6; t[1] = 0x80 | (p[0] & 0x3F); tl = 2; k = 1; }
        if (o + tl > cap - 1) break;
        memcpy(buf + o, t, tl);
        o += tl; i += k; chars += tl == 4 ? 2 : 1;
    }
    if (cap > 0) buf[o] = 0;
    return chars;
}

/* Makes an input string safe to be copied back: each non-ASCII character becomes '?' ("??" for
   one outside the BMP, which is two UTF-16 units). */
static inline void vb_done(char *s)
{
    char *d = s;
    if (!s) return;
    while (*s) {
        unsigned char c = *s++;
        if (c < 0x80) { *d++ = c; continue; }
        *d++ = '?';
        if (c >= 0xF0) *d++ = '?';
        while ((*s & 0xC0) == 0x80) s++;
    }
    *d = 0;
}

/* Copies a Windows path, "\" becoming "/". */
static inline void unix_path(char *dst, size_t cap, const char *src)
{
    size_t i = 0;
    for (; src[i] && i + 1 < cap; i++) dst[i] = src[i] == '\\' ? '/' : src[i];
    dst[i] = 0;
}
