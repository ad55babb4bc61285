/* Stand-in for hydrolink.dll, the hydrodynamic linkage (.hyd) library that
 * 002_BMDUtil/src/clsHydroLink.vb calls (cdecl, names with a leading underscore, every argument by
 * pointer). A small but real store in this stand-in's own layout: a file opened for writing is
 * filled through the setters, one frame per _hlmomentcomplete, and written by _hlclose; a file
 * opened for reading is loaded whole, and each _hlmomentcomplete steps to the next frame.
 * Moment n lies at the seed plus the time steps (seconds) of the frames before it: the frame's own
 * time step with variable time steps on, else the hydrodynamic time step times the hyd-to-WASP
 * ratio. Layout: "HYDSTUB1"; uint32 creator, segments, flow paths, segment constants, flow path
 * constants, layers, variable time step, hyd-to-WASP ratio, descriptions, moments, seed
 * month/day/year/hour/minute/second; float hyd time step, update interval; descriptions (id,
 * length, text); segment names (length, text); segment constant types; flow path constant types;
 * flow paths (from, to, direction); then per moment: double elapsed days, float time step, segment
 * values [constant][segment], flow path values [constant][flow path]. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <stdint.h>
#include <math.h>

typedef uint32_t u32;
enum { E_OPEN = 1, E_FILE = 2, E_HANDLE = 3, E_INDEX = 4, E_MODE = 5, E_END = 6, E_WRITE = 7 };
typedef struct {
    int used, writing;
    long pos;                                   /* frame the reader stands on; -1 before the first step */
    char path[1024];
    u32 h[16];                                  /* header words, in file order (see HDR_*) */
    float hydstep, updateint, step;
    u32 *descid; char **desc, **segname;
    u32 *sctype, *fptype, *fp;                  /* fp: from, to, direction per flow path */
    double *days; float *steps, *frames, *cur;  /* cur: the frame being written */
} hydfile;
enum { CREATOR, NSEG, NFP, NSC, NFPC, LAYERS, VARSTEP, RATIO, NDESC, NMOM, SEED };

#define MAXFILES 32
static hydfile files[MAXFILES];
static u32 debug_mode, language;
static char last_msg[512];

static void fail(u32 *errcode, u32 code, const char *fmt, const char *arg)
{
    snprintf(last_msg, sizeof last_msg, fmt, arg ? arg : "");
    *errcode = code;
}
static size_t framesize(hydfile *f) { return (size_t)f->h[NSC] * f->h[NSEG] + (size_t)f->h[NFPC] * f->h[NFP]; }
static hydfile *get(u32 *handle, u32 *errcode)
{
    if (*handle == 0 || *handle > MAXFILES || !files[*handle - 1].used) { fail(errcode, E_HANDLE, "Invalid file handle", 0); return NULL; }
    *errcode = 0;
    return &files[*handle - 1];
}
static hydfile *get_w(u32 *handle, u32 *errcode)
{
    hydfile *f = get(handle, errcode);
    if (f && !f->writing) { fail(errcode, E_MODE, "File %s is open for reading", f->path); return NULL; }
    return f;
}
/* Item indices are 0-based for C callers and 1-based for Fortran callers. */
static int item(u32 *i, u32 count, u32 *out, u32 *errcode)
{
    u32 base = language ? 1 : 0;
    if (*i < base || *i - base >= count) { fail(errcode, E_INDEX, "Index out of range", 0); return 0; }
    *out = *i - base;
    return 1;
}
static void *grow(void *p, u32 n, size_t size) { p = realloc(p, (n ? n : 1) * size); return p; }

