/* Stand-in for the Windows profile API of kernel32.dll that src/GARDENOR.Settings/cIni.cs declares
   (GetPrivateProfileStringW, GetPrivateProfileIntW, WritePrivateProfileStringW,
   WritePrivateProfileSectionW, GetPrivateProfileSectionNamesW, GetPrivateProfileSectionW),
   working on real ini files: plain UTF-8 text, one "[section]" or "key=value" per line.
   Built by native.targets into kernel32.so, mapped by 002's App.config (dllmap i:kernel32.dll).
   Under Mono the strings arrive as the W functions take them, NUL-terminated UTF-16 (uint16_t*,
   a null string as NULL; read here as UTF-8), the StringBuilder and IntPtr buffers are UTF-16
   with sizes in characters, an int 0 arrives as NULL.
   As on Windows: default when missing, NULL key deletes, NULL section/key lists names,
   sections and keys compared without case, values trimmed; a path's '\' is read as '/'. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <stdint.h>

typedef struct { char **l; int n; } ini;

/* A NUL-terminated UTF-16 string as malloc'ed UTF-8; NULL stays NULL. */
static char *u8(const uint16_t *w)
{
    size_t n = 0;
    char *p, *o;
    if (!w) return NULL;
    while (w[n]) n++;
    p = o = malloc(3 * n + 1);
    for (; *w; w++) {
        uint32_t c = *w;
        int k;
        if (c >= 0xD800 && c < 0xDC00 && w[1] >= 0xDC00 && w[1] < 0xE000) c = 0x10000 + ((c - 0xD800) << 10) + (*++w - 0xDC00);
        k = c < 0x80 ? 0 : c < 0x800 ? 1 : c < 0x10000 ? 2 : 3;
        *o++ = (char)(k ? (0xF0 << (3 - k)) | (c >> 6 * k) : c);
        while (k--) *o++ = (char)(0x80 | ((c >> 6 * k) & 0x3F));
    }
    *o = 0;
    return p;
}

static char *fix_path(const uint16_t *f)
{
    char *p = u8(f), *c;
    for (c = p; *c; c++) if (*c == '\\') *c = '/';
    return p;
}

static void load(ini *f, const uint16_t *file)
{
    char *p = fix_path(file), *buf = NULL, *s, *e, *end;
    FILE *fp = fopen(p, "rb");
    long len = 0;
    f->l = NULL; f->n = 0;
    free(p);
    if (!fp) return;
    fseek(fp, 0, SEEK_END); len = ftell(fp); rewind(fp);
    buf = malloc(len + 1);
    len = (long)fread(buf, 1, len, fp); buf[len] = 0;
    fclose(fp);
    f->l = malloc(sizeof(char *) * (len + 1));
    s = strncmp(buf, "\xEF\xBB\xBF", 3) ? buf : buf + 3;
    end = buf + len;
    while (s < end) {
        e = strchr(s, '\n');
        if (e) *e = 0;
        if (*s && s[strlen(s) - 1] == '\r') s[strlen(s) - 1] = 0;
        f->l[f->n++] = strdup(s);
        s = e ? e + 1 : end;
    }
    free(buf);
}

static void save_free(ini *f, const uint16_t *file, int save)
{
    char *p = fix_path(file);
    FILE *fp = save ? fopen(p, "wb") : NULL;
    int i;
    for (i = 0; i < f->n; i++) {
        if (fp) fprintf(fp, "%s\n", f->l[i]);
        free(f->l[i]);
    }
    if (fp) fclose(fp);
    free(f->l); free(p);
}

static void insert(ini *f, int at, char *line)
{
    f->l = realloc(f->l, sizeof(char *) * (f->n + 1));
    memmove(f->l + at + 1, f->l + at, sizeof(char *) * (f->n - at));
    f->l[at] = line; f->n++;
}

static void delete_lines(ini *f, int from, int to)
{
    int i;
    for (i = from; i < to; i++) free(f->l[i]);
    memmove(f->l + from, f->l + to, sizeof(char *) * (f->n - to));
    f->n -= to - from;
}

/* The trimmed text between b and e. */
static void trim(const char **b, const char **e)
{
    while (*b < *e && (**b == ' ' || **b == '\t')) (*b)++;
    while (*e > *b && ((*e)[-1] == ' ' || (*e)[-1] == '\t')) (*e)--;
}

