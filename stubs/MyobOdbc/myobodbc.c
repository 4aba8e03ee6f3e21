/* Stand-in for the MYOB ODBC driver: a thin layer over SQLite's ODBC driver (libsqlite3odbc.so).
 * It defines only the three calls that need mending and leaves every other ODBC call to SQLite's
 * driver, which this library is linked against:
 *  - SQLDriverConnect: the code's connection string puts a space before each key ("; TYPE=MYOB"),
 *    which SQLite's driver does not find, so spaces before each key are dropped;
 *  - SQLExecDirect / SQLPrepare: the driver's own commands that SQL does not have are turned into
 *    SQL on the company file: "CALL name()" reads the table or view "name"; the connection
 *    settings (IDENTIFYBY ..., ... DUPLICATES, USE/NO CONDINDX) are accepted and change nothing. */
#include <dlfcn.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>
#include <sql.h>
#include <sqlext.h>

#ifndef REAL_DRIVER
#error "REAL_DRIVER must name SQLite's ODBC driver library"
#endif

typedef SQLRETURN (*connect_fn)(SQLHDBC, SQLHWND, SQLCHAR *, SQLSMALLINT, SQLCHAR *, SQLSMALLINT, SQLSMALLINT *, SQLUSMALLINT);
typedef SQLRETURN (*stmt_fn)(SQLHSTMT, SQLCHAR *, SQLINTEGER);

static void *real_symbol(const char *name)
{
    static void *handle;
    if (!handle) handle = dlopen(REAL_DRIVER, RTLD_NOW | RTLD_LOCAL);
    return handle ? dlsym(handle, name) : NULL;
}

static size_t text_length(SQLCHAR *text, SQLINTEGER len)
{
    return (len == SQL_NTS) ? strlen((char *)text) : (size_t)len;
}

SQLRETURN SQL_API SQLDriverConnect(SQLHDBC dbc, SQLHWND hwnd, SQLCHAR *connIn, SQLSMALLINT connInLen,
                                   SQLCHAR *connOut, SQLSMALLINT connOutMax, SQLSMALLINT *connOutLen,
                                   SQLUSMALLINT completion)
{
    connect_fn real = (connect_fn)real_symbol("SQLDriverConnect");
    if (!real || !connIn) return SQL_ERROR;
    size_t n = text_length(connIn, connInLen);
    char *clean = malloc(n + 1);
    if (!clean) return SQL_ERROR;
    size_t j = 0;
    int atKeyStart = 1;
    for (size_t i = 0; i < n; i++) {
        char c = (char)connIn[i];
        if (atKeyStart && isspace((unsigned char)c)) continue;
        atKeyStart = (c == ';');
        clean[j++] = c;
    }
    clean[j] = '\0';
    SQLRETURN rc = real(dbc, hwnd, (SQLCHAR *)clean, SQL_NTS, connOut, connOutMax, connOutLen, completion);
    free(clean);
    return rc;
}

/* Returns a new statement when the text is one of the driver's own commands, else NULL. */
static char *translate(SQLCHAR *text, SQLINTEGER len)
{
    size_t n = text_length(text, len);
    const char *s = (const char *)text;
    while (n && isspace((unsigned char)*s)) { s++; n--; }
    while (n && (isspace((unsigned char)s[n - 1]) || s[n - 1] == ';')) n--;
    char *out = NULL;
    if (n > 5 && strncasecmp(s, "CALL ", 5) == 0) {
        const char *name = s + 5;
        size_t m = n - 5;
        while (m && isspace((unsigned char)*name)) { name++; m--; }
        size_t k = 0;
        while (k < m && (isalnum((unsigned char)name[k]) || name[k] == '_')) k++;
        out = malloc(k + 32);
        if (out) { memcpy(out, "SELECT * FROM \"", 15); memcpy(out + 15, name, k); strcpy(out + 15 + k, "\""); }
    } else if ((n > 11 && strncasecmp(s, "IDENTIFYBY ", 11) == 0) ||
               (n > 11 && strncasecmp(s + n - 11, " DUPLICATES", 11) == 0) ||
               (n == 12 && strncasecmp(s, "USE CONDINDX", 12) == 0) ||
               (n == 11 && strncasecmp(s, "NO CONDINDX", 11) == 0)) {
        out = strdup("SELECT 1");
    }
    return out;
}

static SQLRETURN run_statement(const char *name, SQLHSTMT stmt, SQLCHAR *text, SQLINTEGER len)
{
    stmt_fn real = (stmt_fn)real_symbol(name);
    if (!real || !text) return SQL_ERROR;
    char *mapped = translate(text, len);
    SQLRETURN rc = mapped ? real(stmt, (SQLCHAR *)mapped, SQL_NTS) : real(stmt, text, len);
    free(mapped);
    return rc;
}

SQLRETURN SQL_API SQLExecDirect(SQLHSTMT stmt, SQLCHAR *text, SQLINTEGER len)
{
    return run_statement("SQLExecDirect", stmt, text, len);
}

SQLRETURN SQL_API SQLPrepare(SQLHSTMT stmt, SQLCHAR *text, SQLINTEGER len)
{
    return run_statement("SQLPrepare", stmt, text, len);
}
