/* Stand-in for Riv1H.dll, the hydrodynamic model engine (Mono maps Riv1H.dll to libRiv1H.so beside
 * DorteVan.exe). A plain model, not the real solver: Riv1H_Initialize reads the project file it is
 * handed, the HNP it names and the upstream flow BCFs; each Riv1H_Compute takes one print step and
 * computes steady flows (upstream inflow + tributaries + lateral inflows) and normal depths; at the
 * end it writes the outputs the project names: the H and daily-average BMDs, the HYD linkage file
 * and the text files (-H.mes, -H.err, -H.out, -H.mbl) the run options switch on. */
#include "riv1.h"

#define NVH 9
static const char *vname[NVH] = {"Branch_Num", "River Mile", "Flow", "Depth", "Elevation", "Velocity", "Area", "Top_Width", "Lat_Flow"};
static const char *vunit[NVH] = {"", "mi", "cfs", "ft", "ft", "ft/s", "ft2", "ft", "cfs"};
static BMD bmdh, bmdhda;
static FILE *txt[4];
static double now, *val;
static int steps;

static void values(void)
{
    int i, j, k = 0;
    for (i = 0; i < H.nbr; i++)
        for (j = 0; j < H.b[i].nxs; j++, k++) {
            XS *x = &H.b[i].x[j];
            double v[NVH] = {i + 1, x->mile, x->q, x->h, x->bed + x->h, x->v, x->a, x->w, x->lat};
            memcpy(val + k * NVH, v, sizeof v);
        }
}
static void finish(const char *how)
{
    int i, ok = bmd_close(&bmdh) & bmd_close(&bmdhda);
    hyd_close();
    if (txt[0]) fprintf(txt[0], "%d print steps computed; %s.\n", steps, how);
    if (txt[1]) fprintf(txt[1], ok ? "No errors.\n" : "%s\n", errmsg);
    for (i = 0; i < 4; i++) if (txt[i]) fclose(txt[i]);
    memset(txt, 0, sizeof txt);
    finished = 1;
    if (ok) { msg("Riv1H %s after %d print steps.", how, steps); errcode = cancelled ? 2 : 1; }
}

void Riv1H_GetVersion(int *ver, int *comment)
{
    tof(ver, 256, "1.0.0");
    tof(comment, 256, "Plain stand-in for the Riv1H hydrodynamic engine (steady flows, normal depths)");
}
void Riv1H_GetVarCount(int *count) { count[0] = NVH; count[1] = NVH; }
void Riv1H_GetVarName(int *var, int *type, int *name) { tof(name, 101, *var >= 1 && *var <= NVH ? vname[*var - 1] : ""); (void)type; }
void Riv1H_GetVarUnits(int *var, int *type, int *units) { tof(units, 101, *var >= 1 && *var <= NVH ? vunit[*var - 1] : ""); (void)type; }
void Riv1H_GetErrMsg(int *m) { tof(m, 256, errmsg); }
void Riv1H_Cancel(void) { cancelled = 1; }

void Riv1H_Initialize(int *prj, int *err)
{
    char path[1024], name[1024];
    static const char *ext[4] = {"-H.mes", "-H.err", "-H.out", "-H.mbl"};
    int i, xprint[10000];
    fromf(prj, path, sizeof path);
    errcode = cancelled = finished = steps = 0;
    *errmsg = 0;
    for (i = 0; i < 4; i++) if (txt[i]) fclose(txt[i]);
    memset(txt, 0, sizeof txt);
    if (!read_prj(path) || !read_hnp()) { *err = errcode; return; }
    for (i = 0; i < H.nxs && i < 10000; i++) xprint[i] = X[i]->print;
    bmd_open(&bmdh, P.bmd[1], P.isbmd[1], 0, NVH, vname, vunit, P.var[0], xprint);
    bmd_open(&bmdhda, P.bmd[6], P.isbmd[6], 1, NVH, vname, vunit, P.var[1], xprint);
    if (P.hydtype && *P.hyd) {
        hyd_open(P.hyd, "Riv1H");
        if (!hydf) { fail("Unable to write HYD linkage file %s", P.hyd); *err = errcode; return; }
    }
    for (i = 0; i < 4; i++)
        if (P.txt[i]) { outname(name, P.hnp, ext[i]); txt[i] = fopen(name, "w"); }
    if (txt[0]) fprintf(txt[0], "Riv1H 1.0.0 stand-in\nProject: %s\nHydrodynamic input: %s\n%d branches, %d cross sections, %s", prjname, P.hnp, H.nbr, H.nxs, datestr(H.t0));
    if (txt[0]) fprintf(txt[0], " to %s\n", datestr(H.t1));
    if (txt[3]) fprintf(txt[3], "Date\tUpstream inflow (cfs)\tLateral inflow (cfs)\tOutflow (cfs)\tDifference (cfs)\n");
    free(val);
    val = malloc(sizeof(double) * NVH * H.nxs);
    now = H.t0;
    snprintf(activity, sizeof activity, "%s", datestr(now));
    *err = 0;
}

void Riv1H_Compute(void)
{
    int i;
    if (finished || errcode > 0) return;
    if (cancelled) { finish("cancelled by the user"); return; }
    hydraulics(now);
    values();
    bmd_add(&bmdh, now, val, NVH);
    bmd_add(&bmdhda, now, val, NVH);
    hyd_write(now);
    if (txt[2]) {
        fprintf(txt[2], "%s\n", datestr(now));
        for (i = 0; i < H.nxs; i++) fprintf(txt[2], "%s\t%.3f\t%.3f\t%.3f\t%.3f\n", X[i]->name, X[i]->q, X[i]->h, X[i]->bed + X[i]->h, X[i]->v);
    }
    if (txt[3]) {
        double in = 0, lat = 0, out = 0;
        for (i = 0; i < H.nbr; i++) {
            BRANCH *b = &H.b[i];
            int j, trib = 0;
            for (j = 0; j < H.nbr; j++) trib |= H.b[j].dsbr == i && H.b[j].dsnode <= 1;
            if (!trib) in += b->x[0].q - b->x[0].lat;
            for (j = 0; j < b->nxs; j++) lat += b->x[j].lat;
            if (b->dsbr < 0) out += b->x[b->nxs - 1].q;
        }
        fprintf(txt[3], "%s\t%.3f\t%.3f\t%.3f\t%.3f\n", datestr(now), in, lat, out, in + lat - out);
    }
    steps++;
    snprintf(activity, sizeof activity, "%s", datestr(now));
    if (now >= H.t1 - 1e-9) { finish("completed normally"); return; }
    now += printstep(now) / 24;
    if (now > H.t1) now = H.t1;
}

void Riv1H_GetProgress(int *act, double *pct, int *err)
{
    tof(act, 100, activity);
    *pct = H.t1 > H.t0 ? 100 * (now - H.t0) / (H.t1 - H.t0) : 100;
    if (finished) *pct = 100;
    *err = errcode;
}

void Riv1H_GetData(int *var, double *data)
{
    int i;
    if (!val || *var < 1 || *var > NVH) return;
    for (i = 0; i < H.nxs; i++) data[i] = val[i * NVH + *var - 1];
}

/* Declared by the program but never called; it reads the project as Initialize does. */
void Riv1H_InitializeHYD(int *prj, int *err) { Riv1H_Initialize(prj, err); }
