/* Stand-in for Riv1Q.dll, the water-quality model engine (Mono maps Riv1Q.dll to libRiv1Q.so beside
 * DorteVan.exe). A plain model, not the real solver: Riv1Q_Initialize reads the project file it is
 * handed, the HNP and the QNP it names and, when the project names a linkage type, the HYD file
 * of that type that Riv1H or the routing wrote (otherwise flows come from the HNP as in the Riv1H
 * stand-in). Each Riv1Q_Compute takes one QNP plot step: the constituents travel downstream, mixing with tributaries
 * and lateral inflows (QNP lateral concentrations); a section keeps its QNP initial condition until
 * water from the branch top has reached it. At the end it writes the Q, daily-average, heat and
 * nutrient BMDs and the text files (-Q.mes, -Q.err, -Q.out, -Q.mbl) the project switches on. */
#include "riv1.h"

#define NC 16
#define NVQ (4 + NC)
static const char *vname[NVQ] = {"Branch_Num", "River Mile", "Flow", "Depth", "Temp", "CBODu1", "Org-N", "NH3-N", "NO3-N",
    "Org-P", "Ortho-P", "Diss-Mn", "Diss-Fe", "DO", "Fecal", "Algae", "CBODu2", "CBODu3", "TSS", "Arb"};
static const char *vunit[NVQ] = {"", "mi", "cfs", "ft", "deg C", "mg/L", "mg/L", "mg/L", "mg/L", "mg/L", "mg/L", "mg/L",
    "mg/L", "mg/L", "#/100", "mg/L", "mg/L", "mg/L", "mg/L", ""};
static const char *hname[4] = {"Branch_Num", "River Mile", "Heat_Load", "Heat_Content"};
static const char *hunit[4] = {"", "mi", "MBtu/d", "Btu/ft2"};
static const char *nname[7] = {"Branch_Num", "River Mile", "Org-N_Load", "NH3-N_Load", "NO3-N_Load", "Org-P_Load", "Ortho-P_Load"};
static const char *nunit[7] = {"", "mi", "lb/d", "lb/d", "lb/d", "lb/d", "lb/d"};
static BMD bq, bqda, bheat, bnutr;
static FILE *txt[4];
static double now, t0, t1, pt[500], ps[500], *val, *hv, *ic, *cl, *c, *hydt, *hydv;
static int np, steps, nhyd, *qprint;

void Riv1Q_GetVersion(int *ver, int *comment)
{
    tof(ver, 256, "1.0.0");
    tof(comment, 256, "Plain stand-in for the Riv1Q water quality engine (advection and mixing)");
}
void Riv1Q_GetVarCount(int *count) { count[0] = NVQ; count[1] = NVQ; count[2] = 4; count[3] = 7; }
static const char *pick(int var, int type, int units)
{
    const char **n = type == 3 ? (units ? hunit : hname) : type == 4 ? (units ? nunit : nname) : (units ? vunit : vname);
    int cnt = type == 3 ? 4 : type == 4 ? 7 : NVQ;
    return var >= 1 && var <= cnt ? n[var - 1] : "";
}
void Riv1Q_GetVarName(int *var, int *type, int *name) { tof(name, 101, pick(*var, *type, 0)); }
void Riv1Q_GetVarUnits(int *var, int *type, int *units) { tof(units, 101, pick(*var, *type, 1)); }
void Riv1Q_GetErrMsg(int *m) { tof(m, 256, errmsg); }
void Riv1Q_Cancel(void) { cancelled = 1; }

