/*
 * Stand-in for the two INI calls of Windows' KERNEL32.DLL that bakCopy declares
 * (GetPrivateProfileStringA and WritePrivateProfileStringA, src/My/Settings.Designer.vb).
 * Mono maps kernel32.dll to the process itself, so this library, preloaded with LD_PRELOAD,
 * answers those calls. It reads and writes INI files as Windows does: sections and keys
 * compare without case, values are trimmed, a missing file or key gives the default, and a
 * write changes or adds one key line and keeps every other line. Paths arrive with "\".
 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define MAX_LINES 4096

static char *lines[MAX_LINES];
static int count;

static void unix_path(const char *path, char *out, size_t size)
{
    snprintf(out, size, "%s", path);
    for (char *p = out; *p; p++)
        if (*p == '\\')
            *p = '/';
}

/* Reads the file into lines[], without line ends. Returns 0 when it can't be read. */
static int load(const char *path)
{
    char name[4096], buf[8192];
    FILE *f;
    count = 0;
    unix_path(path, name, sizeof name);
    if (!(f = fopen(name, "r")))
        return 0;
    while (count < MAX_LINES && fgets(buf, sizeof buf, f)) {
        buf[strcspn(buf, "\r\n")] = '\0';
        lines[count++] = strdup(buf);
    }
    fclose(f);
    return 1;
}

static void release(void)
{
    while (count > 0)
        free(lines[--count]);
}

/* Copies s without its leading and trailing blanks into out. */
static void trim(const char *s, size_t n, char *out, size_t size)
{
    while (n > 0 && isspace((unsigned char)*s))
        s++, n--;
    while (n > 0 && isspace((unsigned char)s[n - 1]))
        n--;
    if (n >= size)
        n = size - 1;
    memcpy(out, s, n);
    out[n] = '\0';
}

/* Is line i the header of section app? */
static int is_section(int i, const char *app)
{
    char name[1024];
    const char *s = lines[i] + strspn(lines[i], " \t"), *end = strchr(s, ']');
    if (*s != '[' || !end)
        return 0;
    trim(s + 1, end - s - 1, name, sizeof name);
    return strcasecmp(name, app) == 0;
}

/* Finds key in section app: sets *section to its header line (-1 if none) and returns the key's line or -1. */
static int find(const char *app, const char *key, int *section)
{
    char name[1024];
    *section = -1;
    for (int i = 0; i < count; i++) {
        const char *eq = strchr(lines[i], '=');
        if (lines[i][strspn(lines[i], " \t")] == '[') {
            if (*section >= 0)
                return -1;
            if (is_section(i, app))
                *section = i;
        } else if (*section >= 0 && eq) {
            trim(lines[i], eq - lines[i], name, sizeof name);
            if (strcasecmp(name, key) == 0)
                return i;
        }
    }
    return -1;
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def, char *ret, int size, const char *file)
{
    int section, line = -1;
    if (size <= 0)
        return 0;
    if (app && key && load(file))
        line = find(app, key, &section);
    if (line >= 0) {
        const char *eq = strchr(lines[line], '=') + 1;
        trim(eq, strlen(eq), ret, size);
    } else {
        trim(def ? def : "", def ? strlen(def) : 0, ret, size);
    }
    release();
    return (int)strlen(ret);
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *value, const char *file)
{
    char name[4096], entry[8192];
    int section, line, at;
    FILE *f;
    if (!app || !key || !value)
        return 0;
    load(file);
    snprintf(entry, sizeof entry, "%s=%s", key, value);
    line = find(app, key, &section);
    if (line >= 0) {
        free(lines[line]);
        lines[line] = strdup(entry);
    } else if (count + 2 <= MAX_LINES) {
        if (section < 0) {
            snprintf(name, sizeof name, "[%s]", app);
            lines[count++] = strdup(name);
            at = count;
        } else {
            /* After the section's last line that is not blank. */
            at = section + 1;
            for (int i = section + 1; i < count && lines[i][strspn(lines[i], " \t")] != '['; i++)
                if (lines[i][strspn(lines[i], " \t")] != '\0')
                    at = i + 1;
        }
        memmove(lines + at + 1, lines + at, (count - at) * sizeof *lines);
        lines[at] = strdup(entry);
        count++;
    }
    unix_path(file, name, sizeof name);
    if (!(f = fopen(name, "w"))) {
        release();
        return 0;
    }
    for (int i = 0; i < count; i++)
        fprintf(f, "%s\r\n", lines[i]);
    release();
    return fclose(f) == 0;
}
