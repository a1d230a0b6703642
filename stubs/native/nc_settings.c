/* Stand-in for NorvatoClient.dll: the settings (kept in Mono's registry files, so that
 * Microsoft.Win32.Registry sees the same values), the loaded profile with its call-number rules and
 * personal blacklist, and file associations from HKCR.
 * Mono's store: HKCU under $HOME/.mono/registry/CurrentUser, HKLM/HKEY_USERS/HKCR under
 * $MONO_REGISTRY_PATH (default /etc/mono/registry) /LocalMachine, /Users, /ClassesRoot; one folder
 * per key with a lowercased name, its values in values.xml. Mono does not keep a key's original
 * name, so a file ".name" in the key's folder holds it (Mono ignores files there). */
#define _GNU_SOURCE
#include <ctype.h>
#include <dirent.h>
#include <dlfcn.h>
#include <pthread.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>
#include <unistd.h>
#include "nc.h"

#define HKCR 0x80000000u
#define HKCU 0x80000001u
#define HKLM 0x80000002u
#define HKU 0x80000003u

static char root[256] = "Software\\Norvato";

/* ---------- Mono's registry files ---------- */

char *nc_reg_dir(int hkey, const char *subkey)
{
    const char *m = getenv("MONO_REGISTRY_PATH"), *h = getenv("HOME"), *hive;
    unsigned k = hkey ? (unsigned)hkey : HKCU;
    char *r, *c;
    if (k == HKCU) hive = "CurrentUser";
    else if (k == HKLM) hive = "LocalMachine";
    else if (k == HKU) hive = "Users";
    else if (k == HKCR) hive = "ClassesRoot";
    else return 0;
    if (!subkey) subkey = "";
    r = malloc(strlen(m ? m : "/etc/mono/registry") + strlen(h ? h : "") + strlen(subkey) + 40);
    if (k == HKCU) c = r + sprintf(r, "%s/.mono/registry/%s/", h ? h : "", hive);
    else c = r + sprintf(r, "%s/%s/", m ? m : "/etc/mono/registry", hive);
    for (strcpy(c, subkey); *c; c++) {      /* Mono: '\' -> '/', ToLower() */
        if (*c == '\\') *c = '/';
        else if ((unsigned char)*c == 0xC3 && (unsigned char)c[1] >= 0x80 && (unsigned char)c[1] <= 0x9E &&
                 (unsigned char)c[1] != 0x97) c[1] += 0x20, c++;
        else *c = tolower((unsigned char)*c);
    }
    if (c > r && c[-1] == '/') c[-1] = 0;
    return r;
}

typedef struct { char *name, *type, *raw; } val_t;   /* name plain, raw as in the file */

static char *unescape(const char *s, size_t n)
{
    static const char *ent[] = {"&lt;", "<", "&gt;", ">", "&amp;", "&", "&quot;", "\"", "&apos;", "'"};
    char *r = malloc(n + 1), *o = r;
    size_t i = 0;
    int e;
    while (i < n) {
        for (e = 0; e < 10 && (s[i] != '&' || strncmp(s + i, ent[e], strlen(ent[e]))); e += 2) ;
        if (e < 10) { *o++ = *ent[e + 1]; i += strlen(ent[e]); }
        else *o++ = s[i++];
    }
    *o = 0;
    return r;
}

static char *escape(const char *s)
{
    char *r = malloc(strlen(s) * 6 + 1), *o = r;
    for (; *s; s++) switch (*s) {
        case '<': o = stpcpy(o, "&lt;"); break;
        case '>': o = stpcpy(o, "&gt;"); break;
        case '&': o = stpcpy(o, "&amp;"); break;
        case '"': o = stpcpy(o, "&quot;"); break;
        case '\'': o = stpcpy(o, "&apos;"); break;
        default: *o++ = *s;
    }
    *o = 0;
    return r;
}

char *nc_slurp(const char *path)
{
    FILE *f = fopen(path, "rb");
    char *b;
    long n;
    if (!f) return 0;
    fseek(f, 0, SEEK_END);
    n = ftell(f);
    rewind(f);
    b = malloc(n + 1);
    n = (long)fread(b, 1, n, f);
    b[n] = 0;
    fclose(f);
    return b;
}

