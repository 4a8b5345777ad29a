/* Stand-in for the refrigerant property library ASEREP32.dll (Windows, not available here).
 * LibreriaRefrigerante.vb binds it with Declare statements; for "ASEREP32.dll" Mono probes
 * libASEREP32.so beside the program, which both .vbproj files build from this file with gcc.
 * It exports only the entry points the programs reach, with the same signatures: ANSI strings,
 * doubles by value, results through pointers, an unsigned short status (0 = success,
 * 1 = failure, 2 = unknown fluid or index, 4 = no convergence, 5 = out of bounds, 7 = not two-phase).
 * All properties come from one Peng-Robinson equation of state with an ideal-gas cp polynomial,
 * read per fluid from <FluidsA>/<name>.txt (Tc, pc, omega, M, cp0 in J/(mol K)); the folder is
 * the one given to set_fluid_path, else FluidsA beside this library.
 * Units: T in K, p in Pa, h in J/kg, s in J/(kg K), v in m3/kg.
 * Reference state: saturated liquid at 0 degC has h = 200 kJ/kg and s = 1 kJ/(kg K).
 * Build: gcc -O2 -shared -fPIC -fvisibility=hidden -o libASEREP32.so asrep32.c -lm */
#define _GNU_SOURCE
#include <ctype.h>
#include <dirent.h>
#include <dlfcn.h>
#include <math.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define API __attribute__((visibility("default"))) unsigned short
#define RU 8.314462618
#define SQ2 1.4142135623730951
#define T0 273.15
enum { OK = 0, ERR = 1, EIDX = 2, ENOCONV = 4, EBOUNDS = 5, ETP = 7 };

typedef struct {
    char name[32];
    double Tc, pc, w, M, c[4];           /* file constants; c = cp0 coefficients in J/(mol K) */
    double R, ac, b, k, vc, h0, s0, Tmin, Tmax;
    double cT, cp, cvl, cvv;             /* last saturation state (T, p, v') */
} Fluid;

static char gpath[1024];
static Fluid fls[48];
static int nfl;

/* ---------------- equation of state ---------------- */
static double msq(const Fluid *f, double T) { return 1 + f->k * (1 - sqrt(T / f->Tc)); }
static double aT(const Fluid *f, double T) { double m = msq(f, T); return f->ac * m * m; }
static double daT(const Fluid *f, double T) { return -f->ac * f->k * msq(f, T) / sqrt(T * f->Tc); }
static double pTv(const Fluid *f, double T, double v)
{ return f->R * T / (v - f->b) - aT(f, T) / (v * v + 2 * f->b * v - f->b * f->b); }
static double Lv(const Fluid *f, double v) { return log((v + (1 + SQ2) * f->b) / (v + (1 - SQ2) * f->b)); }

static double h1(const Fluid *f, double T, double v)   /* one-phase enthalpy at (T, v) */
{
    const double *c = f->c;
    double hig = (c[0] * (T - T0) + c[1] / 2 * (T * T - T0 * T0) + c[2] / 3 * (pow(T, 3) - pow(T0, 3))
                  + c[3] / 4 * (pow(T, 4) - pow(T0, 4))) * f->R / RU;
    return hig + (T * daT(f, T) - aT(f, T)) * Lv(f, v) / (2 * SQ2 * f->b) + pTv(f, T, v) * v - f->R * T + f->h0;
}

static double s1(const Fluid *f, double T, double v)   /* one-phase entropy at (T, v) */
{
    const double *c = f->c;
    double sig = (c[0] * log(T / T0) + c[1] * (T - T0) + c[2] / 2 * (T * T - T0 * T0)
                  + c[3] / 3 * (pow(T, 3) - pow(T0, 3))) * f->R / RU;
    return sig - f->R * log(f->R * T / 101325.0) + f->R * log(v - f->b)
           + daT(f, T) * Lv(f, v) / (2 * SQ2 * f->b) + f->s0;
}

