/* Stand-in for NorvatoClient.dll: file, time, number and string helpers, the line reader, proxy
 * and authorization encoding, and plain stand-ins for the printer driver and the licence check
 * (which always refuses). */
#define _GNU_SOURCE
#include <ctype.h>
#include <math.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>
#include "nc.h"

/* ---------- init, licence, driver and memory-checker stand-ins ---------- */

int16_t fax4winInit(const char *exe, const char *release, int proxyCb)
{
    (void)exe; (void)release; (void)proxyCb;
    return 0;
}

int usingMemChecker(void) { return 0; }

int16_t faxHubValidateLicense(const char *text) { (void)text; return 1; }   /* always refuses */

int16_t installDriver(const char *printer)
{
    fprintf(stderr, "NorvatoClient stand-in: no printer driver \"%s\" installed here\n", printer ? printer : "");
    return 1;
}

int16_t deinstDriver(const char *driverDll) { (void)driverDll; return 0; }

int setResolutionPrinterByDriverDllName(const char *dll, int res) { (void)dll; (void)res; return 0; }

/* ---------- files ---------- */

static int pstat(const char *p, struct stat *st)
{
    char *q = nc_path(p);
    int r = stat(q, st);
    free(q);
    return r;
}

int16_t dllFileExists(const char *p) { struct stat st; return !pstat(p, &st); }

int16_t fileIsDirectory(const char *p) { struct stat st; return !pstat(p, &st) && S_ISDIR(st.st_mode); }

int16_t dirIsWritable(const char *p)
{
    char *q = nc_path(p);
    struct stat st;
    int r = !stat(q, &st) && S_ISDIR(st.st_mode) && !access(q, W_OK);
    free(q);
    return (int16_t)r;
}

int myFileMTime(const char *p) { struct stat st; return pstat(p, &st) ? 0 : (int)st.st_mtime; }

int myFileSize(int h) { struct stat st; return pstat(nc_cstr(h), &st) ? -1 : (int)st.st_size; }

int GetLongPathNameA(const char *p) { return nc_str(p); }

int getUserProfileDirectory(void) { const char *h = getenv("HOME"); return nc_str(h ? h : "/"); }

/* a small link file (desktop entry) pointing at the target; 0 ok */
int16_t CreateLink(const char *target, const char *link, const char *desc, const char *args, const char *workdir)
{
    char *l = nc_path(link), *t = nc_path(target), *w = nc_path(workdir);
    FILE *f = fopen(l, "w");
    if (f) {
        fprintf(f, "[Desktop Entry]\nType=Application\nName=%s\nExec=\"%s\"%s%s\n", desc ? desc : "", t,
                args && *args ? " " : "", args ? args : "");
        if (*w) fprintf(f, "Path=%s\n", w);
        fclose(f);
    }
    free(l); free(t); free(w);
    return f ? 0 : -1;
}

/* ---------- line reader ---------- */

typedef struct { FILE *f; } ifs_t;

int ifstreamNew(const char *file)
{
    char *p = nc_path(file);
    FILE *f = fopen(p, "rb");
    ifs_t *s;
    free(p);
    if (!f) return 0;
    s = malloc(sizeof *s);
    s->f = f;
    return nc_handle(s);
}

static char *readline_(int h, int32_t *n, char delim)
{
    ifs_t *s = nc_ptr(h);
    char *line = 0;
    size_t cap = 0;
    ssize_t l = -1;
    if (s) l = getdelim(&line, &cap, (unsigned char)delim, s->f);
    if (n) *n = 0;
    if (l <= 0) { free(line); return 0; }
    if (n) *n = (int32_t)l;
    return line;
}

/* the next line without delimiter and CR; n = its bytes; 0 at the end */
int ifstreamGetDelimitedText(int h, int32_t *n, char delim)
{
    char *line = readline_(h, n, delim);
    size_t l;
    if (!line) return 0;
    l = strlen(line);
    if (l && line[l - 1] == delim) line[--l] = 0;
    if (l && line[l - 1] == '\r') line[--l] = 0;
    if (n) *n = (int32_t)l;
    return nc_handle(line);
}