static void put(FILE *fp, const void *p, size_t size, size_t n) { fwrite(p, size, n, fp); }
static void put_str(FILE *fp, const char *s) { u32 n = s ? (u32)strlen(s) : 0; put(fp, &n, 4, 1); put(fp, s, 1, n); }
static int take(FILE *fp, void *p, size_t size, size_t n) { return fread(p, size, n, fp) == n; }
static char *take_str(FILE *fp)
{
    u32 n; char *s;
    if (!take(fp, &n, 4, 1) || n > 65536) return NULL;
    s = calloc(n + 1, 1);
    if (!take(fp, s, 1, n)) { free(s); return NULL; }
    return s;
}
static void release(hydfile *f)
{
    for (u32 i = 0; f->desc && i < f->h[NDESC]; i++) free(f->desc[i]);
    for (u32 i = 0; f->segname && i < f->h[NSEG]; i++) free(f->segname[i]);
    free(f->descid); free(f->desc); free(f->segname); free(f->sctype); free(f->fptype); free(f->fp);
    free(f->days); free(f->steps); free(f->frames); free(f->cur);
    memset(f, 0, sizeof *f);
}

void _hlgetlasterror(char *message) { snprintf(message, 512, "%s", last_msg); }
void _hlsetdebug(u32 *dbg) { debug_mode = *dbg; }
void _hlgetdebug(u32 *dbg) { *dbg = debug_mode; }
void _hlsetlanguage(u32 *handle, u32 *lang, u32 *errcode)
{
    if (!get(handle, errcode)) return;
    if (*lang > 1) fail(errcode, E_INDEX, "Invalid language", 0); else language = *lang;
}
void _hlgetlanguage(u32 *handle, u32 *lang, u32 *errcode) { if (get(handle, errcode)) *lang = language; }

void _hlopen(char *filename, u32 *mode, u32 *handle, u32 *errcode)
{
    hydfile *f = NULL; FILE *fp; char magic[8]; int good;
    for (u32 i = 0; i < MAXFILES && !f; i++) if (!files[i].used) { f = &files[i]; *handle = i + 1; }
    if (!f) { fail(errcode, E_OPEN, "Too many open files", 0); return; }
    memset(f, 0, sizeof *f);
    snprintf(f->path, sizeof f->path, "%s", filename);
    f->pos = -1; f->h[SEED + 2] = 1900; f->h[SEED] = f->h[SEED + 1] = 1; f->h[RATIO] = 1;
    if (*mode == 1) {
        if (!(fp = fopen(filename, "wb"))) { fail(errcode, E_OPEN, "Unable to create file %s", filename); *handle = 0; return; }
        fclose(fp);
        f->used = f->writing = 1; f->cur = calloc(1, 4); *errcode = 0;
        return;
    }
    if (!(fp = fopen(filename, "rb"))) { fail(errcode, E_OPEN, "Unable to open file %s", filename); *handle = 0; return; }
    good = take(fp, magic, 1, 8) && memcmp(magic, "HYDSTUB1", 8) == 0 && take(fp, f->h, 4, 16)
        && take(fp, &f->hydstep, 4, 1) && take(fp, &f->updateint, 4, 1);
    if (good) {
        f->descid = grow(NULL, f->h[NDESC], 4); f->desc = calloc(f->h[NDESC] + 1, sizeof(char *));
        f->segname = calloc(f->h[NSEG] + 1, sizeof(char *));
        f->sctype = grow(NULL, f->h[NSC], 4); f->fptype = grow(NULL, f->h[NFPC], 4); f->fp = grow(NULL, f->h[NFP] * 3, 4);
        f->days = grow(NULL, f->h[NMOM], 8); f->steps = grow(NULL, f->h[NMOM], 4);
        f->frames = grow(NULL, f->h[NMOM] * framesize(f), 4);
        for (u32 i = 0; good && i < f->h[NDESC]; i++) good = take(fp, &f->descid[i], 4, 1) && (f->desc[i] = take_str(fp));
        for (u32 i = 0; good && i < f->h[NSEG]; i++) good = (f->segname[i] = take_str(fp)) != NULL;
        good = good && take(fp, f->sctype, 4, f->h[NSC]) && take(fp, f->fptype, 4, f->h[NFPC]) && take(fp, f->fp, 4, f->h[NFP] * 3);
        for (u32 t = 0; good && t < f->h[NMOM]; t++)
            good = take(fp, &f->days[t], 8, 1) && take(fp, &f->steps[t], 4, 1) && take(fp, f->frames + t * framesize(f), 4, framesize(f));
    }
    fclose(fp);
    f->used = 1;
    if (!good) { release(f); *handle = 0; fail(errcode, E_FILE, "Not a valid HYD file: %s", filename); return; }
    *errcode = 0;
}

