/* Stand-in for the Microsoft Access ODBC driver ("Microsoft Access Driver (*.mdb)", Jet SQL).
 * The real driver cannot be had here, so this small unixODBC driver hands every call to
 * Debian's SQLite ODBC driver (libsqlite3odbc), which it links against, and changes on the way
 * only what differs: Dbq= names the database file (a SQLite file), the Access SQL that DropOff
 * and its data layer send is rewritten into SQLite's, and SQLite's "no such table" error reads
 * as Access's. Only the entry points changed here are defined; unixODBC finds the others in the
 * SQLite driver, and these reach it through dlsym(RTLD_NEXT, ...). unixODBC turns the W calls
 * that Mono makes into these ANSI ones: Mono's commands reach SQLExecDirect, with or without
 * parameters, and unixODBC collects errors with SQLError; SQLPrepare (OdbcCommand.Prepare) and
 * SQLGetDiagRec are there for the other paths. */
#define _GNU_SOURCE
#include <ctype.h>
#include <dlfcn.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sql.h>
#include <sqlext.h>

#define REAL(f) static __typeof__(f) *real; if (!real) real = (__typeof__(f) *)dlsym(RTLD_NEXT, #f)

typedef struct { char *p; size_t n, cap; } buf;

static void put(buf *b, const char *s, size_t n)
{
    if (b->n + n + 1 > b->cap) b->p = realloc(b->p, b->cap = 2 * (b->n + n + 1));
    memcpy(b->p + b->n, s, n);
    b->p[b->n += n] = 0;
}

static void puts_(buf *b, const char *s) { put(b, s, strlen(s)); }

/* s[i] opens a 'string', "string" or [name]: the index just past its end. */
static size_t literal(const char *s, size_t i, size_t n)
{
    char end = s[i] == '[' ? ']' : s[i];
    for (i++; i < n; i++)
        if (s[i] == end) {
            if (end != ']' && i + 1 < n && s[i + 1] == end) i++;
            else return i + 1;
        }
    return n;
}

/* s[i] is '(': the index of its matching ')', or n. */
static size_t closing(const char *s, size_t i, size_t n)
{
    int depth = 0;
    while (i < n) {
        if (s[i] == '\'' || s[i] == '"' || s[i] == '[') { i = literal(s, i, n); continue; }
        if (s[i] == '(') depth++;
        else if (s[i] == ')' && --depth == 0) return i;
        i++;
    }
    return n;
}

/* The last character written that is not a space. */
static char last(const buf *b)
{
    size_t k = b->n;
    while (k > 0 && isspace((unsigned char)b->p[k - 1])) k--;
    return k ? b->p[k - 1] : 0;
}

/* #M/d/yyyy#, #M/d/yyyy h:mm[:ss] [AM|PM]# or #h:mm[:ss] [AM|PM]# (Date.ToString in en-US or the
 * invariant culture) into the text the SQLite driver stores timestamps as. 0 if s is no date. */
static int date(const char *s, size_t len, buf *out)
{
    char t[64], ampm[3] = "", tail;
    int mo, d, y, h = 0, mi = 0, sec = 0, k = 0, r;
    if (len >= sizeof t) return 0;
    memcpy(t, s, len);
    t[len] = 0;
    if (sscanf(t, "%d/%d/%d%n", &mo, &d, &y, &k) == 3 && (t[k] == 0 || t[k] == ' ')) {
        if (t[k]) k++;
    } else mo = 12, d = 30, y = 1899, k = 0;
    if (t[k]) {
        r = sscanf(t + k, "%d:%d:%d %2[AaPpMm] %c", &h, &mi, &sec, ampm, &tail);
        if (r < 3) r = sscanf(t + k, "%d:%d %2[AaPpMm] %c", &h, &mi, ampm, &tail) + 1;
        if (r < 3 || r > 4) return 0;
        if (toupper((unsigned char)ampm[0]) == 'P' && h < 12) h += 12;
        if (toupper((unsigned char)ampm[0]) == 'A' && h == 12) h = 0;
    }
    snprintf(t, sizeof t, "'%04d-%02d-%02d %02d:%02d:%02d.000'", y, mo, d, h, mi, sec);
    puts_(out, t);
    return 1;
}

