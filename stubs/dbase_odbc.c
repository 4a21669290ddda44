/*
 * Stand-in for Windows' "Microsoft dBASE Driver (*.dbf)" ODBC driver, which can't be had here and
 * which no package serves for unixODBC. stubs/install-dbase-odbc.sh builds this file into a
 * unixODBC driver and registers it under that name.
 *
 * It does what OdbcFunctions.CreateConnection and the MASTER/MOVES readers ask of the real one:
 * the connection string's DEFAULTDIR is the folder holding the tables (FIL and DriverID are
 * accepted and not needed), and "SELECT * FROM <table> [ORDER BY col, ...]" reads
 * <DEFAULTDIR>/<table>.dbf (the file name matched without case) as a dBASE III table and returns
 * all its undeleted rows, sorted stably and ascending by the ORDER BY columns, NULLs first.
 * Only the ODBC calls mono's System.Data.Odbc makes for such reads are here (unixODBC's driver
 * manager turns mono's wide-character calls into these).
 *
 * Field types: C is SQL_VARCHAR (trailing blanks dropped), N with no decimals and at most 9 digits
 * is SQL_INTEGER and any other N is SQL_DOUBLE, D is SQL_TYPE_DATE and L is SQL_BIT. A field that
 * is all blanks (and an L field holding '?') is NULL.
 */
#define _GNU_SOURCE
#include <dirent.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sql.h>
#include <sqlext.h>

typedef struct {
    char state[6];
    char msg[512];
} Diag;

/* Every handle starts with its Diag, the last error posted on it. */
typedef struct {
    Diag diag;
} Env;

typedef struct {
    Diag diag;
    char dir[1024];
} Dbc;

typedef struct {
    char name[11];
    char type;
    int len, dec, offset;
    SQLSMALLINT sqltype;
} Field;

typedef struct {
    Diag diag;
    Dbc *dbc;
    unsigned char *buf;     /* the whole .dbf file */
    int nfields;
    Field *fields;
    int nrows;
    unsigned char **rows;   /* the undeleted records, in result order */
    int cursor;             /* index into rows of the current row */
    int getcol;             /* column of the last SQLGetData, whose text may come in pieces */
    SQLLEN getoff;
    int nkeys;
    int keys[16];           /* ORDER BY columns */
} Stmt;

/* A decoded field value. */
typedef struct {
    int null;
    char text[256];
    long long i;
    double d;
    int y, m, day;
} Value;

static SQLRETURN fail(Diag *diag, const char *state, const char *msg, const char *arg)
{
    strcpy(diag->state, state);
    snprintf(diag->msg, sizeof diag->msg, "[dBASE stand-in]%s%s", msg, arg ? arg : "");
    return SQL_ERROR;
}

static void clear(Diag *diag)
{
    diag->state[0] = 0;
}

/* Copies text to a buffer of max bytes, truncating, and gives its full length. */
static SQLRETURN put_text(Diag *diag, const char *text, SQLPOINTER out, SQLLEN max, SQLSMALLINT *outlen)
{
    size_t n = strlen(text);
    if (outlen) *outlen = (SQLSMALLINT)n;
    if (out && max > 0) {
        size_t k = n < (size_t)max - 1 ? n : (size_t)max - 1;
        memcpy(out, text, k);
        ((char *)out)[k] = 0;
        if (k < n) {
            fail(diag, "01004", "String data, right truncated", NULL);
            return SQL_SUCCESS_WITH_INFO;
        }
    }
    return SQL_SUCCESS;
}

/* ---------------------------------------------------------------- handles and errors */

SQLRETURN SQL_API SQLAllocHandle(SQLSMALLINT type, SQLHANDLE in, SQLHANDLE *out)
{
    switch (type) {
    case SQL_HANDLE_ENV:
        *out = calloc(1, sizeof(Env));
        return SQL_SUCCESS;
    case SQL_HANDLE_DBC:
        *out = calloc(1, sizeof(Dbc));
        return SQL_SUCCESS;
    case SQL_HANDLE_STMT: {
        Stmt *st = calloc(1, sizeof(Stmt));
        st->dbc = in;
        *out = st;
        return SQL_SUCCESS;
    }
    }
    return SQL_ERROR;
}

static void close_result(Stmt *st)
{
    free(st->buf);
    free(st->fields);
    free(st->rows);
    st->buf = NULL;
    st->fields = NULL;
    st->rows = NULL;
    st->nfields = st->nrows = 0;
}

