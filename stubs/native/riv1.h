/* Shared part of the plain stand-ins for the Riv1H and Riv1Q model engines (Riv1H.c and Riv1Q.c
 * include it): reading the project (PRJ), hydrodynamic input (HNP) and boundary (BCF) files as
 * DorteVan writes them, a steady hydraulic solution per print step (normal depth by Manning's
 * equation on the HNP power-law sections A = C1 H + C2 H^C3), the HYD linkage file and the BMD
 * (version 1) output files that BMDUtil's clsBMD reads. Strings travel as arrays of char codes. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <stdarg.h>
#include <math.h>

#define NB 100
#define NV 32
static char errmsg[512], activity[100], prjdir[1024], prjname[1024];
static int errcode, cancelled, finished;

static void msg(const char *fmt, ...)
{
    va_list a; va_start(a, fmt); vsnprintf(errmsg, sizeof errmsg, fmt, a); va_end(a);
}
static int fail(const char *fmt, const char *arg) { msg(fmt, arg); errcode = 1; return 0; }

/* Char codes (zero-ended) to and from C strings. */
static void fromf(const int *a, char *s, int n)
{
    int i;
    for (i = 0; i < n - 1 && a[i]; i++) s[i] = (char)a[i];
    s[i] = 0;
    while (i > 0 && s[i - 1] == ' ') s[--i] = 0;
}
static void tof(int *a, int n, const char *s)
{
    int i;
    for (i = 0; i < n - 1 && s[i]; i++) a[i] = (unsigned char)s[i];
    for (; i < n; i++) a[i] = 0;
}

/* A whole text file as lines. */
typedef struct { char *buf, **l; int n, i; } TXT;
static int txt_read(TXT *t, const char *path)
{
    FILE *f = fopen(path, "rb");
    long len;
    char *p;
    memset(t, 0, sizeof *t);
    if (!f) return 0;
    fseek(f, 0, SEEK_END); len = ftell(f); fseek(f, 0, SEEK_SET);
    t->buf = malloc(len + 1);
    len = (long)fread(t->buf, 1, len, f); t->buf[len] = 0;
    fclose(f);
    t->l = malloc(sizeof(char *) * (len + 2));
    for (p = t->buf; *p || p == t->buf; ) {
        char *e = strchr(p, '\n');
        t->l[t->n++] = p;
        if (!e) break;
        *e = 0;
        if (e > p && e[-1] == '\r') e[-1] = 0;
        p = e + 1;
    }
    return 1;
}
static void txt_free(TXT *t) { free(t->buf); free(t->l); memset(t, 0, sizeof *t); }
static const char *nextl(TXT *t) { return t->i < t->n ? t->l[t->i++] : ""; }

static void trim(char *s)
{
    char *p = s;
    size_t n;
    while (*p == ' ' || *p == '\t') p++;
    memmove(s, p, strlen(p) + 1);
    n = strlen(s);
    while (n && (s[n - 1] == ' ' || s[n - 1] == '\t')) s[--n] = 0;
}
static int isnull(const char *s)
{
    char t[1024];
    snprintf(t, sizeof t, "%s", s); trim(t);
    return !*t || !strcasecmp(t, "NULL") || !strcasecmp(t, "NONE") || !strcasecmp(t, "(Not Specified)");
}
/* A name from a project file: blank names stay blank, relative ones are taken from the PRJ folder. */
static void fixpath(char *out, const char *in)
{
    char s[1024], *p;
    snprintf(s, sizeof s, "%s", in); trim(s);
    for (p = s; *p; p++) if (*p == '\\') *p = '/';
    if (isnull(s)) *out = 0;
    else if (s[0] == '/') strcpy(out, s);
    else snprintf(out, 1024, "%s/%s", prjdir, s);
}
/* The input name without extension plus a suffix, e.g. /p/river.hnp and "-H.out" give /p/river-H.out. */
static void outname(char *out, const char *in, const char *suffix)
{
    char *dot;
    snprintf(out, 1024, "%s", in);
    dot = strrchr(out, '.');
    if (dot && !strchr(dot, '/')) *dot = 0;
    strncat(out, suffix, 1023 - strlen(out));
}