void _hlclose(u32 *handle, u32 *errcode)
{
    hydfile *f = get(handle, errcode); FILE *fp;
    if (!f) return;
    if (f->writing) {
        if (!(fp = fopen(f->path, "wb"))) { fail(errcode, E_WRITE, "Unable to write file %s", f->path); release(f); return; }
        put(fp, "HYDSTUB1", 1, 8); put(fp, f->h, 4, 16); put(fp, &f->hydstep, 4, 1); put(fp, &f->updateint, 4, 1);
        for (u32 i = 0; i < f->h[NDESC]; i++) { put(fp, &f->descid[i], 4, 1); put_str(fp, f->desc[i]); }
        for (u32 i = 0; i < f->h[NSEG]; i++) put_str(fp, f->segname[i]);
        put(fp, f->sctype, 4, f->h[NSC]); put(fp, f->fptype, 4, f->h[NFPC]); put(fp, f->fp, 4, f->h[NFP] * 3);
        for (u32 t = 0; t < f->h[NMOM]; t++) {
            put(fp, &f->days[t], 8, 1); put(fp, &f->steps[t], 4, 1); put(fp, f->frames + t * framesize(f), 4, framesize(f));
        }
        if (fclose(fp) != 0) fail(errcode, E_WRITE, "Unable to write file %s", f->path);
    }
    release(f);
}

/* Header counts and settings. Setting a count sizes the arrays that depend on it. */
static void set_word(u32 *handle, int w, u32 *v, u32 *errcode)
{
    hydfile *f = get_w(handle, errcode);
    if (!f) return;
    if ((w == NSEG || w == NFP || w == NSC || w == NFPC) && f->h[NMOM]) { fail(errcode, E_MODE, "Counts cannot change after the first moment", 0); return; }
    if (w == NSEG) {
        for (u32 i = *v; i < f->h[NSEG]; i++) free(f->segname[i]);
        f->segname = grow(f->segname, *v, sizeof(char *));
        for (u32 i = f->h[NSEG]; i < *v; i++) f->segname[i] = NULL;
    }
    if (w == NSC) { f->sctype = grow(f->sctype, *v, 4); for (u32 i = f->h[NSC]; i < *v; i++) f->sctype[i] = i; }
    if (w == NFPC) { f->fptype = grow(f->fptype, *v, 4); for (u32 i = f->h[NFPC]; i < *v; i++) f->fptype[i] = i; }
    if (w == NFP) { f->fp = grow(f->fp, *v * 3, 4); if (*v > f->h[NFP]) memset(f->fp + f->h[NFP] * 3, 0, (*v - f->h[NFP]) * 12); }
    f->h[w] = *v;
    if (w == NSEG || w == NFP || w == NSC || w == NFPC) { free(f->cur); f->cur = calloc(framesize(f) + 1, 4); }
}
static void get_word(u32 *handle, int w, u32 *v, u32 *errcode) { hydfile *f = get(handle, errcode); if (f) *v = f->h[w]; }
void _hlsetcreator(u32 *h, u32 *v, u32 *e) { set_word(h, CREATOR, v, e); }
void _hlgetcreator(u32 *h, u32 *v, u32 *e) { get_word(h, CREATOR, v, e); }
void _hlsetnumsegments(u32 *h, u32 *v, u32 *e) { set_word(h, NSEG, v, e); }
void _hlgetnumsegments(u32 *h, u32 *v, u32 *e) { get_word(h, NSEG, v, e); }
void _hlsetnumflowpaths(u32 *h, u32 *v, u32 *e) { set_word(h, NFP, v, e); }
void _hlgetnumflowpaths(u32 *h, u32 *v, u32 *e) { get_word(h, NFP, v, e); }
void _hlsetnumsegconsts(u32 *h, u32 *v, u32 *e) { set_word(h, NSC, v, e); }
void _hlgetnumsegconsts(u32 *h, u32 *v, u32 *e) { get_word(h, NSC, v, e); }
void _hlsetnumfpconsts(u32 *h, u32 *v, u32 *e) { set_word(h, NFPC, v, e); }
void _hlgetnumfpconsts(u32 *h, u32 *v, u32 *e) { get_word(h, NFPC, v, e); }
void _hlsetnumlayers(u32 *h, u32 *v, u32 *e) { set_word(h, LAYERS, v, e); }
void _hlgetnumlayers(u32 *h, u32 *v, u32 *e) { get_word(h, LAYERS, v, e); }
void _hlsetvartimestep(u32 *h, u32 *v, u32 *e) { set_word(h, VARSTEP, v, e); }
void _hlgetvartimestep(u32 *h, u32 *v, u32 *e) { get_word(h, VARSTEP, v, e); }
void _hlsethydtowaspratio(u32 *h, u32 *v, u32 *e) { set_word(h, RATIO, v, e); }
void _hlgethydtowaspratio(u32 *h, u32 *v, u32 *e) { get_word(h, RATIO, v, e); }
void _hlgetnummoments(u32 *h, u32 *v, u32 *e) { get_word(h, NMOM, v, e); }
/* The moment count follows the frames actually written; the announced count is only checked. */
void _hlsetnummoments(u32 *h, u32 *v, u32 *e) { hydfile *f = get_w(h, e); if (f && *v < f->h[NMOM]) fail(e, E_INDEX, "More moments already written", 0); }
void _hlsetcompressionlevel(u32 *h, u32 *v, u32 *e) { if (get_w(h, e) && *v > 9) fail(e, E_INDEX, "Invalid compression level", 0); }
/* Frames are stored uncompressed. */
void _hlgetcompfact(u32 *h, float *v, u32 *e) { if (get(h, e)) *v = 1.0f; }

