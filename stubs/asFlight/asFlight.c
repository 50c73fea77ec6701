/* Stand-in for asFlight.dll, the ball-flight model that VectorData (vData), cPractice and cProfile
 * call through Declare. Exports the declared functions with the callers' units: speeds in ft/s,
 * angles in degrees (side angle + = right), spins in rpm (side spin + = hook, curving left),
 * distances in yards (asGetFlightYd) or feet, offline + = right.
 *
 * asFlight integrates the ball's flight (RK4, 10 ms steps) under gravity, drag and spin lift
 * (Magnus), with the spin decaying in flight, through air whose density comes from the weather of
 * asSetWeather, and against its wind (direction: where it blows from, clockwise from the target
 * line: 0 = headwind, 90 = from the right, 180 = tailwind). The roll after landing is the ball's
 * rolling speed after the landing skid, run out against the turf's rolling resistance.
 * asGetShotAnalysis turns a shot's ball figures into the club's through an impact model (the ball
 * rolls up a face of the club's mass, COR 0.83): club speed, dynamic loft, attack angle, face and
 * path; LE is the carry in percent of the best carry at that ball speed; PTI is the carry over that
 * of a square strike with the club's loft at the club speed. */
#include <math.h>
#include <stddef.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include "../win32/winpath.h"

#define DEG (M_PI / 180.0)
#define RPM (2.0 * M_PI / 60.0)
#define FT 0.3048
#define YD 0.9144
#define MPH 0.44704
#define G 9.80665
#define BALL_M 0.04593
#define BALL_R 0.021335
#define COR 0.83
#define SPIN_TAU 25.0
#define ROLL_RESIST 0.4
#define DT 0.01
#define MAXPTS 4000

typedef struct {
    double rho, wind[3];
} Air;

typedef struct {
    int valid, n;
    double carry[2], total[2], roll, apex, time, land;
    double p[MAXPTS][4]; /* t, downrange, offline, altitude in metres */
} Flight;

static double weather[6] = {0, 70, 50, 29.92, 0, 0};
static Air air;
static int air_set;
static Flight last;
static double club_mass = 200, club_loft = 10;

int asUpdateParameters(void)
{
    double alt = weather[0] * FT, tc = (weather[1] - 32) / 1.8, tk = tc + 273.15;
    /* The barometer is read as sea-level pressure: the station's pressure falls with altitude. */
    double p = weather[3] * 3386.389 * pow(1 - 2.25577e-5 * alt, 5.25588);
    double vap = weather[2] / 100 * 610.78 * pow(10, 7.5 * tc / (tc + 237.3));
    air.rho = (p - vap) / (287.058 * tk) + vap / (461.495 * tk);
    double w = weather[4] * MPH, d = weather[5] * DEG;
    air.wind[0] = -w * cos(d);
    air.wind[1] = -w * sin(d);
    air.wind[2] = 0;
    air_set = 1;
    return 0;
}

static void cross(const double *a, const double *b, double *c)
{
    c[0] = a[1] * b[2] - a[2] * b[1];
    c[1] = a[2] * b[0] - a[0] * b[2];
    c[2] = a[0] * b[1] - a[1] * b[0];
}

/* s: position and velocity; axis: the spin's unit axis; w: spin in rad/s. */
static void accel(const double *s, const double *axis, double w, double *out)
{
    double v[3] = {s[3] - air.wind[0], s[4] - air.wind[1], s[5] - air.wind[2]};
    double speed = sqrt(v[0] * v[0] + v[1] * v[1] + v[2] * v[2]), lift[3];
    double k = air.rho * M_PI * BALL_R * BALL_R / (2 * BALL_M);
    double sp = speed > 0 ? BALL_R * w / speed : 0;
    double cd = 0.22 + 0.4 * sp, cl = 2.5 * sp / (1 + 4 * sp);
    cross(axis, v, lift);
    for (int i = 0; i < 3; i++) {
        out[i] = s[i + 3];
        out[i + 3] = -k * cd * speed * v[i] + k * cl * speed * lift[i];
    }
    out[5] -= G;
}