static char *attr(const char *tag, const char *end, const char *a)
{
    const char *p = tag, *q;
    size_t l = strlen(a);
    while ((p = strstr(p, a)) && p < end) {
        if (isspace((unsigned char)p[-1]) && p[l] == '=' && p[l + 1] == '"' && (q = strchr(p + l + 2, '"')))
            return unescape(p + l + 2, q - p - l - 2);
        p += l;
    }
    return strdup("");
}

static int load_vals(const char *dir, val_t **v)
{
    char *path = malloc(strlen(dir) + 12), *b, *p, *e, *c;
    int n = 0;
    sprintf(path, "%s/values.xml", dir);
    b = nc_slurp(path);
    free(path);
    *v = 0;
    for (p = b; p && (p = strstr(p, "<value")); p = e) {
        p += 6;
        if (!(e = strchr(p, '>'))) break;
        if (!isspace((unsigned char)*p)) continue;
        *v = realloc(*v, (n + 1) * sizeof **v);
        (*v)[n].name = attr(p, e, "name");
        (*v)[n].type = attr(p, e, "type");
        if (e[-1] == '/' || !(c = strstr(e, "</value>"))) (*v)[n].raw = strdup("");
        else { (*v)[n].raw = strndup(e + 1, c - e - 1); e = c; }
        n++;
    }
    free(b);
    return n;
}

static void free_vals(val_t *v, int n)
{
    while (n--) { free(v[n].name); free(v[n].type); free(v[n].raw); }
    free(v);
}

/* value `name` in the key folder `dir`: malloc'd, NULL if absent */
char *nc_dir_read(const char *dir, const char *name)
{
    char *r = 0;
    val_t *v;
    int n = load_vals(dir, &v), i;
    for (i = 0; i < n && !r; i++)
        if (!strcasecmp(v[i].name, name)) r = unescape(v[i].raw, strlen(v[i].raw));
    free_vals(v, n);
    return r;
}

/* sets value `name` in the key folder `dir` (made if missing) as a string; 0 ok, -1 not writable */
int nc_dir_write(const char *dir, const char *name, const char *value)
{
    const char *d = dir;
    char *p = malloc(strlen(dir) + 24), *t = malloc(strlen(dir) + 40), *e;
    val_t *v;
    int n, i, rc = -1;
    FILE *f;
    nc_mkdirs(d);
    n = load_vals(d, &v);
    for (i = 0; i < n && strcasecmp(v[i].name, name); i++) ;
    if (i == n) { v = realloc(v, ++n * sizeof *v); v[i].name = strdup(name); v[i].type = v[i].raw = 0; }
    free(v[i].type);
    free(v[i].raw);
    v[i].type = strdup("string");
    v[i].raw = escape(value ? value : "");
    sprintf(p, "%s/values.xml", d);
    sprintf(t, "%s/values.xml.%d", d, (int)getpid());
    if ((f = fopen(t, "w"))) {
        fputs("<values>\n", f);
        for (i = 0; i < n; i++) {
            e = escape(v[i].name);
            fprintf(f, "<value name=\"%s\"\ntype=\"%s\">%s</value>\n", e, v[i].type, v[i].raw);
            free(e);
        }
        fputs("</values>\n", f);
        rc = fclose(f) || rename(t, p) ? -1 : 0;
        if (rc) unlink(t);
    }
    free_vals(v, n);
    free(p);
    free(t);
    return rc;
}

/* value `name` of key `key` (e.g. "Software\\Norvato\\Options") in a hive: malloc'd, NULL if absent */
static char *reg_read(int hkey, const char *key, const char *name)
{
    char *d = nc_reg_dir(hkey, key), *r;
    if (!d) return 0;
    r = nc_dir_read(d, name);
    free(d);
    return r;
}

static int reg_write(int hkey, const char *key, const char *name, const char *value)
{
    char *d = nc_reg_dir(hkey, key), *p;
    const char *leaf = strrchr(key, '\\');
    int rc;
    FILE *f;
    if (!d) return -1;
    nc_mkdirs(d);
    p = malloc(strlen(d) + 24);
    sprintf(p, "%s/.name", d);
    if (access(p, F_OK) && (f = fopen(p, "w"))) { fputs(leaf ? leaf + 1 : key, f); fclose(f); }
    rc = nc_dir_write(d, name, value);
    free(d);
    free(p);
    return rc;
}