/* real volumes v > b at (T, p), ascending; returns their number */
static int vroots(const Fluid *f, double T, double p, double *r)
{
    double RT = f->R * T, A = aT(f, T) * p / (RT * RT), B = f->b * p / RT, z[3];
    double a2 = -(1 - B), a1 = A - 3 * B * B - 2 * B, a0 = -(A * B - B * B - B * B * B);
    double q = (3 * a1 - a2 * a2) / 9, s = (9 * a2 * a1 - 27 * a0 - 2 * a2 * a2 * a2) / 54, D = q * q * q + s * s;
    int n = 0, m, i, j;
    if (D > 0) { z[0] = cbrt(s + sqrt(D)) + cbrt(s - sqrt(D)) - a2 / 3; m = 1; }
    else {
        double th = acos(fmax(-1, fmin(1, s / sqrt(-q * q * q))));
        for (i = 0; i < 3; i++) z[i] = 2 * sqrt(-q) * cos((th + 2 * M_PI * i) / 3) - a2 / 3;
        m = 3;
    }
    for (i = 0; i < m; i++) {
        double x = z[i];
        for (j = 0; j < 3; j++) {     /* polish */
            double fx = ((x + a2) * x + a1) * x + a0, d = (3 * x + 2 * a2) * x + a1;
            if (d != 0) x -= fx / d;
        }
        if (x > B) r[n++] = x * RT / p;
    }
    for (i = 0; i < n; i++)
        for (j = i + 1; j < n; j++)
            if (r[j] < r[i]) { double t = r[i]; r[i] = r[j]; r[j] = t; }
    return n;
}

static double lnphi(const Fluid *f, double T, double p, double v)
{
    double RT = f->R * T, Z = p * v / RT, A = aT(f, T) * p / (RT * RT), B = f->b * p / RT;
    return Z - 1 - log(Z - B) - A / (2 * SQ2 * B) * log((Z + (1 + SQ2) * B) / (Z + (1 - SQ2) * B));
}

/* volume at (T, p): side -1 liquid root, +1 vapour root, 0 the stable one */
static double vside(const Fluid *f, double T, double p, int side)
{
    double r[3];
    int n = vroots(f, T, p, r);
    if (n == 0) return NAN;
    if (side < 0 || n == 1) return r[0];
    if (side > 0) return r[n - 1];
    return lnphi(f, T, p, r[0]) < lnphi(f, T, p, r[n - 1]) ? r[0] : r[n - 1];
}

/* saturation at T by equal fugacity (Newton on ln p, kept inside a bisection bracket) */
static int satT(Fluid *f, double T, double *p, double *vl, double *vv)
{
    double lo = log(f->pc) - 40, hi = log(f->pc), lp, r[3];
    int it;
    if (!(T >= f->Tmin && T < f->Tc)) return EBOUNDS;
    if (T == f->cT) { *p = f->cp; *vl = f->cvl; *vv = f->cvv; return OK; }
    lp = fmin(log(f->pc) + 5.373 * (1 + f->w) * (1 - f->Tc / T), hi - 1e-6);
    for (it = 0; it < 300; it++) {
        double P = exp(lp), g, nx = NAN;
        int n = vroots(f, T, P, r);
        if (n >= 2) {
            g = lnphi(f, T, P, r[0]) - lnphi(f, T, P, r[n - 1]);
            nx = lp - g / (P * (r[0] - r[n - 1]) / (f->R * T));
        } else g = r[0] > f->vc ? 1 : -1;   /* vapour root only: p too low */
        if ((n >= 2 && (fabs(g) < 1e-13 || fabs(nx - lp) < 1e-12)) || hi - lo < 1e-12) {
            f->cT = T; f->cp = *p = P; f->cvl = *vl = r[0]; f->cvv = *vv = r[n - 1];
            return OK;
        }
        if (g > 0) lo = lp; else hi = lp;
        lp = (nx > lo && nx < hi) ? nx : 0.5 * (lo + hi);
    }
    return ENOCONV;
}

