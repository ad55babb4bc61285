/* Stand-in for the maker's bmd2.dll (BMD2 binary model-data files), as 004_BMD2Net/src/clsBMD2.vb
 * calls it: every argument by pointer, strings as char buffers with their sizes, frames as
 * float[variable][segment]. A small but real store: a handle keeps the whole file in memory;
 * bmd2create/endframes/close write it in this stand-in's own layout and bmd2open reads it back.
 * Layout: "BMD2STUB", nseg, nvar, nmom, seed y/m/d/h/mi/s, optimized (uint32 each), file metadata,
 * metadata of each segment, of each variable (count, then key/value strings as length + bytes),
 * moments (double days from the seed), data (float, nmom x nvar x nseg). */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <stdint.h>
#include <float.h>
#include <math.h>

typedef uint32_t u32;
enum { E_OPEN = 0x200, E_FILE = 0x201, E_HANDLE = 0x202, E_CLOSE = 0x203, E_WRITE = 0x206,
       E_INDEX = 0x208, E_KEY = 0x209, E_PARAM = 0x20A, E_OPERATION = 0x213, E_FILTER = 0x20E,
       E_DOMAIN = 0x20F, E_MEMORY = 0x401 };
typedef struct { u32 n; char **k, **v; } kvlist;
typedef struct {
    int used, dirty, framing, cancelled;
    char path[1024];
    u32 nseg, nvar, nmom, cap, seed[6], optimization, optimized;
    kvlist md, *segmd, *varmd;
    double *moments;
    float *data;
} bmdfile;

#define MAXFILES 64
static bmdfile files[MAXFILES];
static u32 last_code, log_level, index_base;
static char last_msg[512];
static kvlist props;

static int fail(u32 *errcode, u32 code, const char *fmt, const char *arg)
{
    last_code = code;
    snprintf(last_msg, sizeof last_msg, fmt, arg ? arg : "");
    if (errcode) *errcode = code;
    return 0;
}
static int ok(u32 *errcode) { last_code = 0; last_msg[0] = 0; if (errcode) *errcode = 0; return 1; }
static void copyout(char *dst, u32 size, const char *src) { if (dst && size) snprintf(dst, size, "%s", src); }

static bmdfile *get(u32 *h, u32 *errcode)
{
    if (!h || *h == 0 || *h > MAXFILES || !files[*h - 1].used) { fail(errcode, E_HANDLE, "Invalid file handle", 0); return NULL; }
    ok(errcode);
    return &files[*h - 1];
}
/* Turns a caller's index (of the current index base) into a 0-based one, or fails. */
static int idx(u32 *i, u32 count, u32 *out, u32 *errcode)
{
    if (!i || *i < index_base || *i - index_base >= count) return fail(errcode, E_INDEX, "Index out of range", 0);
    *out = *i - index_base;
    return 1;
}

static const char *kv_get(kvlist *l, const char *key)
{
    for (u32 i = 0; i < l->n; i++) if (strcmp(l->k[i], key) == 0) return l->v[i];
    return NULL;
}
static void kv_set(kvlist *l, const char *key, const char *value)
{
    for (u32 i = 0; i < l->n; i++)
        if (strcmp(l->k[i], key) == 0) { free(l->v[i]); l->v[i] = strdup(value); return; }
    l->k = realloc(l->k, (l->n + 1) * sizeof(char *));
    l->v = realloc(l->v, (l->n + 1) * sizeof(char *));
    l->k[l->n] = strdup(key); l->v[l->n++] = strdup(value);
}
static void kv_free(kvlist *l)
{
    for (u32 i = 0; i < l->n; i++) { free(l->k[i]); free(l->v[i]); }
    free(l->k); free(l->v); memset(l, 0, sizeof *l);
}