SQLRETURN SQL_API SQLFreeHandle(SQLSMALLINT type, SQLHANDLE h)
{
    if (type == SQL_HANDLE_STMT) close_result(h);
    free(h);
    return SQL_SUCCESS;
}

SQLRETURN SQL_API SQLFreeStmt(SQLHSTMT h, SQLUSMALLINT option)
{
    if (option == SQL_CLOSE) close_result(h);
    return SQL_SUCCESS;
}

SQLRETURN SQL_API SQLSetEnvAttr(SQLHENV h, SQLINTEGER attr, SQLPOINTER value, SQLINTEGER len)
{
    return SQL_SUCCESS;
}

/* The driver manager fetches a failed call's error here, once. */
SQLRETURN SQL_API SQLError(SQLHENV env, SQLHDBC dbc, SQLHSTMT stmt, SQLCHAR *state, SQLINTEGER *native,
                           SQLCHAR *msg, SQLSMALLINT max, SQLSMALLINT *len)
{
    Diag *diag = stmt ? (Diag *)stmt : dbc ? (Diag *)dbc : (Diag *)env, scratch;
    if (!diag || !diag->state[0]) return SQL_NO_DATA;
    strcpy((char *)state, diag->state);
    if (native) *native = 0;
    put_text(&scratch, diag->msg, msg, max, len);
    clear(diag);
    return SQL_SUCCESS;
}

/* ---------------------------------------------------------------- connection */

SQLRETURN SQL_API SQLDriverConnect(SQLHDBC h, SQLHWND hwnd, SQLCHAR *in, SQLSMALLINT inlen,
                                   SQLCHAR *out, SQLSMALLINT outmax, SQLSMALLINT *outlen,
                                   SQLUSMALLINT completion)
{
    Dbc *dbc = h;
    size_t n = inlen == SQL_NTS ? strlen((char *)in) : (size_t)inlen;
    char *s = strndup((char *)in, n);
    clear(&dbc->diag);
    strcpy(dbc->dir, ".");
    /* key=value pairs split by ';', a value may be wrapped in braces */
    for (char *p = s; *p;) {
        char *eq = strchr(p, '=');
        if (!eq) break;
        *eq = 0;
        char *v = eq + 1, *end;
        if (*v == '{') {
            v++;
            end = v + strcspn(v, "}");
            if (*end) *end++ = 0;
            end += strcspn(end, ";");
        } else {
            end = v + strcspn(v, ";");
        }
        int last = *end == 0;
        *end = 0;
        while (*p == ' ') p++;
        if (!strcasecmp(p, "DEFAULTDIR")) snprintf(dbc->dir, sizeof dbc->dir, "%s", v);
        p = last ? end : end + 1;
    }
    free(s);
    if (out) {
        s = strndup((char *)in, n);
        put_text(&dbc->diag, s, out, outmax, outlen);
        free(s);
    }
    return SQL_SUCCESS;
}

SQLRETURN SQL_API SQLDisconnect(SQLHDBC h)
{
    return SQL_SUCCESS;
}

/* Asked after an error, whether the connection is still usable. */
SQLRETURN SQL_API SQLGetConnectAttr(SQLHDBC h, SQLINTEGER attr, SQLPOINTER value, SQLINTEGER max,
                                    SQLINTEGER *len)
{
    Dbc *dbc = h;
    clear(&dbc->diag);
    if (attr != SQL_ATTR_CONNECTION_DEAD) return fail(&dbc->diag, "HY092", "Invalid attribute identifier", NULL);
    *(SQLUINTEGER *)value = SQL_CD_FALSE;
    return SQL_SUCCESS;
}

SQLRETURN SQL_API SQLGetInfo(SQLHDBC h, SQLUSMALLINT type, SQLPOINTER value, SQLSMALLINT max,
                             SQLSMALLINT *len)
{
    Dbc *dbc = h;
    clear(&dbc->diag);
    switch (type) {
    case SQL_DRIVER_ODBC_VER: return put_text(&dbc->diag, "03.00", value, max, len);
    case SQL_DRIVER_NAME: return put_text(&dbc->diag, "libdbase-standin-odbc.so", value, max, len);
    }
    return fail(&dbc->diag, "HY096", "Information type out of range", NULL);
}

/* ---------------------------------------------------------------- reading a table */

