/* Stand-in for NorvatoClient.dll: the job store (create, list, release, cancel and delete fax
 * jobs, the archive's date tree, report export and the command line of the send window).
 * The fax server is not rebuilt: jobs are files under the profile's "Archive Dir Prefix" folder,
 * <prefix>/Drafts, <prefix>/Outbox and, once completed, <prefix>/<year>/<week>/<day of year>:
 *   job-<id>.rfj  the job, "key=value" lines
 *   job-<id>.tif  its fax image
 *   job-<id>.lst  its recipients, "number<TAB>comment" lines (the job's distribution file)
 *   job-<id>.rep  its report, one line per recipient with the TAB-separated fields
 *                 number, comment, date (YYYY-MM-DD), time (hh:mm:ss), seconds, status code
 *                 ("" while pending, OK, CANCELLED, PBLACKLIST ...), remote CSID, fax id */
#define _GNU_SOURCE
#include <ctype.h>
#include <glob.h>
#include <stdarg.h>
#include <stddef.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>
#include <zlib.h>
#include "nc.h"

typedef struct {
    int cJobId; int16_t State; int cTimeScheduled, cTimePosted, cTimeCompleted, TimeLastValidated,
    CountTotal, CountSucceeded, CountFailed, CountCancelled, CountKilled; int16_t Priority, PageCount;
    int cDistributionFileName, cStatusString, cRecipient, cCsid, cError, cTiffFileName, TiffFileSize,
    cComment, cReportFileName, cBillingCode, WeekNumber, Year, canUpdateReport, cXmitHost,
    UseBlackList, UsePersonalBlackList, DayNumber, cExtJobId;
} Job;
typedef struct {
    int16_t OnHold; int cSuperJobId, TimeScheduled; int16_t Priority, UseBlackList;
    int cRecipient, cDistributionFileName, cTiffFileName, cComment, cBillingCode, UsePersonalBlackList, d2, d3;
} JobParameter;
_Static_assert(sizeof(Job) == 120 && sizeof(JobParameter) == 48, "VB layouts");

typedef int (*jobcb)(Job *);
typedef void (*weekcb)(int16_t, int16_t, int16_t, int16_t);
typedef int16_t (*errcb)(int16_t, int);

int myTiffQuickInfo(const char *file, int *pages, int *hi, int *unused, int silent);  /* nc_tiff.c */
int isCallNumberInPersonalBlackList(const char *number);                           /* nc_settings.c */

typedef struct {
    char dir[1024], id[128]; int step, state, prio, pages, bl, pbl, rev, total, ok, failed, cancelled, killed;
    long sched, posted, done;
    char status[64], comment[1024], billing[256], superid[256], csid[128], recipient[512], error[512];
} J;

#define FI(k, m) { k, offsetof(J, m), 0 }
#define FL(k, m) { k, offsetof(J, m), 1 }
#define FS(k, m) { k, offsetof(J, m), sizeof(((J *)0)->m) }
static const struct { const char *k; size_t off, size; } F[] = {
    FI("state", state), FI("priority", prio), FI("pages", pages), FI("blacklist", bl), FI("pblacklist", pbl),
    FI("revision", rev), FI("total", total), FI("ok", ok), FI("failed", failed), FI("cancelled", cancelled),
    FI("killed", killed), FL("scheduled", sched), FL("posted", posted), FL("completed", done),
    FS("status", status), FS("comment", comment), FS("billingcode", billing), FS("superjobid", superid),
    FS("csid", csid), FS("recipient", recipient), FS("error", error) };

static void report(errcb e, const char *fmt, ...)
{
    char m[1400]; va_list a; int h;
    if (!e) return;
    va_start(a, fmt); vsnprintf(m, sizeof m, fmt, a); va_end(a);
    h = nc_str(m); e(30, h); nc_release(h);
}

/* the archive's year, week and day of year of t (0 = now): January days before ISO week 1 are
 * week 0 and December days in the next year's week 1 are week 53, so a day stays in its year */
static void wyd(time_t t, int *y, int *w, int *d)
{
    struct tm tm;
    if (!t) t = time(0);
    localtime_r(&t, &tm);
    nc_week_year(t, 1, y, w);
    if (*y > tm.tm_year + 1900) { *y = tm.tm_year + 1900; *w = 53; }
    *d = tm.tm_yday;
}