/* A "[name]" line: its name. */
static int header(const char *s, const char **b, const char **e)
{
    while (*s == ' ' || *s == '\t') s++;
    if (*s != '[' || !strchr(s, ']')) return 0;
    *b = s + 1; *e = strchr(s, ']');
    trim(b, e);
    return 1;
}

/* A "key=value" line: its key and value. */
static int entry(const char *s, const char **kb, const char **ke, const char **vb, const char **ve)
{
    const char *eq = strchr(s, '=');
    const char *t = s;
    while (*t == ' ' || *t == '\t') t++;
    if (!eq || *t == ';' || *t == '[') return 0;
    *kb = s; *ke = eq; trim(kb, ke);
    *vb = eq + 1; *ve = eq + 1 + strlen(eq + 1); trim(vb, ve);
    return 1;
}

static int same(const char *b, const char *e, const char *s)
{
    return strlen(s) == (size_t)(e - b) && strncasecmp(b, s, e - b) == 0;
}

/* Index of the section's header line (-1 if missing); *end is the line after the section. */
static int find_section(ini *f, const char *name, int *end)
{
    const char *b, *e;
    int i, s = -1;
    for (i = 0; i < f->n; i++)
        if (header(f->l[i], &b, &e)) {
            if (s >= 0) break;
            if (same(b, e, name)) s = i;
        }
    *end = i;
    return s;
}

static int find_key(ini *f, int s, int end, const char *key)
{
    const char *kb, *ke, *vb, *ve;
    int i;
    for (i = s + 1; s >= 0 && i < end; i++)
        if (entry(f->l[i], &kb, &ke, &vb, &ve) && same(kb, ke, key)) return i;
    return -1;
}

/* Appends UTF-8 text (bytes b..e) as UTF-16 to buf, keeping room; 0 when it did not fit. */
static int put(uint16_t *buf, int room, int *pos, const char *b, const char *e)
{
    const unsigned char *s = (const unsigned char *)b;
    while (s < (const unsigned char *)e) {
        uint32_t c = *s++;
        int more = c >= 0xF0 ? 3 : c >= 0xE0 ? 2 : c >= 0xC0 ? 1 : 0, k;
        for (k = 0; k < more; k++) {
            if (s + k >= (const unsigned char *)e || (s[k] & 0xC0) != 0x80) { more = 0; break; }
        }
        if (more) { c &= 0x3F >> more; for (k = 0; k < more; k++) c = (c << 6) | (*s++ & 0x3F); }
        if (*pos + (c > 0xFFFF) >= room) return 0;
        if (c > 0xFFFF) { c -= 0x10000; buf[(*pos)++] = 0xD800 | (c >> 10); c = 0xDC00 | (c & 0x3FF); }
        buf[(*pos)++] = (uint16_t)c;
    }
    return 1;
}

/* Lists section names (app NULL), a section's keys (values 0) or its "key=value" lines as a
   double-NUL-terminated list; returns its length without the last NUL (size - 2 when cut). */
static int list(const uint16_t *app, int values, uint16_t *buf, int size, const uint16_t *file)
{
    static const char eq[] = "=";
    ini f;
    const char *kb, *ke, *vb, *ve;
    int i, s = -1, end = 0, pos = 0, ok = 1;
    if (!buf || size < 2) return 0;
    load(&f, file);
    if (app) { char *a = u8(app); s = find_section(&f, a, &end); free(a); }
    for (i = app ? s + 1 : 0; ok && (app ? s >= 0 && i < end : i < f.n); i++) {
        if (!app ? header(f.l[i], &kb, &ke) : entry(f.l[i], &kb, &ke, &vb, &ve)) {
            ok = put(buf, size - 1, &pos, kb, ke);
            if (ok && values) ok = put(buf, size - 1, &pos, eq, eq + 1) && put(buf, size - 1, &pos, vb, ve);
            if (ok && pos < size - 1) buf[pos++] = 0; else ok = 0;
        }
    }
    save_free(&f, file, 0);
    if (!ok) { buf[size - 2] = buf[size - 1] = 0; return size - 2; }
    buf[pos] = 0;
    if (pos == 0 && size > 1) buf[1] = 0;
    return pos;
}