static SQLRETURN load_table(Stmt *st, const char *table)
{
    char want[300], path[1400];
    snprintf(want, sizeof want, "%s.dbf", table);
    path[0] = 0;
    DIR *d = opendir(st->dbc->dir);
    for (struct dirent *e; d && (e = readdir(d));)
        if (!strcasecmp(e->d_name, want)) {
            snprintf(path, sizeof path, "%s/%s", st->dbc->dir, e->d_name);
            break;
        }
    if (d) closedir(d);
    if (!path[0]) {
        snprintf(path, sizeof path, "%s/%s", st->dbc->dir, want);
        return fail(&st->diag, "42S02", "Table not found: ", path);
    }

    FILE *f = fopen(path, "rb");
    if (!f) return fail(&st->diag, "HY000", "Cannot open ", path);
    fseek(f, 0, SEEK_END);
    long size = ftell(f);
    fseek(f, 0, SEEK_SET);
    st->buf = malloc(size + 1);
    size = (long)fread(st->buf, 1, size, f);
    fclose(f);
    unsigned char *b = st->buf;
    if (size < 32) return fail(&st->diag, "HY000", "Not a dBASE table: ", path);

    /* header: record count at 4, header length at 8, record length at 10; then 32-byte field
       descriptors up to a 0x0D; a record is a deletion flag byte then the fields in order */
    long nrec = b[4] | b[5] << 8 | b[6] << 16 | (long)b[7] << 24;
    int hdrlen = b[8] | b[9] << 8, reclen = b[10] | b[11] << 8;
    st->fields = calloc(hdrlen / 32 + 1, sizeof(Field));
    int offset = 1;
    for (long p = 32; p + 32 <= hdrlen && p + 32 <= size && b[p] != 0x0D; p += 32) {
        Field *fl = &st->fields[st->nfields++];
        memcpy(fl->name, b + p, 10);
        fl->type = b[p + 11];
        fl->len = b[p + 16];
        fl->dec = b[p + 17];
        fl->offset = offset;
        offset += fl->len;
        switch (fl->type) {
        case 'N': fl->sqltype = fl->dec == 0 && fl->len <= 9 ? SQL_INTEGER : SQL_DOUBLE; break;
        case 'D': fl->sqltype = SQL_TYPE_DATE; break;
        case 'L': fl->sqltype = SQL_BIT; break;
        default: fl->sqltype = SQL_VARCHAR;
        }
    }
    if (reclen > 0 && nrec > (size - hdrlen) / reclen) nrec = (size - hdrlen) / reclen;
    st->rows = calloc(nrec + 1, sizeof *st->rows);
    for (long r = 0; r < nrec; r++) {
        unsigned char *rec = b + hdrlen + r * reclen;
        if (rec[0] != '*') st->rows[st->nrows++] = rec;
    }
    return SQL_SUCCESS;
}

static void decode(const Field *fl, const unsigned char *rec, Value *v)
{
    char raw[256];
    int n = fl->len < 255 ? fl->len : 255, s = 0;
    memcpy(raw, rec + fl->offset, n);
    while (n > 0 && raw[n - 1] == ' ') n--;
    raw[n] = 0;
    if (fl->type != 'C')
        while (raw[s] == ' ') s++;
    v->null = raw[s] == 0;
    strcpy(v->text, raw + s);
    if (v->null) return;
    switch (fl->sqltype) {
    case SQL_INTEGER:
        v->i = strtoll(v->text, NULL, 10);
        break;
    case SQL_DOUBLE:
        v->d = strtod(v->text, NULL);
        break;
    case SQL_TYPE_DATE:
        v->null = sscanf(v->text, "%4d%2d%2d", &v->y, &v->m, &v->day) != 3;
        break;
    case SQL_BIT:
        v->null = !strchr("TtYyFfNn", v->text[0]);
        v->i = strchr("TtYy", v->text[0]) != NULL;
        break;
    }
}

static int compare_rows(const void *a, const void *b, void *arg)
{
    const Stmt *st = arg;
    const unsigned char *ra = *(unsigned char *const *)a, *rb = *(unsigned char *const *)b;
    for (int k = 0; k < st->nkeys; k++) {
        const Field *fl = &st->fields[st->keys[k]];
        Value va, vb;
        int c;
        decode(fl, ra, &va);
        decode(fl, rb, &vb);
        if (va.null || vb.null)
            c = vb.null - va.null;
        else if (fl->sqltype == SQL_INTEGER || fl->sqltype == SQL_BIT)
            c = (va.i > vb.i) - (va.i < vb.i);
        else if (fl->sqltype == SQL_DOUBLE)
            c = (va.d > vb.d) - (va.d < vb.d);
        else
            c = strcmp(va.text, vb.text);   /* text, and dates as YYYYMMDD */
        if (c) return c;
    }
    return (ra > rb) - (ra < rb);   /* records lie in file order: this keeps the sort stable */
}

