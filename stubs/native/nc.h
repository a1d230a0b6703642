/* Stand-in for NorvatoClient.dll (the fax client library), shared internals.
 * Every pointer handed to the VB code is a handle in 1..0x7FFFFFFF. */
#ifndef NC_H
#define NC_H
#include <stdint.h>

/* handle table (nc_core.c) */
int nc_handle(void *p);           /* registers malloc'd memory, returns its handle (0 for NULL) */
void *nc_ptr(int h);              /* the memory of a handle, NULL for 0 or an unknown handle */
int nc_str(const char *s);        /* a new handle holding a copy of s (0 for NULL) */
const char *nc_cstr(int h);       /* the string of a handle, "" for 0 or an unknown handle */
void nc_release(int h);           /* frees the memory of a handle; 0 and unknown handles are ignored */
char *nc_path(const char *p);     /* malloc'd copy of a Windows path with '\\' turned into '/' */
void nc_mkdirs(const char *d);    /* makes a folder with its missing parents */

/* settings store (nc_settings.c), kept in Mono's registry files */
char *nc_get_setting(const char *section, const char *key, const char *def, int hkey); /* malloc'd */
int nc_save_setting(const char *section, const char *key, const char *value, int hkey);
char *nc_dir_read(const char *dir, const char *name);  /* value of a key folder in Mono's store, malloc'd, NULL if absent */
int nc_dir_write(const char *dir, const char *name, const char *value); /* sets a string value, 0 ok, -1 not writable */
char *nc_slurp(const char *path);  /* malloc'd contents of a file with a terminating 0, NULL if unreadable */
const char *nc_profile(void);     /* section of the profile faxHubLoadProfile loaded, e.g. "Default Profile" */
char *nc_reg_dir(int hkey, const char *subkey); /* malloc'd folder of a key in Mono's store, NULL for an
                                  unknown hive; hkey 0 = HKCU; e.g. subkey "SOFTWARE\\Norvato\\X Profile" */
char *nc_assoc_command(const char *file_or_ext, const char *verb); /* malloc'd HKCR open command
                                  (with its %1), NULL if none; file_or_ext "x.pdf", ".tif" or "mailto" */
void nc_week_year(int64_t t, int flag, int *year, int *week); /* ISO week of t (0 = now), local time;
                                  flag: January days before week 1 give (year, 0) (nc_base.c) */

/* the running Mono process (nc_lists.c): mono_* functions by name, and WinForms objects; callers
 * re-enter the runtime first (mono_threads_enter_gc_unsafe_region), since a P/Invoke left it */
typedef void *(*monofn)();
#define M(f) ((monofn)dlsym(RTLD_DEFAULT, "mono_" #f))
void *nc_call(void *obj, const char *name, void *arg); /* obj.name(arg), arg points at the value or is
                                  0 for none; the result (boxed if a value), NULL on an exception */
void *nc_forms(const char *cls, const char *name, void *arg); /* static System.Windows.Forms.cls.name(arg) */

#endif
