/* Stand-in for the three kernel32.dll calls that poseidon.dll makes (AllocConsole, FreeConsole,
 * GetPrivateProfileString). Windows is not here: build.sh compiles this into libkernel32.so and the
 * start command hands it to mono through LD_PRELOAD, where Mono's P/Invoke finds the functions. */
#include <ctype.h>
#include <stdio.h>
#include <string.h>
#include <strings.h>

/* The trace console is the terminal mono already writes to. */
int AllocConsole(void) { return 1; }
int FreeConsole(void) { return 1; }

static char *trim(char *s)
{
    char *end;
    while (isspace((unsigned char)*s)) s++;
    end = s + strlen(s);
    while (end > s && isspace((unsigned char)end[-1])) *--end = '\0';
    return s;
}

/* Reads one value from an INI file as Windows does: section and key matched without regard to
 * case, blanks around them and the value dropped, one pair of surrounding quotes removed, the
 * default given when the file, section or key is missing. Copies at most size - 1 characters and
 * returns how many it copied. */
unsigned int GetPrivateProfileString(const char *app, const char *key, const char *def,
                                     char *ret, unsigned int size, const char *file)
{
    char line[4096], value[4096], path[4096], *out, *slash;
    int in_section = 0, found = 0;
    size_t len;
    FILE *f;

    if (size == 0) return 0;
    snprintf(value, sizeof value, "%s", def ? def : "");
    /* Windows takes either slash; this file system only the forward one. */
    snprintf(path, sizeof path, "%s", file);
    for (slash = path; (slash = strchr(slash, '\\')) != NULL; ) *slash = '/';
    f = fopen(path, "r");
    while (f && !found && fgets(line, sizeof line, f)) {
        char *s = trim(line), *eq;
        if (*s == '[') {
            char *close = strchr(s, ']');
            if (close) *close = '\0';
            in_section = strcasecmp(trim(s + 1), app) == 0;
        } else if (in_section && *s != ';' && (eq = strchr(s, '=')) != NULL) {
            *eq = '\0';
            if (strcasecmp(trim(s), key) == 0) {
                char *v = trim(eq + 1);
                len = strlen(v);
                if (len >= 2 && (v[0] == '"' || v[0] == '\'') && v[len - 1] == v[0]) {
                    v[len - 1] = '\0';
                    v++;
                }
                snprintf(value, sizeof value, "%s", v);
                found = 1;
            }
        }
    }
    if (f) fclose(f);
    out = found ? value : trim(value);
    len = strlen(out);
    if (len > size - 1) len = size - 1;
    memmove(ret, out, len);
    ret[len] = '\0';
    return (unsigned int)len;
}
