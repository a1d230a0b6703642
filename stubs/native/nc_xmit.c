/* Stand-in for NorvatoClient.dll's transmitter layer (xmit*): a worker thread in the transmitter
 * process consumes the "Xmit.*" messages sent to its IPC window (nc_ipc.c), answers over IPC and
 * leaves feedback lines for xmitGetFeedback, which the transmitter's Feedback timer turns into
 * its transmit / report / cancel lists, status bar and tray.
 * The fax server is NOT rebuilt: this part is a plain stand-in for it. There is no server, so a
 * connection check fails after its timeout ("CONNECTION=NONE", "Fax4Win.XmitConnection=NONE"),
 * a transmitted job gets no answer (it stays released in the outbox, listed by the transmitter),
 * no progress or balloon line ever comes from a server. The library's own way to the server is
 * real: with a proxy set ("Server Connection\Use Proxy" 1 the system's, 2 "Proxy:Port"), a check
 * asks it (through libcurl) for a tunnel to the server; a 407 answer gives a PROXYAUTH line, and
 * the credentials that come back through xmitSetProxyAuthString (or the stored "Proxy
 * Authorization") go with the next request. */
#define _GNU_SOURCE
#include <pthread.h>
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <time.h>
#include <unistd.h>
#include <curl/curl.h>
#include "nc.h"

#define CHECK_TIMEOUT 10          /* seconds a connection check waits for the server */
#define SERVER "faxserver.example:443" /* the fax server's address (no server answers there) */
#define HKCU ((int)0x80000001u)
extern int nc_xmit_on;            /* nc_ipc.c */
char *nc_ipc_next_xmit(int *from);
int WMComSendMessageHWND(const char *text, int hwnd);
short fax4WinGetJobs(int step, int (*cb)(void *job), int (*yield)(int), int arg, int y, int w, int d); /* nc_jobs.c */
int getProxySetting(const char *protocol, const char *host);   /* nc_base.c */
int xmitDecode(const char *s, int len);

typedef struct line { struct line *next; char *text; } line;
static line *head, *tail;
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static pthread_t worker;
static int running, paused, reload;
static time_t check_start;
static char *proxy_auth;                    /* "user:pw" from xmitSetProxyAuthString; NULL: none given */
static int ask, asking;                     /* a check is to ask the proxy; a PROXYAUTH line waits for its answer */
static long scheme = CURLAUTH_BASIC;        /* the proxy's scheme: from its last 407, or the stored one's */
static char realm[256];

static void feed(const char *fmt, ...)
{
    line *l = malloc(sizeof *l);
    va_list a;
    va_start(a, fmt);
    if (vasprintf(&l->text, fmt, a) < 0) l->text = strdup("");
    va_end(a);
    l->next = 0;
    pthread_mutex_lock(&lock);
    if (tail) tail->next = l; else head = l;
    tail = l;
    pthread_mutex_unlock(&lock);
}

static void start_check(void)
{
    pthread_mutex_lock(&lock);
    int start = !check_start;
    if (start) check_start = time(0), ask = 1;
    pthread_mutex_unlock(&lock);
    if (start) feed("CONNECTION=TESTING");
}

static void reply_pause(int to)
{
    if (to) WMComSendMessageHWND(paused ? "FaxView.Info.PauseWorker=True" : "FaxView.Info.PauseWorker=False", to);
}

static void handle(const char *m, int from)
{
    const char *c = m + 5;                      /* after "Xmit." */
    if (!strncasecmp(c, "Transmit(", 9)) feed("TRANSMIT%s", c + 8);
    else if (!strncasecmp(c, "Cancel(", 7)) feed("CANCEL%s", c + 6);
    else if (!strncasecmp(c, "Report(", 7)) feed("REPORT%s", c + 6);
    else if (!strncasecmp(c, "Balloon(", 8)) feed("BALLOON%s", c + 7);
    else if (!strcasecmp(c, "Reload")) reload = 1;
    else if (!strcasecmp(c, "ForcedConnectCheck")) start_check();
    else if (!strcasecmp(c, "Ping")) { if (from) { char r[64]; snprintf(r, sizeof r, "RE:%s", m); WMComSendMessageHWND(r, from); } }
    else if (!strncasecmp(c, "Set.PauseWorker=", 16)) {
        c += 16;
        paused = !strcasecmp(c, "True") || atoi(c) != 0;
        reply_pause(from);
    }
    else if (!strcasecmp(c, "Query.PauseWorker")) reply_pause(from);
    else if (!strcasecmp(c, "End")) feed("END");
    else if (strcasecmp(c, "Show")) feed("%s", m);   /* unknown: the transmitter shows it */
    /* "Xmit.Show": a native library cannot show the Mono form; nothing is done */
}

