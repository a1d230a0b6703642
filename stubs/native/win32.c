/* Stand-in for the Win32 system libraries the program declares: kernel32, user32, advapi32,
 * shell32, secur32, winspool.drv and gdi32 (one library, libwin32.so; the dllmap sends each DLL
 * name here). Only the functions the VB code reaches. Files, folders,
 * libraries, the INI reader, the registry key functions (on Mono's registry folders), the user
 * name and ShellExecute do the real work on this machine. The windows here are the program's own
 * WinForms windows: bringing one to the front, showing it and asking for the active one act on them
 * through the Mono runtime (nc_lists.c), and an icon is freed in libgdiplus; the other window,
 * printer and device-context functions are plain, since there is no Win32 window manager. */
#define _GNU_SOURCE
#include <dirent.h>
#include <dlfcn.h>
#include <errno.h>
#include <fcntl.h>
#include <fnmatch.h>
#include <pwd.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>
#include <sys/syscall.h>
#include <sys/utsname.h>
#include <sys/wait.h>
#include <unistd.h>
#include "nc.h"

int AssocGetCommand(const char *file, const char *verb, int paste); /* nc_base.c: the command with the file pasted in */

static __thread int lasterr;

/* errno as a Win32 error code; always returns 0 so callers can `return fail();` */
static int fail(void)
{
    switch (errno) {
    case ENOENT: lasterr = 2; break;
    case ENOTDIR: lasterr = 3; break;
    case EACCES: case EPERM: case EROFS: case EISDIR: lasterr = 5; break;
    case EEXIST: lasterr = 183; break;
    case ENOSPC: lasterr = 112; break;
    default: lasterr = 31;
    }
    return 0;
}

static char *join(const char *a, const char *b)
{
    char *r = malloc(strlen(a) + strlen(b) + 2);
    sprintf(r, "%s/%s", a, b);
    return r;
}

/* copies s into buf of n chars; returns its length, or the size needed (with the terminator) */
static int fill(char *buf, int n, const char *s)
{
    int l = strlen(s);
    if (n < l + 1) return l + 1;
    strcpy(buf, s);
    return l;
}

/* ---------------- kernel32 ---------------- */

int GetLastError(void) { return lasterr; }
void SetLastError(int e) { lasterr = e; }
void Sleep(int ms) { usleep((useconds_t)ms * 1000); }
int SetErrorMode(int mode) { static int old; int r = old; old = mode; return r; }
unsigned GetCurrentThreadId(void) { return (unsigned)syscall(SYS_gettid); }
int Wow64EnableWow64FsRedirection(int on) { return 1; } /* no redirection here */

/* OSVERSIONINFO (ANSI): 5 ints then szCSDVersion[128]; the Linux kernel's release as the version */
int GetVersionExA(int *info)
{
    struct utsname u;
    if (!info || info[0] < 148 || uname(&u)) { lasterr = 87; return 0; }
    info[1] = info[2] = info[3] = 0;
    sscanf(u.release, "%d.%d.%d", &info[1], &info[2], &info[3]);
    info[4] = 2; /* VER_PLATFORM_WIN32_NT */
    snprintf((char *)(info + 5), 128, "%s %s", u.sysname, u.version);
    return 1;
}

/* Windows library names resolved to what does that work here: the stand-ins beside the program
 * (lib<Name>.so: NorvatoClient, Fax4WinLocal) and zlib. winhttp, libcurl and the OpenSSL pair
 * served the original client library's server connection, which the NorvatoClient stand-in
 * does here, so they resolve to it. */
