/* Stand-in for the Windows INI calls (kernel32 GetPrivateProfileStringA / WritePrivateProfileStringA)
 * that PCSRegistry.vb declares. Mono maps them here through the dllmap in the program's app.config.
 * Sections and keys match without regard to case; values are trimmed of blanks; a value in quotes
 * loses them. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* Reads the whole file; "" when it is missing. */
static char *read_file(const char *path) {
    FILE *f = fopen(path, "rb");
    char *buf;
    long n = 0;
    if (f) { fseek(f, 0, SEEK_END); n = ftell(f); fseek(f, 0, SEEK_SET); }
    buf = malloc(n + 1);
    if (f) { n = (long)fread(buf, 1, n, f); fclose(f); }
    buf[n] = 0;
    return buf;
}

/* Copies text[0..len) without surrounding blanks into out. */
static void trim_copy(const char *text, size_t len, char *out) {
    while (len && isspace((unsigned char)*text)) { text++; len--; }
    while (len && isspace((unsigned char)text[len - 1])) len--;
    memcpy(out, text, len);
    out[len] = 0;
}

/* Walks the lines of buf. For each line reports its start, the section it lies in, its key and
 * value (key "" for section headers, blank lines and comments). */
typedef int (*line_fn)(void *ctx, const char *line, const char *next, const char *section,
                       const char *key, const char *value);

static void walk(const char *buf, line_fn fn, void *ctx) {
    char section[512] = "", key[512], value[4096];
    const char *line = buf;
    while (*line) {
        const char *end = strchr(line, '\n');
        const char *next = end ? end + 1 : line + strlen(line);
        size_t len = (size_t)((end ? end : next) - line);
        char text[4096];
        if (len >= sizeof text) len = sizeof text - 1;
        trim_copy(line, len, text);
        key[0] = 0; value[0] = 0;
        if (text[0] == '[') {
            char *close = strchr(text, ']');
            if (close) trim_copy(text + 1, (size_t)(close - text - 1), section);
        } else if (text[0] != ';' && text[0] != '#') {
            char *eq = strchr(text, '=');
            if (eq) {
                trim_copy(text, (size_t)(eq - text), key);
                trim_copy(eq + 1, strlen(eq + 1), value);
                len = strlen(value);
                if (len >= 2 && ((value[0] == '"' && value[len - 1] == '"') ||
                                 (value[0] == '\'' && value[len - 1] == '\''))) {
                    memmove(value, value + 1, len - 2);
                    value[len - 2] = 0;
                }
            }
        }
        if (fn(ctx, line, next, section, key, value)) return;
        line = next;
    }
}

struct find { const char *section, *key; char *found; int hit; };

static int find_line(void *p, const char *line, const char *next, const char *section,
                     const char *key, const char *value) {
    struct find *f = p;
    (void)line; (void)next;
    if (key[0] && !strcasecmp(section, f->section) && !strcasecmp(key, f->key)) {
        strncpy(f->found, value, 4095);
        f->hit = 1;
        return 1;
    }
    return 0;
}

unsigned int GetPrivateProfileStringA(const char *app, const char *key, const char *def,
                                      char *ret, unsigned int size, const char *file) {
    char value[4096];
    struct find f = { app ? app : "", key ? key : "", value, 0 };
    char *buf;
    size_t n;
    if (!ret || size == 0) return 0;
    buf = read_file(file);
    walk(buf, find_line, &f);
    free(buf);
    if (!f.hit) trim_copy(def ? def : "", strlen(def ? def : ""), value);
    n = strlen(value);
    if (n > size - 1) n = size - 1;
    memcpy(ret, value, n);
    ret[n] = 0;
    return (unsigned int)n;
}

/* Where the write goes: the key's line to replace, or the end of its section, or nowhere. */
struct place { const char *section, *key; const char *keyline, *keynext, *sectionend; int in; };

static int place_line(void *p, const char *line, const char *next, const char *section,
                      const char *key, const char *value) {
    struct place *w = p;
    const char *c = line + strspn(line, " \t\r");
    (void)value;
    if (!strcasecmp(section, w->section)) {
        if (*c != '\n' && *c != 0) w->sectionend = next;  /* blank lines after it stay after it */
        w->in = 1;
        if (key[0] && !strcasecmp(key, w->key)) { w->keyline = line; w->keynext = next; return 1; }
    }
    return 0;
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *str, const char *file) {
    char *buf = read_file(file);
    struct place w = { app ? app : "", key ? key : "", NULL, NULL, NULL, 0 };
    FILE *f;
    if (!app) { free(buf); return 0; }
    walk(buf, place_line, &w);
    f = fopen(file, "wb");
    if (!f) { free(buf); return 0; }
    if (w.keyline) {
        /* replace (or, for a NULL value, drop) the key's line */
        fwrite(buf, 1, (size_t)(w.keyline - buf), f);
        if (str) fprintf(f, "%s=%s\n", key, str);
        fputs(w.keynext, f);
    } else if (key && str && w.in) {
        /* add the key at the end of its section */
        const char *at = w.sectionend;
        fwrite(buf, 1, (size_t)(at - buf), f);
        if (at > buf && at[-1] != '\n') fputc('\n', f);
        fprintf(f, "%s=%s\n", key, str);
        fputs(at, f);
    } else if (key && str) {
        /* new section at the end of the file */
        size_t n = strlen(buf);
        fputs(buf, f);
        if (n && buf[n - 1] != '\n') fputc('\n', f);
        fprintf(f, "[%s]\n%s=%s\n", app, key, str);
    } else {
        fputs(buf, f);
    }
    fclose(f);
    free(buf);
    return 1;
}