/* Dates as days since 1970-01-01. */
static long dfc(long y, long m, long d)
{
    long era, yoe, doy, doe;
    y -= m <= 2;
    era = (y >= 0 ? y : y - 399) / 400;
    yoe = y - era * 400;
    doy = (153 * (m + (m > 2 ? -3 : 9)) + 2) / 5 + d - 1;
    doe = yoe * 365 + yoe / 4 - yoe / 100 + doy;
    return era * 146097 + doe - 719468;
}
static void civil(double t, int *y, int *m, int *d, double *h)
{
    long z = (long)floor(t + 1e-9) + 719468, era = (z >= 0 ? z : z - 146096) / 146097;
    long doe = z - era * 146097, yoe = (doe - doe / 1460 + doe / 36524 - doe / 146096) / 365;
    long doy = doe - (365 * yoe + yoe / 4 - yoe / 100), mp = (5 * doy + 2) / 153;
    *d = (int)(doy - (153 * mp + 2) / 5 + 1);
    *m = (int)(mp < 10 ? mp + 3 : mp - 9);
    *y = (int)(yoe + era * 400 + (*m <= 2));
    *h = (t - floor(t + 1e-9)) * 24;
    if (*h < 0) *h = 0;
}
static const char *datestr(double t)
{
    static char s[40];
    int y, m, d; double h;
    civil(t, &y, &m, &d, &h);
    snprintf(s, sizeof s, "%02d/%02d/%04d %02d:%02d", m, d, y, (int)(h + 1e-6), (int)((h - (int)(h + 1e-6)) * 60 + 0.5));
    return s;
}