/* Flies a ball: v ft/s, launch and side angle in degrees, back and side spin in rpm. */
static int fly(double v, double a, double b, double s, double sa, Flight *f)
{
    memset(f, 0, offsetof(Flight, p));
    if (!(v > 0) || !isfinite(a + b + s + sa)) return -1;
    if (!air_set) asUpdateParameters();
    a *= DEG;
    sa *= DEG;
    double fwd[3] = {cos(a) * cos(sa), cos(a) * sin(sa), sin(a)};
    double right[3] = {-sin(sa), cos(sa), 0}, up[3], axis[3];
    cross(fwd, right, up);
    double w0 = sqrt(b * b + s * s) * RPM;
    for (int i = 0; i < 3; i++) axis[i] = w0 > 0 ? -(b * right[i] + s * up[i]) * RPM / w0 : 0;
    double st[6] = {0, 0, 0, v * FT * fwd[0], v * FT * fwd[1], v * FT * fwd[2]}, prev[6];
    double t = 0, apex = 0;
    for (;;) {
        if (f->n < MAXPTS) {
            double *p = f->p[f->n++];
            p[0] = t, p[1] = st[0], p[2] = st[1], p[3] = st[2];
        }
        if ((st[2] < 0 && t > 0) || t > 30) break;
        double k[4][6], tmp[6], w;
        for (int j = 0; j < 4; j++) {
            double h = j == 0 ? 0 : j == 3 ? DT : DT / 2;
            for (int i = 0; i < 6; i++) tmp[i] = st[i] + (j ? h * k[j - 1][i] : 0);
            w = w0 * exp(-(t + h) / SPIN_TAU);
            accel(tmp, axis, w, k[j]);
        }
        for (int i = 0; i < 6; i++) {
            prev[i] = st[i];
            st[i] += DT / 6 * (k[0][i] + 2 * k[1][i] + 2 * k[2][i] + k[3][i]);
        }
        t += DT;
        if (st[2] > apex) apex = st[2];
    }
    /* Landing: back to where the path crosses the ground between the last two steps. */
    double u = t > 0 && st[2] < 0 ? prev[2] / (prev[2] - st[2]) : 1;
    for (int i = 0; i < 6; i++) st[i] = prev[i] + u * (st[i] - prev[i]);
    t += (u - 1) * DT;
    if (t < 0) t = 0;
    double *p = f->p[f->n - 1];
    p[0] = t, p[1] = st[0], p[2] = st[1], p[3] = 0;
    double vh = hypot(st[3], st[4]);
    f->land = atan2(-st[5], vh) / DEG;
    /* What the steep landing drives into the turf is lost; the back spin pulls the ball back. */
    double rollv = 5.0 / 7 * vh * cos(f->land * DEG) - 2.0 / 7 * b * exp(-t / SPIN_TAU) * RPM * BALL_R;
    double roll = rollv > 0 ? rollv * rollv / (2 * ROLL_RESIST * G) : 0;
    f->carry[0] = st[0] / YD;
    f->carry[1] = st[1] / YD;
    f->total[0] = (st[0] + (vh > 0 ? roll * st[3] / vh : 0)) / YD;
    f->total[1] = (st[1] + (vh > 0 ? roll * st[4] / vh : 0)) / YD;
    f->roll = roll / YD;
    f->apex = apex / YD;
    f->time = t;
    f->valid = 1;
    return f->n;
}

int asFlight(double v, double a, double b, double s, double sa)
{
    return fly(v, a, b, s, sa, &last);
}

int asSetWeather(double alt, double temp, double hum, double baro, double wind, double dir)
{
    double w[6] = {alt, temp, hum, baro, wind, dir};
    for (int i = 0; i < 6; i++) weather[i] = w[i];
    asUpdateParameters();
    return baro > 0 && hum >= 0 && hum <= 100;
}

int asGetWeather(double *alt, double *temp, double *hum, double *baro, double *wind, double *dir)
{
    *alt = weather[0], *temp = weather[1], *hum = weather[2];
    *baro = weather[3], *wind = weather[4], *dir = weather[5];
    return 1;
}

static int get_flight(double scale, double *cdr, double *col, double *tdr, double *tol, double *roll, double *alt, double *t)
{
    *cdr = last.carry[0] * scale, *col = last.carry[1] * scale;
    *tdr = last.total[0] * scale, *tol = last.total[1] * scale;
    *roll = last.roll * scale, *alt = last.apex * scale, *t = last.time;
    return last.valid;
}

int asGetFlightYd(double *cdr, double *col, double *tdr, double *tol, double *roll, double *alt, double *t)
{
    return get_flight(1, cdr, col, tdr, tol, roll, alt, t);
}

int asGetFlightFt(double *cdr, double *col, double *tdr, double *tol, double *roll, double *alt, double *t)
{
    return get_flight(3, cdr, col, tdr, tol, roll, alt, t);
}

double asGetImpactAngle(void)
{
    return last.valid ? last.land : 0;
}

/* Up to n points of the last flight, evenly spaced in time, in feet; val[N] = 0 ends them. */
static int trajectory(double *val, int n, int col)
{
    if (!val || n < 0) return 0;
    int m = last.valid ? last.n : 0, count = m < n ? m : n;
    for (int i = 0; i < count; i++) {
        double want = count > 1 ? last.p[m - 1][0] * i / (count - 1) : 0;
        int j = (int)(want / DT);
        if (j > m - 2) j = m - 2;
        if (j < 0) j = 0;
        double *a = last.p[j], *b = last.p[j + 1 < m ? j + 1 : j];
        double u = b[0] > a[0] ? (want - a[0]) / (b[0] - a[0]) : 0;
        val[i] = (a[col] + u * (b[col] - a[col])) / FT;
    }
    val[count] = 0;
    return count;
}

int asGetTrajectoryDRFt(double *val, int n) { return trajectory(val, n, 1); }
int asGetTrajectoryOLFt(double *val, int n) { return trajectory(val, n, 2); }
int asGetTrajectoryAltFt(double *val, int n) { return trajectory(val, n, 3); }

int asSetClub(double mass, double loft)
{
    if (!(mass > 0)) return 0;
    club_mass = mass, club_loft = loft;
    return 1;
}