/* The value of app/key (malloc'ed UTF-8, trimmed, quotes taken off), NULL when missing. */
static char *lookup(const uint16_t *app, const uint16_t *key, const uint16_t *file)
{
    ini f;
    const char *kb, *ke, *vb, *ve;
    char *v = NULL, *a = u8(app), *k = u8(key);
    int end, s, i;
    load(&f, file);
    s = find_section(&f, a, &end);
    i = find_key(&f, s, end, k);
    free(a); free(k);
    if (i >= 0 && entry(f.l[i], &kb, &ke, &vb, &ve)) {
        if (ve - vb >= 2 && (*vb == '"' || *vb == '\'') && ve[-1] == *vb) { vb++; ve--; }
        v = strndup(vb, ve - vb);
    }
    save_free(&f, file, 0);
    return v;
}

int GetPrivateProfileStringW(const uint16_t *app, const uint16_t *key, const uint16_t *def, uint16_t *buf, int size, const uint16_t *file)
{
    char *v, *d;
    const char *b, *e;
    int pos = 0;
    if (!app || !key) return list(app, 0, buf, size, file);
    if (!buf || size < 1) return 0;
    v = lookup(app, key, file);
    d = u8(def);
    b = v ? v : d ? d : "";
    e = b + strlen(b);
    if (!v) while (e > b && e[-1] == ' ') e--;
    put(buf, size, &pos, b, e);
    if (pos == size) pos--;
    buf[pos] = 0;
    free(v); free(d);
    return pos;
}

int GetPrivateProfileIntW(const uint16_t *app, const uint16_t *key, int def, const uint16_t *file)
{
    char *v = lookup(app, key, file), *s = v;
    long r = 0;
    int neg;
    if (!v || !*v) { free(v); return def; }
    neg = *s == '-';
    if (*s == '-' || *s == '+') s++;
    if (s[0] == '0' && (s[1] == 'x' || s[1] == 'X')) r = strtoul(s + 2, NULL, 16);
    else while (*s >= '0' && *s <= '9') r = r * 10 + (*s++ - '0');
    free(v);
    return (int)(neg ? -r : r);
}

static int write_string(const char *app, const char *key, const char *str, const uint16_t *file)
{
    ini f;
    char *line;
    int s, end, i;
    if (!app) return !key && !str; /* all NULL only flushes: nothing is cached here */
    load(&f, file);
    s = find_section(&f, app, &end);
    i = key ? find_key(&f, s, end, key) : -1;
    if (!key || !str) {
        if (!key && s >= 0) delete_lines(&f, s, end);
        if (key && i >= 0) delete_lines(&f, i, i + 1);
        save_free(&f, file, (!key && s >= 0) || i >= 0);
        return 1;
    }
    line = malloc(strlen(key) + strlen(str) + 2);
    sprintf(line, "%s=%s", key, str);
    if (i >= 0) { free(f.l[i]); f.l[i] = line; }
    else if (s >= 0) {
        while (end > s + 1 && !f.l[end - 1][strspn(f.l[end - 1], " \t")]) end--;
        insert(&f, end, line);
    } else {
        char *h = malloc(strlen(app) + 3);
        sprintf(h, "[%s]", app);
        insert(&f, f.n, h);
        insert(&f, f.n, line);
    }
    save_free(&f, file, 1);
    return 1;
}

int WritePrivateProfileStringW(const uint16_t *app, const uint16_t *key, const uint16_t *str, const uint16_t *file)
{
    char *a = u8(app), *k = u8(key), *v = u8(str);
    int r = write_string(a, k, v, file);
    free(a); free(k); free(v);
    return r;
}

/* cIni passes NULL as the section's new contents: the section is deleted. */
int WritePrivateProfileSectionW(const uint16_t *app, const uint16_t *str, const uint16_t *file)
{
    (void)str;
    return WritePrivateProfileStringW(app, NULL, NULL, file);
}

int GetPrivateProfileSectionNamesW(uint16_t *buf, int size, const uint16_t *file)
{
    return list(NULL, 0, buf, size, file);
}

int GetPrivateProfileSectionW(const uint16_t *app, uint16_t *buf, int size, const uint16_t *file)
{
    return list(app, 1, buf, size, file);
}
