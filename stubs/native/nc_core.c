/* Stand-in for NorvatoClient.dll: the handle table, with the library's own strlen, memcpy and
 * array delete through which the VB code reads and frees what the library hands out. */
#include <pthread.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include "nc.h"

static void **table;
static int used, size;
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;

int nc_handle(void *p)
{
    int h;
    if (!p) return 0;
    pthread_mutex_lock(&lock);
    for (h = 1; h < used && table[h]; h++) ;
    if (h >= used) {
        if (used < 1) used = 1;
        if (used >= size) {
            size = size ? size * 2 : 1024;
            table = realloc(table, size * sizeof *table);
        }
        h = used++;
    }
    table[h] = p;
    pthread_mutex_unlock(&lock);
    return h;
}

void *nc_ptr(int h)
{
    void *p = 0;
    pthread_mutex_lock(&lock);
    if (h > 0 && h < used) p = table[h];
    pthread_mutex_unlock(&lock);
    return p;
}

int nc_str(const char *s) { return s ? nc_handle(strdup(s)) : 0; }

const char *nc_cstr(int h)
{
    const char *s = nc_ptr(h);
    return s ? s : "";
}

void nc_release(int h)
{
    void *p = 0;
    pthread_mutex_lock(&lock);
    if (h > 0 && h < used) { p = table[h]; table[h] = 0; }
    pthread_mutex_unlock(&lock);
    free(p);
}

char *nc_path(const char *p)
{
    char *r = strdup(p ? p : ""), *c;
    for (c = r; *c; c++) if (*c == '\\') *c = '/';
    return r;
}

void nc_mkdirs(const char *d)
{
    char *p = strdup(d), *s;
    for (s = p + 1; (s = strchr(s, '/')); *s++ = '/') { *s = 0; mkdir(p, 0777); }
    mkdir(p, 0777);
    free(p);
}

int mystrlen(int h) { return (int)strlen(nc_cstr(h)); }

int mymemcpy(char *dst, int src, int n)
{
    const char *s = nc_cstr(src);
    size_t l = strlen(s) + 1;
    memcpy(dst, s, (size_t)n < l ? (size_t)n : l);
    return n;
}

void arrayDelete(int *h)
{
    if (!h) return;
    nc_release(*h);
    *h = 0;
}