void _hlsethydtimestep(u32 *h, float *v, u32 *e) { hydfile *f = get_w(h, e); if (f) f->hydstep = *v; }
void _hlgethydtimestep(u32 *h, float *v, u32 *e) { hydfile *f = get(h, e); if (f) *v = f->hydstep; }
void _hlsetupdateint(u32 *h, float *v, u32 *e) { hydfile *f = get_w(h, e); if (f) f->updateint = *v; }
void _hlgetupdateint(u32 *h, float *v, u32 *e) { hydfile *f = get(h, e); if (f) *v = f->updateint; }
void _hlsettimestep(u32 *h, float *v, u32 *e) { hydfile *f = get_w(h, e); if (f) f->step = *v; }
void _hlgettimestep(u32 *h, float *v, u32 *e)
{
    hydfile *f = get(h, e);
    if (f) *v = f->writing || f->pos < 0 ? f->step : f->steps[f->pos];
}

void _hladddescription(u32 *handle, u32 *id, char *text, u32 *errcode)
{
    hydfile *f = get_w(handle, errcode);
    if (!f) return;
    f->descid = grow(f->descid, f->h[NDESC] + 1, 4); f->desc = grow(f->desc, f->h[NDESC] + 1, sizeof(char *));
    f->descid[f->h[NDESC]] = *id; f->desc[f->h[NDESC]++] = strdup(text);
}
void _hlgetnumdescriptions(u32 *h, u32 *v, u32 *e) { get_word(h, NDESC, v, e); }
void _hlgetdescription(u32 *handle, u32 *index, u32 *id, char *text, u32 *errcode)
{
    u32 i; hydfile *f = get(handle, errcode);
    if (!f || !item(index, f->h[NDESC], &i, errcode)) return;
    *id = f->descid[i]; snprintf(text, 512, "%s", f->desc[i]);
}