/* saturation temperature at p (secant in 1/T on ln psat, inside a bracket) */
static int satp(Fluid *f, double p, double *T, double *vl, double *vv)
{
    double lo = f->Tmin, hi = f->Tc, x, xp, g, gp, ps;
    int it, e;
    if (!(p > 0 && p < f->pc)) return EBOUNDS;
    if (p == f->cp) { *T = f->cT; *vl = f->cvl; *vv = f->cvv; return OK; }
    if ((e = satT(f, lo, &ps, vl, vv))) return e;
    if (p < ps) return EBOUNDS;
    xp = 1 / fmax(lo, fmin(hi - 1e-6, f->Tc / (1 - log(p / f->pc) / (5.373 * (1 + f->w)))));
    gp = NAN; x = xp;
    for (it = 0; it < 200; it++) {
        double Tt = 1 / x, nx;
        if ((e = satT(f, Tt, &ps, vl, vv))) return e;
        g = log(ps / p);
        if (fabs(g) < 1e-12 || (hi - lo) < 1e-11 * hi) { *T = Tt; return OK; }
        if (g > 0) hi = Tt; else lo = Tt;
        nx = isnan(gp) || g == gp ? x + g / (5.373 * (1 + f->w) * f->Tc) : x - g * (x - xp) / (g - gp);
        xp = x; gp = g;
        x = (nx < 1 / lo && nx > 1 / hi) ? nx : 2 / (lo + hi);
    }
    return ENOCONV;
}

/* bracketed root of g(x) - y on [lo, hi] (Illinois false position) */
typedef double (*fn_t)(Fluid *, double, const double *);
static int root(Fluid *f, fn_t g, const double *cx, double y, double lo, double hi, double *x)
{
    double flo = g(f, lo, cx) - y, fhi = g(f, hi, cx) - y, tol = 1e-13 * (fabs(y) + 1);
    int it, last = 0;
    if (fabs(flo) <= tol) { *x = lo; return OK; }
    if (fabs(fhi) <= tol) { *x = hi; return OK; }
    if (!(flo < 0 && fhi > 0)) return EBOUNDS;
    for (it = 0; it < 300; it++) {
        double t = hi - fhi * (hi - lo) / (fhi - flo), ft;
        if (!(t > lo && t < hi)) t = 0.5 * (lo + hi);
        ft = g(f, t, cx) - y;
        if (fabs(ft) <= tol || hi - lo < 1e-12 * hi) { *x = t; return OK; }
        if (ft < 0) { lo = t; flo = ft; if (last < 0) fhi *= 0.5; last = -1; }
        else { hi = t; fhi = ft; if (last > 0) flo *= 0.5; last = 1; }
    }
    return ENOCONV;
}

static double g_pvc(Fluid *f, double T, const double *cx) { (void)cx; return pTv(f, T, f->vc); }
static double g_prop(Fluid *f, double T, const double *cx)   /* cx = {p, kind, side} */
{
    double v = vside(f, T, cx[0], (int)cx[2]);
    return cx[1] > 0 ? s1(f, T, v) : h1(f, T, v);
}

/* T and v at p where h (kind 0) or s (kind 1) equals y; side -1 liquid, +1 vapour, 0 any phase */
static int Tv_py(Fluid *f, double p, double y, int kind, int side, double *T, double *v)
{
    double lo = f->Tmin, hi = f->Tmax, Ts, vl, vv, cx[3];
    int e;
    if (!(p > 0) || isnan(y)) return EBOUNDS;
    if (p < f->pc) {
        if ((e = satp(f, p, &Ts, &vl, &vv))) return e;
        double yl = kind ? s1(f, Ts, vl) : h1(f, Ts, vl), yv = kind ? s1(f, Ts, vv) : h1(f, Ts, vv);
        if (side == 0 && y >= yl && y <= yv) {
            *T = Ts; *v = vl + (y - yl) / (yv - yl) * (vv - vl);
            return OK;
        }
        if (side == 0) side = y > yv ? 1 : -1;
        if (side > 0) lo = Ts; else hi = Ts;
    } else side = 0;
    cx[0] = p; cx[1] = kind; cx[2] = side;
    if ((e = root(f, g_prop, cx, y, lo, hi, T))) return e;
    *v = vside(f, *T, p, side);
    return OK;
}