/* Up to n numbers of a line. */
static int nums(const char *l, double *v, int n)
{
    char *e;
    int k = 0;
    while (k < n) { double x = strtod(l, &e); if (e == l) break; v[k++] = x; l = e; }
    return k;
}
static int read_qnp(void)
{
    TXT t;
    int i, j, k = 0, y, m, d, y2, m2, d2;
    double h, h2, ver = 0;
    if (!txt_read(&t, P.qnp)) return fail("Unable to open water quality input file %s", P.qnp);
    if (!strncasecmp(t.l[0], "DorteVan Version", 16)) ver = atof(strchr(nextl(&t), ':') + 1);
    if (ver < 2.1) { txt_free(&t); return fail("Water quality input file %s is not in the current (2.1) format.", P.qnp); }
    nextl(&t);
    if (sscanf(nextl(&t), "%d %d %d %lf %d %d %d %lf", &y, &m, &d, &h, &y2, &m2, &d2, &h2) != 8) goto bad;
    t0 = jd(y, m, d, h); t1 = jd(y2, m2, d2, h2);
    for (i = 0; i < 12; i++) nextl(&t);
    np = atoi(nextl(&t));
    if (np < 1 || np > 500) goto bad;
    for (i = 0; i < np; i++) {
        if (sscanf(nextl(&t), "%d %d %d %lf %lf", &y, &m, &d, &h, &ps[i]) != 5 || ps[i] <= 0) goto bad;
        pt[i] = jd(y, m, d, h);
    }
    nextl(&t);
    for (i = 0; i < H.nbr; i++) {
        nextl(&t); nextl(&t);
        for (j = 0; j < 18; j++) nextl(&t);
        for (j = 0; j < H.b[i].nxs; j++, k++) {
            nextl(&t);
            qprint[k] = atoi(nextl(&t)) != 0;
            if (nums(nextl(&t), ic + k * NC, 12) != 12 || nums(nextl(&t), ic + k * NC + 12, 4) != 4) goto bad;
            if (nums(nextl(&t), cl + k * NC, 12) != 12 || nums(nextl(&t), cl + k * NC + 12, 4) != 4) goto bad;
            for (y = 0; y < 8; y++) nextl(&t);
        }
    }
    txt_free(&t);
    return 1;
bad:
    msg("Error reading water quality input file %s at line %d.", P.qnp, t.i);
    txt_free(&t);
    errcode = 1;
    return 0;
}
/* A WASP-type linkage file (hydrolink.c's layout) as the records read_hyd keeps: the segments are
 * the cross sections in order; volume over length gives the area; a section's flow is that of the
 * flow path leaving it, or velocity times area where none leaves (the outlet). */