/* the proxy on the way to the server as "host:port", malloc'd; NULL for none */
static char *proxy(void)
{
    char *s = nc_get_setting("Server Connection", "Use Proxy", "1", 0), *p = 0;
    int use = atoi(s), h;
    free(s);
    if (use == 1 && (h = getProxySetting("https", SERVER))) p = strdup(nc_cstr(h)), nc_release(h);
    if (use == 2 && !*(p = nc_get_setting("Server Connection", "Proxy:Port", "", 0))) free(p), p = 0;
    return p;
}

/* the credentials for the next request: those given last, else the stored "BASIC#" / "NTLM#" ones */
static char *credentials(void)
{
    char *s = 0, *c;
    int h;
    pthread_mutex_lock(&lock);
    if (proxy_auth) s = strdup(proxy_auth);
    pthread_mutex_unlock(&lock);
    if (s) return s;
    s = nc_get_setting("Server Connection", "Proxy Authorization", "", HKCU);
    if (!(c = strchr(s, '#'))) { *s = 0; return s; }
    scheme = strncasecmp(s, "NTLM#", 5) ? CURLAUTH_BASIC : CURLAUTH_NTLM;
    h = xmitDecode(c + 1, -1);
    free(s);
    s = strdup(nc_cstr(h));
    nc_release(h);
    return s;
}

/* a header of the proxy's answer: the schemes and the realm its Proxy-Authenticate lines offer */
static long offered;
static size_t header(char *b, size_t size, size_t n, void *unused)
{
    char line[512], *v = line + 19, *r;
    (void)unused;
    n *= size;
    snprintf(line, sizeof line, "%.*s", (int)n, b);
    if (!strncasecmp(line, "Proxy-Authenticate:", 19)) {
        v += strspn(v, " ");
        offered |= strncasecmp(v, "NTLM", 4) ? CURLAUTH_BASIC : CURLAUTH_NTLM;
        if ((r = strcasestr(v, "realm=\"")))
            snprintf(realm, sizeof realm, "%.*s", (int)strcspn(r + 7, "\"\r\n"), r + 7);
    }
    return n;
}

/* asks the proxy for a tunnel to the server, with the credentials there are; a 407 answer asks
 * the user for them (PROXYAUTH) */
static void ask_proxy(void)
{
    char *p = proxy(), *cred;
    CURL *c;
    long code = 0;
    if (!p || !(c = curl_easy_init())) { free(p); return; }
    cred = credentials();
    offered = 0;
    realm[0] = 0;
    curl_easy_setopt(c, CURLOPT_URL, "http://" SERVER "/");
    curl_easy_setopt(c, CURLOPT_PROXY, p);
    curl_easy_setopt(c, CURLOPT_HTTPPROXYTUNNEL, 1L);
    curl_easy_setopt(c, CURLOPT_CONNECT_ONLY, 1L);
    curl_easy_setopt(c, CURLOPT_TIMEOUT, (long)CHECK_TIMEOUT);
    curl_easy_setopt(c, CURLOPT_HEADERFUNCTION, header);
    if (*cred) {
        curl_easy_setopt(c, CURLOPT_PROXYUSERPWD, cred);
        curl_easy_setopt(c, CURLOPT_PROXYAUTH, scheme);
    }
    curl_easy_perform(c);
    curl_easy_getinfo(c, CURLINFO_HTTP_CONNECTCODE, &code);
    curl_easy_cleanup(c);
    if (code == 407) {
        scheme = offered & CURLAUTH_NTLM ? CURLAUTH_NTLM : CURLAUTH_BASIC;
        pthread_mutex_lock(&lock);
        asking = 1;
        pthread_mutex_unlock(&lock);
        feed("PROXYAUTH(%s,%s,%s)", *realm ? realm : p, p, scheme == CURLAUTH_NTLM ? "NTLM" : "BASIC");
    }
    free(p);
    free(cred);
}