/* Days since 1970-01-01 of a civil date, and back. */
static long days_from_civil(long y, long m, long d)
{
    y -= m <= 2; long era = (y >= 0 ? y : y - 399) / 400; long yoe = y - era * 400;
    long doy = (153 * (m + (m > 2 ? -3 : 9)) + 2) / 5 + d - 1;
    return era * 146097 + yoe * 365 + yoe / 4 - yoe / 100 + doy - 719468;
}
static void moment_date(bmdfile *f, double days, u32 *y, u32 *mo, u32 *d, u32 *h, u32 *mi, u32 *s)
{
    long long secs = (long long)days_from_civil(f->seed[0], f->seed[1], f->seed[2]) * 86400 + f->seed[3] * 3600 + f->seed[4] * 60 + f->seed[5] + llround(days * 86400.0);
    long z = (long)((secs >= 0 ? secs : secs - 86399) / 86400), rem = (long)(secs - (long long)z * 86400);
    z += 719468; long era = (z >= 0 ? z : z - 146096) / 146097; long doe = z - era * 146097;
    long yoe = (doe - doe / 1460 + doe / 36524 - doe / 146096) / 365, doy = doe - (365 * yoe + yoe / 4 - yoe / 100);
    long mp = (5 * doy + 2) / 153, dd = doy - (153 * mp + 2) / 5 + 1, mm = mp + (mp < 10 ? 3 : -9);
    *y = (u32)(yoe + era * 400 + (mm <= 2)); *mo = (u32)mm; *d = (u32)dd;
    *h = (u32)(rem / 3600); *mi = (u32)(rem % 3600 / 60); *s = (u32)(rem % 60);
}

static void put_u32(FILE *fp, u32 v) { fwrite(&v, 4, 1, fp); }
static void put_kv(FILE *fp, kvlist *l)
{
    put_u32(fp, l->n);
    for (u32 i = 0; i < l->n; i++)
        for (int j = 0; j < 2; j++) { char *s = j ? l->v[i] : l->k[i]; put_u32(fp, (u32)strlen(s)); fwrite(s, 1, strlen(s), fp); }
}
static int get_u32(FILE *fp, u32 *v) { return fread(v, 4, 1, fp) == 1; }
static int get_kv(FILE *fp, kvlist *l)
{
    u32 n, len; char *s[2];
    if (!get_u32(fp, &n)) return 0;
    for (u32 i = 0; i < n; i++) {
        for (int j = 0; j < 2; j++) {
            if (!get_u32(fp, &len) || len > 1 << 20) return 0;
            s[j] = calloc(len + 1, 1);
            if (fread(s[j], 1, len, fp) != len) return 0;
        }
        kv_set(l, s[0], s[1]); free(s[0]); free(s[1]);
    }
    return 1;
}
static size_t frame(bmdfile *f) { return (size_t)f->nvar * f->nseg; }

static int save(bmdfile *f, u32 *errcode)
{
    FILE *fp = fopen(f->path, "wb");
    if (!fp) return fail(errcode, E_WRITE, "Unable to write file %s", f->path);
    fwrite("BMD2STUB", 1, 8, fp);
    put_u32(fp, f->nseg); put_u32(fp, f->nvar); put_u32(fp, f->nmom);
    for (int i = 0; i < 6; i++) put_u32(fp, f->seed[i]);
    put_u32(fp, f->optimized);
    put_kv(fp, &f->md);
    for (u32 i = 0; i < f->nseg; i++) put_kv(fp, &f->segmd[i]);
    for (u32 i = 0; i < f->nvar; i++) put_kv(fp, &f->varmd[i]);
    fwrite(f->moments, sizeof(double), f->nmom, fp);
    fwrite(f->data, sizeof(float), frame(f) * f->nmom, fp);
    if (fclose(fp) != 0) return fail(errcode, E_WRITE, "Unable to write file %s", f->path);
    f->dirty = 0;
    return ok(errcode);
}
static void release(bmdfile *f)
{
    kv_free(&f->md);
    for (u32 i = 0; f->segmd && i < f->nseg; i++) kv_free(&f->segmd[i]);
    for (u32 i = 0; f->varmd && i < f->nvar; i++) kv_free(&f->varmd[i]);
    free(f->segmd); free(f->varmd); free(f->moments); free(f->data);
    memset(f, 0, sizeof *f);
}
static bmdfile *slot(const char *name, u32 nseg, u32 nvar, u32 *handle)
{
    for (u32 i = 0; i < MAXFILES; i++)
        if (!files[i].used) {
            bmdfile *f = &files[i];
            memset(f, 0, sizeof *f);
            f->used = 1; f->nseg = nseg; f->nvar = nvar;
            snprintf(f->path, sizeof f->path, "%s", name);
            f->segmd = calloc(nseg ? nseg : 1, sizeof(kvlist));
            f->varmd = calloc(nvar ? nvar : 1, sizeof(kvlist));
            *handle = i + 1;
            return f;
        }
    return NULL;
}

