/* Stand-in for the two KERNEL32.DLL ini functions that the program calls, which Mono cannot
 * find off Windows. App.config maps KERNEL32.DLL to this library. Windows behaviour: the value
 * of the key in its [section] (names matched without regard to case, blanks around them
 * trimmed), else the default, at most nSize-1 bytes copied and their count returned; writing
 * creates the file, section or key, or replaces the value; a NULL value deletes the key.
 * A path's "\" is read as "/". Strings come as UTF-8 from Mono. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

static char *slashes(const char *path)
{
    char *p = strdup(path), *c;
    for (c = p; *c; c++) if (*c == '\\') *c = '/';
    return p;
}

static char *load(const char *path)
{
    char *file = slashes(path), *text;
    FILE *f = fopen(file, "rb");
    long n = 0;
    free(file);
    if (f) { fseek(f, 0, SEEK_END); n = ftell(f); fseek(f, 0, SEEK_SET); }
    text = calloc(n + 1, 1);
    if (f) { n = (long)fread(text, 1, n, f); text[n] = 0; fclose(f); }
    return text;
}

/* Trims [*s, *e) of blanks and CR. */
static void trim(const char **s, const char **e)
{
    while (*s < *e && isspace((unsigned char)**s)) (*s)++;
    while (*e > *s && isspace((unsigned char)(*e)[-1])) (*e)--;
}

static int same(const char *s, const char *e, const char *name)
{
    return (size_t)(e - s) == strlen(name) && strncasecmp(s, name, e - s) == 0;
}

/* Finds key in section: sets [*vs, *ve) to its value, *line to its line and *after to the end
 * of the section's last line. Returns 1 when the key is there. */
static int find(const char *text, const char *section, const char *key, const char **vs,
                const char **ve, const char **line, const char **lineEnd, const char **after)
{
    const char *p = text, *eol, *s, *e, *eq;
    int in = 0;
    *after = NULL;
    for (; *p; p = *eol ? eol + 1 : eol) {
        eol = strchr(p, '\n');
        if (!eol) eol = p + strlen(p);
        s = p; e = eol; trim(&s, &e);
        if (s < e && *s == '[') {
            const char *ns = s + 1, *ne = memchr(s, ']', e - s);
            if (!ne) ne = e;
            trim(&ns, &ne);
            in = same(ns, ne, section);
            if (in) *after = *eol ? eol + 1 : eol;
            continue;
        }
        if (!in) continue;
        *after = *eol ? eol + 1 : eol;
        eq = memchr(s, '=', e - s);
        if (!eq) continue;
        {
            const char *ks = s, *ke = eq;
            trim(&ks, &ke);
            if (!same(ks, ke, key)) continue;
        }
        *vs = eq + 1; *ve = e; trim(vs, ve);
        if (*ve - *vs >= 2 && **vs == '"' && (*ve)[-1] == '"') { (*vs)++; (*ve)--; }
        *line = p; *lineEnd = *eol ? eol + 1 : eol;
        return 1;
    }
    return 0;
}

int GetPrivateProfileString(const char *section, const char *key, const char *def,
                            char *buffer, int size, const char *path)
{
    char *text = load(path);
    const char *vs, *ve, *line, *lineEnd, *after;
    int n;
    if (size <= 0) { free(text); return 0; }
    if (!def) def = "";
    if (!section || !key || !find(text, section, key, &vs, &ve, &line, &lineEnd, &after)) {
        vs = def; ve = def + strlen(def);
    }
    n = (int)(ve - vs);
    if (n > size - 1) {
        n = size - 1;
        while (n > 0 && ((unsigned char)vs[n] & 0xC0) == 0x80) n--;   /* whole UTF-8 characters */
    }
    memcpy(buffer, vs, n);
    buffer[n] = 0;
    free(text);
    return n;
}

int WritePrivateProfileString(const char *section, const char *key, const char *value,
                              const char *path)
{
    char *text = load(path), *file = slashes(path);
    const char *vs, *ve, *line, *lineEnd, *after, *cut, *rest;
    char *add;
    FILE *f;
    int found;
    if (!section || !key) { free(text); free(file); return 0; }
    found = find(text, section, key, &vs, &ve, &line, &lineEnd, &after);
    add = malloc(strlen(section) + strlen(key) + (value ? strlen(value) : 0) + 16);
    add[0] = 0;
    if (found) {
        cut = line; rest = lineEnd;
    } else if (after) {
        cut = rest = after;
    } else {
        cut = rest = text + strlen(text);
        sprintf(add, "[%s]\r\n", section);
    }
    if (value) sprintf(add + strlen(add), "%s=%s\r\n", key, value);
    else if (!found) add[0] = 0;
    f = fopen(file, "wb");
    if (f) {
        fwrite(text, 1, cut - text, f);
        if (cut > text && cut[-1] != '\n' && add[0]) fputs("\r\n", f);
        fputs(add, f);
        fputs(rest, f);
        fclose(f);
    }
    free(add); free(text); free(file);
    return f != NULL;
}