/* the folder of a step: 1 drafts, 2 outbox, 3 the archive day of time t */
static void boxdir(char *dir, int step, time_t t)
{
    char *v = nc_get_setting(nc_profile(), "Archive Dir Prefix", "", 0), *r = nc_path(v);
    int y, w, d;
    if (!*r) { free(r); r = malloc(1100); snprintf(r, 1100, "%s/FenreNo/Archive", getenv("HOME")); }
    if (step == 1) snprintf(dir, 1024, "%s/Drafts", r);
    else if (step == 2) snprintf(dir, 1024, "%s/Outbox", r);
    else if (step == 3) { wyd(t, &y, &w, &d); snprintf(dir, 1024, "%s/%04d/%02d/%03d", r, y, w, d); }
    else snprintf(dir, 1024, "%s", r);
    free(v); free(r);
}

static char *fpath(char *p, J *j, const char *ext) { snprintf(p, 1200, "%s/job-%s.%s", j->dir, j->id, ext); return p; }
/* a path handed to VB, with the '\\' separators that the VB code splits on */
static int winpath(char *p) { char *c; for (c = p; *c; c++) if (*c == '/') *c = '\\'; return nc_str(p); }

static int load(J *j)
{
    char p[1200], l[2048], *v; FILE *f = fopen(fpath(p, j, "rfj"), "r"); size_t i;
    if (!f) return 0;
    while (fgets(l, sizeof l, f)) {
        l[strcspn(l, "\r\n")] = 0;
        if (!(v = strchr(l, '='))) continue;
        *v++ = 0;
        for (i = 0; i < sizeof F / sizeof *F; i++) if (!strcmp(l, F[i].k)) {
            char *m = (char *)j + F[i].off;
            if (F[i].size > 1) snprintf(m, F[i].size, "%s", v);
            else if (F[i].size) *(long *)m = atol(v);
            else *(int *)m = atoi(v);
        }
    }
    fclose(f);
    return 1;
}

static void save(J *j)
{
    char p[1200], *s; FILE *f = fopen(fpath(p, j, "rfj"), "w"); size_t i;
    if (!f) return;
    j->rev++;
    for (i = 0; i < sizeof F / sizeof *F; i++) {
        char *m = (char *)j + F[i].off;
        if (F[i].size > 1) { for (s = m; *s; s++) if (*s == '\r' || *s == '\n') *s = ' '; fprintf(f, "%s=%s\n", F[i].k, m); }
        else if (F[i].size) fprintf(f, "%s=%ld\n", F[i].k, *(long *)m);
        else fprintf(f, "%s=%d\n", F[i].k, *(int *)m);
    }
    fclose(f);
}

/* finds a job in a step (0: any), fills j, returns its step or 0 */
static int find(const char *id, int step, J *j)
{
    glob_t g; int s;
    memset(j, 0, sizeof *j);
    if (!id || !*id || strpbrk(id, "/*?[") || strlen(id) >= sizeof j->id) return 0;
    snprintf(j->id, sizeof j->id, "%s", id);
    for (s = step ? step : 1; s <= (step ? step : 3); s++) {
        boxdir(j->dir, s == 3 ? 0 : s, 0);
        if (s == 3) {
            char p[1200];
            snprintf(p, sizeof p, "%s/[0-9]*/[0-9]*/[0-9]*/job-%s.rfj", j->dir, id);
            if (glob(p, 0, 0, &g)) continue;
            *strrchr(g.gl_pathv[0], '/') = 0;
            snprintf(j->dir, sizeof j->dir, "%s", g.gl_pathv[0]);
            globfree(&g);
        }
        if (load(j)) return j->step = s;
    }
    return 0;
}

static const char *ext[] = { "rfj", "tif", "lst", "rep" };

static void prune(J *j)  /* drops emptied archive day, week and year folders */
{
    char d[1024]; int i;
    snprintf(d, sizeof d, "%s", j->dir);
    for (i = 0; j->step == 3 && i < 3 && !rmdir(d); i++) *strrchr(d, '/') = 0;
}

static void move(J *j, int step, time_t t)
{
    char a[1200], b[1200], d[1024]; int i;
    boxdir(d, step, t); nc_mkdirs(d);
    for (i = 0; i < 4; i++) { fpath(a, j, ext[i]); snprintf(b, sizeof b, "%s/job-%s.%s", d, j->id, ext[i]); rename(a, b); }
    prune(j);
    snprintf(j->dir, sizeof j->dir, "%s", d); j->step = step;
}

/* rewrites the report, recounting; mode 1 cancels pending recipients, mode 2 applies the
 * personal blacklist; returns the number of blacklisted recipients */