/* property at (T, v) in any phase: inside the dome the saturated ends mixed by quality */
static double full(Fluid *f, double T, double v, int kind)
{
    double p, vl, vv, x;
    if (T < f->Tc && satT(f, T, &p, &vl, &vv) == OK && v > vl && v < vv) {
        x = (v - vl) / (vv - vl);
        return kind ? (1 - x) * s1(f, T, vl) + x * s1(f, T, vv) : (1 - x) * h1(f, T, vl) + x * h1(f, T, vv);
    }
    return kind ? s1(f, T, v) : h1(f, T, v);
}

/* ---------------- fluid files ---------------- */
static void default_path(void)
{
    Dl_info di;
    char *sl;
    if (dladdr((void *)default_path, &di) && di.dli_fname) {
        snprintf(gpath, sizeof gpath - 9, "%s", di.dli_fname);
        if ((sl = strrchr(gpath, '/'))) strcpy(sl, "/FluidsA"); else strcpy(gpath, "FluidsA");
    }
}

static FILE *open_fluid(const char *n)
{
    char fn[1400];
    struct dirent *de;
    DIR *d;
    FILE *fp;
    snprintf(fn, sizeof fn, "%s/%s.txt", gpath, n);
    if ((fp = fopen(fn, "r")) || !(d = opendir(gpath))) return fp;
    while ((de = readdir(d)))      /* the names may differ in case */
        if (!strncasecmp(de->d_name, n, strlen(n)) && !strcasecmp(de->d_name + strlen(n), ".txt")) {
            snprintf(fn, sizeof fn, "%s/%s", gpath, de->d_name);
            fp = fopen(fn, "r");
            break;
        }
    closedir(d);
    return fp;
}

static Fluid *fluid(const char *name)
{
    char n[32], line[256], *e;
    double p, vl, vv;
    int i = 0, len;
    Fluid *f;
    FILE *fp;
    if (!name) return NULL;
    while (isspace((unsigned char)*name)) name++;
    for (len = 0; name[len] && len < 31; len++) n[len] = name[len];
    while (len > 0 && isspace((unsigned char)n[len - 1])) len--;
    n[len] = 0;
    if (!len || strchr(n, '/')) return NULL;
    for (i = 0; i < nfl; i++)
        if (!strcasecmp(fls[i].name, n)) return &fls[i];
    if (nfl == 48) return NULL;
    if (!*gpath) default_path();
    if (!(fp = open_fluid(n))) return NULL;
    f = &fls[nfl];
    memset(f, 0, sizeof *f);
    strcpy(f->name, n);
    while (fgets(line, sizeof line, fp)) {
        if (!(e = strchr(line, '=')) || line[0] == '#') continue;
        *e++ = 0;
        if (!strncmp(line, "Tc", 2)) f->Tc = atof(e);
        else if (!strncmp(line, "pc", 2)) f->pc = atof(e);
        else if (!strncmp(line, "omega", 5)) f->w = atof(e);
        else if (!strncmp(line, "M", 1)) f->M = atof(e);
        else if (!strncmp(line, "cp0", 3))
            sscanf(e, "%lf %lf %lf %lf", &f->c[0], &f->c[1], &f->c[2], &f->c[3]);
    }
    fclose(fp);
    if (!(f->Tc > 0 && f->pc > 0 && f->M > 0 && f->c[0] + f->c[1] * f->Tc > 0)) return NULL;
    f->R = RU * 1000 / f->M;
    f->ac = 0.45724 * f->R * f->R * f->Tc * f->Tc / f->pc;
    f->b = 0.07780 * f->R * f->Tc / f->pc;
    f->k = 0.37464 + 1.54226 * f->w - 0.26992 * f->w * f->w;
    f->vc = 0.307401 * f->R * f->Tc / f->pc;         /* PR critical compressibility */
    f->Tmin = 0.4 * f->Tc;
    f->Tmax = 3 * f->Tc;
    f->cT = f->cp = -1;
    if (satT(f, T0, &p, &vl, &vv)) return NULL;
    f->h0 = 200000 - h1(f, T0, vl);
    f->s0 = 1000 - s1(f, T0, vl);
    nfl++;
    return f;
}