/* ---------------------------------------------------------------- statements */

SQLRETURN SQL_API SQLExecDirect(SQLHSTMT h, SQLCHAR *text, SQLINTEGER textlen)
{
    Stmt *st = h;
    size_t n = textlen == SQL_NTS ? strlen((char *)text) : (size_t)textlen;
    char *sql = malloc(3 * n + 1), *tok[64], *save, *q = sql;
    int ntok = 0, i = 4;
    SQLRETURN rc;
    clear(&st->diag);
    close_result(st);
    /* words split by blanks, each comma a word of its own */
    for (size_t j = 0; j < n; j++)
        if (text[j] == ',') { strcpy(q, " , "); q += 3; } else *q++ = (char)text[j];
    *q = 0;
    for (char *t = strtok_r(sql, " \t\r\n;", &save); t && ntok < 64; t = strtok_r(NULL, " \t\r\n;", &save))
        tok[ntok++] = t;
    if (ntok < 4 || strcasecmp(tok[0], "SELECT") || strcmp(tok[1], "*") || strcasecmp(tok[2], "FROM"))
        rc = fail(&st->diag, "42000", "Only SELECT * FROM <table> [ORDER BY ...] is read", NULL);
    else
        rc = load_table(st, tok[3]);
    st->nkeys = 0;
    if (rc == SQL_SUCCESS && i < ntok) {
        if (i + 2 >= ntok || strcasecmp(tok[i], "ORDER") || strcasecmp(tok[i + 1], "BY"))
            rc = fail(&st->diag, "42000", "Syntax error after the table name", NULL);
        for (i += 2; rc == SQL_SUCCESS && i < ntok; i += 2) {
            int c = 0;
            while (c < st->nfields && strcasecmp(st->fields[c].name, tok[i])) c++;
            if (c == st->nfields || st->nkeys == 16)
                rc = fail(&st->diag, "42S22", "Column not found: ", tok[i]);
            else if (i + 1 < ntok && strcmp(tok[i + 1], ","))
                rc = fail(&st->diag, "42000", "Syntax error in ORDER BY at ", tok[i + 1]);
            else
                st->keys[st->nkeys++] = c;
        }
    }
    free(sql);
    if (rc != SQL_SUCCESS) {
        close_result(st);
        return rc;
    }
    qsort_r(st->rows, st->nrows, sizeof *st->rows, compare_rows, st);
    st->cursor = -1;
    return SQL_SUCCESS;
}

/* mono sets a query timeout (a read here never waits) and some server-specific options, which are
   refused as unknown. */
SQLRETURN SQL_API SQLSetStmtAttr(SQLHSTMT h, SQLINTEGER attr, SQLPOINTER value, SQLINTEGER len)
{
    Stmt *st = h;
    clear(&st->diag);
    if (attr != SQL_ATTR_QUERY_TIMEOUT) return fail(&st->diag, "HY092", "Invalid attribute identifier", NULL);
    return SQL_SUCCESS;
}

/* A SELECT changes no rows. */
SQLRETURN SQL_API SQLRowCount(SQLHSTMT h, SQLLEN *count)
{
    *count = -1;
    return SQL_SUCCESS;
}

SQLRETURN SQL_API SQLNumResultCols(SQLHSTMT h, SQLSMALLINT *count)
{
    *count = (SQLSMALLINT)((Stmt *)h)->nfields;
    return SQL_SUCCESS;
}

/* mono asks a column's type before reading it, and for integers whether they are unsigned. */
SQLRETURN SQL_API SQLColAttribute(SQLHSTMT h, SQLUSMALLINT col, SQLUSMALLINT id, SQLPOINTER text,
                                  SQLSMALLINT max, SQLSMALLINT *len, SQLLEN *num)
{
    Stmt *st = h;
    clear(&st->diag);
    if (col < 1 || col > st->nfields) return fail(&st->diag, "07009", "Invalid column number", NULL);
    switch (id) {
    case SQL_DESC_CONCISE_TYPE:
        *num = st->fields[col - 1].sqltype;
        return SQL_SUCCESS;
    case SQL_DESC_UNSIGNED:
        *num = SQL_FALSE;
        return SQL_SUCCESS;
    }
    return fail(&st->diag, "HY091", "Invalid descriptor field identifier", NULL);
}

