/* Stand-in for NorvatoClient.dll's window-message IPC (WMCom*): window tags and message queues
 * shared by every process of the program on this machine, kept as files in one folder
 * ($XDG_RUNTIME_DIR/faxipc, else /tmp/<uid>-faxipc):
 *   t<hwnd>-<tag>   a window tag: "<value> <owner pid>"; tags are compared ignoring case
 *   w<hwnd>/pid     a window registered by WMComInit, with its owner pid
 *   w<hwnd>/m<time>-<pid>-<n>  a queued message: "<sender hwnd>\n<text>", names sort in send order
 * hwnd is 8 hex digits. Entries whose owner pid is dead are ignored and removed.
 * "Xmit.*" messages for the transmitter's window go to the worker of nc_xmit.c, not to the VB side. */
#include <ctype.h>
#include <dirent.h>
#include <errno.h>
#include <pthread.h>
#include <signal.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>
#include "nc.h"

#define XMIT_TAG "xmit-Dravotec-IPC-Tag"
typedef struct msg { struct msg *next; char *text; int from; } msg;
enum { QVB, QXMIT, QDEBUG };
static msg *head[3], *tail[3];
static char base[200];
static int self, dup_on, counter;
int nc_xmit_on;                       /* set by xmitInit */
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;

static const char *dir(void)
{
    if (!base[0]) {
        const char *r = getenv("XDG_RUNTIME_DIR");
        if (r && *r) snprintf(base, sizeof base, "%s/faxipc", r);
        else snprintf(base, sizeof base, "/tmp/%d-faxipc", (int)getuid());
        mkdir(base, 0700);
    }
    return base;
}

static int alive(int pid) { return pid > 0 && (kill(pid, 0) == 0 || errno == EPERM); }

static void tagpath(char *p, int hwnd, const char *tag)
{
    int n = sprintf(p, "%s/t%08x-", dir(), (unsigned)hwnd);
    for (; *tag && n < 480; tag++) {
        unsigned char c = tolower((unsigned char)*tag);
        n += sprintf(p + n, isalnum(c) || strchr(".=_-", c) ? "%c" : "%%%02x", c);
    }
}

static void writefile(const char *path, const char *text)   /* atomic: temp file, then rename */
{
    char tmp[600];
    FILE *f;
    snprintf(tmp, sizeof tmp, "%s/.tmp%d-%d", dir(), (int)getpid(), __sync_add_and_fetch(&counter, 1));
    if (!(f = fopen(tmp, "w"))) return;
    fputs(text, f);
    fclose(f);
    rename(tmp, path);
}

/* the value of a tag file, 0 if missing; a dead owner's file is removed */
static int tagvalue(const char *path, int *pid)
{
    int v = 0, p = 0;
    FILE *f = fopen(path, "r");
    if (!f) return 0;
    if (fscanf(f, "%d %d", &v, &p) != 2) v = 0;
    fclose(f);
    if (!alive(p)) { unlink(path); return 0; }
    if (pid) *pid = p;
    return v;
}

/* the pid owning registered window hwnd, 0 if none; a dead window's folder is removed */
static int winpid(int hwnd)
{
    char p[300];
    struct dirent *e;
    DIR *d;
    int pid = 0;
    FILE *f;
    snprintf(p, sizeof p, "%s/w%08x/pid", dir(), (unsigned)hwnd);
    if ((f = fopen(p, "r"))) { if (fscanf(f, "%d", &pid) != 1) pid = 0; fclose(f); }
    if (alive(pid)) return pid;
    p[strlen(p) - 4] = 0;
    if ((d = opendir(p))) {
        char q[600];
        while ((e = readdir(d))) if (e->d_name[0] != '.') { snprintf(q, sizeof q, "%s/%s", p, e->d_name); unlink(q); }
        closedir(d);
        rmdir(p);
    }
    return 0;
}

int WMComSetWindowTag(int hwnd, const char *tag, int value)
{
    char p[512], v[40];
    tagpath(p, hwnd, tag);
    sprintf(v, "%d %d\n", value, (int)getpid());
    writefile(p, v);
    return 1;
}

