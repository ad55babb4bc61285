/* Stand-in for the water quality model engine Riv1Q.dll (Mono maps Riv1Q.dll to libRiv1Q.so).
 * For now only the output-variable catalogue that the program reads when it sets up a project
 * and its run options: counts, names and units. The simulation entry points come later.
 * Strings go back as Fortran-style arrays of 32-bit integers, one character each, ended by 0. */
#include <string.h>

typedef struct { const char *name, *units; } var_t;

/* 1: constituents (the program's constituent list) and 2: their daily averages */
static const var_t conc[] = {
    {"Flow", "cfs"}, {"Temp", "C"}, {"CBODu1", "mg/L"}, {"Org-N", "mg/L"}, {"NH3-N", "mg/L"},
    {"NO3-N", "mg/L"}, {"Org-P", "mg/L"}, {"Ortho-P", "mg/L"}, {"Diss-Mn", "mg/L"},
    {"Diss-Fe", "mg/L"}, {"DO", "mg/L"}, {"Fecal", "#/100"}, {"Algae", "mg/L"},
    {"CBODu2", "mg/L"}, {"CBODu3", "mg/L"}, {"TSS", "mg/L"}, {"Arb", ""}, {"Depth", "ft"},
    {"River_Mile", "mi"}, {"Branch_Num", ""}};
/* 3: heat fluxes at the water surface */
static const var_t heat[] = {
    {"Solar_Rad", "W/m2"}, {"Longwave_Rad", "W/m2"}, {"Back_Rad", "W/m2"},
    {"Evaporation", "W/m2"}, {"Conduction", "W/m2"}, {"Net_Heat_Flux", "W/m2"},
    {"River_Mile", "mi"}, {"Branch_Num", ""}};
/* 4: nutrient and oxygen fluxes */
static const var_t nutr[] = {
    {"Algal_Growth", "g/m3/d"}, {"Algal_Death", "g/m3/d"}, {"Reaeration", "g/m3/d"},
    {"SOD", "g/m2/d"}, {"Benthic_NH3", "g/m2/d"}, {"Benthic_PO4", "g/m2/d"},
    {"River_Mile", "mi"}, {"Branch_Num", ""}};

#define N(a) (int)(sizeof a / sizeof a[0])

static const var_t *table(int type, int *n)
{
    switch (type) {
    case 1: case 2: *n = N(conc); return conc;
    case 3: *n = N(heat); return heat;
    case 4: *n = N(nutr); return nutr;
    }
    *n = 0;
    return NULL;
}

static void put(const char *s, int *ar)
{
    int i = 0;
    for (; s[i]; i++) ar[i] = (unsigned char)s[i];
    ar[i] = 0;
}

/* counts[0..3]: constituents, daily averages, heat fluxes, nutrient fluxes */
void Riv1Q_GetVarCount(int *counts)
{
    for (int t = 1; t <= 4; t++) table(t, &counts[t - 1]);
}

void Riv1Q_GetVarName(int *num, int *type, int *ar)
{
    int n;
    const var_t *v = table(*type, &n);
    put(*num >= 1 && *num <= n ? v[*num - 1].name : "", ar);
}

void Riv1Q_GetVarUnits(int *num, int *type, int *ar)
{
    int n;
    const var_t *v = table(*type, &n);
    put(*num >= 1 && *num <= n ? v[*num - 1].units : "", ar);
}