/* ---- Project file ------------------------------------------------------------------------------ */
static struct {
    char hnp[1024], qnp[1024], hyd[1024], bmd[7][1024], usbc[NB][1024];
    int hydtype, txt[4], ovr[2], isbmd[7], var[6][NV];
} P;
static void tflags(const char *l, int *f, int n)
{
    char s[4096], *tok;
    int i = 0;
    snprintf(s, sizeof s, "%s", l);
    for (tok = strtok(s, " \t"); tok && i < n; tok = strtok(NULL, " \t")) f[i++] = (*tok == 'T' || *tok == 't');
}
static int read_prj(const char *path)
{
    TXT t;
    int i, n;
    char *slash;
    memset(&P, 0, sizeof P);
    snprintf(prjname, sizeof prjname, "%s", path);
    for (slash = prjname; *slash; slash++) if (*slash == '\\') *slash = '/';
    snprintf(prjdir, sizeof prjdir, "%s", prjname);
    slash = strrchr(prjdir, '/');
    if (slash) *slash = 0; else strcpy(prjdir, ".");
    if (!txt_read(&t, prjname)) return fail("Unable to open project file %s", prjname);
    while (t.i < t.n) {
        char key[128], *c;
        const char *l = nextl(&t), *val = strchr(l, ':') ? strchr(l, ':') + 1 : "";
        snprintf(key, sizeof key, "%s", l);
        if ((c = strchr(key, ':'))) *c = 0;
        trim(key);
        if (!strcasecmp(key, "HYDRODYNAMIC_INPUT_FILE")) fixpath(P.hnp, val);
        else if (!strcasecmp(key, "WATER_QUALITY_INPUT_FILE")) fixpath(P.qnp, val);
        else if (!strcasecmp(key, "RIV1H_AUXILLARY_FILES") || !strcasecmp(key, "RIV1Q_AUXILLARY_FILES")) {
            int h = key[4] == 'H', num[2 * NB], k = 0;
            char s[4096], *tok;
            n = atoi(nextl(&t));
            if (n > 0) {
                snprintf(s, sizeof s, "%s", nextl(&t));
                for (tok = strtok(s, " \t"); tok && k < 2 * NB; tok = strtok(NULL, " \t")) num[k++] = atoi(tok);
            }
            for (i = 0; i < n; i++) {
                const char *f = nextl(&t);
                if (h && i < k && num[i] > 0 && num[i] <= NB) fixpath(P.usbc[num[i] - 1], f);
            }
            if (h) { nextl(&t); nextl(&t); nextl(&t); }
            else { n = atoi(nextl(&t)); for (i = 0; i < n + 2; i++) nextl(&t); }
        }
        else if (!strcasecmp(key, "PROJECT_DESCRIPTION")) nextl(&t);
        else if (!strcasecmp(key, "OTHER_FILES")) { n = atoi(nextl(&t)); for (i = 0; i < n; i++) nextl(&t); }
        else if (!strncasecmp(key, "RIV1", 4) && strstr(key, "_RUN_OPTIONS")) {
            int v = atoi(nextl(&t));
            if (key[4] != 'Q') P.hydtype = v;
            fixpath(P.hyd, nextl(&t));
        }
        else if (!strcasecmp(key, "TEXT_OUTPUT_OPTIONS")) tflags(nextl(&t), P.txt, 4);
        else if (!strcasecmp(key, "OUTPUT_OVERRIDE_OPTIONS")) tflags(nextl(&t), P.ovr, 2);
        else if (!strcasecmp(key, "BMD_OUTPUT_OPTIONS")) tflags(nextl(&t), P.isbmd, 7);
        else if (!strcasecmp(key, "BMD_OUTPUT_NAMES")) for (i = 0; i < 7; i++) fixpath(P.bmd[i], nextl(&t));
        else if (!strncasecmp(key, "RIV1", 4) && strstr(key, "OUTPUT_VARIABLE_OPTIONS")) {
            static const char *sfx[6] = {"RIV1H_OUTPUT_VARIABLE_OPTIONS", "RIV1H_OUTPUT_VARIABLE_OPTIONS-HDA",
                "RIV1Q_OUTPUT_VARIABLE_OPTIONS-BMD", "RIV1Q_OUTPUT_VARIABLE_OPTIONS-BMDDA",
                "RIV1Q_OUTPUT_VARIABLE_OPTIONS-HEAT", "RIV1Q_OUTPUT_VARIABLE_OPTIONS-NUTR"};
            const char *l2 = nextl(&t);
            for (i = 0; i < 6; i++) if (!strcasecmp(key, sfx[i])) tflags(l2, P.var[i], NV);
        }
        else if (!strncasecmp(key, "PARTITION_NODES", 15)) { nextl(&t); nextl(&t); }
    }
    txt_free(&t);
    if (!*P.hnp) return fail("The project file %s names no hydrodynamic input file.", prjname);
    return 1;
}

/* ---- Hydrodynamic input and a steady hydraulic solution ----------------------------------------- */
typedef struct {
    char name[64];
    double len, flow, lat, bed, c1, c2, c3, n, mile;
    int print;
    double q, h, a, w, v, tt;    /* flow, depth, area, top width, velocity, travel time from branch top (s) */
} XS;
typedef struct {
    char name[64], us;
    int nxs, dsbr, dsnode, nbc, interp, done;
    double usval;
    double *bt, *bv;
    XS *x;
} BRANCH;
static struct { int nxs, nbr, nps; double t0, t1, mile, pt[500], ps[500]; BRANCH b[NB]; } H;
static XS **X;    /* every cross section in branch order */