static void *work(void *unused)
{
    char *m;
    int from, failed, go;
    (void)unused;
    while (running) {
        while ((m = nc_ipc_next_xmit(&from))) { handle(m, from); free(m); }
        pthread_mutex_lock(&lock);
        go = ask;
        ask = 0;
        pthread_mutex_unlock(&lock);
        if (go) ask_proxy();
        pthread_mutex_lock(&lock);
        /* no server answered; a question to the user holds the check until it is answered */
        failed = check_start && !asking && time(0) - check_start >= CHECK_TIMEOUT;
        if (failed) check_start = 0;
        pthread_mutex_unlock(&lock);
        if (failed) {
            feed("CONNECTION=NONE");
            WMComSendMessageHWND("Fax4Win.XmitConnection=NONE", 0);
        }
        usleep(100000);
    }
    return 0;
}

int xmitInit(void *exe, void *release, int *terminateAsap)
{
    (void)exe; (void)release; (void)terminateAsap;
    if (running) return 0;
    running = reload = nc_xmit_on = 1;
    start_check();
    pthread_create(&worker, 0, work, 0);
    return 0;
}

/* Reload: lists every open outbox job again, as its state asks (transmit, report or cancel) */
static int list_job(void *job)
{
    const char *id = nc_cstr(*(int *)job);
    short st = *(short *)((char *)job + 4);
    if (st == 15) feed("TRANSMIT(%s)", id);
    else if (st > 15 && st < 38) feed("REPORT(%s)", id);
    else if (st >= 38 && st < 50) feed("CANCEL(%s)", id);
    return 0;
}
static int go_on(int arg) { (void)arg; return 1; }

int xmitGetFeedback(void)
{
    line *l;
    char *t = 0;
    if (reload) {                /* read the job store on the caller's thread, like every other reader */
        reload = 0;
        fax4WinGetJobs(2, list_job, go_on, 0, 0, 0, 0);
    }
    pthread_mutex_lock(&lock);
    if ((l = head)) {
        if (!(head = l->next)) tail = 0;
        t = l->text;
        free(l);
    }
    pthread_mutex_unlock(&lock);
    return t ? nc_handle(t) : 0;
}

int xmitSetPauseWorker(int pause) { return paused = pause != 0; }
int xmitGetConnectCheckDuration(void) { time_t s = check_start; return s ? (int)(time(0) - s) : -1; }
int xmitRequestVersionInfoTimeout(void) { return CHECK_TIMEOUT; }
int xmitForceCheckConnectHTTPS(void) { start_check(); return 0; }
/* the token fax4winInit gets for proxy-authentication requests */
int xmitAddressOfAsyncGetProxyAuth(void) { return 1; }

/* the answer to a PROXYAUTH line: credentials ask the proxy again at once; "" (cancelled) lets
 * the check run out */
void xmitSetProxyAuthString(const char *userPassword)
{
    pthread_mutex_lock(&lock);
    free(proxy_auth);
    proxy_auth = strdup(userPassword ? userPassword : "");
    if (asking && *proxy_auth) check_start = time(0), ask = 1;
    asking = 0;
    pthread_mutex_unlock(&lock);
}

void doCrash(void) { abort(); }

int xmitTerminateThreads(void)
{
    if (running) { running = 0; pthread_join(worker, 0); }
    nc_xmit_on = 0;
    return 0;
}

int xmitDestruct(void)
{
    line *l;
    while ((l = head)) { head = l->next; free(l->text); free(l); }
    tail = 0;
    return 0;
}
