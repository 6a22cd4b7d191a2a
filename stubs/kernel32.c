/* Stand-in for the two INI calls of Windows' kernel32 that mod_start declares, which this
   machine has not. The file holds "[section]" lines and "key=value" lines under them; names
   compare without regard to ASCII case, and '\' in a path is taken as a separator.
   Mono hands each ByVal String of a VB Declare over as a UTF-8 copy and, on return, reads back
   as many bytes as the string has characters, so a Chinese name would be cut inside a character:
   the inputs, only the caller's own copies, are overwritten with one-byte characters after use,
   and the count returned is in characters. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* A missing file name means win.ini in the current folder, as on Windows. */
static char *unix_path(const char *path)
{
    char *copy = strdup(path ? path : "win.ini"), *c;
    for (c = copy; *c; c++)
        if (*c == '\\') *c = '/';
    return copy;
}

static void release(const char *s)
{
    if (s) memset((char *)s, '?', strlen(s));
}

static int characters(const char *s, int bytes)
{
    int n = 0, i;
    for (i = 0; i < bytes; i++)
        if ((s[i] & 0xC0) != 0x80) n++;
    return n;
}

static char *trim(char *s)
{
    char *end;
    while (*s == ' ' || *s == '\t') s++;
    end = s + strlen(s);
    while (end > s && (end[-1] == ' ' || end[-1] == '\t' || end[-1] == '\r' || end[-1] == '\n')) end--;
    *end = 0;
    return s;
}

/* Returns 1 and the section's name in *name when the line is a section header. */
static int is_section(char *line, char **name)
{
    char *t = trim(line), *close;
    if (*t != '[' || !(close = strchr(t, ']'))) return 0;
    *close = 0;
    *name = trim(t + 1);
    return 1;
}

/* Returns 1 when the line is "key=..." for this key, with the value in *value. */
static int is_key(char *line, const char *key, char **value)
{
    char *t = trim(line), *eq = strchr(t, '=');
    if (!eq) return 0;
    *eq = 0;
    if (strcasecmp(trim(t), key) != 0) return 0;
    *value = trim(eq + 1);
    return 1;
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                             char *buffer, int size, const char *file)
{
    char line[4096], *name, *value, *path = unix_path(file);
    const char *found = NULL;
    int inside = 0, n;
    FILE *f = fopen(path, "r");
    free(path);
    if (f) {
        while (!found && fgets(line, sizeof line, f)) {
            if (is_section(line, &name))
                inside = strcasecmp(name, section) == 0;
            else if (inside && is_key(line, key, &value))
                found = value;
        }
        fclose(f);
    }
    if (!found) found = def ? def : "";
    n = (int)strlen(found);
    if (n > size - 1) n = size > 0 ? size - 1 : 0;
    while (n > 0 && (found[n] & 0xC0) == 0x80) n--;
    if (size > 0) {
        memcpy(buffer, found, n);
        buffer[n] = 0;
    }
    n = characters(buffer, n);
    release(section);
    release(key);
    release(def);
    release(file);
    return n;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value,
                               const char *file)
{
    char line[4096], copy[4096], *name, *old, *out = NULL, *path = unix_path(file);
    size_t outsize = 0;
    int inside = 0, done = 0;
    FILE *mem = open_memstream(&out, &outsize), *f = fopen(path, "r");
    if (f) {
        while (fgets(line, sizeof line, f)) {
            strcpy(copy, line);
            if (is_section(copy, &name)) {
                if (inside && !done) {
                    fprintf(mem, "%s=%s\n", key, value);
                    done = 1;
                }
                inside = strcasecmp(name, section) == 0;
            } else if (inside && !done && is_key(copy, key, &old)) {
                fprintf(mem, "%s=%s\n", key, value);
                done = 1;
                continue;
            }
            fputs(line, mem);
            if (line[strlen(line) - 1] != '\n') fputc('\n', mem);
        }
        fclose(f);
    }
    if (!done) {
        if (!inside) fprintf(mem, "[%s]\n", section);
        fprintf(mem, "%s=%s\n", key, value);
    }
    fclose(mem);
    f = fopen(path, "w");
    free(path);
    if (f) {
        fwrite(out, 1, outsize, f);
        fclose(f);
    }
    free(out);
    release(section);
    release(key);
    release(value);
    release(file);
    return f != NULL;
}