static void free_hnp(void)
{
    int i;
    for (i = 0; i < NB; i++) { free(H.b[i].x); free(H.b[i].bt); free(H.b[i].bv); }
    free(X); X = NULL;
    memset(&H, 0, sizeof H);
}
static double jd(int y, int m, int d, double h) { return dfc(y, m, d) + h / 24; }
static void miles(int ds)
{
    int i, j;
    for (i = 0; i < H.nbr; i++) {
        BRANCH *b = &H.b[i];
        double mile;
        if (b->dsbr != ds || b->nxs == 0) continue;
        mile = ds < 0 ? H.mile : H.b[ds].x[b->dsnode > 1 ? b->dsnode - 1 : 0].mile;
        for (j = b->nxs - 1; j >= 0; j--) {
            if (j != b->nxs - 1) mile += b->x[j].len / 5280;
            b->x[j].mile = mile;
        }
        miles(i);
    }
}
static int read_bcf(BRANCH *b, const char *path)
{
    TXT t;
    int i, nt = 0;
    double sc = 1, cv = 1;
    if (!txt_read(&t, path)) return fail("Unable to open boundary condition file %s", path);
    if (!strncasecmp(t.l[0], "DorteVan Version", 16)) nextl(&t);
    for (i = 0; i < 3; i++) nextl(&t);
    sscanf(nextl(&t), "%*d %d %d", &nt, &b->interp);
    sscanf(nextl(&t), "%lf", &sc);
    sscanf(nextl(&t), "%lf", &cv);
    if (nt <= 0 || nt == 99999) { txt_free(&t); return fail("Boundary condition file %s holds no flow time series.", path); }
    b->bt = malloc(nt * sizeof(double)); b->bv = malloc(nt * sizeof(double));
    for (i = 0; i < nt; i++) {
        int y, m, d; double h, v;
        if (sscanf(nextl(&t), "%d %d %d %lf %lf", &y, &m, &d, &h, &v) != 5) break;
        b->bt[i] = jd(y, m, d, h); b->bv[i] = v * sc * cv;
    }
    b->nbc = i;
    txt_free(&t);
    return 1;
}
static int read_hnp(void)
{
    TXT t;
    int i, j, y, m, d, y2, m2, d2, k = 0;
    double h, h2;
    free_hnp();
    if (!txt_read(&t, P.hnp)) return fail("Unable to open hydrodynamic input file %s", P.hnp);
    if (!strncasecmp(t.l[0], "DorteVan Version", 16)) nextl(&t);
    nextl(&t);
    if (sscanf(nextl(&t), "%d %d %d %d %d %lf %d %d %d %lf", &H.nxs, &H.nbr, &y, &m, &d, &h, &y2, &m2, &d2, &h2) != 10
            || H.nbr < 1 || H.nbr > NB) goto bad;
    H.t0 = jd(y, m, d, h); H.t1 = jd(y2, m2, d2, h2);
    sscanf(nextl(&t), "%*f %*f %lf", &H.mile);
    H.nps = atoi(nextl(&t));
    if (H.nps < 1 || H.nps > 500) goto bad;
    for (i = 0; i < H.nps; i++) {
        if (sscanf(nextl(&t), "%d %d %d %lf %lf", &y, &m, &d, &h, &H.ps[i]) != 5 || H.ps[i] <= 0) goto bad;
        H.pt[i] = jd(y, m, d, h);
    }
    j = atoi(nextl(&t));
    for (i = 0; i < j; i++) nextl(&t);
    H.nxs = 0;
    for (i = 0; i < H.nbr; i++) {
        int num = atoi(nextl(&t));
        BRANCH *b;
        if (num < 1 || num > H.nbr) goto bad;
        b = &H.b[num - 1];
        snprintf(b->name, sizeof b->name, "%s", nextl(&t));
        b->us = nextl(&t)[0]; nextl(&t);
        if (sscanf(nextl(&t), "%d %d %d %lf", &b->nxs, &b->dsbr, &b->dsnode, &b->usval) != 4 || b->nxs < 1) goto bad;
        b->dsbr--;
        b->x = calloc(b->nxs, sizeof(XS));
        for (j = 0; j < b->nxs; j++) {
            XS *x = &b->x[j];
            snprintf(x->name, sizeof x->name, "%s", nextl(&t)); trim(x->name);
            nextl(&t);
            if (sscanf(nextl(&t), "%lf %lf %*f %lf %lf %lf %lf %lf %lf %*f %*f %*f %d", &x->len, &x->flow, &x->lat,
                    &x->bed, &x->c1, &x->c2, &x->c3, &x->n, &x->print) != 9) goto bad;
            if (x->c1 <= 0 && x->c2 <= 0) x->c1 = 100;
            if (x->n <= 0) x->n = 0.03;
        }
        H.nxs += b->nxs;
    }
    txt_free(&t);
    X = malloc(H.nxs * sizeof(XS *));
    for (i = 0; i < H.nbr; i++) for (j = 0; j < H.b[i].nxs; j++) X[k++] = &H.b[i].x[j];
    miles(-1);
    for (i = 0; i < H.nbr; i++)
        if (H.b[i].us == 'Q' && H.b[i].usval == 0 && *P.usbc[i] && !read_bcf(&H.b[i], P.usbc[i])) return 0;
    return 1;
bad:
    msg("Error reading hydrodynamic input file %s at line %d.", P.hnp, t.i);
    txt_free(&t);
    errcode = 1;
    return 0;
}
/* The print step (hours) in force at time t. */
static double printstep(double t)
{
    int i, k = 0;
    for (i = 0; i < H.nps; i++) if (H.pt[i] <= t + 1e-9) k = i;
    return H.ps[k];
}

