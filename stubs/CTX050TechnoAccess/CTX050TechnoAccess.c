/*
 * Stand-in for the machine maker's native technology library CTX050TechnoAccess.dll, which can't
 * be had here. It answers the two calls that 003 (LorvalorOrange pages) makes through P/Invoke:
 * the list of cut sequences and one sequence's settings for a part height, as the XML text the
 * callers read. Its data is CTX050TechnoAccess.dat beside the library (see that file's head).
 * Built by 003's project with gcc into bin/libCTX050TechnoAccess.so, which Mono finds for
 * DllImport("CTX050TechnoAccess.dll").
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

enum { RET_NO_ERROR = 0, RET_ERR_INTERNAL, RET_ERR_MEMORY_ALLOCATION, RET_ERR_BAD_PARAMETER, RET_ERR_COMMUNICATION };

/* Fields of a SETTING line, in file order. */
enum { S_ORDER, S_NUMBER, S_TECHNO, S_WIRE_NAME, S_WIRE_CODE, S_DIAMETER, S_HMIN, S_HMAX, S_RA, S_ACCURACY,
       S_OFFSET0, S_OFFSET_GRADIENT, S_PM, S_SPEED, S_COUNT };
/* Fields of a SEQUENCE line. */
enum { Q_LABEL, Q_RA, Q_ACCURACY, Q_MATERIAL, Q_COUNT };

typedef struct { char *s; size_t len, cap; } buf_t;

static int put(buf_t *b, const char *text)
{
    size_t n = strlen(text);
    if (b->len + n + 1 > b->cap) {
        size_t cap = (b->cap ? b->cap * 2 : 4096) + n;
        char *s = realloc(b->s, cap);
        if (!s) return 0;
        b->s = s; b->cap = cap;
    }
    memcpy(b->s + b->len, text, n + 1);
    b->len += n;
    return 1;
}

/* Writes <tag>value</tag> with the XML special characters escaped. */
static int element(buf_t *b, const char *tag, const char *value)
{
    int ok = put(b, "<") && put(b, tag) && put(b, ">");
    for (const char *p = value; ok && *p; p++) {
        char c[2] = { *p, 0 };
        ok = put(b, *p == '&' ? "&amp;" : *p == '<' ? "&lt;" : *p == '>' ? "&gt;" : c);
    }
    return ok && put(b, "</") && put(b, tag) && put(b, ">");
}

static FILE *open_data(void)
{
    Dl_info info;
    char path[4096];
    if (!dladdr((void *)open_data, &info) || !info.dli_fname) return NULL;
    snprintf(path, sizeof path, "%s", info.dli_fname);
    char *slash = strrchr(path, '/');
    snprintf(slash ? slash + 1 : path, sizeof path - (slash ? (size_t)(slash + 1 - path) : 0), "CTX050TechnoAccess.dat");
    return fopen(path, "r");
}

/* Splits "KIND a|b|c" into kind and up to max fields; returns the field count or -1. */
static int split(char *line, const char **kind, char **fields, int max)
{
    line[strcspn(line, "\r\n")] = 0;
    if (!*line || *line == '#') return -1;
    char *space = strchr(line, ' ');
    if (!space) return -1;
    *space = 0;
    *kind = line;
    int n = 0;
    for (char *f = space + 1; n < max; n++) {
        fields[n] = f;
        char *bar = strchr(f, '|');
        if (!bar) { n++; break; }
        *bar = 0;
        f = bar + 1;
    }
    return n;
}

static int wire(buf_t *b, char **s)
{
    return put(b, "<WIRE>") && element(b, "NAME", s[S_WIRE_NAME]) && element(b, "CODE", s[S_WIRE_CODE]) &&
           element(b, "DIAMETER", s[S_DIAMETER]) && put(b, "</WIRE>");
}

static int hand_back(buf_t *b, int ok, char **ppData, int *pLen)
{
    if (!ok) { free(b->s); return RET_ERR_MEMORY_ALLOCATION; }
    *ppData = b->s;
    *pLen = (int)b->len;
    return RET_NO_ERROR;
}