int asGetClub(double *mass, double *loft)
{
    *mass = club_mass, *loft = club_loft;
    return 1;
}

static double carry_of(double v, double a, double b, double s, double sa)
{
    Flight *f = malloc(sizeof *f);
    double c = f && fly(v, a, b, s, sa, f) > 0 ? f->carry[0] : 0;
    free(f);
    return c;
}

/* Best carry at ball speed v over launch angle and back spin: a grid, then a closing search. */
static double best_carry(double v)
{
    double la = 4, sp = 1000, best = 0;
    for (double a = 4; a <= 30; a += 2)
        for (double b = 1000; b <= 8000; b += 500) {
            double c = carry_of(v, a, b, 0, 0);
            if (c > best) best = c, la = a, sp = b;
        }
    for (double da = 1, db = 250; da > 0.1; da /= 2, db /= 2) {
        int moved = 1;
        while (moved) {
            moved = 0;
            double cand[4][2] = {{la + da, sp}, {la - da, sp}, {la, sp + db}, {la, sp - db}};
            for (int i = 0; i < 4; i++) {
                if (cand[i][1] < 1000 || cand[i][1] > 8000) continue;
                double c = carry_of(v, cand[i][0], cand[i][1], 0, 0);
                if (c > best) best = c, la = cand[i][0], sp = cand[i][1], moved = 1;
            }
        }
    }
    return best;
}

int asGetShotAnalysis(double *v, double *a, double *b, double *s, double *sa, double *cv, double *pti,
                      double *le, double *loft, double *aoa, double *face, double *path)
{
    double mr = BALL_M * 1000 / club_mass;
    double vb = *v * FT, w = sqrt(*b * *b + *s * *s) * RPM;
    if (!(vb > 0)) {
        if (*cv == -1) *cv = 0;
        *pti = *le = *loft = *aoa = *face = *path = 0;
        return 0;
    }
    /* The ball leaves rolling: its speed along the face is 2/7 of the face's sliding speed (less
     * the club's recoil), and its spin that speed over 0.4 of the radius. */
    double vt = 0.4 * w * BALL_R;
    if (vt > 0.9 * vb) vt = 0.9 * vb;
    double vn = sqrt(vb * vb - vt * vt), delta = atan2(vt, vn);
    double theta = atan(vt / vn * (1 + COR) * (3.5 + mr) / (1 + mr));
    if (*cv == -1) *cv = vn * (1 + mr) / ((1 + COR) * cos(theta)) / FT;
    /* Face normal and club path lie in the plane across the spin axis, the ball between them. */
    double la = *a * DEG, sd = *sa * DEG;
    double fwd[3] = {cos(la) * cos(sd), cos(la) * sin(sd), sin(la)};
    double right[3] = {-sin(sd), cos(sd), 0}, up[3], axis[3], dir[3], f[3], p[3];
    cross(fwd, right, up);
    for (int i = 0; i < 3; i++) axis[i] = w > 0 ? -(*b * right[i] + *s * up[i]) : -right[i];
    cross(fwd, axis, dir);
    double dn = sqrt(dir[0] * dir[0] + dir[1] * dir[1] + dir[2] * dir[2]);
    for (int i = 0; i < 3; i++) {
        f[i] = fwd[i] * cos(delta) - dir[i] / dn * sin(delta);
        p[i] = fwd[i] * cos(theta - delta) + dir[i] / dn * sin(theta - delta);
    }
    *loft = asin(f[2]) / DEG;
    *aoa = asin(p[2]) / DEG;
    *face = atan2(f[1], f[0]) / DEG;
    *path = atan2(p[1], p[0]) / DEG;
    double carry = carry_of(*v, *a, *b, *s, *sa), best = best_carry(*v);
    *le = best > 0 ? 100 * carry / best : 0;
    /* A square strike at the club speed with the club's loft, on a level path. */
    double cl = club_loft * DEG, vc = *cv * FT;
    double tn = vc * cos(cl) * (1 + COR) / (1 + mr), tt = vc * sin(cl) / (3.5 + mr);
    double target = carry_of(hypot(tn, tt) / FT, club_loft - atan2(tt, tn) / DEG, tt / (0.4 * BALL_R) / RPM, 0, 0);
    *pti = target > 0 ? carry / target : 0;
    return 1;
}

char *asGetVersion(void)
{
    char *s = malloc(8);
    if (s) snprintf(s, 8, "1.0.0");
    return s;
}

/* Writes the last flight as CSV: time in seconds, downrange, offline and altitude in feet. */
int asSaveFlight(const char *path)
{
    char name[4096];
    win_path(path, name, sizeof name);
    FILE *out = fopen(name, "w");
    if (!out) return 0;
    fprintf(out, "Time,DownRange,OffLine,Altitude\n");
    for (int i = 0; last.valid && i < last.n; i++)
        fprintf(out, "%.2f,%.2f,%.2f,%.2f\n", last.p[i][0], last.p[i][1] / FT, last.p[i][2] / FT, last.p[i][3] / FT);
    return fclose(out) == 0;
}
