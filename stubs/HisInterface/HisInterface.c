/*
 * Stand-in for HisInterface.dll, the hospital information system (HIS) interface that
 * 020_QueryInterface calls through DllImport("HisInterface.dll"). Built as libHisInterface.so,
 * which Mono loads in its place. It answers each command from his-data.txt: the file in the
 * folder given to Init, else the one beside this library.
 *
 *   int Init(const char *configPath)   0 ok, 7 when no data file can be read
 *   int SendEmr(const char *command, const char *inputXml, char *output)
 *                                      0 ok (reply written to output), 8 bad command or input,
 *                                      9 not initialised
 *   int UnInit(void)                   0; every Init is matched by one UnInit
 *
 * Input and replies use 020's XmlAdapter format: <root><row><column>value</column>...</row>...</root>.
 * Commands: JB01 patient by card number (codetype 2) or HIS index (codetype 3); JB02 visits of a
 * period (ksrq..jsrq, yyyyMMddHH:mm:ss) and executing department (zxks, empty for all); JB03 charge
 * items of a patient (patid); QF01 confirm charge: COLUMN1 T when every row names an item of the
 * patient (patid, qqmxxh), else F; YY01 departments; YY02 staff.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define OUTPUT_LIMIT 8000000 /* the smallest buffer 020 hands over */
#define MAX_COLS 32

typedef struct {
    char name[32];
    int ncols, nrows;
    char *cols[MAX_COLS];
    char ***rows; /* rows[r][c] */
} table;

static table *tables;
static int ntables;
static int initialised;

static void free_tables(void)
{
    for (int t = 0; t < ntables; t++) {
        for (int c = 0; c < tables[t].ncols; c++) free(tables[t].cols[c]);
        for (int r = 0; r < tables[t].nrows; r++) {
            for (int c = 0; c < tables[t].ncols; c++) free(tables[t].rows[r][c]);
            free(tables[t].rows[r]);
        }
        free(tables[t].rows);
    }
    free(tables);
    tables = NULL;
    ntables = 0;
}

/* Splits a tab-separated line into at most MAX_COLS fresh strings. */
static int split(char *line, char **out)
{
    int n = 0;
    char *p = line;
    while (n < MAX_COLS) {
        char *tab = strchr(p, '\t');
        if (tab) *tab = 0;
        out[n++] = strdup(p);
        if (!tab) break;
        p = tab + 1;
    }
    return n;
}

/* his-data.txt: "[name]" starts a table, its next line names the columns, then one row a line. */
static int load(const char *path)
{
    FILE *f = fopen(path, "r");
    if (!f) return -1;
    char line[4096];
    table *cur = NULL;
    while (fgets(line, sizeof line, f)) {
        line[strcspn(line, "\r\n")] = 0;
        if (line[0] == 0 || line[0] == '#') continue;
        if (line[0] == '[') {
            tables = realloc(tables, (ntables + 1) * sizeof(table));
            cur = &tables[ntables++];
            memset(cur, 0, sizeof *cur);
            snprintf(cur->name, sizeof cur->name, "%.*s", (int)strcspn(line + 1, "]"), line + 1);
        } else if (cur && cur->ncols == 0) {
            cur->ncols = split(line, cur->cols);
        } else if (cur) {
            char *vals[MAX_COLS];
            int n = split(line, vals);
            char **row = calloc(cur->ncols, sizeof(char *));
            for (int c = 0; c < cur->ncols; c++) row[c] = c < n ? vals[c] : strdup("");
            for (int c = cur->ncols; c < n; c++) free(vals[c]);
            cur->rows = realloc(cur->rows, (cur->nrows + 1) * sizeof(char **));
            cur->rows[cur->nrows++] = row;
        }
    }
    fclose(f);
    return 0;
}

static table *find_table(const char *name)
{
    for (int t = 0; t < ntables; t++)
        if (strcmp(tables[t].name, name) == 0) return &tables[t];
    return NULL;
}

static const char *cell(table *t, int r, const char *col)
{
    for (int c = 0; c < t->ncols; c++)
        if (strcmp(t->cols[c], col) == 0) return t->rows[r][c];
    return "";
}

int Init(const char *configPath)
{
    if (initialised++ > 0) return 0;
    char path[4096];
    snprintf(path, sizeof path, "%s/his-data.txt", configPath ? configPath : ".");
    if (load(path) == 0) return 0;
    Dl_info info;
    if (dladdr((void *)Init, &info) && info.dli_fname) {
        const char *slash = strrchr(info.dli_fname, '/');
        snprintf(path, sizeof path, "%.*s/his-data.txt",
                 slash ? (int)(slash - info.dli_fname) : 1, slash ? info.dli_fname : ".");
        if (load(path) == 0) return 0;
    }
    initialised = 0;
    return 7;
}

int UnInit(void)
{
    if (initialised > 0 && --initialised == 0) free_tables();
    return 0;
}