/* Every sequence of the data file with its settings (height range, wire, Ra, accuracy). */
int X050TA_GetSequencesList(char **ppData, int *pLen)
{
    FILE *f = open_data();
    if (!f) return RET_ERR_INTERNAL;
    buf_t b = { 0 };
    int ok = put(&b, "<?xml version=\"1.0\"?><SEQUENCES_LIST>"), open = 0;
    char line[2048], *fields[S_COUNT];
    const char *kind;
    while (ok && fgets(line, sizeof line, f)) {
        int n = split(line, &kind, fields, S_COUNT);
        if (n == Q_COUNT && !strcmp(kind, "SEQUENCE")) {
            ok = (!open || put(&b, "</SEQUENCE>")) && put(&b, "<SEQUENCE>") && element(&b, "LABEL", fields[Q_LABEL]) &&
                 element(&b, "RA", fields[Q_RA]) && element(&b, "ACCURACY", fields[Q_ACCURACY]) &&
                 element(&b, "WRKPIECEMAT", fields[Q_MATERIAL]);
            open = 1;
        } else if (n == S_COUNT && open && !strcmp(kind, "SETTING")) {
            ok = put(&b, "<SETTING order=\"") && put(&b, fields[S_ORDER]) && put(&b, "\">") &&
                 element(&b, "NUMBER", fields[S_NUMBER]) && element(&b, "TECHNO", fields[S_TECHNO]) && wire(&b, fields) &&
                 element(&b, "HMIN", fields[S_HMIN]) && element(&b, "HMAX", fields[S_HMAX]) &&
                 element(&b, "RA", fields[S_RA]) && element(&b, "ACCURACY", fields[S_ACCURACY]) && put(&b, "</SETTING>");
        }
    }
    fclose(f);
    ok = ok && (!open || put(&b, "</SEQUENCE>")) && put(&b, "</SEQUENCES_LIST>");
    return hand_back(&b, ok, ppData, pLen);
}

/* The settings of the sequence named seqName whose height range holds seqHeight (metres). */
int X050TA_GetSequence(const char *seqName, double seqHeight, char **ppData, int *pLen)
{
    if (!seqName || !*seqName || seqHeight <= 0) return RET_ERR_BAD_PARAMETER;
    FILE *f = open_data();
    if (!f) return RET_ERR_INTERNAL;
    buf_t b = { 0 };
    char height[64], line[2048], *fields[S_COUNT];
    const char *kind;
    snprintf(height, sizeof height, "%.6f", seqHeight);
    int ok = 1, in = 0, found = 0;
    while (ok && fgets(line, sizeof line, f)) {
        int n = split(line, &kind, fields, S_COUNT);
        if (n == Q_COUNT && !strcmp(kind, "SEQUENCE")) {
            if (in) break;
            in = !strcmp(fields[Q_LABEL], seqName);
            if (in) ok = put(&b, "<?xml version=\"1.0\"?><REP_SEQUENCE>") && element(&b, "LABEL", seqName) && element(&b, "HEIGHT", height);
        } else if (in && n == S_COUNT && !strcmp(kind, "SETTING") &&
                   atof(fields[S_HMIN]) <= seqHeight && seqHeight <= atof(fields[S_HMAX])) {
            found++;
            ok = put(&b, "<SETTING order=\"") && put(&b, fields[S_ORDER]) && put(&b, "\">") &&
                 element(&b, "NUMBER", fields[S_NUMBER]) && element(&b, "TECHNO", fields[S_TECHNO]) && wire(&b, fields) &&
                 element(&b, "OFFSET0", fields[S_OFFSET0]) && element(&b, "OFFSET_GRADIENT", fields[S_OFFSET_GRADIENT]) &&
                 element(&b, "PM", fields[S_PM]) && element(&b, "SPEED", fields[S_SPEED]) && put(&b, "</SETTING>");
        }
    }
    fclose(f);
    if (!found) { free(b.s); return RET_ERR_BAD_PARAMETER; }
    ok = ok && put(&b, "</REP_SEQUENCE>");
    return hand_back(&b, ok, ppData, pLen);
}