int LoadLibraryA(const char *name)
{
    static const char *map[][2] = { { "zlib", "libz.so.1" }, { "winhttp", "libNorvatoClient.so" },
        { "libcurl", "libNorvatoClient.so" }, { "libeay32", "libNorvatoClient.so" },
        { "ssleay32", "libNorvatoClient.so" } };
    char *p = nc_path(name), *b = strrchr(p, '/'), lib[300];
    void *h, **box;
    size_t i, n;
    b = b ? b + 1 : p;
    n = strlen(b);
    if (n > 4 && !strcasecmp(b + n - 4, ".dll")) b[n - 4] = 0;
    snprintf(lib, sizeof lib, "lib%s.so", b);
    for (i = 0; i < sizeof map / sizeof *map; i++)
        if (!strcasecmp(b, map[i][0])) snprintf(lib, sizeof lib, "%s", map[i][1]);
    free(p);
    if (!(h = dlopen(lib, RTLD_NOW))) { lasterr = 126; return 0; }
    box = malloc(sizeof h);
    *box = h;
    return nc_handle(box);
}

int FreeLibrary(int h)
{
    void **box = nc_ptr(h);
    if (!box) return 0;
    dlclose(*box);
    nc_release(h);
    return 1;
}

int GetFileAttributesA(const char *name)
{
    char *p = nc_path(name);
    struct stat st;
    int r = stat(p, &st) ? (fail(), -1) : S_ISDIR(st.st_mode) ? 16 : 128;
    free(p);
    return r;
}

int CreateDirectoryA(const char *name, void *sa)
{
    char *p = nc_path(name);
    int r = mkdir(p, 0777) ? fail() : 1;
    free(p);
    return r;
}

int DeleteFileA(const char *name)
{
    char *p = nc_path(name);
    int r = unlink(p) ? fail() : 1;
    free(p);
    return r;
}

int CopyFileA(const char *from, const char *to, int failIfExists)
{
    char *a = nc_path(from), *b = nc_path(to), buf[65536];
    int in = open(a, O_RDONLY), out = -1, r = 0;
    ssize_t n;
    if (in >= 0) out = open(b, O_WRONLY | O_CREAT | O_TRUNC | (failIfExists ? O_EXCL : 0), 0666);
    if (out >= 0) {
        while ((n = read(in, buf, sizeof buf)) > 0 && write(out, buf, n) == n) ;
        r = n == 0;
    }
    if (!r) fail();
    if (in >= 0) close(in);
    if (out >= 0) close(out);
    free(a);
    free(b);
    return r;
}

/* handles are the file descriptors, -1 on failure; dispositions 1..5 as in Win32 */
int CreateFileA(const char *name, int access, int share, void *sa, int disp, int flags, int tmpl)
{
    static const int dflags[] = { 0, O_CREAT | O_EXCL, O_CREAT | O_TRUNC, 0, O_CREAT, O_TRUNC };
    int rd = access & (int)0x80000000, wr = access & 0x40000000, fd;
    char *p;
    if (disp < 1 || disp > 5) { lasterr = 87; return -1; }
    p = nc_path(name);
    fd = open(p, (rd && wr ? O_RDWR : wr ? O_WRONLY : O_RDONLY) | dflags[disp] | O_CLOEXEC, 0666);
    if (fd < 0) fail();
    free(p);
    return fd;
}

/* the count from VB is Len() in UTF-16 units; the buffer arrives as UTF-8, so all of it is written */
int WriteFile(int h, const char *buf, int n, int *written, int ovl)
{
    ssize_t r = write(h, buf, strlen(buf));
    if (written) *written = r < 0 ? 0 : (int)r;
    return r < 0 ? fail() : 1;
}

int CloseHandle(int h) { return close(h) ? fail() : 1; }

int SetFilePointer(int h, int lo, int *hi, int method)
{
    off_t r = lseek(h, hi ? (off_t)((int64_t)*hi << 32 | (uint32_t)lo) : lo, method);
    if (r < 0) return fail(), -1;
    if (hi) *hi = (int)((int64_t)r >> 32);
    return (int)r;
}

/* FindFirstFileA / FindNextFileA: WIN32_FIND_DATAA (ANSI, 320 bytes) */
struct finddata {
    uint32_t attr, created[2], accessed[2], written[2], sizehi, sizelo, res[2];
    char name[260], alt[14];
};
struct search { DIR *d; char *dir; char pat[]; };

