/* Stand-in for the Windows kernel32/user32 functions that the login's Load calls
   (GetSystemDefaultLCID, GetLocaleInfoA, SetLocaleInfoA, LoadKeyboardLayoutA). Built by the
   build into libkernel32.so; the exe's config maps "kernel32" and "user32" to it. Answers come
   from the process: its locale, and the short date format last set. */
#include <locale.h>
#include <stdlib.h>
#include <string.h>

#define LOCALE_SLANGUAGE 2
#define LOCALE_SSHORTDATE 31

static char short_date[80] = "";

int GetSystemDefaultLCID(void) { return 0x0800; /* LOCALE_SYSTEM_DEFAULT */ }

static const char *locale_value(int type) {
    const char *loc = setlocale(LC_TIME, NULL);
    if (type == LOCALE_SSHORTDATE) {
        if (short_date[0]) return short_date;
        const char *env = getenv("LC_TIME");
        if (!env || !*env) env = getenv("LANG");
        return (env && strncmp(env, "en_US", 5) == 0) ? "M/d/yyyy" : "dd.MM.yyyy";
    }
    return loc ? loc : "C";
}

/* Returns the length with the terminating zero; with cchData 0 only the length. */
int GetLocaleInfoA(int lcid, int type, char *data, int cchData) {
    const char *v = locale_value(type);
    int n = (int)strlen(v) + 1;
    if (cchData == 0) return n;
    if (cchData < n) return 0;
    memcpy(data, v, n);
    return n;
}

int SetLocaleInfoA(int lcid, int type, const char *data) {
    if (type != LOCALE_SSHORTDATE || !data || strlen(data) >= sizeof short_date) return 0;
    strcpy(short_date, data);
    return 1;
}

long LoadKeyboardLayoutA(const char *klid, unsigned int flags) { return klid ? strtol(klid, NULL, 16) : 0; }