static int read_wasphyd(void)
{
    static const int slot[3] = {3, 2, 1};    /* volume, depth, velocity to area, depth, velocity */
    FILE *f = fopen(P.hyd, "rb");
    unsigned h[16], n, c, k, *typ = NULL, *fp = NULL;
    char magic[8];
    float hs[2], step, *fr = NULL;
    double days, seed;
    int i, ok;
    if (!f) return fail("Unable to open HYD linkage file %s", P.hyd);
    ok = fread(magic, 1, 8, f) == 8 && !memcmp(magic, "HYDSTUB1", 8) && fread(h, 4, 16, f) == 16
        && h[1] == (unsigned)H.nxs && fread(hs, 4, 2, f) == 2;
    for (c = 0; ok && c < h[8]; c++) ok = fread(&n, 4, 1, f) && fread(&n, 4, 1, f) && !fseek(f, n, SEEK_CUR);
    for (c = 0; ok && c < h[1]; c++) ok = fread(&n, 4, 1, f) && !fseek(f, n, SEEK_CUR);
    if (ok) {
        typ = malloc(4 * (h[3] + h[4] + 1)); fp = malloc(12 * (h[2] + 1));
        k = h[3] * h[1] + h[4] * h[2]; fr = malloc(4 * (k + 1));
        ok = fread(typ, 4, h[3] + h[4], f) == h[3] + h[4] && fread(fp, 12, h[2], f) == h[2];
        seed = jd(h[12], h[10], h[11], h[13] + h[14] / 60.0 + h[15] / 3600.0);
        hydt = malloc(sizeof(double) * (h[9] + 1));
        hydv = calloc((size_t)5 * H.nxs * (h[9] + 1), sizeof(double));
        for (nhyd = 0; ok && nhyd < (int)h[9]; nhyd++) {
            double *r = hydv + (size_t)nhyd * H.nxs * 5;
            if (fread(&days, 8, 1, f) != 1 || fread(&step, 4, 1, f) != 1 || fread(fr, 4, k, f) != k) break;
            hydt[nhyd] = seed + days;
            for (c = 0; c < h[3]; c++) for (i = 0; typ[c] < 3 && i < H.nxs; i++) r[i * 5 + slot[typ[c]]] = fr[c * h[1] + i];
            for (i = 0; i < H.nxs; i++) { r[i * 5 + 3] = X[i]->len > 0 ? r[i * 5 + 3] / X[i]->len : 0; r[i * 5] = r[i * 5 + 1] * r[i * 5 + 3]; }
            for (c = 0; h[4] && c < h[2]; c++) if (fp[3 * c] >= 1 && fp[3 * c] <= (unsigned)H.nxs) r[(fp[3 * c] - 1) * 5] = fr[h[3] * h[1] + c];
        }
    }
    fclose(f); free(typ); free(fp); free(fr);
    if (!ok) return fail("HYD linkage file %s does not match the cross sections of the hydrodynamic input file.", P.hyd);
    if (!nhyd) return fail("HYD linkage file %s holds no results.", P.hyd);
    return 1;
}
static int read_hyd(void)
{
    TXT t;
    int i, n, y, m, d;
    double h;
    if (P.hydtype == 2) return read_wasphyd();
    if (!txt_read(&t, P.hyd)) return fail("Unable to open HYD linkage file %s", P.hyd);
    nextl(&t);
    if (atoi(nextl(&t)) != H.nxs) { txt_free(&t); return fail("HYD linkage file %s does not match the cross sections of the hydrodynamic input file.", P.hyd); }
    n = (t.n - 2) / (H.nxs + 1);
    hydt = malloc(sizeof(double) * (n + 1));
    hydv = malloc(sizeof(double) * 5 * H.nxs * (n + 1));
    for (nhyd = 0; nhyd < n; nhyd++) {
        if (sscanf(nextl(&t), "%d %d %d %lf", &y, &m, &d, &h) != 4) break;
        hydt[nhyd] = jd(y, m, d, h);
        for (i = 0; i < H.nxs; i++) nums(nextl(&t), hydv + (nhyd * H.nxs + i) * 5, 5);
    }
    txt_free(&t);
    if (!nhyd) return fail("HYD linkage file %s holds no results.", P.hyd);
    return 1;
}
/* Flows at time t: the last HYD record at or before t, or the steady HNP solution. */
static void flows(double t)
{
    int i, k = 0;
    if (!nhyd) { hydraulics(t); return; }
    for (i = 0; i < nhyd; i++) if (hydt[i] <= t + 1e-9) k = i;
    for (i = 0; i < H.nxs; i++) {
        double *r = hydv + (k * H.nxs + i) * 5;
        X[i]->q = r[0]; X[i]->v = r[1]; X[i]->h = r[2]; X[i]->a = r[3]; X[i]->w = r[4];
    }
    for (i = 0; i < H.nbr; i++) {
        BRANCH *b = &H.b[i];
        int j;
        for (j = 0; j < b->nxs; j++) b->x[j].tt = j ? b->x[j - 1].tt + b->x[j - 1].len / (b->x[j - 1].v > 0.01 ? b->x[j - 1].v : 0.01) : 0;
    }
}
/* Concentrations at time t, branch by branch with tributaries first. */
static void quality(double t)
{
    int i, j, k, n, left = H.nbr, *done = calloc(H.nbr, sizeof(int)), *first = calloc(H.nbr, sizeof(int));
    for (i = 1; i < H.nbr; i++) first[i] = first[i - 1] + H.b[i - 1].nxs;
    while (left > 0) {
        int progress = 0;
        for (i = 0; i < H.nbr; i++) {
            BRANCH *b = &H.b[i];
            double mix[NC], q = 0;
            int ready = !done[i];
            for (k = 0; k < H.nbr && ready; k++) if (H.b[k].dsbr == i && !done[k]) ready = 0;
            if (!ready) continue;
            for (j = 0; j < b->nxs; j++) {
                int s = first[i] + j;
                double lat = b->x[j].lat > 0 ? b->x[j].lat : 0, qt = 0, sum[NC], qs;
                for (k = 0; k < H.nbr; k++)
                    if (H.b[k].dsbr == i && (H.b[k].dsnode > 1 ? H.b[k].dsnode - 1 : 0) == j) qt += X[first[k] + H.b[k].nxs - 1]->q;
                if (j == 0) { memcpy(mix, ic + s * NC, sizeof mix); q = X[s]->q - lat - qt > 0 ? X[s]->q - lat - qt : 0; }
                for (n = 0; n < NC; n++) sum[n] = q * mix[n] + lat * cl[s * NC + n];
                for (k = 0; k < H.nbr; k++)
                    if (H.b[k].dsbr == i && (H.b[k].dsnode > 1 ? H.b[k].dsnode - 1 : 0) == j) {
                        int e = first[k] + H.b[k].nxs - 1;
                        for (n = 0; n < NC; n++) sum[n] += X[e]->q * c[e * NC + n];
                    }
                qs = q + lat + qt;
                for (n = 0; n < NC; n++) {
                    if (qs > 0) mix[n] = sum[n] / qs;
                    c[s * NC + n] = (t - t0) * 86400 >= b->x[j].tt ? mix[n] : ic[s * NC + n];
                }
                q = X[s]->q;
            }
            done[i] = 1; left--; progress = 1;
        }
        if (!progress) break;
    }
    free(done); free(first);
}
static void finish(const char *how)
{
    int i, ok = bmd_close(&bq) & bmd_close(&bqda) & bmd_close(&bheat) & bmd_close(&bnutr);
    if (txt[0]) fprintf(txt[0], "%d plot steps computed; %s.\n", steps, how);
    if (txt[1]) fprintf(txt[1], ok ? "No errors.\n" : "%s\n", errmsg);
    for (i = 0; i < 4; i++) if (txt[i]) fclose(txt[i]);
    memset(txt, 0, sizeof txt);
    finished = 1;
    if (ok) { msg("Riv1Q %s after %d plot steps.", how, steps); errcode = cancelled ? 2 : 1; }
}