/* The value of <name> in one <row>...</row> of the input, unescaped into buf. */
static const char *field(const char *row, const char *end, const char *name, char *buf, size_t size)
{
    char open[64];
    snprintf(open, sizeof open, "<%s", name);
    size_t len = strlen(open);
    buf[0] = 0;
    for (const char *p = row; (p = strstr(p, open)) && p < end; p += len) {
        const char *q = p + len;
        while (*q == ' ') q++;
        if (q[0] == '/' && q[1] == '>') return buf;
        if (*q != '>') continue;
        q++;
        size_t n = 0;
        while (q < end && *q != '<' && n + 1 < size) {
            static const char *ents[][2] = {{"&amp;", "&"}, {"&lt;", "<"}, {"&gt;", ">"}, {"&quot;", "\""}, {"&apos;", "'"}};
            int done = 0;
            for (int e = 0; e < 5 && !done; e++) {
                size_t el = strlen(ents[e][0]);
                if (strncmp(q, ents[e][0], el) == 0) { buf[n++] = ents[e][1][0]; q += el; done = 1; }
            }
            if (!done) buf[n++] = *q++;
        }
        buf[n] = 0;
        return buf;
    }
    return buf;
}

/* The n-th <row>...</row> of the input: start set, returns the end or NULL. */
static const char *nth_row(const char *xml, int n, const char **start)
{
    const char *p = xml;
    for (int i = 0; p; i++) {
        p = strstr(p, "<row>");
        if (!p) return NULL;
        const char *e = strstr(p, "</row>");
        if (!e) return NULL;
        if (i == n) { *start = p + 5; return e; }
        p = e + 6;
    }
    return NULL;
}

typedef struct { char *buf; size_t len; } out_t;

static void put(out_t *o, const char *s, int escape)
{
    for (; *s; s++) {
        const char *piece = NULL;
        char one[2] = {*s, 0};
        if (escape && *s == '&') piece = "&amp;";
        else if (escape && *s == '<') piece = "&lt;";
        else if (escape && *s == '>') piece = "&gt;";
        else piece = one;
        size_t l = strlen(piece);
        if (o->len + l >= OUTPUT_LIMIT) return;
        memcpy(o->buf + o->len, piece, l);
        o->len += l;
    }
    o->buf[o->len] = 0;
}

static void put_row(out_t *o, table *t, int r)
{
    put(o, "<row>", 0);
    for (int c = 0; c < t->ncols; c++) {
        put(o, "<", 0); put(o, t->cols[c], 0); put(o, ">", 0);
        put(o, t->rows[r][c], 1);
        put(o, "</", 0); put(o, t->cols[c], 0); put(o, ">", 0);
    }
    put(o, "</row>", 0);
}

int SendEmr(const char *command, const char *input, char *output)
{
    if (!initialised) return 9;
    if (!command || !output) return 8;
    out_t o = {output, 0};
    output[0] = 0;
    const char *rs = NULL, *re = input ? nth_row(input, 0, &rs) : NULL;
    char a[256], b[256], c[256];

    if (strcmp(command, "YY01") == 0 || strcmp(command, "YY02") == 0) {
        table *t = find_table(command[3] == '1' ? "departments" : "staff");
        if (!t) return -1;
        put(&o, "<root>", 0);
        for (int r = 0; r < t->nrows; r++) put_row(&o, t, r);
        put(&o, "</root>", 0);
        return 0;
    }
    if (strcmp(command, "JB01") == 0) {
        table *t = find_table("patients");
        if (!re || !t) return 8;
        field(rs, re, "codetype", a, sizeof a);
        field(rs, re, "code", b, sizeof b);
        const char *key = strcmp(a, "2") == 0 ? "cardno" : strcmp(a, "3") == 0 ? "patientid" : NULL;
        if (!key) return 8;
        put(&o, "<root>", 0);
        for (int r = 0; r < t->nrows; r++)
            if (strcmp(cell(t, r, key), b) == 0) put_row(&o, t, r);
        put(&o, "</root>", 0);
        return 0;
    }
    if (strcmp(command, "JB02") == 0) {
        table *t = find_table("visits");
        if (!re || !t) return 8;
        field(rs, re, "ksrq", a, sizeof a);
        field(rs, re, "jsrq", b, sizeof b);
        field(rs, re, "zxks", c, sizeof c);
        put(&o, "<root>", 0);
        for (int r = 0; r < t->nrows; r++) {
            const char *rq = cell(t, r, "rq");
            if (strcmp(rq, a) >= 0 && strcmp(rq, b) <= 0 && (c[0] == 0 || strcmp(cell(t, r, "zxks"), c) == 0))
                put_row(&o, t, r);
        }
        put(&o, "</root>", 0);
        return 0;
    }
    if (strcmp(command, "JB03") == 0) {
        table *t = find_table("items");
        if (!re || !t) return 8;
        field(rs, re, "patid", a, sizeof a);
        put(&o, "<root>", 0);
        for (int r = 0; r < t->nrows; r++)
            if (strcmp(cell(t, r, "patid"), a) == 0) put_row(&o, t, r);
        put(&o, "</root>", 0);
        return 0;
    }
    if (strcmp(command, "QF01") == 0) {
        table *t = find_table("items");
        if (!input || !t) return 8;
        int rows = 0, known = 0;
        for (int i = 0; (re = nth_row(input, i, &rs)) != NULL; i++, rows++) {
            field(rs, re, "patid", a, sizeof a);
            field(rs, re, "qqmxxh", b, sizeof b);
            for (int r = 0; r < t->nrows; r++)
                if (strcmp(cell(t, r, "patid"), a) == 0 && strcmp(cell(t, r, "qqmxxh"), b) == 0) { known++; break; }
        }
        put(&o, "<root><row><COLUMN1>", 0);
        put(&o, rows > 0 && known == rows ? "T" : "F", 0);
        put(&o, "</COLUMN1></row></root>", 0);
        return 0;
    }
    return 8;
}