SQLRETURN SQL_API SQLFetch(SQLHSTMT h)
{
    Stmt *st = h;
    clear(&st->diag);
    st->getcol = 0;
    if (!st->rows) return fail(&st->diag, "24000", "Invalid cursor state", NULL);
    if (st->cursor + 1 >= st->nrows) {
        st->cursor = st->nrows;
        return SQL_NO_DATA;
    }
    st->cursor++;
    return SQL_SUCCESS;
}

/* A statement gives one result set only. */
SQLRETURN SQL_API SQLMoreResults(SQLHSTMT h)
{
    return SQL_NO_DATA;
}

/* mono reads text as SQL_C_WCHAR, integers as SQL_C_SLONG, doubles as SQL_C_DOUBLE, logicals as
   SQL_C_BIT and dates as SQL_C_TYPE_DATE. */
SQLRETURN SQL_API SQLGetData(SQLHSTMT h, SQLUSMALLINT col, SQLSMALLINT ctype, SQLPOINTER target,
                             SQLLEN max, SQLLEN *ind)
{
    Stmt *st = h;
    Value v;
    clear(&st->diag);
    if (!st->rows || st->cursor < 0 || st->cursor >= st->nrows)
        return fail(&st->diag, "24000", "Invalid cursor state", NULL);
    if (col < 1 || col > st->nfields) return fail(&st->diag, "07009", "Invalid column number", NULL);
    const Field *fl = &st->fields[col - 1];
    decode(fl, st->rows[st->cursor], &v);
    if (col != st->getcol) {
        st->getcol = col;
        st->getoff = 0;
    }
    if (v.null) {
        if (!ind) return fail(&st->diag, "22002", "Indicator variable required but not supplied", NULL);
        *ind = SQL_NULL_DATA;
        return SQL_SUCCESS;
    }
    if (ctype == SQL_C_WCHAR && fl->sqltype == SQL_VARCHAR) {
        /* Text too long for the buffer comes in pieces, each call going on where the last ended. */
        SQLLEN left = (SQLLEN)strlen(v.text) - st->getoff, room = max / (SQLLEN)sizeof(SQLWCHAR) - 1;
        if (st->getoff > 0 && left == 0) return SQL_NO_DATA;
        SQLLEN k = room < 0 ? 0 : left < room ? left : room;
        SQLWCHAR *w = target;
        for (SQLLEN j = 0; j < k; j++) w[j] = (unsigned char)v.text[st->getoff + j];
        if (room >= 0) w[k] = 0;
        if (ind) *ind = left * (SQLLEN)sizeof(SQLWCHAR);
        st->getoff += k;
        if (k < left) {
            fail(&st->diag, "01004", "String data, right truncated", NULL);
            return SQL_SUCCESS_WITH_INFO;
        }
        return SQL_SUCCESS;
    }
    if (ctype == SQL_C_SLONG && fl->sqltype == SQL_INTEGER) {
        *(SQLINTEGER *)target = (SQLINTEGER)v.i;
        if (ind) *ind = sizeof(SQLINTEGER);
        return SQL_SUCCESS;
    }
    if (ctype == SQL_C_DOUBLE && fl->sqltype == SQL_DOUBLE) {
        *(SQLDOUBLE *)target = v.d;
        if (ind) *ind = sizeof(SQLDOUBLE);
        return SQL_SUCCESS;
    }
    if (ctype == SQL_C_BIT && fl->sqltype == SQL_BIT) {
        *(SQLCHAR *)target = (SQLCHAR)v.i;
        if (ind) *ind = 1;
        return SQL_SUCCESS;
    }
    if (ctype == SQL_C_TYPE_DATE && fl->sqltype == SQL_TYPE_DATE) {
        DATE_STRUCT *ds = target;
        ds->year = (SQLSMALLINT)v.y;
        ds->month = (SQLUSMALLINT)v.m;
        ds->day = (SQLUSMALLINT)v.day;
        if (ind) *ind = sizeof *ds;
        return SQL_SUCCESS;
    }
    return fail(&st->diag, "07006", "Restricted data type attribute violation", NULL);
}