static int rep_pass(J *j, int mode)
{
    char p[1200], q[1210], l[4096], date[16], tm_[16]; FILE *f, *o; int n, r, blocked = 0;
    time_t now = time(0);
    strftime(date, sizeof date, "%Y-%m-%d", localtime(&now)); strftime(tm_, sizeof tm_, "%H:%M:%S", localtime(&now));
    snprintf(q, sizeof q, "%s.new", fpath(p, j, "rep"));
    if (!(f = fopen(p, "r"))) return 0;
    if (!(o = fopen(q, "w"))) { fclose(f); return 0; }
    j->total = j->ok = j->failed = j->cancelled = j->killed = 0; *j->status = 0;
    while (fgets(l, sizeof l, f)) {
        char *v[8], *s = l;
        l[strcspn(l, "\r\n")] = 0;
        for (n = 0; n < 8; n++) v[n] = s ? strsep(&s, "\t") : "";
        if (mode == 2 && (!*v[5] || !strcmp(v[5], "PBLACKLIST")))
            v[5] = (r = isCallNumberInPersonalBlackList(v[0])) == 0 || r == 1 ? "PBLACKLIST" : "";
        if (mode == 1 && !*v[5]) { v[5] = "CANCELLED"; v[2] = date; v[3] = tm_; }
        j->total++;
        if (!strcmp(v[5], "OK")) j->ok++;
        else if (!strcmp(v[5], "CANCELLED")) j->cancelled++;
        else if (strstr(v[5], "BLACKLIST")) j->killed++, blocked++;
        else if (*v[5]) j->failed++;
        if (*v[5] && strcmp(v[5], "OK") && !*j->status) snprintf(j->status, sizeof j->status, "%s", v[5]);
        fprintf(o, "%s\t%s\t%s\t%s\t%s\t%s\t%s\t%s\n", v[0], v[1], v[2], v[3], v[4], v[5], v[6], v[7]);
    }
    fclose(f); fclose(o); rename(q, p);
    if (!*j->status && j->ok) strcpy(j->status, "OK");
    return blocked;
}

static void archive(J *j)
{
    rep_pass(j, 1);
    j->done = time(0); j->state = 50;
    move(j, 3, j->done);
    save(j);
}

static int iso(long t)
{
    char s[32]; time_t u = t;
    strftime(s, sizeof s, "%Y-%m-%d-%H.%M.%S", localtime(&u));
    return nc_str(s);
}

/* hands a job to a VB callback as a Job structure, then frees its strings */
static int emit(J *j, jobcb cb)
{
    Job b; char p[1200]; struct stat st; int r, i, *h[] = { &b.cJobId, &b.cTimeScheduled, &b.cTimePosted,
        &b.cTimeCompleted, &b.cDistributionFileName, &b.cStatusString, &b.cRecipient, &b.cCsid, &b.cError,
        &b.cTiffFileName, &b.cComment, &b.cReportFileName, &b.cBillingCode, &b.cExtJobId };
    time_t t = j->done ? j->done : j->posted;
    if (!cb) return 0;
    memset(&b, 0, sizeof b);
    b.cJobId = nc_str(j->id); b.State = j->state;
    b.cTimeScheduled = iso(j->sched); b.cTimePosted = iso(j->posted); b.cTimeCompleted = j->done ? iso(j->done) : 0;
    b.TimeLastValidated = j->rev;
    b.CountTotal = j->total; b.CountSucceeded = j->ok; b.CountFailed = j->failed;
    b.CountCancelled = j->cancelled; b.CountKilled = j->killed;
    b.Priority = j->prio; b.PageCount = j->pages;
    b.cDistributionFileName = winpath(fpath(p, j, "lst"));
    b.cStatusString = j->state == 50 && *j->status ? nc_str(j->status) : 0;
    b.cRecipient = *j->recipient ? nc_str(j->recipient) : 0;
    b.cCsid = nc_str(j->csid);
    b.cError = *j->error ? nc_str(j->error) : 0;
    b.TiffFileSize = stat(fpath(p, j, "tif"), &st) ? 0 : (int)st.st_size;
    b.cTiffFileName = winpath(p);
    b.cComment = *j->comment ? nc_str(j->comment) : 0;
    b.cReportFileName = winpath(fpath(p, j, "rep"));
    b.cBillingCode = *j->billing ? nc_str(j->billing) : 0;
    wyd(t, &b.Year, &b.WeekNumber, &b.DayNumber);
    b.canUpdateReport = j->step == 2;
    b.UseBlackList = j->bl; b.UsePersonalBlackList = j->pbl;
    b.cExtJobId = nc_str(*j->superid ? j->superid : j->id);
    r = cb(&b);
    for (i = 0; i < (int)(sizeof h / sizeof *h); i++) nc_release(*h[i]);
    return r;
}