static double area(const XS *x, double h) { return x->c1 * h + x->c2 * pow(h, x->c3); }
static double width(const XS *x, double h) { return x->c1 + (h > 0 ? x->c2 * x->c3 * pow(h, x->c3 - 1) : 0); }
/* Normal depth for flow q by bisection on Manning's equation. */
static void normal(XS *x, double q, double slope)
{
    double lo = 0, hi = 1000, h = 0;
    int i;
    for (i = 0; i < 60; i++) {
        double a, p, qh;
        h = (lo + hi) / 2; a = area(x, h); p = width(x, h) + 2 * h;
        qh = 1.486 / x->n * a * pow(a / p, 2.0 / 3) * sqrt(slope);
        if (qh < q) lo = h; else hi = h;
    }
    x->q = q; x->h = h; x->a = area(x, h); x->w = width(x, h);
    x->v = x->a > 0 ? q / x->a : 0;
}
static double series(const BRANCH *b, double t)
{
    int i;
    if (t <= b->bt[0]) return b->bv[0];
    for (i = 1; i < b->nbc; i++)
        if (t < b->bt[i]) return b->interp ? b->bv[i - 1] + (b->bv[i] - b->bv[i - 1]) * (t - b->bt[i - 1]) / (b->bt[i] - b->bt[i - 1]) : b->bv[i - 1];
    return b->bv[b->nbc - 1];
}
/* Flows at time t: upstream inflow (constant, BCF series or the HNP initial flow), tributaries and
 * lateral inflows add up downstream; each section then takes its normal depth. */