/* the next line with its delimiter; n = its bytes; 0 at the end */
int ifstreamGetDelimitedBinary(int h, int32_t *n, char delim)
{
    char *line = readline_(h, n, delim);
    return line ? nc_handle(line) : 0;
}

int ifstreamDelete(int *h)
{
    ifs_t *s = h ? nc_ptr(*h) : 0;
    if (!s) return -1;
    fclose(s->f);
    nc_release(*h);
    *h = 0;
    return 0;
}

/* ---------- strings and numbers ---------- */

/* a copy of the first len characters (UTF-16 units, as VB counts them) */
int myStrClone(const char *s, uint16_t len)
{
    const unsigned char *p = (const unsigned char *)(s ? s : "");
    int u = 0;
    for (; *p && u < len; p++) if ((*p & 0xC0) != 0x80) u += *p >= 0xF0 ? 2 : 1;
    while ((*p & 0xC0) == 0x80) p++;
    return nc_handle(strndup(s ? s : "", (const char *)p - (s ? s : "")));
}

int mystrcmp(const char *s, int h) { return strcmp(s ? s : "", nc_cstr(h)); }

int mystrstr(const char *t, const char *p) { return t && p && strstr(t, p) != 0; }

int mystrcasestr(const char *t, const char *p) { return t && p && strcasestr(t, p) != 0; }

/* fills exactly size characters when the text is that long (no terminator counted) */
int mysnprintf(char *buf, int size, const char *fmt, int number)
{
    char tmp[256];
    int n = snprintf(tmp, sizeof tmp, fmt, number);
    if (n > (int)sizeof tmp - 1) n = sizeof tmp - 1;
    if (n > size) n = size;
    memcpy(buf, tmp, n);
    if (n < size) buf[n] = 0;
    return n;
}

int myatoi(const char *s)
{
    while (s && isspace((unsigned char)*s)) s++;
    if (!s) return 0;
    if (s[0] == '0' && (s[1] == 'x' || s[1] == 'X')) return (int)strtoul(s + 2, 0, 16);
    return (int)strtol(s, 0, 10);
}

int16_t ulMinus(long long a, long long b)
{
    long long d = a - b;
    return (int16_t)(d > 32767 ? 32767 : d < -32768 ? -32768 : d);
}

int16_t myFloor(double d)
{
    d = floor(d);
    return (int16_t)(d > 32767 ? 32767 : d < -32768 ? -32768 : d);
}

int myFormatMessage(int err)
{
    static const struct { int n; const char *t; } w[] = {
        {0, "The operation completed successfully."}, {2, "The system cannot find the file specified."},
        {3, "The system cannot find the path specified."}, {5, "Access is denied."},
        {32, "The process cannot access the file because it is being used by another process."},
        {112, "There is not enough space on the disk."}};
    char b[300];
    unsigned i;
    for (i = 0; i < sizeof w / sizeof *w && w[i].n != err; i++) ;
    snprintf(b, sizeof b, "%s (%d)", i < sizeof w / sizeof *w ? w[i].t : strerror(err), err);
    return nc_str(b);
}

int getRevision(void)
{
    static int h;
    if (!h) h = nc_str("Linux stand-in 1.0");
    return h;
}

/* ---------- time ---------- */

int myTime(void) { return (int)time(0); }

/* up to six numbers (year, month, day, hour, minute, second) with any separators; 0 if none */
static int iso_tm(const char *s, struct tm *tm)
{
    int v[6] = {0}, n = 0;
    while (s && *s && n < 6) {
        if (isdigit((unsigned char)*s)) v[n++] = (int)strtol(s, (char **)&s, 10);
        else s++;
    }
    memset(tm, 0, sizeof *tm);
    tm->tm_year = v[0] - 1900; tm->tm_mon = v[1] - 1; tm->tm_mday = v[2];
    tm->tm_hour = v[3]; tm->tm_min = v[4]; tm->tm_sec = v[5]; tm->tm_isdst = -1;
    return n >= 3;
}

