/*
 * ini.c - stand-in for the two KERNEL32.DLL ini-file calls that
 * BradaVio/src/gCommon.vb declares (GetPrivateProfileStringA and
 * WritePrivateProfileStringA), for running the program under Mono on Linux.
 * Mono loads this library in place of KERNEL32.DLL through the <dllmap> in
 * the program's .config (BradaVio/src/App.config); stubs/stubs.targets
 * builds it with gcc after the program is built.
 *
 * Only what the callers use: section, key and value are given, the path is a
 * Windows path (backslashes are turned into '/'). Section and key names
 * match without regard to case, blanks around keys and values are ignored.
 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define LINE_MAX_LEN 4096

/* Copy of the Windows path with '\' turned into '/'. */
static char *unix_path(const char *path)
{
    char *p = strdup(path ? path : "");
    char *c;
    if (!p)
        return NULL;
    for (c = p; *c; c++)
        if (*c == '\\')
            *c = '/';
    return p;
}

/* Trim blanks and line ends from both sides, in place. */
static char *trim(char *s)
{
    char *e;
    while (*s && isspace((unsigned char)*s))
        s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1]))
        *--e = '\0';
    return s;
}

/* If line is "[name]", returns name (trimmed, in place); otherwise NULL. */
static char *section_name(char *line)
{
    char *s = trim(line), *e;
    if (*s != '[')
        return NULL;
    e = strchr(s, ']');
    if (!e)
        return NULL;
    *e = '\0';
    return trim(s + 1);
}

/* If line is "key=value" with the given key, returns value (in place). */
static char *key_value(char *line, const char *key)
{
    char *eq = strchr(line, '=');
    if (!eq)
        return NULL;
    *eq = '\0';
    if (strcasecmp(trim(line), key) != 0)
        return NULL;
    return trim(eq + 1);
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def,
                             char *buf, int size, const char *file)
{
    char line[LINE_MAX_LEN];
    const char *found = def ? def : "";
    char *value = NULL;
    char *path = unix_path(file);
    FILE *f = path ? fopen(path, "rb") : NULL;
    int in_section = 0;
    int n;

    if (f && app && key) {
        while (fgets(line, sizeof line, f)) {
            char *name, *v;
            char copy[LINE_MAX_LEN];
            strcpy(copy, line);
            if ((name = section_name(copy)) != NULL) {
                in_section = strcasecmp(name, app) == 0;
                continue;
            }
            if (in_section && (v = key_value(line, key)) != NULL) {
                value = strdup(v);
                break;
            }
        }
    }
    if (f)
        fclose(f);
    free(path);
    if (value)
        found = value;

    if (!buf || size <= 0) {
        free(value);
        return 0;
    }
    n = (int)strlen(found);
    if (n > size - 1)
        n = size - 1;
    memcpy(buf, found, n);
    buf[n] = '\0';
    free(value);
    return n;
}

/* Whole file as one string (empty when the file is missing). */
static char *read_all(const char *path)
{
    FILE *f = fopen(path, "rb");
    char *data;
    long len = 0;
    if (f) {
        fseek(f, 0, SEEK_END);
        len = ftell(f);
        fseek(f, 0, SEEK_SET);
        if (len < 0)
            len = 0;
    }
    data = malloc(len + 1);
    if (data) {
        if (f && len > 0)
            len = (long)fread(data, 1, len, f);
        data[len] = '\0';
    }
    if (f)
        fclose(f);
    return data;
}

int WritePrivateProfileStringA(const char *app, const char *key,
                               const char *value, const char *file)
{
    char *path, *data, *p, *out_at = NULL, *skip_to = NULL, *section_end = NULL;
    int in_section = 0, ok;
    FILE *f;

    if (!app || !key || !value || !file)
        return 0;
    path = unix_path(file);
    data = path ? read_all(path) : NULL;
    if (!data) {
        free(path);
        return 0;
    }

    /* Find the key's line in the section, or where the section ends. */
    for (p = data; *p; ) {
        char *next = strchr(p, '\n');
        size_t len = next ? (size_t)(next - p) : strlen(p);
        char line[LINE_MAX_LEN], *name;
        if (len >= sizeof line)
            len = sizeof line - 1;
        memcpy(line, p, len);
        line[len] = '\0';
        next = next ? next + 1 : p + strlen(p);
        {
            char copy[LINE_MAX_LEN];
            strcpy(copy, line);
            name = section_name(copy);
        }
        if (name) {
            if (in_section)
                break;
            in_section = strcasecmp(name, app) == 0;
            if (in_section)
                section_end = next;
        } else if (in_section) {
            if (key_value(line, key)) {
                out_at = p;
                skip_to = next;
                break;
            }
            if (*trim(line))
                section_end = next;
        }
        p = next;
    }

    f = fopen(path, "wb");
    free(path);
    if (!f) {
        free(data);
        return 0;
    }
    if (out_at) {
        /* Replace the existing line. */
        fwrite(data, 1, out_at - data, f);
        fprintf(f, "%s=%s\r\n", key, value);
        fputs(skip_to, f);
    } else if (section_end) {
        /* Add the key after the last line of the section. */
        fwrite(data, 1, section_end - data, f);
        if (section_end > data && section_end[-1] != '\n')
            fputs("\r\n", f);
        fprintf(f, "%s=%s\r\n", key, value);
        fputs(section_end, f);
    } else {
        /* Add the section at the end of the file. */
        size_t len = strlen(data);
        fputs(data, f);
        if (len > 0 && data[len - 1] != '\n')
            fputs("\r\n", f);
        fprintf(f, "[%s]\r\n%s=%s\r\n", app, key, value);
    }
    ok = fclose(f) == 0;
    free(data);
    return ok ? 1 : 0;
}
