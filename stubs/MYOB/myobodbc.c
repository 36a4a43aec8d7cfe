/* Stand-in for the MYOB ODBC driver (MYOB's own can't be had here): a thin driver that hands every
   call on to Debian's SQLite ODBC driver (libsqlite3odbc.so, which it is linked against, so the
   driver manager finds all other functions there) and takes the one form of MYOB's SQL that SQLite
   doesn't: an import of several rows at once, INSERT ... VALUES ((row 1),(row 2),...), which MYOB
   takes as the lines of one record. It becomes SQLite's INSERT ... VALUES (row 1),(row 2),...
   MYOB's UCASE() and LCASE() become SQLite's UPPER() and LOWER(). Built and registered by setup.sh. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdlib.h>
#include <string.h>
#include <ctype.h>

typedef short SQLRETURN;
typedef void *SQLHSTMT;
typedef int SQLINTEGER;
typedef unsigned char SQLCHAR;
#define SQL_NTS (-3)

static void *sqlite_driver(const char *name)
{
    static void *h;
    if (!h) h = dlopen("libsqlite3odbc.so", RTLD_NOW | RTLD_GLOBAL);
    return h ? dlsym(h, name) : NULL;
}

static int word_char(int c) { return c < 128 && (isalnum(c) || c == '_'); }

/* Index of the ')' that closes the '(' at u[j], skipping quoted text; -1 when there is none. */
static long closing(const int *u, long n, long j)
{
    int depth = 0, q = 0;
    for (long m = j; m < n; m++) {
        int c = u[m];
        if (q) { if (c == q) q = 0; continue; }
        if (c == '\'' || c == '"') { q = c; continue; }
        if (c == '(') depth++;
        else if (c == ')' && --depth == 0) return m;
    }
    return -1;
}

/* UCASE( and LCASE( become UPPER( and LOWER( in place; returns whether any did. */
static int functions(int *u, long n)
{
    int q = 0, changed = 0;
    for (long i = 0; i + 5 <= n; i++) {
        int c = u[i];
        if (q) { if (c == q) q = 0; continue; }
        if (c == '\'' || c == '"') { q = c; continue; }
        if (i > 0 && word_char(u[i - 1])) continue;
        for (int w = 0; w < 2; w++) {
            const char *from = w ? "LCASE" : "UCASE", *to = w ? "LOWER" : "UPPER";
            int k;
            for (k = 0; k < 5 && u[i + k] < 128 && toupper(u[i + k]) == from[k]; k++) ;
            if (k < 5) continue;
            long j = i + 5;
            while (j < n && u[j] < 128 && isspace(u[j])) j++;
            if (j >= n || u[j] != '(') continue;
            for (k = 0; k < 5; k++) u[i + k] = to[k];
            changed = 1;
        }
    }
    return changed;
}

/* Rewrites VALUES ((...),(...)) in place to VALUES (...),(...); returns the new length. */
static long rewrite(int *u, long n)
{
    int q = 0;
    for (long i = 0; i + 6 <= n; i++) {
        int c = u[i];
        if (q) { if (c == q) q = 0; continue; }
        if (c == '\'' || c == '"') { q = c; continue; }
        if ((i > 0 && word_char(u[i - 1])) || (i + 6 < n && word_char(u[i + 6]))) continue;
        int k;
        for (k = 0; k < 6 && u[i + k] < 128 && toupper(u[i + k]) == "VALUES"[k]; k++) ;
        if (k < 6) continue;
        long j = i + 6;
        while (j < n && u[j] < 128 && isspace(u[j])) j++;
        if (j >= n || u[j] != '(') return n;
        long end = closing(u, n, j);
        if (end < 0) return n;
        /* Inside, only parenthesised rows separated by commas. */
        long p = j + 1;
        for (;;) {
            while (p < end && u[p] < 128 && isspace(u[p])) p++;
            if (p >= end || u[p] != '(') return n;
            p = closing(u, n, p);
            if (p < 0 || p >= end) return n;
            p++;
            while (p < end && u[p] < 128 && isspace(u[p])) p++;
            if (p == end) break;
            if (u[p] != ',') return n;
            p++;
        }
        memmove(&u[end], &u[end + 1], (n - end - 1) * sizeof(int));
        n--;
        memmove(&u[j], &u[j + 1], (n - j - 1) * sizeof(int));
        return n - 1;
    }
    return n;
}

#define WRAP(NAME, CHAR, LEN)                                                              \
    SQLRETURN NAME(SQLHSTMT stmt, CHAR *text, SQLINTEGER len)                              \
    {                                                                                      \
        SQLRETURN (*real)(SQLHSTMT, CHAR *, SQLINTEGER) = sqlite_driver(#NAME);            \
        long n = (len == SQL_NTS) ? LEN : len, m;                                          \
        int *u = malloc((n + 1) * sizeof(int));                                            \
        CHAR *t;                                                                           \
        SQLRETURN r;                                                                       \
        if (!u) return real(stmt, text, len);                                              \
        for (long i = 0; i < n; i++) u[i] = text[i];                                       \
        int renamed = functions(u, n);                                                     \
        m = rewrite(u, n);                                                                 \
        if (m == n && !renamed) { free(u); return real(stmt, text, len); }                 \
        t = malloc((m + 1) * sizeof(CHAR));                                                \
        for (long i = 0; i < m; i++) t[i] = (CHAR)u[i];                                    \
        t[m] = 0;                                                                          \
        r = real(stmt, t, (SQLINTEGER)m);                                                  \
        free(t);                                                                           \
        free(u);                                                                           \
        return r;                                                                          \
    }

WRAP(SQLExecDirect, SQLCHAR, (long)strlen((char *)text))
WRAP(SQLPrepare, SQLCHAR, (long)strlen((char *)text))