int WMComGetWindowTag(int hwnd, const char *tag)
{
    char p[512];
    tagpath(p, hwnd, tag);
    return tagvalue(p, 0);
}

int WMComRemoveWindowTag(int hwnd, const char *tag)
{
    char p[512];
    tagpath(p, hwnd, tag);
    return unlink(p) == 0;
}

/* lowest live hwnd carrying tag (tag NULL: the registered windows); *count = how many;
 * with fn set, fn(hwnd, arg) is called for each but this process's own */
static int scan(const char *tag, int *count, int (*fn)(int, const char *), const char *arg)
{
    char p[512], q[600];
    struct dirent *e;
    DIR *d;
    int low = 0, n = 0;
    unsigned h;
    if (tag) tagpath(p, 0, tag);
    if (!(d = opendir(dir()))) return 0;
    while ((e = readdir(d))) {
        if (e->d_name[0] != (tag ? 't' : 'w') || sscanf(e->d_name + 1, "%8x", &h) != 1) continue;
        if (tag && (e->d_name[9] != '-' || strcmp(e->d_name + 10, p + strlen(dir()) + 11))) continue;
        snprintf(q, sizeof q, "%s/%s", dir(), e->d_name);
        if (tag ? !tagvalue(q, 0) : !winpid((int)h)) continue;
        n++;
        if (!low || (int)h < low) low = (int)h;
        if (fn && (int)h != self) fn((int)h, arg);
    }
    closedir(d);
    if (count) *count = n;
    return low;
}

int WMComGetTaggedWindow(const char *tag) { return scan(tag, 0, 0, 0); }
int WMComGetSingleTaggedWindow(const char *tag) { int n, h = scan(tag, &n, 0, 0); return n == 1 ? h : 0; }
int WMComFaxViewHWND(void) { return scan("faxview-Dravotec-IPC-Tag", 0, 0, 0); }
int WMComTransmitterHWND(void) { return scan(XMIT_TAG, 0, 0, 0); }
int WMComFaxViewShowsOutBox(void) { return scan("ShowedNode.Key=outbox", 0, 0, 0) != 0; }
int WMComFaxViewShowsDraftsBox(void) { return scan("ShowedNode.Key=draftsbox", 0, 0, 0) != 0; }

int WMComLastTransmitterHWND(void)     /* the last transmitter window seen (VB checks it is still tagged) */
{
    static int last;
    int h = WMComTransmitterHWND();
    if (h) last = h;
    return last;
}

int WMComInit(int hwnd, const char *tag, int timeout)
{
    char p[300], v[20];
    (void)timeout;
    self = hwnd;
    winpid(hwnd);   /* X reuses the ids of ended clients: a dead owner's queue is not inherited */
    snprintf(p, sizeof p, "%s/w%08x", dir(), (unsigned)hwnd);
    mkdir(p, 0700);
    strcat(p, "/pid");
    sprintf(v, "%d\n", (int)getpid());
    writefile(p, v);
    WMComSetWindowTag(hwnd, tag, 42);
    return 1;
}

/* queues text for window hwnd at once, so nothing waits in a sender queue */
static int deliver(int hwnd, const char *text)
{
    char p[300], *s;
    struct timespec t;
    if (!winpid(hwnd)) return -1;
    clock_gettime(CLOCK_MONOTONIC, &t);
    snprintf(p, sizeof p, "%s/w%08x/m%016llx-%08x-%08x", dir(), (unsigned)hwnd,
             (unsigned long long)t.tv_sec * 1000000000ULL + t.tv_nsec, (unsigned)getpid(),
             (unsigned)__sync_add_and_fetch(&counter, 1));
    s = malloc(strlen(text) + 16);
    sprintf(s, "%d\n%s", self, text);
    writefile(p, s);
    free(s);
    return 0;
}