static void hydraulics(double t)
{
    int i, j, k, left = H.nbr;
    for (i = 0; i < H.nbr; i++) H.b[i].done = 0;
    while (left > 0) {
        int progress = 0;
        for (i = 0; i < H.nbr; i++) {
            BRANCH *b = &H.b[i];
            double q = 0, tt = 0;
            int ready = !b->done, trib0 = 0;
            for (k = 0; k < H.nbr && ready; k++)
                if (H.b[k].dsbr == i && !H.b[k].done) ready = 0;
            if (!ready) continue;
            for (j = 0; j < b->nxs; j++) {
                XS *x = &b->x[j];
                double slope = j < b->nxs - 1 ? (x->bed - b->x[j + 1].bed) / (x->len > 0 ? x->len : 1)
                                              : (j > 0 ? (b->x[j - 1].bed - x->bed) / (b->x[j - 1].len > 0 ? b->x[j - 1].len : 1) : 0);
                for (k = 0; k < H.nbr; k++)
                    if (H.b[k].dsbr == i && (H.b[k].dsnode > 1 ? H.b[k].dsnode - 1 : 0) == j) {
                        q += H.b[k].x[H.b[k].nxs - 1].q;
                        if (j == 0) trib0 = 1;
                    }
                if (j == 0 && !trib0) q += b->us != 'Q' ? x->flow : b->usval != 0 ? b->usval : b->nbc ? series(b, t) : x->flow;
                q += x->lat;
                normal(x, q > 0.01 ? q : 0.01, slope > 1e-4 ? slope : 1e-4);
                if (j > 0) tt += b->x[j - 1].len / (b->x[j - 1].v > 0.01 ? b->x[j - 1].v : 0.01);
                x->tt = tt;
            }
            b->done = 1; left--; progress = 1;
        }
        if (!progress) break;
    }
}

/* ---- HYD linkage file. DorteVan type: a header, then per time a date line and one line per cross
 *      section of flow, velocity, depth, area and top width. WASP type: the layout hydrolink.dll
 *      reads (see hydrolink.c): cross sections as segments with volume, depth and velocity, flow
 *      paths from each section to the next one downstream with its flow, one moment per print
 *      step from a seed at the start of the run. ------------------------------------------------ */
static FILE *hydf;
static int hydwasp, hydnfp, hydmom, *hydfp;
static void hyd_open(const char *path, const char *source)
{
    unsigned h[16] = {3, H.nxs, 0, 3, 1, 1, 1, 1, 1, 0}, n;
    int i, j, k, y, m, d, off[NB];
    double hr; float step = (float)(printstep(H.t0) * 3600);
    hydwasp = P.hydtype == 2; hydnfp = hydmom = 0;
    hydf = fopen(path, hydwasp ? "wb" : "w");
    if (hydf && !hydwasp) fprintf(hydf, "DorteVan HYD linkage file (%s)\n%d\n", source, H.nxs);
    if (!hydf || !hydwasp) return;
    free(hydfp); hydfp = malloc(sizeof(int) * 2 * (H.nxs + 1));
    for (i = k = 0; i < H.nbr; k += H.b[i++].nxs) off[i] = k;
    for (i = 0; i < H.nbr; i++)
        for (j = 0; j < H.b[i].nxs; j++) {
            BRANCH *b = &H.b[i];
            k = j + 1 < b->nxs ? off[i] + j + 1 : b->dsbr >= 0 ? off[b->dsbr] + (b->dsnode > 1 ? b->dsnode - 1 : 0) : -1;
            if (k >= 0) { hydfp[2 * hydnfp] = off[i] + j; hydfp[2 * hydnfp++ + 1] = k; }
        }
    civil(H.t0, &y, &m, &d, &hr);
    n = (unsigned)lround(hr * 3600);
    h[2] = hydnfp; h[10] = m; h[11] = d; h[12] = y; h[13] = n / 3600; h[14] = n / 60 % 60; h[15] = n % 60;
    fwrite("HYDSTUB1", 1, 8, hydf); fwrite(h, 4, 16, hydf); fwrite(&step, 4, 1, hydf); fwrite(&step, 4, 1, hydf);
    n = (unsigned)strlen(source); k = 0;
    fwrite(&k, 4, 1, hydf); fwrite(&n, 4, 1, hydf); fwrite(source, 1, n, hydf);
    for (i = 0; i < H.nxs; i++) { n = (unsigned)strlen(X[i]->name); fwrite(&n, 4, 1, hydf); fwrite(X[i]->name, 1, n, hydf); }
    for (i = 0; i < 4; i++) { n = i < 3 ? i : 0; fwrite(&n, 4, 1, hydf); }    /* volume, depth, velocity; flow */
    for (i = 0; i < hydnfp; i++) { unsigned p[3] = {hydfp[2 * i] + 1, hydfp[2 * i + 1] + 1, 1}; fwrite(p, 4, 3, hydf); }
}
static void hyd_write(double t)
{
    int i, y, m, d; double h;
    if (!hydf) return;
    if (hydwasp) {
        double days = t - H.t0;
        float step = (float)(printstep(t) * 3600), v;
        fwrite(&days, 8, 1, hydf); fwrite(&step, 4, 1, hydf);
        for (i = 0; i < H.nxs; i++) { v = (float)(X[i]->a * X[i]->len); fwrite(&v, 4, 1, hydf); }
        for (i = 0; i < H.nxs; i++) { v = (float)X[i]->h; fwrite(&v, 4, 1, hydf); }
        for (i = 0; i < H.nxs; i++) { v = (float)X[i]->v; fwrite(&v, 4, 1, hydf); }
        for (i = 0; i < hydnfp; i++) { v = (float)X[hydfp[2 * i]]->q; fwrite(&v, 4, 1, hydf); }
        hydmom++;
        return;
    }
    civil(t, &y, &m, &d, &h);
    fprintf(hydf, "%d\t%d\t%d\t%.6f\n", y, m, d, h);
    for (i = 0; i < H.nxs; i++) fprintf(hydf, "%g\t%g\t%g\t%g\t%g\n", X[i]->q, X[i]->v, X[i]->h, X[i]->a, X[i]->w);
}
/* A WASP-type file takes its moment count (header word 10) once all are written. */
static void hyd_close(void)
{
    if (hydf && hydwasp) { fseek(hydf, 8 + 4 * 9, SEEK_SET); fwrite(&hydmom, 4, 1, hydf); }
    if (hydf) fclose(hydf);
    hydf = NULL;
}