#define FL Fluid *f = fluid(r); if (!f) return EIDX
#define OUT(x) do { double _o = (x); if (!isfinite(_o)) return ERR; *o = _o; return OK; } while (0)

/* ---------------- entry points ---------------- */
API set_fluid_path(const char *path)
{
    DIR *d;
    char *c;
    if (!path) return ERR;
    snprintf(gpath, sizeof gpath, "%s", path);
    for (c = gpath; *c; c++) if (*c == '\\') *c = '/';
    while (strlen(gpath) > 1 && gpath[strlen(gpath) - 1] == '/') gpath[strlen(gpath) - 1] = 0;
    nfl = 0;
    if (!(d = opendir(gpath))) return ERR;
    closedir(d);
    return OK;
}

API library_info(char *out)
{
    if (!out) return ERR;
    snprintf(out, 200, "ASEREP32 stand-in: Peng-Robinson EOS with ideal-gas cp, fluids in %.120s", gpath);
    return OK;
}

API T_crit(const char *r, double *o) { FL; OUT(f->Tc); }
API p_crit(const char *r, double *o) { FL; OUT(f->pc); }
API v_crit(const char *r, double *o) { FL; OUT(f->vc); }

/* every phase and property of every fluid comes from the same cubic equation of state (type 1) */
API fluid_equation_type(const char *r, unsigned short phase, unsigned short prop, unsigned short *eq)
{
    FL;
    if (phase < 1 || phase > 3 || prop < 1 || prop > 8) return EIDX;
    *eq = 1;
    return OK;
}

static unsigned short sat_prop(const char *r, double T, int what, double *o)
{
    double p, vl, vv;
    int e;
    FL;
    if ((e = satT(f, T, &p, &vl, &vv))) return e;
    switch (what) {
    case 0: OUT(p);
    case 1: OUT(vl);
    case 2: OUT(vv);
    case 3: OUT(h1(f, T, vl));
    case 4: OUT(h1(f, T, vv));
    case 5: OUT(s1(f, T, vl));
    default: OUT(s1(f, T, vv));
    }
}
API p_B_T(const char *r, double T, double *o) { return sat_prop(r, T, 0, o); }
API p_D_T(const char *r, double T, double *o) { return sat_prop(r, T, 0, o); }
API v_B_T(const char *r, double T, double *o) { return sat_prop(r, T, 1, o); }
API v_D_T(const char *r, double T, double *o) { return sat_prop(r, T, 2, o); }
API h_B_T(const char *r, double T, double *o) { return sat_prop(r, T, 3, o); }
API h_D_T(const char *r, double T, double *o) { return sat_prop(r, T, 4, o); }
API s_B_T(const char *r, double T, double *o) { return sat_prop(r, T, 5, o); }
API s_D_T(const char *r, double T, double *o) { return sat_prop(r, T, 6, o); }

/* "C" line: the critical isochore v = v_crit (below Tc the saturation curve it crosses) */
API p_C_T(const char *r, double T, double *o)
{
    double vl, vv, p;
    FL;
    if (!(T >= f->Tmin && T <= f->Tmax)) return EBOUNDS;
    if (T < f->Tc) { int e = satT(f, T, &p, &vl, &vv); if (e) return e; OUT(p); }
    OUT(pTv(f, T, f->vc));
}
API h_C_T(const char *r, double T, double *o)
{ FL; if (!(T >= f->Tmin && T <= f->Tmax)) return EBOUNDS; OUT(full(f, T, f->vc, 0)); }
API s_C_T(const char *r, double T, double *o)
{ FL; if (!(T >= f->Tmin && T <= f->Tmax)) return EBOUNDS; OUT(full(f, T, f->vc, 1)); }
API T_C_p(const char *r, double p, double *o)
{
    double vl, vv;
    int e;
    FL;
    e = p < f->pc ? satp(f, p, o, &vl, &vv) : root(f, g_pvc, NULL, p, f->Tmin, f->Tmax, o);
    return e;
}