int fax4winReadSecondsServerAhead(void) { return 0; }

int fax4winCreateJob(JobParameter *p, jobcb cb, weekcb wcb, errcb e)
{
    static int seq;
    J j; char a[1200], b[1200], l[4096], *src = nc_path(nc_cstr(p->cTiffFileName)),
        *dist = nc_path(nc_cstr(p->cDistributionFileName)), *c, *k = 0;
    time_t now = time(0); struct tm tm = *localtime(&now);
    FILE *in, *out, *fl, *fr; gzFile g = 0; size_t n; int hi, un, i, ok = 0;
    memset(&j, 0, sizeof j);
    snprintf(j.id, sizeof j.id, "%04d%02d%02d-%02d%02d%02d-%d-%d", tm.tm_year + 1900, tm.tm_mon + 1,
             tm.tm_mday, tm.tm_hour, tm.tm_min, tm.tm_sec, (int)getpid(), ++seq);
    boxdir(j.dir, 1, 0); nc_mkdirs(j.dir); j.step = 1;
    if (!(in = fopen(src, "rb"))) report(e, "The fax image %s cannot be read.", src);
    else if (*dist && !(g = gzopen(dist, "rb"))) report(e, "The recipient list %s cannot be read.", dist);
    else if (!(out = fopen(fpath(a, &j, "tif"), "wb"))) report(e, "The job cannot be stored in %s.", j.dir);
    else {
        while ((n = fread(l, 1, sizeof l, in)) > 0) fwrite(l, 1, n, out);
        fclose(out);
        myTiffQuickInfo(a, &j.pages, &hi, &un, 1);
        fl = fopen(fpath(a, &j, "lst"), "w"); fr = fopen(fpath(b, &j, "rep"), "w");
        snprintf(l, sizeof l, "%s", nc_cstr(p->cRecipient));   /* "number,comment" */
        if ((c = strchr(l, ','))) *c = '\t';
        for (i = 0; fl && fr && (*l || (g && gzgets(g, l, sizeof l))); *l = 0) {
            l[strcspn(l, "\r\n")] = 0;
            if (!*l) continue;
            c = l + strcspn(l, "\t");
            if (*c) *c++ = 0;
            if ((k = strchr(c, '\t'))) {        /* "number<TAB>super job id<TAB>comment" */
                *k = 0;
                if (*c) snprintf(j.superid, sizeof j.superid, "%s", c);
                c = k + 1;
            }
            c += strspn(c, "\t ");
            fprintf(fl, "%s\t%s\n", l, c);
            fprintf(fr, "%s\t%s\t\t\t\t\t\t%s-%d\n", l, c, j.id, ++i);
            if (i == 1) snprintf(j.recipient, sizeof j.recipient, "%.250s,%.250s", l, c);
        }
        if (i != 1) *j.recipient = 0;
        ok = fl && fr;
        if (fl) fclose(fl);
        if (fr) fclose(fr);
        if (!ok) report(e, "The job cannot be stored in %s.", j.dir);
    }
    if (in) fclose(in);
    if (g) gzclose(g);
    free(src); free(dist);
    if (!ok) { for (i = 0; i < 4; i++) unlink(fpath(a, &j, ext[i])); return 0; }
    j.state = 10; j.posted = now; j.sched = p->TimeScheduled;
    if (!j.sched) j.sched = now;
    else if (j.sched == -1) { tm.tm_hour = 22; tm.tm_min = tm.tm_sec = 0; j.sched = mktime(&tm); if (j.sched < now) j.sched = now; }
    j.prio = p->Priority; j.bl = p->UseBlackList; j.pbl = p->UsePersonalBlackList;
    snprintf(j.comment, sizeof j.comment, "%s", nc_cstr(p->cComment));
    snprintf(j.billing, sizeof j.billing, "%s", nc_cstr(p->cBillingCode));
    if (p->cSuperJobId) snprintf(j.superid, sizeof j.superid, "%s", nc_cstr(p->cSuperJobId));
    snprintf(j.csid, sizeof j.csid, "%s", (k = nc_get_setting(nc_profile(), "CSID", "", 0)));
    free(k);
    rep_pass(&j, 0);
    save(&j);
    emit(&j, cb);
    return nc_str(j.id);
}