/* Access types the SQLite driver does not know, in CREATE TABLE and ALTER TABLE. */
static const char *types[][2] = {
    {"COUNTER", "INTEGER PRIMARY KEY AUTOINCREMENT"}, {"YESNO", "BIT"}, {"LONG", "INTEGER"},
    {"SHORT", "SMALLINT"}, {"SINGLE", "REAL"}, {"CURRENCY", "NUMERIC(19,4)"}, {"MEMO", "TEXT"},
    {"TEXT", "TEXT"},
};

/* Access SQL s[0..n) into SQLite SQL, appended to out. */
static void rewrite(const char *s, size_t n, int ddl, buf *out)
{
    size_t i = 0, j, k;
    const char *hash;
    while (i < n) {
        char c = s[i];
        if (c == '\'' || c == '"' || c == '[') {
            j = literal(s, i, n);
            put(out, s + i, j - i);
            i = j;
        } else if (c == '#' && (hash = memchr(s + i + 1, '#', n - i - 1))
                   && date(s + i + 1, hash - s - i - 1, out)) {
            i = hash - s + 1;
        } else if (c == '+') {
            /* Access joins strings with +; SQLite with ||. */
            for (k = i + 1; k < n && isspace((unsigned char)s[k]); k++) ;
            puts_(out, last(out) == '\'' || (k < n && s[k] == '\'') ? "||" : "+");
            i++;
        } else if (isalpha((unsigned char)c) || c == '_' || c == '@') {
            for (j = i; j < n && (isalnum((unsigned char)s[j]) || s[j] == '_' || s[j] == '@'); j++) ;
            for (k = j; k < n && isspace((unsigned char)s[k]); k++) ;
            const char *w = s + i, *to = NULL;
            size_t len = j - i, t;
            if (len == 6 && !strncasecmp(w, "isnull", 6) && k < n && s[k] == '(') {
                /* isnull(x) into (x IS NULL) */
                j = closing(s, k, n);
                puts_(out, "((");
                rewrite(s + k + 1, (j < n ? j : n) - k - 1, ddl, out);
                puts_(out, ") IS NULL)");
                i = j < n ? j + 1 : n;
                continue;
            }
            if (len == 10 && !strncasecmp(w, "@@identity", 10)) to = "last_insert_rowid()";
            char prev = last(out);
            if (ddl && (isalnum((unsigned char)prev) || prev == ']' || prev == '"'))
                for (t = 0; t < sizeof types / sizeof *types; t++)
                    if (strlen(types[t][0]) == len && !strncasecmp(w, types[t][0], len)) to = types[t][1];
            if (to) {
                puts_(out, to);
                /* COUNTER already made the key: drop the PRIMARY KEY that follows it. */
                if (!strncasecmp(w, "COUNTER", 7) && n - k >= 7 && !strncasecmp(s + k, "PRIMARY", 7)) {
                    for (k += 7; k < n && isspace((unsigned char)s[k]); k++) ;
                    if (n - k >= 3 && !strncasecmp(s + k, "KEY", 3)) j = k + 3;
                }
                /* Access compares and sorts text without regard to case. */
                if (!strcmp(to, "TEXT")) {
                    if (k < n && s[k] == '(') {
                        j = closing(s, k, n);
                        j = j < n ? j + 1 : n;
                        put(out, s + k, j - k);
                    }
                    puts_(out, " COLLATE NOCASE");
                }
            } else put(out, w, len);
            i = j;
        } else if (isdigit((unsigned char)c)) {
            for (j = i; j < n && (isalnum((unsigned char)s[j]) || s[j] == '.'); j++) ;
            put(out, s + i, j - i);
            i = j;
        } else {
            put(out, &c, 1);
            i++;
        }
    }
}

static char *translate(const SQLCHAR *sql, SQLINTEGER len)
{
    const char *s = (const char *)sql;
    size_t n = len == SQL_NTS ? strlen(s) : (size_t)len, k = 0;
    buf out = {0};
    while (k < n && isspace((unsigned char)s[k])) k++;
    int ddl = !strncasecmp(s + k, "CREATE", 6) || !strncasecmp(s + k, "ALTER", 5);
    put(&out, "", 0);
    rewrite(s, n, ddl, &out);
    if (getenv("JETODBC_TRACE")) fprintf(stderr, "jetodbc: %s\n", out.p);
    return out.p;
}

