/* Stand-in for kernel32.dll, which this machine lacks: only GetPrivateProfileStringA, the one
   call that sollabexADC.vb declares from it. Mono's config maps kernel32.dll to the program
   itself, so built as libkernel32.so and loaded with LD_PRELOAD it is found (see README). */
#include <ctype.h>
#include <stdio.h>
#include <string.h>
#include <strings.h>

static char *trim(char *s) {
    char *end;
    while (isspace((unsigned char)*s)) s++;
    end = s + strlen(s);
    while (end > s && isspace((unsigned char)end[-1])) *--end = '\0';
    return s;
}

/* Copies at most size - 1 characters and the terminator; returns the characters copied. */
static unsigned copy_out(char *out, unsigned size, const char *value) {
    size_t n = strlen(value);
    if (size == 0) return 0;
    if (n > size - 1) n = size - 1;
    memcpy(out, value, n);
    out[n] = '\0';
    return (unsigned)n;
}

unsigned GetPrivateProfileStringA(const char *section, const char *key, const char *fallback,
                                  char *out, unsigned size, const char *file) {
    char path[4096], line[4096], *p, *mark;
    int in_section = 0;
    FILE *f;
    snprintf(path, sizeof path, "%s", file);
    for (p = path; *p; p++)
        if (*p == '\\') *p = '/';
    if ((f = fopen(path, "r")) != NULL) {
        while (fgets(line, sizeof line, f)) {
            p = trim(line);
            if (*p == '[') {
                if ((mark = strchr(p, ']')) != NULL) *mark = '\0';
                in_section = strcasecmp(trim(p + 1), section) == 0;
            } else if (in_section && (mark = strchr(p, '=')) != NULL) {
                *mark = '\0';
                if (strcasecmp(trim(p), key) == 0) {
                    fclose(f);
                    return copy_out(out, size, trim(mark + 1));
                }
            }
        }
        fclose(f);
    }
    return copy_out(out, size, fallback ? fallback : "");
}