void bmd2getlasterror(u32 *buffer_size, char *message) { copyout(message, buffer_size ? *buffer_size : 0, last_msg); }

void bmd2create(char *filename, u32 *nseg, u32 *nvar, u32 *nmom, u32 *year, u32 *month, u32 *day, u32 *hour,
                u32 *minute, u32 *second, u32 *optimization, u32 *handle, u32 *errcode)
{
    bmdfile *f;
    if (*nseg == 0 || *nvar == 0 || *month < 1 || *month > 12 || *day < 1 || *day > 31 || *optimization > 2)
        { fail(errcode, E_PARAM, "Invalid parameter creating %s", filename); return; }
    if (!(f = slot(filename, *nseg, *nvar, handle))) { fail(errcode, E_MEMORY, "Too many open files", 0); return; }
    u32 s[6] = { *year, *month, *day, *hour, *minute, *second };
    memcpy(f->seed, s, sizeof s);
    f->optimization = *optimization; f->dirty = 1; f->cap = *nmom;
    f->moments = calloc(f->cap + 1, sizeof(double));
    f->data = calloc((f->cap + 1) * frame(f), sizeof(float));
    if (!save(f, errcode)) { fail(errcode, E_OPEN, "Unable to create file %s", filename); release(f); *handle = 0; }
}

void bmd2open(char *filename, u32 *optimization, u32 *handle, u32 *errcode)
{
    char magic[8]; u32 h[10]; bmdfile *f;
    FILE *fp = fopen(filename, "rb");
    if (!fp) { fail(errcode, E_OPEN, "Unable to open file %s", filename); return; }
    if (fread(magic, 1, 8, fp) != 8 || memcmp(magic, "BMD2STUB", 8) != 0 || fread(h, 4, 10, fp) != 10)
        { fclose(fp); fail(errcode, E_FILE, "Not a valid BMD2 file: %s", filename); return; }
    if (!(f = slot(filename, h[0], h[1], handle))) { fclose(fp); fail(errcode, E_MEMORY, "Too many open files", 0); return; }
    f->nmom = f->cap = h[2]; memcpy(f->seed, h + 3, sizeof f->seed); f->optimized = h[9];
    f->moments = calloc(f->cap + 1, sizeof(double));
    f->data = calloc((f->cap + 1) * frame(f), sizeof(float));
    int good = get_kv(fp, &f->md);
    for (u32 i = 0; good && i < f->nseg; i++) good = get_kv(fp, &f->segmd[i]);
    for (u32 i = 0; good && i < f->nvar; i++) good = get_kv(fp, &f->varmd[i]);
    good = good && fread(f->moments, sizeof(double), f->nmom, fp) == f->nmom
                && fread(f->data, sizeof(float), frame(f) * f->nmom, fp) == frame(f) * f->nmom;
    fclose(fp);
    if (!good) { release(f); *handle = 0; fail(errcode, E_FILE, "BMD2 file is damaged: %s", filename); return; }
    /* OnRead optimization marks the file optimized; it is written back on close. */
    if (*optimization == 3 && !f->optimized) { f->optimized = 1; f->dirty = 1; }
    ok(errcode);
}