void Riv1Q_Initialize(int *prj, int *err)
{
    char path[1024], name[1024];
    static const char *ext[4] = {"-Q.mes", "-Q.err", "-Q.out", "-Q.mbl"};
    int i;
    fromf(prj, path, sizeof path);
    errcode = cancelled = finished = steps = nhyd = 0;
    *errmsg = 0;
    for (i = 0; i < 4; i++) if (txt[i]) fclose(txt[i]);
    memset(txt, 0, sizeof txt);
    if (!read_prj(path) || !read_hnp()) { *err = errcode; return; }
    if (!*P.qnp) { fail("The project file %s names no water quality input file.", prjname); *err = errcode; return; }
    free(ic); free(cl); free(c); free(val); free(hv); free(qprint); free(hydt); free(hydv);
    hydt = hydv = NULL;
    ic = calloc(H.nxs * NC, sizeof(double)); cl = calloc(H.nxs * NC, sizeof(double)); c = calloc(H.nxs * NC, sizeof(double));
    val = malloc(sizeof(double) * NVQ * H.nxs); hv = malloc(sizeof(double) * 7 * H.nxs);
    qprint = calloc(H.nxs, sizeof(int));
    if (!read_qnp() || (P.hydtype && !read_hyd())) { *err = errcode; return; }
    bmd_open(&bq, P.bmd[2], P.isbmd[2], 0, NVQ, vname, vunit, P.var[2], qprint);
    bmd_open(&bqda, P.bmd[5], P.isbmd[5], 1, NVQ, vname, vunit, P.var[3], qprint);
    bmd_open(&bheat, P.bmd[3], P.isbmd[3], 0, 4, hname, hunit, P.var[4], qprint);
    bmd_open(&bnutr, P.bmd[4], P.isbmd[4], 0, 7, nname, nunit, P.var[5], qprint);
    for (i = 0; i < 4; i++)
        if (P.txt[i]) { outname(name, P.qnp, ext[i]); txt[i] = fopen(name, "w"); }
    if (txt[0]) fprintf(txt[0], "Riv1Q 1.0.0 stand-in\nProject: %s\nWater quality input: %s\nFlows: %s\n", prjname, P.qnp, nhyd ? P.hyd : P.hnp);
    if (txt[3]) fprintf(txt[3], "Date\tLateral CBODu1 load (lb/d)\tOutflow CBODu1 load (lb/d)\n");
    now = t0;
    snprintf(activity, sizeof activity, "%s", datestr(now));
    *err = 0;
}