static int findnext(struct search *s, struct finddata *fd)
{
    struct dirent *e;
    struct stat st;
    char *p;
    uint64_t t;
    while ((e = readdir(s->d)))
        if (!fnmatch(s->pat, e->d_name, FNM_CASEFOLD | FNM_NOESCAPE)) {
            p = join(s->dir, e->d_name);
            memset(fd, 0, sizeof *fd);
            if (!stat(p, &st)) {
                fd->attr = S_ISDIR(st.st_mode) ? 16 : 128;
                fd->sizehi = (uint64_t)st.st_size >> 32;
                fd->sizelo = (uint32_t)st.st_size;
                t = ((uint64_t)st.st_mtime + 11644473600ULL) * 10000000ULL; /* FILETIME */
                fd->written[0] = fd->accessed[0] = fd->created[0] = (uint32_t)t;
                fd->written[1] = fd->accessed[1] = fd->created[1] = (uint32_t)(t >> 32);
            }
            snprintf(fd->name, sizeof fd->name, "%s", e->d_name);
            free(p);
            return 1;
        }
    lasterr = 18; /* ERROR_NO_MORE_FILES */
    return 0;
}

int FindFirstFileA(const char *pattern, struct finddata *fd)
{
    char *p = nc_path(pattern), *slash = strrchr(p, '/');
    struct search *s = malloc(sizeof *s + strlen(p) + 1);
    strcpy(s->pat, slash ? slash + 1 : p);
    if (!slash) { free(p); p = strdup("."); }
    else slash[slash == p] = 0;
    s->dir = p;
    if (!(s->d = opendir(s->dir))) { fail(); free(s->dir); free(s); return -1; }
    if (!findnext(s, fd)) { lasterr = 2; closedir(s->d); free(s->dir); free(s); return -1; }
    return nc_handle(s);
}

int FindNextFileA(int h, struct finddata *fd)
{
    struct search *s = nc_ptr(h);
    return s ? findnext(s, fd) : 0;
}

int FindClose(int h)
{
    struct search *s = nc_ptr(h);
    if (!s) return 0;
    closedir(s->d);
    free(s->dir);
    nc_release(h);
    return 1;
}

/* no 8.3 names here: the path itself, with '/' separators, if it exists */
int GetShortPathNameA(const char *longp, char *shortp, int n)
{
    char *p = nc_path(longp);
    int r = access(p, F_OK) ? fail() : fill(shortp, n, p);
    free(p);
    return r;
}

int GetSystemDirectoryA(char *buf, int n) { return fill(buf, n, "/usr/lib"); }

int GetCurrentDirectoryA(int n, char *buf)
{
    char cwd[4096];
    return getcwd(cwd, sizeof cwd) ? fill(buf, n, cwd) : fail();
}

/* GetPrivateProfileStringW: the value of key in [section] of an INI file, or the default; returns
 * the characters copied. Mono hands a Declare's ByVal String over as UTF-8 bytes even in a
 * "Declare Unicode" (VBByRefStr ignores the character set), so the strings are char*. */
int GetPrivateProfileStringW(const char *sec, const char *key, const char *def, char *ret, int size,
                             const char *file)
{
    char *p = nc_path(file), *text = nc_slurp(p), *line, *save = 0, *v, *e;
    const char *val = def ? def : "";
    int in = 0, n = 0, chars = 0;
    for (line = text ? strtok_r(text, "\r\n", &save) : 0; line; line = strtok_r(0, "\r\n", &save)) {
        while (*line == ' ' || *line == '\t') line++;
        if (*line == '[') {
            e = strchr(line, ']');
            in = e && (size_t)(e - line - 1) == strlen(sec) && !strncasecmp(line + 1, sec, e - line - 1);
        } else if (in && (e = strchr(line, '='))) {
            for (v = e; v > line && (v[-1] == ' ' || v[-1] == '\t'); v--) ;
            if ((size_t)(v - line) == strlen(key) && !strncasecmp(line, key, v - line)) {
                for (v = e + 1; *v == ' ' || *v == '\t'; v++) ;
                for (e = v + strlen(v); e > v && (e[-1] == ' ' || e[-1] == '\t'); e--) ;
                if (e - v >= 2 && (*v == '"' || *v == '\'') && e[-1] == *v) v++, e--;
                *e = 0;
                val = v;
                break;
            }
        }
    }
    for (; val[n] && n < size - 1; n++) chars += ((unsigned char)val[n] & 0xC0) != 0x80;
    if (size > 0) { memcpy(ret, val, n); ret[n] = 0; }
    free(p);
    free(text);
    return chars;
}

