/* Stand-in for the two INI functions of Windows' kernel32 that 001's FastINI declares
   (GetPrivateProfileStringA, WritePrivateProfileStringA), built as libkernel32.so, the name
   under which Mono looks for Lib "kernel32" beside the assembly. As Windows does: sections and
   keys match without regard to case, blanks around names and values are dropped, a missing key
   gives the default, a write creates the file, the section and the key or replaces the value,
   a null string deletes the key and a null key the whole section; backslashes in the file name
   are path separators. Listing the names (a null section or key in a read) is not made:
   FastINI always names both. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

static char *trim(char *s)
{
    char *e;
    while (isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
    return s;
}

/* The file's lines, without their ends; NULL when the file cannot be read. */
static char **read_lines(const char *name, int *count)
{
    char *path = strdup(name), *c, *line = NULL, **lines = NULL;
    size_t cap = 0;
    FILE *f;
    for (c = path; *c; c++) if (*c == '\\') *c = '/';
    f = fopen(path, "r");
    free(path);
    *count = 0;
    if (!f) return NULL;
    while (getline(&line, &cap, f) >= 0) {
        line[strcspn(line, "\r\n")] = 0;
        lines = realloc(lines, (*count + 1) * sizeof *lines);
        lines[(*count)++] = strdup(line);
    }
    free(line);
    fclose(f);
    return lines;
}

/* The section a line opens ("[name]") trimmed, or NULL; the line is cut in place. */
static char *section_of(char *line)
{
    char *s = trim(line), *e;
    if (*s != '[' || !(e = strchr(s, ']'))) return NULL;
    *e = 0;
    return trim(s + 1);
}

/* The value of a "key = value" line when its key is the one asked for, or NULL. */
static char *value_of(char *line, const char *key)
{
    char *eq = strchr(line, '=');
    if (!eq) return NULL;
    *eq = 0;
    if (strcasecmp(trim(line), key) != 0) { *eq = '='; return NULL; }
    return trim(eq + 1);
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                             char *ret, int size, const char *file)
{
    int n, i, in = 0, len;
    char **lines = read_lines(file, &n), *buf, *v, *s, *found = NULL;
    for (i = 0; i < n && !found && section && key; i++) {
        buf = strdup(lines[i]);
        if ((s = section_of(buf))) in = strcasecmp(s, section) == 0;
        else if (in && (v = value_of(strcpy(buf, lines[i]), key))) {
            len = strlen(v);
            if (len >= 2 && (v[0] == '"' || v[0] == '\'') && v[len - 1] == v[0]) { v[len - 1] = 0; v++; }
            found = strdup(v);
        }
        free(buf);
    }
    if (!found) { /* the default loses its trailing blanks */
        found = strdup(def ? def : "");
        for (len = strlen(found); len > 0 && found[len - 1] == ' '; ) found[--len] = 0;
    }
    for (i = 0; i < n; i++) free(lines[i]);
    free(lines);
    if (size <= 0) { free(found); return 0; }
    len = strlen(found);
    if (len > size - 1) len = size - 1;
    memcpy(ret, found, len);
    ret[len] = 0;
    free(found);
    return len;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value,
                               const char *file)
{
    int n, i, in = 0, done = 0;
    char **lines, *buf, *s, *path, *c;
    FILE *f;
    if (!section) return 0;
    lines = read_lines(file, &n);
    path = strdup(file);
    for (c = path; *c; c++) if (*c == '\\') *c = '/';
    f = fopen(path, "w");
    free(path);
    if (!f) return 0;
    for (i = 0; i < n; i++) {
        buf = strdup(lines[i]);
        if ((s = section_of(buf))) {
            if (in && !done && key && value) { fprintf(f, "%s=%s\r\n", key, value); done = 1; }
            in = strcasecmp(s, section) == 0;
        } else if (in && key && value_of(strcpy(buf, lines[i]), key)) {
            if (value && !done) fprintf(f, "%s=%s\r\n", key, value);
            done = 1;
            free(buf);
            continue;
        }
        if (!(in && !key)) fprintf(f, "%s\r\n", lines[i]);
        free(buf);
    }
    if (key && value && !done) {
        if (!in) fprintf(f, "[%s]\r\n", section);
        fprintf(f, "%s=%s\r\n", key, value);
    }
    for (i = 0; i < n; i++) free(lines[i]);
    free(lines);
    return fclose(f) == 0;
}