/* ---- BMD output: header, variable names and units, values [time][segment][variable], times,
 *      minimum/maximum per variable and per variable and segment, segment names ---------------- */
typedef struct {
    char path[1024];
    int on, da, nv, ns, nt, cap, vi[NV], si[10000], nacc;
    const char *vn[NV], *vu[NV];
    float *d;
    double *tm, day, *acc;
} BMD;
static void bmd_open(BMD *b, const char *path, int on, int da, int nvar, const char **names, const char **units, const int *vflag, const int *xprint)
{
    int i;
    free(b->d); free(b->tm); free(b->acc);
    memset(b, 0, sizeof *b);
    b->on = on && *path;
    b->da = da;
    snprintf(b->path, sizeof b->path, "%s", path);
    for (i = 0; i < nvar; i++) if (P.ovr[1] || vflag[i]) { b->vi[b->nv] = i; b->vn[b->nv] = names[i]; b->vu[b->nv++] = units[i]; }
    for (i = 0; i < H.nxs && i < 10000; i++) if (P.ovr[0] || xprint[i]) b->si[b->ns++] = i;
    b->acc = calloc((size_t)b->nv * b->ns + 1, sizeof(double));
    b->day = -1e9;
}
static void bmd_push(BMD *b, double t, const double *src)
{
    int s, v;
    if (b->nt == b->cap) {
        b->cap = b->cap ? b->cap * 2 : 64;
        b->d = realloc(b->d, (size_t)b->cap * b->nv * b->ns * sizeof(float));
        b->tm = realloc(b->tm, b->cap * sizeof(double));
    }
    for (s = 0; s < b->ns; s++) for (v = 0; v < b->nv; v++)
        b->d[((size_t)b->nt * b->ns + s) * b->nv + v] = (float)src[s * b->nv + v];
    b->tm[b->nt++] = t;
}
/* Adds the values of every variable (val[section * nvar + variable]) at time t; a daily-average
 * file collects them and writes one average per day. */