void Riv1Q_Compute(void)
{
    int i, n, k;
    if (finished || errcode > 0) return;
    if (cancelled) { finish("cancelled by the user"); return; }
    flows(now);
    quality(now);
    for (i = 0, k = 0; i < H.nbr; i++)
        for (n = 0; n < H.b[i].nxs; n++, k++) {
            XS *x = X[k];
            double *v = val + k * NVQ, *cc = c + k * NC, *w = hv + k * 7;
            v[0] = i + 1; v[1] = x->mile; v[2] = x->q; v[3] = x->h;
            memcpy(v + 4, cc, NC * sizeof(double));
            w[0] = i + 1; w[1] = x->mile; w[2] = x->q * cc[0] * 1.8 * 62.4 * 86400 / 1e6; w[3] = x->h * cc[0] * 1.8 * 62.4;
        }
    bmd_add(&bq, now, val, NVQ);
    bmd_add(&bqda, now, val, NVQ);
    bmd_add(&bheat, now, hv, 4);
    for (k = 0; k < H.nxs; k++) {
        double w[7] = {val[k * NVQ], val[k * NVQ + 1]};
        for (n = 0; n < 5; n++) w[2 + n] = X[k]->q * c[k * NC + 2 + n] * 5.394;
        memcpy(hv + k * 7, w, sizeof w);
    }
    bmd_add(&bnutr, now, hv, 7);
    if (txt[2]) {
        fprintf(txt[2], "%s\n", datestr(now));
        for (k = 0; k < H.nxs; k++) {
            fprintf(txt[2], "%s", X[k]->name);
            for (n = 0; n < NC; n++) fprintf(txt[2], "\t%.4g", c[k * NC + n]);
            fprintf(txt[2], "\n");
        }
    }
    if (txt[3]) {
        double in = 0, out = 0;
        for (k = 0, i = 0; i < H.nbr; i++) {
            for (n = 0; n < H.b[i].nxs; n++, k++) if (X[k]->lat > 0) in += X[k]->lat * cl[k * NC + 1] * 5.394;
            if (H.b[i].dsbr < 0) out += X[k - 1]->q * c[(k - 1) * NC + 1] * 5.394;
        }
        fprintf(txt[3], "%s\t%.3f\t%.3f\n", datestr(now), in, out);
    }
    steps++;
    snprintf(activity, sizeof activity, "%s", datestr(now));
    if (now >= t1 - 1e-9) { finish("completed normally"); return; }
    for (i = 0, k = 0; i < np; i++) if (pt[i] <= now + 1e-9) k = i;
    now += ps[k] / 24;
    if (now > t1) now = t1;
}

void Riv1Q_GetProgress(int *act, double *pct, int *err)
{
    tof(act, 100, activity);
    *pct = finished ? 100 : t1 > t0 ? 100 * (now - t0) / (t1 - t0) : 100;
    *err = errcode;
}

void Riv1Q_GetData(int *var, double *data)
{
    int i;
    if (!val || *var < 1 || *var > NVQ) return;
    for (i = 0; i < H.nxs; i++) data[i] = val[i * NVQ + *var - 1];
}
