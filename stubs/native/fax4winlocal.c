/* Stand-in for Fax4WinLocal.dll (the localization bundles), built as libFax4WinLocal.so.
 * A bundle is one UTF-8 file per locale in the folder "Bundles" beside this library:
 * Bundles/<Bundle>.<locale>.txt, lines "key=value" ('#' comment and blank lines skipped;
 * "\n" in a value is a line break, "\\" a backslash). A key is looked up in the current
 * locale, then in en_US. Every string handed to VB is an int32 handle (index+1 in the
 * entry table) that stays valid for the life of the process; VB never frees them. */
#define _GNU_SOURCE
#include <dirent.h>
#include <dlfcn.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

typedef struct { char *loc, *key, *val; } Ent;   /* key NULL: a bare string (the user locale) */
static Ent *ents;
static int nents;
static char cur[32];

static int add(const char *loc, const char *key, const char *val)
{
    ents = realloc(ents, (nents + 1) * sizeof *ents);
    ents[nents].loc = loc ? strdup(loc) : NULL;
    ents[nents].key = key ? strdup(key) : NULL;
    ents[nents].val = strdup(val);
    return ++nents;
}

static const char *str(int h) { return h > 0 && h <= nents ? ents[h - 1].val : ""; }

static int find(const char *loc, const char *key)
{
    for (int i = 0; i < nents; i++)
        if (ents[i].key && !strcmp(ents[i].key, key) && !strcmp(ents[i].loc, loc)) return i + 1;
    return 0;
}

/* "xx_YY" from LC_ALL / LC_MESSAGES / LANG, en_US if none is set or it is C/POSIX */
static void user_locale(char *out)
{
    const char *v = getenv("LC_ALL");
    if (!v || !*v) v = getenv("LC_MESSAGES");
    if (!v || !*v) v = getenv("LANG");
    size_t n = v ? strcspn(v, ".@") : 0;
    if (n < 2 || n > 15 || !strncmp(v, "POSIX", n) || !strncmp(v, "C", n)) v = "en_US", n = 5;
    memcpy(out, v, n);
    out[n] = 0;
}

int16_t cLoadBundle(const char *name)
{
    Dl_info di;
    char dir[4096], path[4400], *line = NULL;
    size_t cap = 0, nl = strlen(name);
    int16_t ok = 0;
    if (!*cur) user_locale(cur);
    if (!dladdr((void *)cLoadBundle, &di) || !di.dli_fname) return 0;
    snprintf(dir, sizeof dir, "%s", di.dli_fname);
    char *slash = strrchr(dir, '/');
    if (slash) strcpy(slash, "/Bundles"); else strcpy(dir, "Bundles");
    DIR *d = opendir(dir);
    if (!d) return 0;
    for (struct dirent *e; (e = readdir(d));) {
        /* <name>.<locale>.txt */
        char *f = e->d_name, *ext = strrchr(f, '.');
        if (strncmp(f, name, nl) || f[nl] != '.' || !ext || ext <= f + nl + 1 || strcmp(ext, ".txt")) continue;
        char loc[32];
        snprintf(loc, sizeof loc, "%.*s", (int)(ext - f - nl - 1), f + nl + 1);
        snprintf(path, sizeof path, "%s/%s", dir, f);
        FILE *fp = fopen(path, "r");
        if (!fp) continue;
        ok = 1;
        while (getline(&line, &cap, fp) >= 0) {
            char *k = line, *eq, *r, *w;
            if (!strncmp(k, "\xEF\xBB\xBF", 3)) k += 3;          /* UTF-8 byte order mark */
            k[strcspn(k, "\r\n")] = 0;
            if (*k == '#' || !(eq = strchr(k, '='))) continue;
            *eq = 0;
            for (r = w = eq + 1; *r; r++)                          /* unescape in place */
                if (*r == '\\' && r[1] == 'n') *w++ = '\n', r++;
                else if (*r == '\\' && r[1] == '\\') *w++ = '\\', r++;
                else *w++ = *r;
            *w = 0;
            if (!find(loc, k)) add(loc, k, eq + 1);
        }
        fclose(fp);
    }
    closedir(d);
    free(line);
    return ok;
}

/* handle of the key's text in the current locale, else in en_US, else 0 */
int32_t cGetLocalized(const char *key)
{
    int h = find(cur, key);
    return h ? h : find("en_US", key);
}

/* "array" of every locale's text of a key: the handle of the key's first entry (0 if none) */
int32_t cGetAllLocalized(const char *key)
{
    for (int i = 0; i < nents; i++)
        if (ents[i].key && !strcmp(ents[i].key, key)) return i + 1;
    return 0;
}

/* element i of such an array: the i-th entry holding the same key, 0 past the end */
int32_t cGetArrayElement(int32_t arr, int32_t i)
{
    if (arr <= 0 || arr > nents || !ents[arr - 1].key || i < 0) return 0;
    for (int j = arr - 1; j < nents; j++)
        if (ents[j].key && !strcmp(ents[j].key, ents[arr - 1].key) && i-- == 0) return j + 1;
    return 0;
}

int16_t cSetLocale(const char *locale)
{
    snprintf(cur, sizeof cur, "%s", locale);
    return 1;
}

int32_t cGetUserPrimaryLocale(void)
{
    static int h;
    char loc[32];
    if (!h) user_locale(loc), h = add(NULL, NULL, loc);
    return h;
}

int32_t cStrLen(int32_t h) { return (int32_t)strlen(str(h)); }

int32_t cMemCpy(char *dst, int32_t h, int32_t len)
{
    const char *s = str(h);
    size_t n = strlen(s);
    memcpy(dst, s, len < 0 ? 0 : (size_t)len < n ? (size_t)len : n);
    return h;
}