void _hlsetsegname(u32 *handle, u32 *index, char *name, u32 *errcode)
{
    u32 i; hydfile *f = get_w(handle, errcode);
    if (!f || !item(index, f->h[NSEG], &i, errcode)) return;
    free(f->segname[i]); f->segname[i] = strdup(name);
}
void _hlgetsegname(u32 *handle, u32 *index, char *name, u32 *errcode)
{
    u32 i; hydfile *f = get(handle, errcode);
    if (f && item(index, f->h[NSEG], &i, errcode)) snprintf(name, 512, "%s", f->segname[i] ? f->segname[i] : "");
}
static void const_type(u32 *handle, int seg, int set, u32 *index, u32 *type, u32 *errcode)
{
    u32 i; hydfile *f = set ? get_w(handle, errcode) : get(handle, errcode);
    if (!f || !item(index, f->h[seg ? NSC : NFPC], &i, errcode)) return;
    u32 *types = seg ? f->sctype : f->fptype;
    if (set) types[i] = *type; else *type = types[i];
}
void _hlsetsegconsttype(u32 *h, u32 *i, u32 *t, u32 *e) { const_type(h, 1, 1, i, t, e); }
void _hlgetsegconsttype(u32 *h, u32 *i, u32 *t, u32 *e) { const_type(h, 1, 0, i, t, e); }
void _hlsetfpconsttype(u32 *h, u32 *i, u32 *t, u32 *e) { const_type(h, 0, 1, i, t, e); }
void _hlgetfpconsttype(u32 *h, u32 *i, u32 *t, u32 *e) { const_type(h, 0, 0, i, t, e); }
void _hlsetflowpath(u32 *handle, u32 *index, u32 *from, u32 *to, u32 *dir, u32 *errcode)
{
    u32 i; hydfile *f = get_w(handle, errcode);
    if (!f || !item(index, f->h[NFP], &i, errcode)) return;
    f->fp[i * 3] = *from; f->fp[i * 3 + 1] = *to; f->fp[i * 3 + 2] = *dir;
}
void _hlgetflowpath(u32 *handle, u32 *index, u32 *from, u32 *to, u32 *dir, u32 *errcode)
{
    u32 i; hydfile *f = get(handle, errcode);
    if (!f || !item(index, f->h[NFP], &i, errcode)) return;
    *from = f->fp[i * 3]; *to = f->fp[i * 3 + 1]; *dir = f->fp[i * 3 + 2];
}

/* Values of one constant over all segments (seg) or flow paths, in the current frame. */
static void info(u32 *handle, int seg, int set, u32 *index, float *values, u32 *errcode)
{
    u32 i; hydfile *f = set ? get_w(handle, errcode) : get(handle, errcode);
    if (!f || !item(index, f->h[seg ? NSC : NFPC], &i, errcode)) return;
    u32 n = f->h[seg ? NSEG : NFP];
    float *frame = f->writing ? f->cur : f->pos >= 0 ? f->frames + f->pos * framesize(f) : NULL;
    if (!frame) { fail(errcode, E_END, "No moment has been read yet", 0); return; }
    float *p = frame + (seg ? (size_t)i * n : (size_t)f->h[NSC] * f->h[NSEG] + (size_t)i * n);
    if (set) memcpy(p, values, n * sizeof(float)); else memcpy(values, p, n * sizeof(float));
}
void _hlsetseginfo(u32 *h, u32 *i, float *v, u32 *e) { info(h, 1, 1, i, v, e); }
void _hlgetseginfo(u32 *h, u32 *i, float *v, u32 *e) { info(h, 1, 0, i, v, e); }
void _hlsetflowinfo(u32 *h, u32 *i, float *v, u32 *e) { info(h, 0, 1, i, v, e); }
void _hlgetflowinfo(u32 *h, u32 *i, float *v, u32 *e) { info(h, 0, 0, i, v, e); }

/* Writing: stores the current frame as the next moment. Reading: steps to the next moment. */
void _hlmomentcomplete(u32 *handle, u32 *errcode)
{
    hydfile *f = get(handle, errcode);
    if (!f) return;
    if (!f->writing) {
        if (f->pos + 1 >= (long)f->h[NMOM]) { fail(errcode, E_END, "End of file reached in %s", f->path); return; }
        f->pos++;
        return;
    }
    u32 n = f->h[NMOM];
    float step = f->h[VARSTEP] ? f->step : f->hydstep * (f->h[RATIO] ? f->h[RATIO] : 1);
    f->days = grow(f->days, n + 1, 8); f->steps = grow(f->steps, n + 1, 4);
    f->frames = grow(f->frames, (n + 1) * framesize(f), 4);
    f->days[n] = n ? f->days[n - 1] + f->steps[n - 1] / 86400.0 : 0;
    f->steps[n] = step;
    memcpy(f->frames + n * framesize(f), f->cur, framesize(f) * sizeof(float));
    f->h[NMOM]++;
}