int16_t fax4WinGetJob(const char *id, int step, jobcb cb, int timeLastValidated, weekcb wcb)
{
    J j;
    if (!find(id, step, &j)) return 0;
    emit(&j, cb);
    return 1;
}

/* 1 when the folder was listed to its end, 0 when the yield callback stopped it */
int16_t fax4WinGetJobs(int step, jobcb cb, int (*yield)(int), int arg, int year, int week, int day)
{
    J j; glob_t g; char d[1024], p[1200]; size_t i; int r = 1;
    boxdir(d, step == 3 ? 0 : step, 0);
    if (step == 3 && day) snprintf(p, sizeof p, "%s/%04d/%02d/%03d/job-*.rfj", d, year, week, day);
    else if (step == 3) snprintf(p, sizeof p, "%s/%04d/%02d/[0-9]*/job-*.rfj", d, year, week);
    else snprintf(p, sizeof p, "%s/job-*.rfj", d);
    if (glob(p, 0, 0, &g)) return 1;
    for (i = 0; i < g.gl_pathc && r; i++) {
        char *s = strrchr(g.gl_pathv[i], '/');
        if (yield && !yield(arg)) { r = 0; break; }
        memset(&j, 0, sizeof j);
        *s = 0; snprintf(j.dir, sizeof j.dir, "%s", g.gl_pathv[i]);
        snprintf(j.id, sizeof j.id, "%.*s", (int)strlen(s + 5) - 4, s + 5);
        j.step = step;
        if (load(&j)) emit(&j, cb);
    }
    globfree(&g);
    return r;
}

/* the date tree: cb(year, week, day of year, expand) for each archive day folder (year 0, week -1: all) */
static int16_t tree(weekcb cb, int year, int week, int expand)
{
    glob_t g; char d[1024], p[1200], ys[12] = "[0-9]*", ws[12] = "[0-9]*"; size_t i; int y, w, cy, cw, dd;
    boxdir(d, 0, 0);
    if (year) snprintf(ys, sizeof ys, "%04d", year);
    if (week >= 0) snprintf(ws, sizeof ws, "%02d", week);
    snprintf(p, sizeof p, "%s/%s/%s/[0-9][0-9][0-9]", d, ys, ws);
    if (glob(p, GLOB_ONLYDIR, 0, &g)) return 0;
    wyd(0, &cy, &cw, &dd);
    for (i = 0; i < g.gl_pathc; i++)
        if (sscanf(g.gl_pathv[i] + strlen(d), "/%d/%d/%d", &y, &w, &dd) == 3)
            cb(y, w, dd, expand && y == cy && w == cw);
    globfree(&g);
    return 1;
}
int16_t fax4WinGetYears(weekcb cb) { return tree(cb, 0, -1, 0); }
int16_t fax4WinGetWeeksInYear(weekcb cb, int year, int expand) { return year ? tree(cb, year, -1, expand) : 0; }
int16_t fax4WinGetDaysInWeek(weekcb cb, int year, int week, int expand) { return year ? tree(cb, year, week, expand) : 0; }

int fax4WinReleaseJob(const char *id, jobcb cb, errcb e)
{
    J j;
    if (!find(id, 2, &j)) {
        if (!find(id, 1, &j)) { report(e, "The draft %s does not exist.", id); return -1; }
        if (j.pbl && rep_pass(&j, 2) == j.total && j.total) { save(&j); return -2; }
        move(&j, 2, 0); j.state = 15; save(&j);
    }
    emit(&j, cb);
    return 0;
}

/* drafts and released jobs (which no server holds yet) are archived as cancelled at once;
 * jobs at the server become 2bCancelled */
int16_t fax4WinSet2bCancelled(const char *id, jobcb cb, errcb e)
{
    J j;
    if (!find(id, 0, &j)) { report(e, "The job %s does not exist.", id); return 0; }
    if (j.state == 10 || j.state == 15) archive(&j);
    else if (j.state > 15 && j.state < 38) { j.state = 38; save(&j); }
    emit(&j, cb);
    return j.state;
}

int16_t fax4WinDeleteJob(const char *id, errcb e)
{
    J j; char p[1200]; int i, s = find(id, 0, &j);
    if (!s) { report(e, "The job %s does not exist.", id); return -1; }
    if (s == 2 && j.state >= 0) { report(e, "The job %s is being sent and cannot be deleted.", id); return -2; }
    for (i = 0; i < 4; i++) unlink(fpath(p, &j, ext[i]));
    prune(&j);
    return 0;
}

