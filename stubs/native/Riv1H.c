/* Stand-in for the hydrodynamic model engine Riv1H.dll (Mono maps Riv1H.dll to libRiv1H.so).
 * For now only the output-variable catalogue that the program reads when it sets up a project
 * and its run options: counts, names and units. The simulation entry points come later.
 * Strings go back as Fortran-style arrays of 32-bit integers, one character each, ended by 0. */
#include <string.h>

typedef struct { const char *name, *units; } var_t;

/* 1: hydrodynamic output; 2: daily averages of it */
static const var_t vars[] = {
    {"Flow", "cfs"}, {"Depth", "ft"}, {"Elevation", "ft"}, {"Velocity", "ft/s"},
    {"Area", "ft2"}, {"Topwidth", "ft"}, {"River_Mile", "mi"}, {"Branch_Num", ""}};
#define NVARS (int)(sizeof vars / sizeof vars[0])

static void put(const char *s, int *ar)
{
    int i = 0;
    for (; s[i]; i++) ar[i] = (unsigned char)s[i];
    ar[i] = 0;
}

/* counts[0]: hydrodynamic variables; counts[1]: daily averages */
void Riv1H_GetVarCount(int *counts)
{
    counts[0] = NVARS;
    counts[1] = NVARS;
}

void Riv1H_GetVarName(int *num, int *type, int *ar)
{
    put(*num >= 1 && *num <= NVARS && (*type == 1 || *type == 2) ? vars[*num - 1].name : "", ar);
}

void Riv1H_GetVarUnits(int *num, int *type, int *ar)
{
    put(*num >= 1 && *num <= NVARS && (*type == 1 || *type == 2) ? vars[*num - 1].units : "", ar);
}
