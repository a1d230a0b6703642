/* Stand-in for NorvatoClient.dll: the list functions. listView2File reads the WinForms ListView
 * behind a window handle inside the running Mono process (Mono embedding API, resolved with
 * dlsym: Control.FromHandle, then Columns/Items/SubItems) and writes its rows to a file;
 * file2ListView and readCsvFile parse a separated file (plain or gzip, UTF-8, quotes) and hand
 * each cell to the caller's callback. nc_call and nc_forms also serve the Win32 stand-in's window
 * functions. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include <zlib.h>
#include "nc.h"

/* obj.name(arg) (arg: pointer to the argument value or 0 for none), first declaration found
 * from obj's class upwards */
void *nc_call(void *obj, const char *name, void *arg)
{
    void *k, *m = 0, *exc = 0, *a[1] = { arg };
    for (k = obj ? M(object_get_class)(obj) : 0; k && !m; k = M(class_get_parent)(k))
        m = M(class_get_method_from_name)(k, name, arg ? 1 : 0);
    if (!m) return 0;
    obj = M(runtime_invoke)(m, obj, a, &exc);
    return exc ? 0 : obj;
}

/* the static System.Windows.Forms.<cls>.<name>(arg), NULL if there is none or it threw */
void *nc_forms(const char *cls, const char *name, void *arg)
{
    void *img = M(image_loaded)("System.Windows.Forms"), *k, *m, *exc = 0, *a[1] = { arg };
    if (!img || !(k = M(class_from_name)(img, "System.Windows.Forms", cls))
        || !(m = M(class_get_method_from_name)(k, name, arg ? 1 : 0)))
        return 0;
    k = M(runtime_invoke)(m, 0, a, &exc);
    return exc ? 0 : k;
}

static int count(void *coll)
{
    void *r = nc_call(coll, "get_Count", 0);
    return r ? *(int *)M(object_unbox)(r) : 0;
}

static void *item(void *coll, int i) { return nc_call(coll, "get_Item", &i); }

static void put(gzFile f, int col, const char *sep, char q, void *obj)
{
    void *str = obj ? nc_call(obj, "get_Text", 0) : 0;
    char *s = str ? (char *)M(string_to_utf8)(str) : 0, *p;
    if (col) gzputs(f, sep);
    if (q) gzputc(f, q);
    for (p = s; p && *p; p++) {
        if (q && *p == q) gzputc(f, q);
        gzputc(f, *p);
    }
    if (q) gzputc(f, q);
    if (s) M(free)(s);
}

int listView2File(int hwnd, const char *file, int header, const char *sep, char quote, int gz, int yield)
{
    intptr_t hv = hwnd;
    void *lv, *cols, *items, *subs;
    char *name = *file ? nc_path(file) : strdup("/tmp/nc-listXXXXXX");
    int i, c, nc, ns, n;
    gzFile f = 0;
    void *sd, *gc = M(threads_enter_gc_unsafe_region)(&sd); /* the P/Invoke left the runtime: re-enter it */
    lv = nc_forms("Control", "FromHandle", &hv);
    if (lv && !*file) close(mkstemp(name));
    if (!lv || !(f = gzopen(name, gz ? "wb" : "wbT"))) {
        M(threads_exit_gc_unsafe_region)(gc, &sd);
        free(name);
        return 0;
    }
    cols = nc_call(lv, "get_Columns", 0);
    nc = count(cols);
    for (c = 0; header && c < nc; c++) put(f, c, sep, quote, item(cols, c));
    if (header) gzputc(f, '\n');
    items = nc_call(lv, "get_Items", 0);
    n = count(items);
    for (i = 0; i < n; i++) {
        subs = nc_call(item(items, i), "get_SubItems", 0);
        ns = count(subs);
        for (c = 0; c < (nc ? nc : ns); c++) put(f, c, sep, quote, c < ns ? item(subs, c) : 0);
        gzputc(f, '\n');
    }
    gzclose(f);
    M(threads_exit_gc_unsafe_region)(gc, &sd);
    return nc_handle(name);
}

typedef int (*cellcb)(int hwnd, int row, int col, int cText, int cToolTip, int cKey);
typedef int (*csvcb)(int16_t firstField, int cValue);

/* reads file (plain or gzip) and calls cb or csv per cell until one returns nonzero; sep 0 =
 * tab, ';' or ',' as found in the first line; header skips the first line; rows or -1 */
static int parse(const char *file, int header, char sep, char q, int hwnd, cellcb cb, csvcb csv)
{
    char *path = nc_path(file), *b = 0, *p, *s, *o, end;
    gzFile g = gzopen(path, "rb");
    int n = 0, r, row = header ? -1 : 0, col = 0, h, stop = 0;
    free(path);
    if (!g) return -1;
    for (;;) {
        b = realloc(b, n + 65537);
        if ((r = gzread(g, b + n, 65536)) <= 0) break;
        n += r;
    }
    gzclose(g);
    b[n] = 0;
    p = strncmp(b, "\xEF\xBB\xBF", 3) ? b : b + 3;
    if (!sep) {
        s = p + strcspn(p, "\r\n");
        sep = memchr(p, '\t', s - p) ? '\t' : memchr(p, ';', s - p) ? ';' : ',';
    }
    while (*p && !stop) {
        s = o = p;
        if (q && *p == q)
            for (p++; *p; p++) {
                if (*p == q && *++p != q) break;
                *o++ = *p;
            }
        while (*p && *p != sep && *p != '\n' && *p != '\r') *o++ = *p++;
        end = *p;
        *o = 0;
        if (end) p++;
        if (end == '\r' && *p == '\n') p++;
        if (col == 0 && !*s && end != sep) continue; /* blank line */
        if (row >= 0) {
            h = nc_str(s);
            stop = csv ? csv(col == 0, h) : cb(hwnd, row, col, h, 0, 0);
            nc_release(h);
        }
        if (end == sep) col++;
        else col = 0, row++;
    }
    free(b);
    return row;
}

int file2ListView(int hwnd, const char *file, int header, char sep, char quote, int gz, cellcb cb)
{
    return parse(file, header, sep, quote, hwnd, cb, 0);
}

int16_t readCsvFile(csvcb cb, const char *file)
{
    return parse(file, 0, 0, '"', 0, 0, cb) < 0 ? -1 : 0;
}