void bmd2close(u32 *handle, u32 *errcode)
{
    bmdfile *f = get(handle, errcode);
    if (!f) return;
    if (f->dirty && !save(f, errcode)) { fail(errcode, E_CLOSE, "Unable to close file %s", f->path); return; }
    release(f);
    ok(errcode);
}

void bmd2setloglevelthreshold(u32 *level, u32 *errcode) { if (*level > 4) fail(errcode, E_PARAM, "Invalid log level", 0); else { log_level = *level; ok(errcode); } }
void bmd2getloglevelthreshold(u32 *level) { *level = log_level; }
void bmd2setindexbase(u32 *base, u32 *errcode) { if (*base > 1) fail(errcode, E_PARAM, "Invalid index base", 0); else { index_base = *base; ok(errcode); } }
void bmd2getindexbase(u32 *base) { *base = index_base; }

/* Library-wide settings; each known key starts with its default. */
static const char *prop_defaults[] = { "MAXTHREADS", "1", "MAXVIEWBUFFERSIZE", "256MB", "MAXVSTVIEWFRAMES", "500",
    "MINVSTVIEWFRAMES", "1", "MAXTVSVIEWFRAMES", "500", "MINTVSVIEWFRAMES", "1", "ONCLOSEALGORITHM", "BYVARIABLE",
    "HEADERACCESSMETHOD", "MAPPED", "BLOCKACCESSMETHOD", "MAPPED" };
static void props_init(void) { if (!props.n) for (int i = 0; i < 18; i += 2) kv_set(&props, prop_defaults[i], prop_defaults[i + 1]); }
void bmd2setproperty(char *key, char *value, u32 *errcode)
{
    props_init();
    if (!kv_get(&props, key)) { fail(errcode, E_KEY, "Unknown property %s", key); return; }
    kv_set(&props, key, value); ok(errcode);
}
void bmd2getproperty(char *key, u32 *buffer_size, char *value, u32 *errcode)
{
    props_init();
    const char *v = kv_get(&props, key);
    if (!v) { fail(errcode, E_KEY, "Unknown property %s", key); return; }
    copyout(value, *buffer_size, v); ok(errcode);
}
void bmd2getnumproperties(u32 *num, u32 *errcode) { props_init(); *num = props.n; ok(errcode); }
void bmd2getnthproperty(u32 *index, u32 *keysize, u32 *valsize, char *key, char *value, u32 *errcode)
{
    u32 i;
    props_init();
    if (!idx(index, props.n, &i, errcode)) return;
    copyout(key, *keysize, props.k[i]); copyout(value, *valsize, props.v[i]); ok(errcode);
}