/* appends a job's report file as rows of CSV (dest "*.csv": "a","b") or TAB-separated text */
int16_t convertFile(const char *dest, const char *source, const char *bill, int append, const char *jobId)
{
    static const char *head[] = { "Fax number", "Comment", "Date", "Time", "Duration", "Status", "CSID", "Billing code", "Fax Id", "Job Id" };
    char *d = nc_path(dest), *s = nc_path(source), l[4096]; size_t n = strlen(d); int i;
    int csv = n >= 4 && !strcmp(d + n - 4, ".csv"), billing = bill && *bill;
    const char *q = csv ? "\"" : "", *sep = csv ? "\",\"" : "\t";
    FILE *in = fopen(s, "r"), *o = in ? fopen(d, append ? "a" : "w") : 0;
    free(d); free(s);
    if (!o) { if (in) fclose(in); return -1; }
    while (billing && *bill == ' ') bill++;
    if (!append)
        for (i = 0; i < 10; i++) if (i != 7 || billing) fprintf(o, "%s%s%s", i ? sep : q, head[i], i == 9 ? q : "");
    if (!append) fputs("\r\n", o);
    while (fgets(l, sizeof l, in)) {
        char *v[8], *t = l;
        l[strcspn(l, "\r\n")] = 0;
        for (i = 0; i < 8; i++) v[i] = t ? strsep(&t, "\t") : "";
        for (i = 0; i < 7; i++) fprintf(o, "%s%s", i ? sep : q, v[i]);
        if (billing) fprintf(o, "%s%s", sep, bill);
        fprintf(o, "%s%s%s%s%s\r\n", sep, v[7], sep, jobId ? jobId : "", q);
    }
    fclose(in); fclose(o);
    return 0;
}

/* the send window's command line: words split at blanks, "..." quotes ("" inside is a quote);
 * NAME=value and [/|-]NAME set options, "donotdelete" is DELETETIFFFILE=NO, any other word is
 * the TIFF file; NEXTJOB ends a job. FinishJob(1) (modal) for each job but the last, FinishJob(2) */
static int opt(int (*set)(int, int, int *), errcb e, const char *name, const char *value)
{
    int n = nc_str(name), v = nc_str(value), err = 0, r = set(n, v, &err);
    if (err) { if (e) e(30, err); nc_release(err); }
    nc_release(n); nc_release(v);
    return r != 0 || err;
}

int16_t fax4WinProcessCommandline(const char *line, int (*set)(int, int, int *), int (*finish)(int16_t), errcb e)
{
    static const char names[] = " SERIENFAX NEXTJOB TIFFFILE DELETETIFFFILE SUPERJOBID RECIPIENT RECIPIENTLIST RESOLUTION"
        " EXECUTIONTIME JOBCOMMENT EXPRESS ONHOLD PROFILE BILLINGCODE BLACKLIST PBLACKLIST ATTACH DELETETHISFILE QUIET QUICKFAX ";
    char *buf = malloc(strlen(line) + 1), *o = buf, *t, key[64];
    const char *s = line; int open = 0, rc = 0, q; size_t k;
    while (*s) {
        while (isspace((unsigned char)*s)) s++;
        if (!*s) break;
        for (t = o, q = 0; *s && (q || !isspace((unsigned char)*s)); )
            if (*s != '"') *o++ = *s++;
            else if (q && s[1] == '"') { *o++ = '"'; s += 2; }
            else { q = !q; s++; }
        *o++ = 0;
        const char *n = t + (*t == '/' || *t == '-'), *v = "";
        for (k = 0; isalpha((unsigned char)n[k]) && k < sizeof key - 3; k++) key[k + 1] = toupper((unsigned char)n[k]);
        key[0] = ' '; key[k + 1] = ' '; key[k + 2] = 0;
        if (k && n[k] == '=') v = n + k + 1;
        else if (k && !n[k] && !strcmp(key, " DONOTDELETE ")) { strcpy(key, " DELETETIFFFILE "); v = "NO"; }
        else if (!k || n[k] || (n == t && !strstr(names, key))) { strcpy(key, " TIFFFILE "); v = t; }
        key[strlen(key) - 1] = 0;
        if (!strcmp(key, " NEXTJOB") && open) { finish(1); open = 0; }
        rc |= opt(set, e, key + 1, v);
        open = strcmp(key, " NEXTJOB") != 0;
    }
    if (open) finish(2);
    free(buf);
    return rc ? -1 : 0;
}
