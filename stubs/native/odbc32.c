/* Stand-in for ODBC32.DLL, the Windows ODBC driver manager, as far as ProfileODBC's DSN list
 * reaches it: hands on to unixODBC (libodbc) and keeps the environment handles in a table, so
 * that they fit the VB side's Integer (handle = index + 1). The exported names carry an odbc32_
 * prefix (the dllmap maps SQLAllocEnv, SQLFreeEnv and SQLDataSources to them): under their own
 * names they would take the place of unixODBC's, which unixODBC calls itself. */
#include <sqlext.h>

static SQLHENV envs[64];

/* the unixODBC handle behind the VB side's handle; 0 if it is none */
static SQLHENV env_of(int env) { return env >= 1 && env <= 64 ? envs[env - 1] : 0; }

short odbc32_SQLAllocEnv(int *env)
{
    SQLHENV h;
    int i = 0;
    while (i < 64 && envs[i]) i++;
    if (i == 64 || !SQL_SUCCEEDED(SQLAllocEnv(&h))) return SQL_ERROR;
    envs[i] = h;
    *env = i + 1;
    return SQL_SUCCESS;
}

short odbc32_SQLFreeEnv(int env)
{
    SQLHENV h = env_of(env);
    if (!h) return SQL_INVALID_HANDLE;
    envs[env - 1] = 0;
    return SQLFreeEnv(h);
}

/* Lists the DSNs one by one (dir = SQL_FETCH_NEXT / SQL_FETCH_FIRST); SQL_NO_DATA after the last. */
short odbc32_SQLDataSources(int env, short dir, char *dsn, short dsnmax, short *dsnlen, char *desc,
                            short descmax, short *desclen)
{
    SQLHENV h = env_of(env);
    if (!h) return SQL_INVALID_HANDLE;
    return SQLDataSources(h, dir, (SQLCHAR *)dsn, dsnmax, dsnlen, (SQLCHAR *)desc, descmax, desclen);
}