int isoTime2time_t(const char *s)
{
    struct tm tm;
    return iso_tm(s, &tm) ? (int)mktime(&tm) : 0;
}

int isoTime2WindowsTime(const char *s)
{
    struct tm tm;
    char b[64];
    if (!iso_tm(s, &tm)) return nc_str(s ? s : "");
    mktime(&tm);
    strftime(b, sizeof b, "%d.%m.%Y %H:%M", &tm); /* the profiles' default date and time format, which the job list sorts by */
    return nc_str(b);
}

static int iso_weeks(int y)
{
    int p = (y + y / 4 - y / 100 + y / 400) % 7, q = (y - 1 + (y - 1) / 4 - (y - 1) / 100 + (y - 1) / 400) % 7;
    return p == 4 || q == 3 ? 53 : 52;
}

/* ISO week of t (local time); with flag, January days before week 1 give (year, 0) */
void nc_week_year(int64_t t, int flag, int *year, int *week)
{
    time_t tt = t ? (time_t)t : time(0);
    struct tm tm;
    int y, w;
    localtime_r(&tt, &tm);
    y = tm.tm_year + 1900;
    w = (tm.tm_yday - (tm.tm_wday + 6) % 7 + 10) / 7;
    if (w < 1) { if (flag) w = 0; else w = iso_weeks(--y); }
    else if (w > iso_weeks(y)) { y++; w = 1; }
    *year = y;
    *week = w;
}

int getWeekYear(int *year, int *week, int t, int flag)
{
    int y, w;
    nc_week_year(t, flag, &y, &w);
    if (year) *year = y;
    if (week) *week = w;
    return 0;
}

/* ---------- proxy, authorization ---------- */

/* the system proxy from the environment as "host:port"; 0 if none */
int getProxySetting(const char *protocol, const char *host)
{
    char n[64], *v, *p, *e;
    const char *tries[] = {protocol && *protocol ? protocol : "https", "http"};
    int i, j;
    (void)host;
    for (i = 0, v = 0; i < 2 && !v; i++)
        for (j = 0; j < 2 && !v; j++) {
            snprintf(n, sizeof n, "%s_proxy", tries[i]);
            if (j) for (p = n; *p; p++) *p = toupper((unsigned char)*p);
            v = getenv(n);
            if (v && !*v) v = 0;
        }
    if (!v) return 0;
    p = strstr(v, "://") ? strstr(v, "://") + 3 : v;
    if ((e = strchr(p, '@'))) p = e + 1;
    p = strdup(p);
    if ((e = strchr(p, '/'))) *e = 0;
    return nc_handle(p);
}

static const char b64[] = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789+/";

/* base64 of the first len bytes (len < 0: all) */
int xmitEncode(const char *s, int len)
{
    const unsigned char *p = (const unsigned char *)(s ? s : "");
    size_t n = len < 0 ? strlen((const char *)p) : (size_t)len, i;
    char *r = malloc(n / 3 * 4 + 5), *o = r;
    unsigned v;
    for (i = 0; i < n; i += 3) {
        v = p[i] << 16 | (i + 1 < n ? p[i + 1] << 8 : 0) | (i + 2 < n ? p[i + 2] : 0);
        *o++ = b64[v >> 18]; *o++ = b64[v >> 12 & 63];
        *o++ = i + 1 < n ? b64[v >> 6 & 63] : '=';
        *o++ = i + 2 < n ? b64[v & 63] : '=';
    }
    *o = 0;
    return nc_handle(r);
}

int xmitDecode(const char *s, int len)
{
    size_t n = len < 0 ? strlen(s ? s : "") : (size_t)len, i;
    char *r = malloc(n + 1), *o = r, *c;
    unsigned v = 0, bits = 0;
    for (i = 0; i < n && s[i] && s[i] != '='; i++) {
        if (!(c = strchr(b64, s[i]))) continue;
        v = v << 6 | (unsigned)(c - b64);
        if ((bits += 6) >= 8) { bits -= 8; *o++ = (char)(v >> bits); }
    }
    *o = 0;
    return nc_handle(r);
}
