/* Stands in for the INI file functions of Windows' kernel32 that clsIniPf declares (GetPrivateProfileStringW,
 * WritePrivateProfileStringW, GetPrivateProfileIntW): the back office's App.config maps those three names to this
 * library under Mono (<dllmap> with <dllentry>). As on Windows: section and key names match without regard to (ASCII) case,
 * a value is trimmed and loses its enclosing quotes, a missing key gives the default (less its trailing blanks), the
 * text is cut to the buffer less its NUL and its length returned, writing creates the file, the section and the key
 * (after the section's last line, in the file's own line ends), and a backslash in a path is a separator. (Mono can't
 * pass these a NULL string, so the deletions that a NULL key or value asks of Windows are not here.)
 * Mono passes a Declare's ByVal String (VBByRefStr) as UTF-8 whatever the Declare's charset, and after the call
 * makes each string again from as many bytes as it had characters: so the strings here are UTF-8, the file is UTF-8
 * text, the buffer's bytes end in NULs, and an argument is left cut at a whole character (the caller's copy only).
 * Build: gcc -shared -fPIC -O2 -o libkernel32ini.so ini.c */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* The UTF-16 length of UTF-8 text: a character from U+10000 up takes two. */
static int units(const char *b, const char *e)
{
    int n = 0;
    for (; b < e; b++)
        if ((*b & 0xC0) != 0x80) n += ((unsigned char)*b >= 0xF0) ? 2 : 1;
    return n;
}

/* Leaves an argument as Mono reads it back (its first units() bytes) whole UTF-8: cut at a character, NUL after. */
static void settle(char *s)
{
    if (!s) return;
    int n = units(s, s + strlen(s)), i = n;
    if ((size_t)n >= strlen(s)) return;
    while (i > 0 && (s[i] & 0xC0) == 0x80) i--;
    memset(s + i, 0, n - i);
}

/* The path with its backslashes as slashes (a new string). */
static char *unix_path(const char *p)
{
    char *s = strdup(p);
    for (char *c = s; *c; c++)
        if (*c == '\\') *c = '/';
    return s;
}

/* The whole file, or NULL when it can't be read. */
static char *readall(const char *path)
{
    FILE *f = fopen(path, "rb");
    if (!f) return NULL;
    size_t cap = 4096, n = 0, r;
    char *s = malloc(cap);
    while ((r = fread(s + n, 1, cap - n - 1, f)) > 0)
        if ((n += r) == cap - 1) s = realloc(s, cap *= 2);
    fclose(f);
    s[n] = 0;
    return s;
}

/* Trims blanks (and a CR) from both ends of [*b, *e). */
static void trim(const char **b, const char **e)
{
    while (*b < *e && (**b == ' ' || **b == '\t')) (*b)++;
    while (*e > *b && ((*e)[-1] == ' ' || (*e)[-1] == '\t' || (*e)[-1] == '\r')) (*e)--;
}

static int same(const char *b, const char *e, const char *name)
{
    return (size_t)(e - b) == strlen(name) && strncasecmp(b, name, e - b) == 0;
}

/* The kind of the line [b, e): 1 = the header of section app, 2 = another header, 3 = the key in app's section
 * (its value in [*vb, *ve)), 0 = any other line. *in says whether the lines are in app's section. */
static int line_kind(const char *b, const char *e, const char *app, const char *key, int *in, const char **vb, const char **ve)
{
    trim(&b, &e);
    if (b < e && *b == '[') {
        const char *c = memchr(b, ']', e - b);
        const char *nb = b + 1, *ne = c ? c : e;
        trim(&nb, &ne);
        *in = same(nb, ne, app);
        return *in ? 1 : 2;
    }
    if (!*in || !key || b == e || *b == ';') return 0;
    const char *eq = memchr(b, '=', e - b), *kb = b, *ke = eq ? eq : e;
    trim(&kb, &ke);
    if (!same(kb, ke, key)) return 0;
    *vb = eq ? eq + 1 : e;
    *ve = e;
    trim(vb, ve);
    return 3;
}