/* above the critical pressure the callers still read a temperature for every discharge pressure (the compressor
   polynomials of transcritical models): it continues along the critical isochore */
API T_B_p(const char *r, double p, double *o) { return T_C_p(r, p, o); }
API T_D_p(const char *r, double p, double *o) { return T_C_p(r, p, o); }

static unsigned short v_Tp(const char *r, double T, double p, int side, double *o)
{ FL; if (!(T >= f->Tmin && T <= f->Tmax && p > 0)) return EBOUNDS; OUT(vside(f, T, p, side)); }
API v_V_Tp(const char *r, double T, double p, double *o) { return v_Tp(r, T, p, 1, o); }
API v_L_Tp(const char *r, double T, double p, double *o) { return v_Tp(r, T, p, -1, o); }
API v_TP_Tp(const char *r, double T, double p, double *o) { return v_Tp(r, T, p, 0, o); }

static unsigned short prop_Tv(const char *r, double T, double v, int kind, int any, double *o)
{
    FL;
    if (!(T >= f->Tmin && T <= f->Tmax && v > f->b)) return EBOUNDS;
    if (any) OUT(full(f, T, v, kind));
    OUT(kind ? s1(f, T, v) : h1(f, T, v));
}
API h_V_Tv(const char *r, double T, double v, double *o) { return prop_Tv(r, T, v, 0, 0, o); }
API h_L_Tv(const char *r, double T, double v, double *o) { return prop_Tv(r, T, v, 0, 0, o); }
API h_TP_Tv(const char *r, double T, double v, double *o) { return prop_Tv(r, T, v, 0, 1, o); }
API s_V_Tv(const char *r, double T, double v, double *o) { return prop_Tv(r, T, v, 1, 0, o); }
API s_L_Tv(const char *r, double T, double v, double *o) { return prop_Tv(r, T, v, 1, 0, o); }
API s_TP_Tv(const char *r, double T, double v, double *o) { return prop_Tv(r, T, v, 1, 1, o); }
API s_Tv(const char *r, double T, double v, double *o) { return prop_Tv(r, T, v, 1, 1, o); }

API x_TP_Tv(const char *r, double T, double v, double *o)
{
    double p, vl, vv, x;
    FL;
    if (satT(f, T, &p, &vl, &vv)) return ETP;
    x = (v - vl) / (vv - vl);
    if (x < -1e-9 || x > 1 + 1e-9) return ETP;
    OUT(fmin(1, fmax(0, x)));
}

API Tv_V_hp(const char *r, double h, double p, double *T, double *v) { FL; return Tv_py(f, p, h, 0, 1, T, v); }
API Tv_L_hp(const char *r, double h, double p, double *T, double *v) { FL; return Tv_py(f, p, h, 0, -1, T, v); }
API Tv_TP_hp(const char *r, double h, double p, double *T, double *v) { FL; return Tv_py(f, p, h, 0, 0, T, v); }
API Tv_V_ps(const char *r, double p, double s, double *T, double *v) { FL; return Tv_py(f, p, s, 1, 1, T, v); }
API Tv_L_ps(const char *r, double p, double s, double *T, double *v) { FL; return Tv_py(f, p, s, 1, -1, T, v); }
API Tv_TP_ps(const char *r, double p, double s, double *T, double *v) { FL; return Tv_py(f, p, s, 1, 0, T, v); }

API Tv_TP_px(const char *r, double p, double x, double *T, double *v)
{
    double vl, vv;
    int e;
    FL;
    if (!(x >= 0 && x <= 1)) return EBOUNDS;
    if ((e = satp(f, p, T, &vl, &vv))) return e;
    *v = vl + x * (vv - vl);
    return OK;
}