/* File, segment and variable metadata: which = 0 file, 1 segment, 2 variable. */
static kvlist *mdlist(u32 *h, int which, u32 *item, u32 *errcode, bmdfile **pf)
{
    u32 i = 0; bmdfile *f = get(h, errcode);
    if (!f) return NULL;
    if (pf) *pf = f;
    if (which == 0) return &f->md;
    if (!idx(item, which == 1 ? f->nseg : f->nvar, &i, errcode)) return NULL;
    return which == 1 ? &f->segmd[i] : &f->varmd[i];
}
static void md_set(u32 *h, int which, u32 *item, char *key, char *value, u32 *errcode)
{
    bmdfile *f; kvlist *l = mdlist(h, which, item, errcode, &f);
    if (!l) return;
    if (!key[0]) { fail(errcode, E_KEY, "Empty metadata key", 0); return; }
    kv_set(l, key, value); f->dirty = 1; ok(errcode);
}
static void md_get(u32 *h, int which, u32 *item, char *key, u32 *size, char *value, u32 *errcode)
{
    kvlist *l = mdlist(h, which, item, errcode, NULL);
    const char *v = l ? kv_get(l, key) : NULL;
    if (!l) return;
    if (!v) { fail(errcode, E_KEY, "Metadata key not found: %s", key); return; }
    copyout(value, *size, v); ok(errcode);
}
static void md_num(u32 *h, int which, u32 *item, u32 *num, u32 *errcode)
{
    kvlist *l = mdlist(h, which, item, errcode, NULL);
    if (l) { *num = l->n; ok(errcode); }
}
static void md_nth(u32 *h, int which, u32 *item, u32 *index, u32 *keysize, u32 *valsize, char *key, char *value, u32 *errcode)
{
    u32 i; kvlist *l = mdlist(h, which, item, errcode, NULL);
    if (!l || !idx(index, l->n, &i, errcode)) return;
    copyout(key, *keysize, l->k[i]); copyout(value, *valsize, l->v[i]); ok(errcode);
}
void bmd2setmetadata(u32 *h, char *key, char *value, u32 *errcode) { md_set(h, 0, NULL, key, value, errcode); }
void bmd2getmetadata(u32 *h, char *key, u32 *size, char *value, u32 *errcode) { md_get(h, 0, NULL, key, size, value, errcode); }
void bmd2getnummetadata(u32 *h, u32 *num, u32 *errcode) { md_num(h, 0, NULL, num, errcode); }
void bmd2getnthmetadata(u32 *h, u32 *i, u32 *ks, u32 *vs, char *k, char *v, u32 *errcode) { md_nth(h, 0, NULL, i, ks, vs, k, v, errcode); }
void bmd2setsegmentmetadata(u32 *h, u32 *s, char *key, char *value, u32 *errcode) { md_set(h, 1, s, key, value, errcode); }
void bmd2getsegmentmetadata(u32 *h, u32 *s, u32 *size, char *key, char *value, u32 *errcode) { md_get(h, 1, s, key, size, value, errcode); }
void bmd2getnumsegmentmetadata(u32 *h, u32 *s, u32 *num, u32 *errcode) { md_num(h, 1, s, num, errcode); }
void bmd2getnthsegmentmetadata(u32 *h, u32 *s, u32 *i, u32 *ks, u32 *vs, char *k, char *v, u32 *errcode) { md_nth(h, 1, s, i, ks, vs, k, v, errcode); }
void bmd2setvariablemetadata(u32 *h, u32 *s, char *key, char *value, u32 *errcode) { md_set(h, 2, s, key, value, errcode); }
void bmd2getvariablemetadata(u32 *h, u32 *s, u32 *size, char *key, char *value, u32 *errcode) { md_get(h, 2, s, key, size, value, errcode); }
void bmd2getnumvariablemetadata(u32 *h, u32 *s, u32 *num, u32 *errcode) { md_num(h, 2, s, num, errcode); }
void bmd2getnthvariablemetadata(u32 *h, u32 *s, u32 *i, u32 *ks, u32 *vs, char *k, char *v, u32 *errcode) { md_nth(h, 2, s, i, ks, vs, k, v, errcode); }

static void index_by_name(u32 *h, int which, char *name, u32 *index, u32 *errcode)
{
    bmdfile *f = get(h, errcode);
    if (!f) return;
    u32 n = which == 1 ? f->nseg : f->nvar;
    for (u32 i = 0; i < n; i++) {
        const char *v = kv_get(which == 1 ? &f->segmd[i] : &f->varmd[i], "NAME");
        if (v && strcmp(v, name) == 0) { *index = i + index_base; ok(errcode); return; }
    }
    fail(errcode, E_KEY, "Name not found: %s", name);
}
void bmd2getsegindexbyname(u32 *h, char *name, u32 *index, u32 *errcode) { index_by_name(h, 1, name, index, errcode); }
void bmd2getvarindexbyname(u32 *h, char *name, u32 *index, u32 *errcode) { index_by_name(h, 2, name, index, errcode); }
void bmd2getnumsegments(u32 *h, u32 *n, u32 *errcode) { bmdfile *f = get(h, errcode); if (f) *n = f->nseg; }
void bmd2getnumvariables(u32 *h, u32 *n, u32 *errcode) { bmdfile *f = get(h, errcode); if (f) *n = f->nvar; }
void bmd2getnummoments(u32 *h, u32 *n, u32 *errcode) { bmdfile *f = get(h, errcode); if (f) *n = f->nmom; }