SQLRETURN SQL_API SQLPrepare(SQLHSTMT stmt, SQLCHAR *sql, SQLINTEGER len)
{
    REAL(SQLPrepare);
    char *t = translate(sql, len);
    SQLRETURN rc = real(stmt, (SQLCHAR *)t, SQL_NTS);
    free(t);
    return rc;
}

SQLRETURN SQL_API SQLExecDirect(SQLHSTMT stmt, SQLCHAR *sql, SQLINTEGER len)
{
    REAL(SQLExecDirect);
    char *t = translate(sql, len);
    SQLRETURN rc = real(stmt, (SQLCHAR *)t, SQL_NTS);
    free(t);
    return rc;
}

/* Dbq=<file> (backslashes allowed) becomes the SQLite driver's Database=<file>. */
SQLRETURN SQL_API SQLDriverConnect(SQLHDBC dbc, SQLHWND wnd, SQLCHAR *in, SQLSMALLINT inlen,
                                   SQLCHAR *out, SQLSMALLINT outmax, SQLSMALLINT *outlen,
                                   SQLUSMALLINT completion)
{
    REAL(SQLDriverConnect);
    buf b = {0};
    put(&b, (const char *)in, inlen == SQL_NTS ? strlen((const char *)in) : (size_t)inlen);
    char *dbq = strcasestr(b.p, "dbq=");
    if (dbq && (dbq == b.p || dbq[-1] == ';' || isspace((unsigned char)dbq[-1]))) {
        char *v = dbq + 4, *e = v + strcspn(v, ";");
        if (*v == '{' && e > v + 1 && e[-1] == '}') v++, e--;
        buf path = {0};
        put(&path, v, e - v);
        for (char *p = path.p; *p; p++) if (*p == '\\') *p = '/';
        puts_(&b, ";Database=");
        puts_(&b, path.p);
        free(path.p);
    }
    SQLRETURN rc = real(dbc, wnd, (SQLCHAR *)b.p, SQL_NTS, out, outmax, outlen, completion);
    free(b.p);
    return rc;
}

/* SQLite's "no such table: X" reads as Access's message, which DropOffCom.VerifyTables tests for. */
static SQLRETURN message(SQLRETURN rc, SQLCHAR *state, char *msg, SQLCHAR *text, SQLSMALLINT max,
                         SQLSMALLINT *len)
{
    if (!SQL_SUCCEEDED(rc)) return rc;
    char *t = strstr(msg, "no such table: "), fixed[600];
    if (t) {
        t += 15;
        snprintf(fixed, sizeof fixed, "The database engine cannot find the input table or query '%.*s'. "
                 "Make sure it exists and that its name is spelled correctly.", (int)strcspn(t, " "), t);
        strcpy(msg, fixed);
        if (state) strcpy((char *)state, "42S02");
    }
    size_t l = strlen(msg);
    if (len) *len = (SQLSMALLINT)l;
    if (text && max > 0) {
        snprintf((char *)text, max, "%s", msg);
        if (l >= (size_t)max) rc = SQL_SUCCESS_WITH_INFO;
    }
    return rc;
}

SQLRETURN SQL_API SQLGetDiagRec(SQLSMALLINT type, SQLHANDLE h, SQLSMALLINT rec, SQLCHAR *state,
                                SQLINTEGER *native, SQLCHAR *text, SQLSMALLINT max, SQLSMALLINT *len)
{
    REAL(SQLGetDiagRec);
    char msg[1024] = "";
    SQLRETURN rc = real(type, h, rec, state, native, (SQLCHAR *)msg, sizeof msg, NULL);
    return message(rc, state, msg, text, max, len);
}

SQLRETURN SQL_API SQLError(SQLHENV env, SQLHDBC dbc, SQLHSTMT stmt, SQLCHAR *state, SQLINTEGER *native,
                           SQLCHAR *text, SQLSMALLINT max, SQLSMALLINT *len)
{
    REAL(SQLError);
    char msg[1024] = "";
    SQLRETURN rc = real(env, dbc, stmt, state, native, (SQLCHAR *)msg, sizeof msg, NULL);
    return message(rc, state, msg, text, max, len);
}