/* ---------------- user32: the program's WinForms windows ---------------- */

/* calls name() on the WinForms control of hwnd; its Visible before, -1 if hwnd is none of ours */
static int window(intptr_t hwnd, const char *name)
{
    void *sd, *gc = M(threads_enter_gc_unsafe_region)(&sd); /* the P/Invoke left the runtime: re-enter it */
    void *c = nc_forms("Control", "FromHandle", &hwnd), *v = c ? nc_call(c, "get_Visible", 0) : 0;
    int was = c ? v && *(char *)M(object_unbox)(v) : -1;
    if (c) nc_call(c, name, 0);
    M(threads_exit_gc_unsafe_region)(gc, &sd);
    return was;
}

int BringWindowToTop(intptr_t hwnd) { return window(hwnd, "Activate") >= 0; } /* a form comes up, active */
/* SW_HIDE also withdraws the form's X window as ICCCM asks (Mono only unmaps it): a window manager
 * that got its show late would map it after the hide, and leave it on screen. The withdraw goes
 * through Mono's own X connection, after the map and unmap that it may still hold unsent. */
static void withdraw(intptr_t hwnd)
{
    static void *x;
    void *d = 0, *k, *sd, *gc;
    unsigned long root, whole, *kids;
    unsigned n;
    if (!x && !(x = dlopen("libX11.so.6", RTLD_NOW))) return;
    gc = M(threads_enter_gc_unsafe_region)(&sd);
    if ((k = M(class_from_name)(M(image_loaded)("System.Windows.Forms"), "System.Windows.Forms", "XplatUIX11")))
        M(field_static_get_value)(M(class_vtable)(M(domain_get)(), k), M(class_get_field_from_name)(k, "DisplayHandle"), &d);
    M(threads_exit_gc_unsafe_region)(gc, &sd);
    if (d && ((int (*)(void *, unsigned long, unsigned long *, unsigned long *, unsigned long **, unsigned *))
              dlsym(x, "XQueryTree"))(d, hwnd, &root, &whole, &kids, &n)) {    /* the form's frame in Mono */
        if (kids) ((int (*)(void *))dlsym(x, "XFree"))(kids);
        ((int (*)(void *, unsigned long, int))dlsym(x, "XWithdrawWindow"))(d, whole, ((int (*)(void *))dlsym(x, "XDefaultScreen"))(d));
        ((int (*)(void *))dlsym(x, "XFlush"))(d);
    }
}

int ShowWindow(intptr_t hwnd, int cmd)    /* 0 = SW_HIDE */
{
    int was = window(hwnd, cmd ? "Show" : "Hide");
    if (!cmd && was >= 0) withdraw(hwnd);
    return was > 0;
}

/* the program's active form (there is no other process's window to know of) */
intptr_t GetForegroundWindow(void)
{
    void *sd, *gc = M(threads_enter_gc_unsafe_region)(&sd);
    void *f = nc_forms("Form", "get_ActiveForm", 0), *h = f ? nc_call(f, "get_Handle", 0) : 0;
    intptr_t r = h ? *(intptr_t *)M(object_unbox)(h) : 0;
    M(threads_exit_gc_unsafe_region)(gc, &sd);
    return r;
}

/* an icon from Bitmap.GetHicon, which under Mono is a libgdiplus image: freed there */
int DestroyIcon(intptr_t icon)
{
    static int (*dispose)(intptr_t);
    void *g;
    if (!dispose && (g = dlopen("libgdiplus.so.0", RTLD_NOW)))
        dispose = (int (*)(intptr_t))dlsym(g, "GdipDisposeImage");
    return icon && dispose && !dispose(icon);
}