static void describe(char *desc, u32 size, u32 y, u32 mo, u32 d, u32 hh, u32 mi, u32 s)
{
    char buf[64];
    snprintf(buf, sizeof buf, "%04u-%02u-%02u %02u:%02u:%02u", y, mo, d, hh, mi, s);
    copyout(desc, size, buf);
}
void bmd2getseedmoment(u32 *h, u32 *size, u32 *y, u32 *mo, u32 *d, u32 *hh, u32 *mi, u32 *s, char *desc, u32 *errcode)
{
    bmdfile *f = get(h, errcode);
    if (!f) return;
    *y = f->seed[0]; *mo = f->seed[1]; *d = f->seed[2]; *hh = f->seed[3]; *mi = f->seed[4]; *s = f->seed[5];
    describe(desc, *size, *y, *mo, *d, *hh, *mi, *s);
}
void bmd2getmoments(u32 *h, double **moments, u32 *errcode)
{
    bmdfile *f = get(h, errcode);
    if (f && moments && *moments) memcpy(*moments, f->moments, f->nmom * sizeof(double));
}
void bmd2getnthmoment(u32 *h, u32 *index, u32 *size, u32 *y, u32 *mo, u32 *d, u32 *hh, u32 *mi, u32 *s, double *days, char *desc, u32 *errcode)
{
    u32 i; bmdfile *f = get(h, errcode);
    if (!f || !idx(index, f->nmom, &i, errcode)) return;
    *days = f->moments[i];
    moment_date(f, *days, y, mo, d, hh, mi, s);
    describe(desc, *size, *y, *mo, *d, *hh, *mi, *s);
}

void bmd2beginframes(u32 *h, u32 *errcode)
{
    bmdfile *f = get(h, errcode);
    if (f && f->framing) fail(errcode, E_OPERATION, "Frames already begun", 0);
    else if (f) f->framing = 1;
}
void bmd2setnextframe(u32 *h, double *moment, float *data, u32 *errcode)
{
    bmdfile *f = get(h, errcode);
    if (!f) return;
    if (!f->framing) { fail(errcode, E_OPERATION, "bmd2beginframes was not called", 0); return; }
    if (f->nmom >= f->cap) {
        f->cap = f->cap * 2 + 16;
        f->moments = realloc(f->moments, f->cap * sizeof(double));
        f->data = realloc(f->data, f->cap * frame(f) * sizeof(float));
        if (!f->moments || !f->data) { fail(errcode, E_MEMORY, "Out of memory", 0); return; }
    }
    f->moments[f->nmom] = *moment;
    memcpy(f->data + f->nmom++ * frame(f), data, frame(f) * sizeof(float));
    f->dirty = 1;
}
/* Writes the file; OnTheFly and OnClose files count as optimized once their frames end. */
void bmd2endframes(u32 *h, u32 *errcode)
{
    bmdfile *f = get(h, errcode);
    if (!f) return;
    if (!f->framing) { fail(errcode, E_OPERATION, "bmd2beginframes was not called", 0); return; }
    f->framing = 0;
    if (f->optimization == 1 || f->optimization == 2) f->optimized = !f->cancelled;
    save(f, errcode);
}
void bmd2canceloptimization(u32 *h, u32 *errcode) { bmdfile *f = get(h, errcode); if (f) { f->cancelled = 1; f->optimized = 0; f->dirty = 1; } }
void bmd2getprogress(u32 *h, u32 *progress, u32 *errcode) { bmdfile *f = get(h, errcode); if (f) *progress = f->framing ? 0 : 100; }
void bmd2isoptimized(u32 *h, u32 *flag, u32 *errcode) { bmdfile *f = get(h, errcode); if (f) *flag = f->optimized; }