/* ---------- settings: section "" is the root Software\<Appl>, others lie below it ---------- */

static char *sect_key(const char *section, char *buf)
{
    if (!section || !*section) return strcpy(buf, root);
    snprintf(buf, 1024, "%s\\%s", root, section);
    return buf;
}

static int is_profile(const char *s)
{
    size_t l = strlen(s);
    return l >= 8 && !strcasecmp(s + l - 8, " Profile");
}

#define KEEP "Keep at HKEY_CURRENT_USER"

/* hkey 0: the hive a value lives in. A profile lives in HKCU unless its KEEP flag (HKCU, else HKLM)
 * is 0, then in HKLM; that flag itself and all other sections live in HKCU. */
static int home(const char *section, const char *key)
{
    char k[1024], *keep;
    int h = HKCU;
    if (!section || !is_profile(section) || !strcasecmp(key, KEEP)) return HKCU;
    sect_key(section, k);
    if (!(keep = reg_read(HKCU, k, KEEP)) || !*keep) { free(keep); keep = reg_read(HKLM, k, KEEP); }
    if (keep && *keep && !atoi(keep)) h = HKLM;
    free(keep);
    return h;
}

/* The section "Country Codes" that an installation writes (calling code without 00 -> country name)
 * is served, for a code the store lacks, from "Country Codes.txt" beside this library: lines
 * "code=name". malloc'd, NULL if absent. */
static char *installed_country(const char *code)
{
    Dl_info di;
    char line[256], *path, *s, *r = 0;
    size_t n = strlen(code);
    FILE *f;
    if (!n || !dladdr((void *)installed_country, &di) || !di.dli_fname) return 0;
    path = malloc(strlen(di.dli_fname) + 24);
    strcpy(path, di.dli_fname);
    s = strrchr(path, '/');
    strcpy(s ? s + 1 : path, "Country Codes.txt");
    if ((f = fopen(path, "r"))) {
        while (!r && fgets(line, sizeof line, f))
            if (!strncmp(line, code, n) && line[n] == '=') r = strndup(line + n + 1, strcspn(line + n + 1, "\r\n"));
        fclose(f);
    }
    free(path);
    return r;
}

/* hkey 0 reads the value's own hive first, then the other one */
char *nc_get_setting(const char *section, const char *key, const char *def, int hkey)
{
    char k[1024], *r;
    int h = hkey ? hkey : home(section, key);
    sect_key(section, k);
    r = reg_read(h, k, key);
    if (!r && !hkey) r = reg_read(h == (int)HKCU ? HKLM : HKCU, k, key);
    if (!r && section && !strcasecmp(section, "Country Codes")) r = installed_country(key);
    return r ? r : strdup(def ? def : "");
}

/* A profile written without a KEEP flag gets one, as Profile.ProfileExisting reads it: 0 (public)
 * when HKLM holds its CSID, else 1. */
int nc_save_setting(const char *section, const char *key, const char *value, int hkey)
{
    char k[1024], *keep, *csid;
    sect_key(section, k);
    if (!hkey && section && is_profile(section) && strcasecmp(key, KEEP)) {
        keep = nc_get_setting(section, KEEP, "", 0);
        if (!*keep) {
            csid = reg_read(HKLM, k, "CSID");
            reg_write(HKCU, k, KEEP, csid && *csid ? "0" : "1");
            free(csid);
        }
        free(keep);
    }
    return reg_write(hkey ? hkey : home(section, key), k, key, value);
}

int16_t regInit(const char *appl)
{
    snprintf(root, sizeof root, "Software\\%s", appl && *appl ? appl : "Norvato");
    return 0;
}

int getSetting(const char *section, const char *key, const char *def, int hkey)
{
    char *r = nc_get_setting(section, key, def, hkey);
    return nc_handle(r);
}

int16_t saveSetting(const char *section, const char *key, const char *value, int hkey)
{
    return (int16_t)nc_save_setting(section, key, value, hkey);
}

static int cmp_names(const void *a, const void *b) { return strcasecmp(*(char **)a, *(char **)b); }