/* hwnd 0: to every registered window but this process's own */
int WMComSendMessageHWND(const char *text, int hwnd)
{
    if (hwnd) return deliver(hwnd, text);
    scan(0, 0, deliver, text);
    return 0;
}

/* to every window but this process's own that carries tag; -1 if there is none */
int WMComSendMessageTag(const char *text, const char *tag)
{
    int n = 0, h = scan(tag, &n, deliver, text);
    return h && (n > 1 || h != self) ? 0 : -1;
}

int WMComSenderQueueDepth(void) { return 0; }

static void push(int q, char *text, int from)
{
    msg *m = malloc(sizeof *m);
    m->next = 0; m->text = text; m->from = from;
    if (tail[q]) tail[q]->next = m; else head[q] = m;
    tail[q] = m;
}

static char *pop(int q, int *from)
{
    msg *m = head[q];
    char *t;
    if (!m) return 0;
    if (!(head[q] = m->next)) tail[q] = 0;
    t = m->text; *from = m->from;
    free(m);
    return t;
}

/* moves this window's spooled messages, in order, into the in-memory queues; call under lock */
static void pump(void)
{
    char p[300], q[600];
    struct dirent **list;
    int i, n, from;
    if (!self) return;
    snprintf(p, sizeof p, "%s/w%08x", dir(), (unsigned)self);
    if ((n = scandir(p, &list, 0, alphasort)) < 0) return;
    for (i = 0; i < n; i++) {
        FILE *f;
        if (list[i]->d_name[0] == 'm') {
            snprintf(q, sizeof q, "%s/%s", p, list[i]->d_name);
            if ((f = fopen(q, "r"))) {
                long len;
                char *s;
                fseek(f, 0, SEEK_END); len = ftell(f); rewind(f);
                s = calloc(1, len + 1);
                if (fscanf(f, "%d", &from) != 1) from = 0;
                fgetc(f);
                len = fread(s, 1, len, f);
                fclose(f);
                unlink(q);
                if (dup_on) push(QDEBUG, strdup(s), from);
                push(strncasecmp(s, "Xmit.", 5) == 0 && (nc_xmit_on || WMComGetWindowTag(self, XMIT_TAG)) ? QXMIT : QVB, s, from);
            }
        }
        free(list[i]);
    }
    free(list);
}

static int take(int q, int *text, int *sender)
{
    int from = 0;
    char *s;
    pthread_mutex_lock(&lock);
    if (q != QDEBUG) pump();
    s = pop(q, &from);
    pthread_mutex_unlock(&lock);
    *text = s ? nc_handle(s) : 0;
    *sender = s ? from : 0;
    return s ? 0 : 1;
}

int WMComGetUnhandledMessage(int *text, int *sender) { return take(QVB, text, sender); }
int WMComGetDebugMessageDuplicate(int *text, int *sender) { return take(QDEBUG, text, sender); }
int WMComDuplicateMessages(int on) { return dup_on = on != 0; }

/* for nc_xmit.c: the next "Xmit.*" message for this process's window (malloc'd), NULL if none */
char *nc_ipc_next_xmit(int *from)
{
    char *s;
    pthread_mutex_lock(&lock);
    pump();
    s = pop(QXMIT, from);
    pthread_mutex_unlock(&lock);
    return s;
}

int WMComTerminateThreads(void) { return 0; }   /* sends are synchronous: no threads to stop */

/* drops this process's window, its queue and its tags */
int WMComDestruct(void)
{
    struct dirent *e;
    char q[600];
    DIR *d;
    int pid;
    if (self) {
        snprintf(q, sizeof q, "%s/w%08x/pid", dir(), (unsigned)self);
        unlink(q);
        winpid(self);
    }
    if ((d = opendir(dir()))) {
        while ((e = readdir(d)))
            if (e->d_name[0] == 't') {
                snprintf(q, sizeof q, "%s/%s", dir(), e->d_name);
                if (tagvalue(q, &pid) && pid == getpid()) unlink(q);
            }
        closedir(d);
    }
    self = 0;
    return 0;
}