/* Dates: the seed plus elapsed days, to the nearest second. */
static long days_from_civil(long y, long m, long d)
{
    y -= m <= 2; long era = (y >= 0 ? y : y - 399) / 400, yoe = y - era * 400;
    long doy = (153 * (m + (m > 2 ? -3 : 9)) + 2) / 5 + d - 1;
    return era * 146097 + yoe * 365 + yoe / 4 - yoe / 100 + doy - 719468;
}
static void moment(hydfile *f, double days, u32 *mo, u32 *d, u32 *y, u32 *hh, u32 *mi, u32 *s, float *elapsed, char *desc)
{
    u32 *sd = f->h + SEED;
    long long secs = (long long)days_from_civil(sd[2], sd[0], sd[1]) * 86400 + sd[3] * 3600 + sd[4] * 60 + sd[5] + llround(days * 86400.0);
    long z = (long)((secs >= 0 ? secs : secs - 86399) / 86400), rem = (long)(secs - (long long)z * 86400);
    z += 719468; long era = (z >= 0 ? z : z - 146096) / 146097, doe = z - era * 146097;
    long yoe = (doe - doe / 1460 + doe / 36524 - doe / 146096) / 365, doy = doe - (365 * yoe + yoe / 4 - yoe / 100);
    long mp = (5 * doy + 2) / 153, mm = mp + (mp < 10 ? 3 : -9);
    *y = (u32)(yoe + era * 400 + (mm <= 2)); *mo = (u32)mm; *d = (u32)(doy - (153 * mp + 2) / 5 + 1);
    *hh = (u32)(rem / 3600); *mi = (u32)(rem % 3600 / 60); *s = (u32)(rem % 60); *elapsed = (float)days;
    snprintf(desc, 512, "%02u/%02u/%04u %02u:%02u:%02u", *mo, *d, *y, *hh, *mi, *s);
}
void _hlsetseedmoment(u32 *handle, u32 *mo, u32 *d, u32 *y, u32 *hh, u32 *mi, u32 *s, u32 *errcode)
{
    hydfile *f = get_w(handle, errcode);
    if (!f) return;
    if (*mo < 1 || *mo > 12 || *d < 1 || *d > 31 || *hh > 23 || *mi > 59 || *s > 59) { fail(errcode, E_INDEX, "Invalid seed moment", 0); return; }
    u32 v[6] = { *mo, *d, *y, *hh, *mi, *s };
    memcpy(f->h + SEED, v, sizeof v);
}
void _hlgetseedmoment(u32 *h, u32 *mo, u32 *d, u32 *y, u32 *hh, u32 *mi, u32 *s, float *el, char *desc, u32 *e)
{
    hydfile *f = get(h, e);
    if (f) moment(f, 0, mo, d, y, hh, mi, s, el, desc);
}
void _hlgetendmoment(u32 *h, u32 *mo, u32 *d, u32 *y, u32 *hh, u32 *mi, u32 *s, float *el, char *desc, u32 *e)
{
    hydfile *f = get(h, e);
    if (f) moment(f, f->h[NMOM] ? f->days[f->h[NMOM] - 1] : 0, mo, d, y, hh, mi, s, el, desc);
}
void _hlgetnthmoment(u32 *h, u32 *index, u32 *mo, u32 *d, u32 *y, u32 *hh, u32 *mi, u32 *s, float *el, char *desc, u32 *e)
{
    u32 i; hydfile *f = get(h, e);
    if (f && item(index, f->h[NMOM], &i, e)) moment(f, f->days[i], mo, d, y, hh, mi, s, el, desc);
}
void _hlgetcurrentmoment(u32 *h, u32 *mo, u32 *d, u32 *y, u32 *hh, u32 *mi, u32 *s, float *el, char *desc, u32 *e)
{
    hydfile *f = get(h, e);
    if (!f) return;
    long t = f->writing ? (long)f->h[NMOM] - 1 : f->pos;
    if (t < 0) { fail(e, E_END, "No moment has been read yet", 0); return; }
    moment(f, f->days[t], mo, d, y, hh, mi, s, el, desc);
}