/* the index-th subkey of the root in a hive, in its original case; "" past the end */
int getSection(int16_t index, int hkey)
{
    char *d = nc_reg_dir(hkey, root), **names = 0, *p, *r = 0;
    struct dirent *e;
    struct stat st;
    int n = 0, i;
    DIR *dir = d ? opendir(d) : 0;
    while (dir && (e = readdir(dir))) {
        if (e->d_name[0] == '.') continue;
        p = malloc(strlen(d) + strlen(e->d_name) + 8);
        sprintf(p, "%s/%s", d, e->d_name);
        if (!stat(p, &st) && S_ISDIR(st.st_mode)) {
            strcat(p, "/.name");
            r = nc_slurp(p);
            names = realloc(names, (n + 1) * sizeof *names);
            names[n++] = r && *r ? r : strdup(e->d_name);
            if (r && !*r) free(r);
        }
        free(p);
    }
    if (dir) closedir(dir);
    qsort(names, n, sizeof *names, cmp_names);
    r = strdup(index >= 0 && index < n ? names[index] : "");
    for (i = 0; i < n; i++) free(names[i]);
    free(names);
    free(d);
    return nc_handle(r);
}

/* -1 queries; 0/1 sets. The state is kept as a setting of the user. */
int xmitStartTransmitterAtLogon(int v)
{
    char *s;
    if (v == 0 || v == 1) nc_save_setting("Server Connection", "Start Transmitter At Logon", v ? "1" : "0", HKCU);
    s = nc_get_setting("Server Connection", "Start Transmitter At Logon", "0", HKCU);
    v = atoi(s);
    free(s);
    return v;
}

/* ---------- the loaded profile: call-number rules and personal blacklist ---------- */

static pthread_mutex_t plock = PTHREAD_MUTEX_INITIALIZER;
static char prof[512], country[16], area[16];
static int use_area, bl_use, bl_ok, bl_n;
static char **bl, bl_file[1024];
static time_t bl_mtime;

static int beautify(const char *in, int flags, char *out);

static void load_blacklist(void)
{
    FILE *f = fopen(bl_file, "r");
    char line[1024], num[64], *c;
    struct stat st;
    while (bl_n) free(bl[--bl_n]);
    bl_ok = f != 0;
    bl_mtime = f && !fstat(fileno(f), &st) ? st.st_mtime : 0;
    while (f && fgets(line, sizeof line, f)) {
        if (line[0] == '#') continue;
        if ((c = strpbrk(line, "\t,\r\n"))) *c = 0;
        if (!beautify(line, 4, num)) continue;     /* the header and bad lines */
        bl = realloc(bl, (bl_n + 1) * sizeof *bl);
        bl[bl_n++] = strdup(num);
    }
    if (f) fclose(f);
}

static void load_profile(const char *key, int blacklist)
{
    char *s, *forced, *use, *p;
    if (key && *key) snprintf(prof, sizeof prof, "%s", key);
    else { s = nc_get_setting("Options", "Current Profile", "Default Profile", 0); snprintf(prof, sizeof prof, "%s", s); free(s); }
    s = nc_get_setting(prof, "Country Code", "", 0);
    for (p = s; *p && !isdigit((unsigned char)*p); p++) ;
    if (*p) snprintf(country, sizeof country, "%s%s", strncmp(p, "00", 2) ? "00" : "", p);
    else country[0] = 0;
    free(s);
    s = nc_get_setting(prof, "Area Code", "", 0);
    for (p = s; *p == ' '; p++) ;
    if (strlen(p) >= 2) snprintf(area, sizeof area, "%s%s", *p == '0' ? "" : "0", p);
    else area[0] = 0;
    free(s);
    s = nc_get_setting(prof, "Use Area Code", "0", 0);
    use_area = atoi(s) && area[0];
    free(s);
    bl_use = 0;
    if (!blacklist) return;
    forced = nc_get_setting("Files", "Personal BlackList Forced FileName", "", HKLM);
    s = nc_get_setting(prof, "Personal Blacklist FileName", "", 0);
    use = nc_get_setting(prof, "Use Personal Blacklist", "", 0);
    bl_use = *forced || (*use ? atoi(use) != 0 : *s != 0);
    snprintf(bl_file, sizeof bl_file, "%s", *forced ? forced : s);
    for (p = bl_file; *p; p++) if (*p == '\\') *p = '/';
    free(forced);
    free(s);
    free(use);
    if (bl_use) load_blacklist();
}