static void bmd_add(BMD *b, double t, const double *val, int nvar)
{
    int s, v;
    if (!b->on || !b->nv || !b->ns) return;
    if (b->da && floor(t + 1e-9) != b->day) {
        if (b->nacc) { for (s = 0; s < b->nv * b->ns; s++) b->acc[s] /= b->nacc; bmd_push(b, b->day, b->acc); }
        memset(b->acc, 0, (size_t)b->nv * b->ns * sizeof(double));
        b->nacc = 0; b->day = floor(t + 1e-9);
    }
    for (s = 0; s < b->ns; s++) for (v = 0; v < b->nv; v++) {
        double x = val[b->si[s] * nvar + b->vi[v]];
        if (b->da) b->acc[s * b->nv + v] += x; else b->acc[s * b->nv + v] = x;
    }
    if (b->da) b->nacc++; else bmd_push(b, t, b->acc);
}
static void fixed(FILE *f, const char *s, int n)
{
    char buf[32] = {0};
    strncpy(buf, s, n - 1);
    fwrite(buf, 1, n, f);
}
static void minmax(FILE *f, const BMD *b, int v, int s0, int s1)
{
    float lo = 3.4e38f, hi = -3.4e38f;
    int t, s;
    for (t = 0; t < b->nt; t++) for (s = s0; s < s1; s++) {
        float x = b->d[((size_t)t * b->ns + s) * b->nv + v];
        if (x < lo) lo = x;
        if (x > hi) hi = x;
    }
    fwrite(&lo, 4, 1, f); fwrite(&hi, 4, 1, f);
}
static int bmd_close(BMD *b)
{
    FILE *f;
    int i, s, v, y, m, d, one = ' ';
    long seed;
    float fl;
    double h, start;
    if (!b->on || !b->nv || !b->ns) return 1;
    if (b->da && b->nacc) { for (s = 0; s < b->nv * b->ns; s++) b->acc[s] /= b->nacc; bmd_push(b, b->day, b->acc); b->nacc = 0; }
    if (!(f = fopen(b->path, "wb"))) return fail("Unable to write BMD file %s", b->path);
    civil(b->nt ? b->tm[0] : 0, &y, &m, &d, &h);
    seed = dfc(y, 1, 1);
    i = (int)(seed + 2440601);
    fwrite("BMD\017\011", 1, 5, f);
    fl = 2; fwrite(&fl, 4, 1, f);
    s = 0; fwrite(&s, 4, 1, f); fwrite(&s, 4, 1, f); fwrite(&i, 4, 1, f);
    fwrite(&one, 1, 1, f);
    fprintf(f, "%28s", "");
    fwrite(&b->ns, 4, 1, f); fwrite(&b->nt, 4, 1, f); fwrite(&b->nv, 4, 1, f);
    for (i = 0; i < b->nt; i++) b->tm[i] -= seed;
    start = b->nt ? b->tm[0] : 0;
    fwrite(&start, 8, 1, f);
    h = b->nt ? b->tm[b->nt - 1] : 0;
    fwrite(&h, 8, 1, f);
    for (v = 0; v < b->nv; v++) {
        char nm[32], *c;
        snprintf(nm, sizeof nm, "%s", b->vn[v]);
        for (c = nm; *c; c++) if (*c == '_') *c = ' ';
        fixed(f, nm, 18); fixed(f, b->vu[v], 12);
    }
    fwrite(b->d, sizeof(float), (size_t)b->nt * b->ns * b->nv, f);
    fwrite(b->tm, sizeof(double), b->nt, f);
    for (v = 0; v < b->nv; v++) minmax(f, b, v, 0, b->ns);
    for (v = 0; v < b->nv; v++) for (s = 0; s < b->ns; s++) minmax(f, b, v, s, s + 1);
    for (s = 0; s < b->ns; s++) fixed(f, X[b->si[s]]->name, 15);
    fclose(f);
    return 1;
}