static float *value(bmdfile *f, u32 t, u32 v, u32 s) { return &f->data[(size_t)t * frame(f) + (size_t)v * f->nseg + s]; }
void bmd2getdataattime(u32 *h, u32 *moment_index, double *moment, float *data, u32 *errcode)
{
    u32 t; bmdfile *f = get(h, errcode);
    if (!f || !idx(moment_index, f->nmom, &t, errcode)) return;
    *moment = f->moments[t];
    memcpy(data, value(f, t, 0, 0), frame(f) * sizeof(float));
}
void bmd2getdataovertime(u32 *h, u32 *seg, u32 *var, double *x, float *y, u32 *errcode)
{
    u32 s, v; bmdfile *f = get(h, errcode);
    if (!f || !idx(seg, f->nseg, &s, errcode) || !idx(var, f->nvar, &v, errcode)) return;
    for (u32 t = 0; t < f->nmom; t++) { x[t] = f->moments[t]; y[t] = *value(f, t, v, s); }
}
/* The filter is empty (every segment) or KEY=VALUE on segment metadata; x is the domain key's value. */
void bmd2getdataoversegment(u32 *h, u32 *var, u32 *moment_index, char *domain_key, char *filter, float *x, float *y, u32 *nmatch, u32 *errcode)
{
    u32 v, t, n = 0; bmdfile *f = get(h, errcode);
    char fkey[512] = "", *fval = NULL;
    if (!f || !idx(var, f->nvar, &v, errcode) || !idx(moment_index, f->nmom, &t, errcode)) return;
    if (filter[0]) {
        snprintf(fkey, sizeof fkey, "%s", filter);
        if (!(fval = strchr(fkey, '='))) { fail(errcode, E_FILTER, "Invalid segment filter: %s", filter); return; }
        *fval++ = 0;
    }
    for (u32 s = 0; s < f->nseg; s++) {
        const char *fv = fval ? kv_get(&f->segmd[s], fkey) : NULL, *dv = kv_get(&f->segmd[s], domain_key);
        if (fval && (!fv || strcmp(fv, fval) != 0)) continue;
        if (!dv) { fail(errcode, E_DOMAIN, "Segment lacks domain key %s", domain_key); return; }
        x[n] = (float)atof(dv); y[n++] = *value(f, t, v, s);
    }
    *nmatch = n;
}
static void minmax(bmdfile *f, u32 v, long s, float *mn, float *mx)
{
    *mn = FLT_MAX; *mx = -FLT_MAX;
    for (u32 t = 0; t < f->nmom; t++)
        for (u32 i = 0; i < f->nseg; i++)
            if (s < 0 || (u32)s == i) { float d = *value(f, t, v, i); if (d < *mn) *mn = d; if (d > *mx) *mx = d; }
    if (f->nmom == 0) *mn = *mx = 0;
}
void bmd2getminmaxforvariable(u32 *h, u32 *var, float *mn, float *mx, u32 *errcode)
{
    u32 v; bmdfile *f = get(h, errcode);
    if (f && idx(var, f->nvar, &v, errcode)) minmax(f, v, -1, mn, mx);
}
void bmd2getminmaxforsegvar(u32 *h, u32 *seg, u32 *var, float *mn, float *mx, u32 *errcode)
{
    u32 s, v; bmdfile *f = get(h, errcode);
    if (f && idx(seg, f->nseg, &s, errcode) && idx(var, f->nvar, &v, errcode)) minmax(f, v, s, mn, mx);
}