const char *nc_profile(void)
{
    pthread_mutex_lock(&plock);
    if (!prof[0]) load_profile("", 0);
    pthread_mutex_unlock(&plock);
    return prof;
}

int16_t faxHubLoadProfile(const char *key, int loadBlackList)
{
    pthread_mutex_lock(&plock);
    load_profile(key, loadBlackList);
    pthread_mutex_unlock(&plock);
    return 0;
}

/* Digits only: "+" -> "00"; the own country code becomes the national prefix; a number without
 * a leading 0 gets the profile's area code (if used, unless flag 1); flag 2 rejects letters;
 * at least 7 digits (3 after an added area code) unless flag 4. 0 = invalid. */
static int beautify(const char *in, int flags, char *out)
{
    char d[48];
    int n = 0, need = 7, have;
    size_t l = strlen(country);
    for (; *in; in++) {
        if (isdigit((unsigned char)*in)) { if (n > 40) return 0; d[n++] = *in; }
        else if (*in == '+' && !n) d[n++] = '0', d[n++] = '0';
        else if ((flags & 2) && (isalpha((unsigned char)*in) || (unsigned char)*in >= 0x80)) return 0;
    }
    d[n] = 0;
    if (!n) return 0;
    if (l && !strncmp(d, country, l) && n > (int)l)
        have = sprintf(out, "%s%s", strcmp(country, "001") ? "0" : "1", d + l);
    else if (d[0] != '0' && !(flags & 1) && use_area) {
        sprintf(out, "%s%s", area, d);
        have = n;
        need = 3;
    } else have = sprintf(out, "%s", d);
    return (flags & 4) || have >= need;
}

int beautifyCallNumber(const char *number, int flags)
{
    char out[80];
    int ok;
    nc_profile();
    pthread_mutex_lock(&plock);
    ok = beautify(number ? number : "", flags, out);
    pthread_mutex_unlock(&plock);
    return nc_str(ok ? out : "");
}

/* 1 listed, -1 not listed (or no personal blacklist in use), 0 list in use but unreadable */
int isCallNumberInPersonalBlackList(const char *number)
{
    char num[80];
    struct stat st;
    int r = -1, i;
    nc_profile();
    pthread_mutex_lock(&plock);
    if (bl_use && (stat(bl_file, &st) ? bl_ok : st.st_mtime != bl_mtime)) load_blacklist();
    if (bl_use && !bl_ok) r = 0;
    else if (bl_use && beautify(number ? number : "", 4, num))
        for (i = 0; i < bl_n && r < 0; i++) if (!strcmp(bl[i], num)) r = 1;
    pthread_mutex_unlock(&plock);
    return r;
}

/* ---------- file associations (HKCR) ---------- */


/* HKCR: ".ext" (or a protocol such as "mailto") -> progid -> shell\<verb>\command; NULL if none */
char *nc_assoc_command(const char *file, const char *verb)
{
    const char *dot = file ? strrchr(file, '.') : 0, *ext = file ? file : "";
    char k[1024], *prog, *r = 0;
    if (dot && !strpbrk(dot, "\\/")) ext = dot;
    if (!verb || !*verb) verb = "open";
    prog = reg_read(HKCR, ext, "");
    if (prog && *prog) { snprintf(k, sizeof k, "%s\\shell\\%s\\command", prog, verb); r = reg_read(HKCR, k, ""); }
    if (!r || !*r) { free(r); snprintf(k, sizeof k, "%s\\shell\\%s\\command", ext, verb); r = reg_read(HKCR, k, ""); }
    free(prog);
    if (r && !*r) { free(r); r = 0; }
    return r;
}

/* paste: "%1", "%l" and "%L" become the file name */
int AssocGetCommand(const char *file, const char *verb, int paste)
{
    char *c = nc_assoc_command(file, verb), *o, *p, *q;
    size_t fl = file ? strlen(file) : 0;
    if (!c || !paste || !file) return nc_handle(c);
    o = p = malloc(strlen(c) * (fl + 1) + 1);
    for (q = c; *q; ) {
        if (q[0] == '%' && (q[1] == '1' || q[1] == 'l' || q[1] == 'L')) { memcpy(p, file, fl); p += fl; q += 2; }
        else *p++ = *q++;
    }
    *p = 0;
    free(c);
    return nc_handle(o);
}