/* ---------------- user32, gdi32, winspool: plain (no Win32 windows, printers or DCs here) ---------------- */

int SetWindowLongA(int hwnd, int index, intptr_t value) { return 0; } /* the delegate is never called */
int CallWindowProcA(int prev, int hwnd, int msg, int w, int l) { return 0; }
int GetWindowLongA(int hwnd, int index) { return hwnd && index == -16 ? 0x50000000 : 0; } /* GWL_STYLE: a visible child window */
int SendMessageA(intptr_t hwnd, int msg, intptr_t w, intptr_t l) { return 0; }
unsigned GetWindowThreadProcessId(intptr_t hwnd, unsigned *pid) { return 0; }
int AttachThreadInput(unsigned a, unsigned b, int on) { return 0; }
int IsWindowVisible(intptr_t hwnd) { return 0; }
int CreateDCA(const char *drv, const char *dev, int out, int init) { return 0; }

/* MAPVK_VK_TO_CHAR (type 2): the unshifted character of a virtual key, 0 if none */
int MapVirtualKeyA(int vk, int type)
{
    static const char oem[] = "+,-."; /* VK_OEM_PLUS .. VK_OEM_PERIOD */
    if (type != 2) return 0;
    if ((vk >= '0' && vk <= '9') || (vk >= 'A' && vk <= 'Z') || vk == ' ') return vk;
    if (vk >= 0x60 && vk <= 0x69) return '0' + vk - 0x60;
    if (vk >= 0x6A && vk <= 0x6F && vk != 0x6C) return "*+ -./"[vk - 0x6A];
    if (vk >= 0xBB && vk <= 0xBE) return oem[vk - 0xBB];
    return 0;
}

/* the printer-driver folder: CUPS keeps its printer descriptions here */
int GetPrinterDriverDirectoryA(char *name, char *env, int level, char *buf, int size, int *needed)
{
    const char *d = "/usr/share/ppd";
    *needed = strlen(d) + 1;
    if (size < *needed) { lasterr = 122; return 0; }
    strcpy(buf, d);
    return 1;
}

/* ---------------- advapi32: keys in Mono's registry folders (nc_reg_dir) ---------------- */

struct key { int hive; char sub[]; };

static char *keydir(int h, const char *sub)
{
    struct key *k = h < 0 ? 0 : nc_ptr(h);
    char *s, *d;
    if (!k) return nc_reg_dir(h, sub ? sub : "");
    if (!sub || !*sub) return nc_reg_dir(k->hive, k->sub);
    s = malloc(strlen(k->sub) + strlen(sub) + 2);
    sprintf(s, "%s\\%s", k->sub, sub);
    d = nc_reg_dir(k->hive, s);
    free(s);
    return d;
}

/* the default (unnamed) value's entry in values.xml: start, and *end just past it */
/* Keys without a folder count as present and empty: Mono makes the folder on the first write. */
int RegOpenKeyExA(int hkey, const char *sub, int opt, int sam, int *res)
{
    struct key *k = malloc(sizeof *k + strlen(sub ? sub : "") + 1);
    k->hive = hkey;
    strcpy(k->sub, sub ? sub : "");
    *res = nc_handle(k);
    return 0;
}

int RegCloseKey(int h) { nc_release(h); return 0; }

/* the default value of a key (REG_SZ), Windows' size rules (234 = ERROR_MORE_DATA) */
int RegQueryValueA(int h, const char *sub, char *buf, int *cb)
{
    char *d = keydir(h, sub), *x = d ? nc_dir_read(d, "") : 0;
    const char *v = x ? x : "";
    int r = 0;
    if (buf && *cb < (int)strlen(v) + 1) r = 234;
    else if (buf) strcpy(buf, v);
    *cb = strlen(v) + 1;
    free(d); free(x);
    return r;
}

/* sets the default value of a key, creating the key; 5 (access denied) if the store is not writable */
int RegSetValueA(int h, const char *sub, int type, const char *data, int cb)
{
    char *d = keydir(h, sub);
    int r = type != 1 ? 87 : d && !nc_dir_write(d, "", data) ? 0 : 5;
    free(d);
    return r;
}