int GetPrivateProfileStringW(char *lpAppName, char *lpKeyName, char *lpDefault, char *lpReturnedString, int nSize, char *lpFileName)
{
    char *path = lpFileName ? unix_path(lpFileName) : NULL, *text = path ? readall(path) : NULL;
    const char *vb = NULL, *ve = NULL;
    int in = 0, n;
    if (text && lpAppName && lpKeyName) {
        for (const char *b = text, *e; *b; b = *e ? e + 1 : e) {
            e = b + strcspn(b, "\n");
            if (line_kind(b, e, lpAppName, lpKeyName, &in, &vb, &ve) == 3) {
                if (ve - vb >= 2 && (*vb == '"' || *vb == '\'') && ve[-1] == *vb) vb++, ve--;
                break;
            }
            vb = NULL;
        }
    }
    if (!vb) {
        vb = lpDefault ? lpDefault : "";
        for (ve = vb + strlen(vb); ve > vb && ve[-1] == ' '; ) ve--;
    }
    n = 0;
    if (lpReturnedString && nSize > 0) {
        size_t len = ve - vb;
        if (len > (size_t)nSize - 1) {
            len = nSize - 1;
            while (len > 0 && (vb[len] & 0xC0) == 0x80) len--;
        }
        memmove(lpReturnedString, vb, len);
        lpReturnedString[len] = 0;
        n = units(lpReturnedString, lpReturnedString + len);
    }
    free(path); free(text);
    settle(lpAppName); settle(lpKeyName); settle(lpDefault); settle(lpFileName);
    return n;
}

int WritePrivateProfileStringW(char *lpAppName, char *lpKeyName, char *lpString, char *lpFileName)
{
    char *path = NULL, *text = NULL;
    FILE *f = NULL;
    int in = 0, ok = 0;
    if (!lpAppName || !lpKeyName || !lpString || !lpFileName) goto end;
    path = unix_path(lpFileName);
    if (!(text = readall(path))) text = strdup("");
    /* The key's line [kb, ke), else the end of the section's last line that isn't blank. */
    const char *kb = NULL, *ke = NULL, *last = NULL, *nl = strstr(text, "\r\n") ? "\r\n" : "\n";
    for (const char *b = text, *e; *b && !kb; b = *e ? e + 1 : e) {
        const char *vb, *ve, *tb = b, *te;
        e = b + strcspn(b, "\n");
        if (line_kind(b, e, lpAppName, lpKeyName, &in, &vb, &ve) == 3) kb = b, ke = *e ? e + 1 : e;
        te = e; trim(&tb, &te);
        if (in && te > tb) last = *e ? e + 1 : e;
    }
    if (!(f = fopen(path, "wb"))) goto end;
    const char *at = kb ? kb : last ? last : text + strlen(text);
    fwrite(text, 1, at - text, f);
    if (!kb && !last) fprintf(f, "%s[%s]%s", at > text && at[-1] != '\n' ? nl : "", lpAppName, nl);
    else if (!kb && at[-1] != '\n') fputs(nl, f);
    fprintf(f, "%s=%s%s", lpKeyName, lpString, nl);
    fputs(kb ? ke : at, f);
    ok = 1;
end:
    if (f && fclose(f) != 0) ok = 0;
    free(path); free(text);
    settle(lpAppName); settle(lpKeyName); settle(lpString); settle(lpFileName);
    return ok;
}

unsigned int GetPrivateProfileIntW(char *lpAppName, char *lpKeyName, int nDefault, char *lpFileName)
{
    char buf[32], e[1] = "";
    if (GetPrivateProfileStringW(lpAppName, lpKeyName, e, buf, sizeof buf, lpFileName) == 0) return nDefault;
    return (unsigned int)strtol(buf, NULL, 10);
}
