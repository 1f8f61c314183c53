/* Stand-in for kernel32.dll, for running the game under Mono on Linux: the INI-file calls of
   Module1, GetPrivateProfileStringA and WritePrivateProfileStringA, reading and writing the file
   for real. Built by part.vbproj with gcc as libkernel32.so beside the exe. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

#define MAX_LINES 4096

/* Windows paths such as .\files\INF.CAB: backslashes become slashes. */
static void unix_path(const char *name, char *path, size_t size)
{
    size_t i;
    for (i = 0; name[i] != 0 && i + 1 < size; i++) path[i] = name[i] == '\\' ? '/' : name[i];
    path[i] = 0;
}

static char *trim(char *s)
{
    char *e;
    while (isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
    return s;
}

/* Reads the file into lines (without their line ends); returns the count, 0 when it is absent. */
static int read_lines(const char *file, char **lines)
{
    char path[4096], buf[4096];
    int n = 0;
    FILE *f;
    unix_path(file, path, sizeof path);
    f = fopen(path, "r");
    if (f == NULL) return 0;
    while (n < MAX_LINES && fgets(buf, sizeof buf, f) != NULL) {
        buf[strcspn(buf, "\r\n")] = 0;
        lines[n++] = strdup(buf);
    }
    fclose(f);
    return n;
}

/* Is the line the header of this section? */
static int is_section(const char *line, const char *app)
{
    char copy[4096];
    char *s;
    strncpy(copy, line, sizeof copy - 1);
    copy[sizeof copy - 1] = 0;
    s = trim(copy);
    if (*s != '[' || strchr(s, ']') == NULL) return 0;
    *strchr(s, ']') = 0;
    return strcasecmp(trim(s + 1), app) == 0;
}

/* The value when the line sets this key, else NULL; the line is cut at its '='. */
static char *key_value(char *line, const char *key)
{
    char *eq = strchr(line, '=');
    if (eq == NULL || *trim(line) == '[') return NULL;
    *eq = 0;
    if (strcasecmp(trim(line), key) != 0) { *eq = '='; return NULL; }
    return trim(eq + 1);
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def, char *ret, int size, const char *file)
{
    char *lines[MAX_LINES];
    char found[4096];
    const char *value = NULL;
    int n = read_lines(file, lines), i, in_section = 0, len, room;
    for (i = 0; i < n; i++) {
        char *v;
        if (*trim(lines[i]) == '[') in_section = is_section(lines[i], app);
        else if (in_section && value == NULL && (v = key_value(lines[i], key)) != NULL) {
            len = strlen(v);
            /* A value in matching quotes is returned without them. */
            if (len > 1 && (v[0] == '"' || v[0] == '\'') && v[len - 1] == v[0]) { v[len - 1] = 0; v++; }
            strncpy(found, v, sizeof found - 1);
            found[sizeof found - 1] = 0;
            value = found;
        }
        free(lines[i]);
    }
    if (value == NULL) {
        /* The default loses its trailing blanks. */
        strncpy(found, def == NULL ? "" : def, sizeof found - 1);
        found[sizeof found - 1] = 0;
        len = strlen(found);
        while (len > 0 && found[len - 1] == ' ') found[--len] = 0;
        value = found;
    }
    if (size <= 0) return 0;
    /* Mono hands a VB string buffer over as UTF-8 that ends at its first NUL, and reads it back
       whole: the value is cut on a character boundary, the rest of the buffer is filled with
       spaces, as VB's Space() made it, and only its end gets the NUL. */
    room = strlen(ret);
    if (room > size - 1) room = size - 1;
    len = strlen(value);
    if (len > room) for (len = room; len > 0 && (value[len] & 0xC0) == 0x80; len--);
    memcpy(ret, value, len);
    memset(ret + len, ' ', room - len);
    ret[room] = 0;
    return len;
}

/* Sets the key (a NULL value deletes it; a NULL key deletes the section), adding the section at
   the end and the key after the section's last line when they are new. */
int WritePrivateProfileStringA(const char *app, const char *key, const char *value, const char *file)
{
    char *lines[MAX_LINES + 2];
    char path[4096], copy[4096];
    int n = read_lines(file, lines), i, start = -1, end = n, hit = -1;
    FILE *f;
    for (i = 0; i < n; i++) {
        if (*trim(strcpy(copy, lines[i])) == '[') {
            if (start >= 0) { end = i; break; }
            if (is_section(lines[i], app)) start = i;
        } else if (start >= 0 && key != NULL && hit < 0 && key_value(strcpy(copy, lines[i]), key) != NULL) hit = i;
    }
    unix_path(file, path, sizeof path);
    f = fopen(path, "w");
    if (f == NULL) { for (i = 0; i < n; i++) free(lines[i]); return 0; }
    if (start >= 0) while (end > start + 1 && *trim(strcpy(copy, lines[end - 1])) == 0) end--;
    for (i = 0; i < n; i++) {
        int in_section = start >= 0 && i >= start && i < end;
        if (in_section && key == NULL) continue;
        if (i == hit) {
            if (value != NULL) fprintf(f, "%s=%s\r\n", key, value);
        } else fprintf(f, "%s\r\n", lines[i]);
        if (i == end - 1 && hit < 0 && start >= 0 && key != NULL && value != NULL) fprintf(f, "%s=%s\r\n", key, value);
    }
    if (start < 0 && key != NULL && value != NULL) fprintf(f, "[%s]\r\n%s=%s\r\n", app, key, value);
    for (i = 0; i < n; i++) free(lines[i]);
    fclose(f);
    return 1;
}