/* deletes a key's folder; like Windows, a key that still has subkeys is refused (5) */
int RegDeleteKeyA(int hkey, const char *sub)
{
    char *d = keydir(hkey, sub), *p;
    DIR *dir = opendir(d);
    struct dirent *e;
    int r = 0;
    if (dir) {
        while ((e = readdir(dir)))
            if (e->d_type == DT_REG) { p = join(d, e->d_name); unlink(p); free(p); }
        closedir(dir);
    }
    if (rmdir(d)) r = errno == ENOENT ? 2 : 5;
    free(d);
    return r;
}

static struct passwd *me(void) { return getpwuid(getuid()); }

/* the login name; size query as in Win32 (122 = ERROR_INSUFFICIENT_BUFFER) */
int GetUserNameA(char *buf, int *size)
{
    struct passwd *pw = me();
    int n;
    if (!pw) return fail();
    n = fill(buf, *size, pw->pw_name);
    if (n == (int)strlen(pw->pw_name)) { *size = n + 1; return 1; }
    *size = n;
    lasterr = 122;
    return 0;
}

/* ---------------- secur32 ---------------- */

/* NameDisplay (3): the full name of the passwd entry; NameUserPrincipal (8): its field that holds
 * an e-mail address. 1332 (ERROR_NONE_MAPPED) when there is none, 234 with the size needed. */
int GetUserNameExA(int format, char *buf, int *size)
{
    struct passwd *pw = me();
    char g[512], *p = g, *f, *v = 0;
    int i = 0, n;
    snprintf(g, sizeof g, "%s", pw && pw->pw_gecos ? pw->pw_gecos : "");
    while ((f = strsep(&p, ",")) && !v)
        if (format == 3 ? i++ == 0 : format == 8 && strchr(f, '@') != 0) v = f;
    if (!v || !*v) { lasterr = 1332; return 0; }
    n = fill(buf, *size, v);
    *size = n;
    if (n == (int)strlen(v)) return 1;
    lasterr = 234;
    return 0;
}

/* ---------------- shell32 ---------------- */

/* ShellExecuteA: a .exe (a program of this product) runs under mono; another file is opened by
 * the command of its HKCR association (31 if it has none); a file that is not there answers 2.
 * A bare program name (the code passes "notepad" with a file) is not here: the file it is given
 * is opened by its association instead. Relative names are taken from lpDirectory, which is also
 * the working folder; the callers pass at most one argument. Not waited for; > 32 is success. */
int ShellExecuteA(int hwnd, const char *op, const char *file, const char *params, const char *dir, int show)
{
    char *d = nc_path(dir), *f = nc_path(file), *a = nc_path(params), *full, *cmd = 0;
    char *argv[4] = { 0 };
    const char *verb = op && *op ? op : "open";
    struct stat st;
    size_t n;
    int r = 33, h;
    pid_t pid = 0;
    full = *f != '/' && *d ? join(d, f) : strdup(f);
    if (stat(full, &st) && !strchr(f, '/') && *a && !stat(a, &st)) { free(full); full = strdup(a); *a = 0; }
    n = strlen(full);
    if (stat(full, &st)) r = 2;
    else if (n > 4 && !strcasecmp(full + n - 4, ".exe")) {
        argv[0] = "mono"; argv[1] = full; argv[2] = *a ? a : 0;
    } else if ((h = AssocGetCommand(full, verb, 1))) {
        argv[0] = "/bin/sh"; argv[1] = "-c"; argv[2] = cmd = strdup(nc_cstr(h));
        nc_release(h);
    } else r = 31;
    if (r > 32 && (pid = fork()) == 0) { /* the grandchild runs it; nothing is left to reap */
        if (fork() == 0) {
            if (*d && chdir(d)) _exit(127);
            execvp(argv[0], argv);
            _exit(127);
        }
        _exit(0);
    }
    if (r > 32 && pid > 0) waitpid(pid, 0, 0);
    free(d); free(f); free(a); free(full); free(cmd);
    return r;
}
