/*
 * Stand-in for the two kernel32 functions that src/SS_232C_RLSW/IniFile.vb declares, built into
 * libkernel32.so so that Mono finds it for Lib "kernel32" off Windows. It reads and writes a real
 * INI file: [section] headers and key=value lines, names matched without regard to case.
 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* A Windows path such as ".\file.ini" is taken against the current directory. */
static char *local_path(const char *file)
{
    char *path = strdup(file);
    for (char *p = path; *p; p++)
        if (*p == '\\')
            *p = '/';
    return path;
}

/* The whole file, NUL-ended, or NULL when it can't be read. */
static char *read_all(const char *file)
{
    char *path = local_path(file);
    FILE *f = fopen(path, "rb");
    free(path);
    if (!f)
        return NULL;
    fseek(f, 0, SEEK_END);
    long size = ftell(f);
    fseek(f, 0, SEEK_SET);
    char *text = malloc(size + 1);
    text[fread(text, 1, size, f)] = '\0';
    fclose(f);
    return text;
}

static const char *skip_blanks(const char *s, const char *end)
{
    while (s < end && isspace((unsigned char)*s))
        s++;
    return s;
}

static const char *trim_end(const char *start, const char *end)
{
    while (end > start && isspace((unsigned char)end[-1]))
        end--;
    return end;
}

static int same_name(const char *start, const char *end, const char *name)
{
    return (size_t)(end - start) == strlen(name) && strncasecmp(start, name, end - start) == 0;
}

/*
 * Finds key in section. On return *section_end points past the section's last line (NULL when the
 * section is missing); the line holding the key is returned through *line and *line_end, and its
 * value through *value and *value_end (all NULL when the key is missing).
 */
static void find_key(const char *text, const char *section, const char *key, const char **section_end,
                     const char **line, const char **line_end, const char **value, const char **value_end)
{
    int inside = 0;
    *section_end = *line = *line_end = *value = *value_end = NULL;
    for (const char *p = text; *p;) {
        const char *end = strchr(p, '\n');
        const char *next = end ? end + 1 : p + strlen(p);
        const char *start = skip_blanks(p, next);
        const char *stop = trim_end(start, next);
        if (start < stop && *start == '[') {
            const char *close = memchr(start, ']', stop - start);
            inside = close && same_name(skip_blanks(start + 1, close), trim_end(start + 1, close), section);
        } else if (inside) {
            const char *eq = memchr(start, '=', stop - start);
            if (eq && !*line && same_name(start, trim_end(start, eq), key)) {
                *line = p;
                *line_end = next;
                *value = skip_blanks(eq + 1, stop);
                *value_end = stop;
            }
        }
        if (inside && stop > start)
            *section_end = next;
        p = next;
    }
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *def, char *buffer,
                             int size, const char *file)
{
    const char *section_end, *line, *line_end, *value = NULL, *value_end = NULL;
    char *text = read_all(file);
    if (text)
        find_key(text, section, key, &section_end, &line, &line_end, &value, &value_end);
    if (!value) {
        value = def ? def : "";
        value_end = value + strlen(value);
    }
    int count = (int)(value_end - value);
    if (count > size - 1)
        count = size - 1;
    if (size > 0) {
        memcpy(buffer, value, count);
        buffer[count] = '\0';
    }
    free(text);
    return count;
}

/* A 32-bit BOOL, as in Windows: nonzero when the file was written. */
int WritePrivateProfileStringA(const char *section, const char *key, const char *value, const char *file)
{
    const char *section_end, *line, *line_end, *old, *old_end;
    char *text = read_all(file);
    if (!text)
        text = strdup("");
    find_key(text, section, key, &section_end, &line, &line_end, &old, &old_end);

    char *path = local_path(file);
    FILE *f = fopen(path, "wb");
    free(path);
    if (!f) {
        free(text);
        return 0;
    }
    if (line) {
        /* Replace the old line in place. */
        fwrite(text, 1, line - text, f);
        fprintf(f, "%s=%s\r\n", key, value);
        fputs(line_end, f);
    } else if (section_end) {
        /* Add the key after the section's last line. */
        fwrite(text, 1, section_end - text, f);
        if (section_end > text && section_end[-1] != '\n')
            fputs("\r\n", f);
        fprintf(f, "%s=%s\r\n", key, value);
        fputs(section_end, f);
    } else {
        /* Add the section at the end of the file. */
        fputs(text, f);
        size_t length = strlen(text);
        if (length > 0 && text[length - 1] != '\n')
            fputs("\r\n", f);
        fprintf(f, "[%s]\r\n%s=%s\r\n", section, key, value);
    }
    fclose(f);
    free(text);
    return 1;
}
