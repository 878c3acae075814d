/* Stands in for bis.dll, the client library of the network analyzer boards, and for the boards
 * behind it: an in-process simulation of the boards measuring a quartz crystal resonator. */
#include <arpa/inet.h>
#include <complex.h>
#include <math.h>
#include <netdb.h>
#include <pthread.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>
#include <unistd.h>

#define NBOARD 9            /* board numbers 0..8 */
#define NCH 4
#define MAXPT 3201
#define NCONN 64
#define ERR_ILLEGAL 260     /* illegal command or parameter */
#define ERR_NOTSOCK 10038   /* unknown connection ID */
#define ERR_REFUSED 10061   /* connection refused: no board at that address */
#define ERR_HOST 11001      /* host name not found */

/* The crystal: series resonance FS0, motional R1 and C1 (L1 follows), shunt C0. Drive level
 * moves the resonance up by DLD_DF per watt dissipated and raises R1 by DLD_DR per watt. */
#define FS0 4.433619e6
#define R1 30.0
#define C1 18e-15
#define C0 4.5e-12
#define DLD_DF 2e-3
#define DLD_DR 100.0

#pragma pack(push, 4)
typedef struct { double f1, f2; int ftype, fmode, pntn; float rbw, pow1, pow2, stl; } SourSeg;
typedef struct {
    double c[4], op_del, op_loss, op_imp, l[4], sh_del, sh_loss, sh_imp, lo_res, lo_del, lo_loss, lo_imp;
} CkitUser;
#pragma pack(pop)

typedef struct { double rs, ls, cp; } Std;   /* open, short, load: (Rs + jwLs) parallel Cp */

typedef struct {
    SourSeg seg[MAXPT];
    int nseg, npts;
    double freq[MAXPT];
    float pow[MAXPT], rbw[MAXPT];
    unsigned char segtab[MAXPT];
    double complex raw[MAXPT];
    int func, conv, swe_auto;
    double z0, swe_time;
    int meth, corr_on, have, caln;          /* have: bit 0 CAL1 (open/norm), 1 CAL2 (short), 2 CAL3 (load) */
    double complex cal[3][MAXPT];
    double calfreq[MAXPT];
    Std kit[3];
    CkitUser ukit[2];
    int conn[2], kittype[2];
    int edel_on, pext_on;
    double edel[5], vf, pext[2];
} Chan;

typedef struct {
    int init, act, cont, pio;
    int sweeping, sch, p0, p1, pos, coll, nsw;
    double t0, tpp, t_on;
    unsigned rng;
    Chan ch[NCH];
} Board;

static Board boards[NBOARD];
static int conns[NCONN];                     /* board number + 1, 0 when free */
static pthread_mutex_t mu = PTHREAD_MUTEX_INITIALIZER;

static double now(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return ts.tv_sec + ts.tv_nsec * 1e-9;
}

static double complex cdiv(double complex a, double complex b)
{
    return cabs(b) < 1e-30 ? a * 1e30 : a / b;
}

static int is_refl(int func) { return func == 256; }

/* Impedance of a standard; returns 0 for an ideal open (infinite impedance). */
static int std_z(const Std *s, int open, double f, double complex *z)
{
    double w = 2 * M_PI * f;
    double complex zs = s->rs + I * w * s->ls;
    if (open && zs == 0) {
        if (s->cp == 0) return 0;
        *z = 1 / (I * w * s->cp);
    } else {
        *z = s->cp == 0 ? zs : zs / (1 + I * w * s->cp * zs);
    }
    return 1;
}

/* Actual S11 or S21 of standard k (0 open, 1 short, 2 load) placed in the fixture. */
static double complex std_s(const Chan *c, int k, double f, int refl)
{
    double w = 2 * M_PI * f, r0 = c->z0;
    double complex z;
    if (refl && c->kittype[0] == 1) {        /* user defined kit of port 1 */
        const CkitUser *u = &c->ukit[0];
        if (k == 0) {
            double cap = u->c[0] + f * (u->c[1] + f * (u->c[2] + f * u->c[3]));
            return (1 - I * w * cap * r0) / (1 + I * w * cap * r0) * cexp(-2 * I * w * u->op_del);
        }
        if (k == 1) {
            double l = u->l[0] + f * (u->l[1] + f * (u->l[2] + f * u->l[3]));
            return (I * w * l - r0) / (I * w * l + r0) * cexp(-2 * I * w * u->sh_del);
        }
        return (u->lo_res - r0) / (u->lo_res + r0) * cexp(-2 * I * w * u->lo_del);
    }
    if (!std_z(&c->kit[k], k == 0, f, &z)) return refl ? 1 : 0;
    return refl ? (z - r0) / (z + r0) : 2 * r0 / (2 * r0 + z);
}

/* Raw receiver reading at point i with the crystal (std < 0) or a standard in the fixture. */
static double complex measure(Board *b, const Chan *c, int i, int std)
{
    double f = c->freq[i], w = 2 * M_PI * f, r0 = c->z0;
    double pa = pow(10, c->pow[i] / 10) * 1e-3;          /* available source power, W */
    int refl = is_refl(c->func);
    double complex s;
    if (std < 0) {
        double px = pa * 4 * r0 * R1 / ((refl ? 1 : 2) * r0 + R1) / ((refl ? 1 : 2) * r0 + R1);
        double fs = FS0 * (1 + DLD_DF * px), r = R1 * (1 + DLD_DR * px);
        double l = 1 / (4 * M_PI * M_PI * FS0 * FS0 * C1), cm = 1 / (4 * M_PI * M_PI * fs * fs * l);
        double complex zm = r + I * (w * l - 1 / (w * cm)), zc = 1 / (I * w * C0);
        double complex z = zm * zc / (zm + zc);
        s = refl ? (z - r0) / (z + r0) : 2 * r0 / (2 * r0 + z);
    } else if (std == 0 && c->meth == 0 && !refl) {
        s = std_s(c, 1, f, 0);                 /* normalizing a transmission: a thru */
    } else {
        s = std_s(c, std, f, refl);
    }
    /* test set errors: directivity, source match and tracking; leakage and tracking */
    double complex m = refl
        ? 0.03 * cexp(-I * w * 0.4e-9) + 0.92 * cexp(-I * w * 2.4e-9) * s / (1 - 0.06 * cexp(-I * w * 0.9e-9) * s)
        : 1e-4 * cexp(I * w * 0.2e-9) + 0.89 * cexp(-I * w * 3.5e-9) * s;
    double complex rref = 0.98 * cexp(-I * w * 0.6e-9);
    double sig = 1e-6 * sqrt(c->rbw[i]), n[2];
    for (int k = 0; k < 2; k++) {
        double u = 0;
        for (int j = 0; j < 4; j++) {
            b->rng = b->rng * 1103515245u + 12345u;
            u += (b->rng >> 8) / 16777216.0 - 0.5;
        }
        n[k] = u * sig * 1.7;
    }
    m += n[0] + I * n[1];
    switch (c->func) {
    case 0: return sqrt(pa * 1e3) * rref;
    case 1: return sqrt(pa * 1e3) * m;
    case 16: return m / rref;
    default: return m;
    }
}

static int cal_valid(const Chan *c)
{
    return c->meth == 0 ? (c->have & 1) : c->have == 7;
}

/* Corrected data: calibration, then electrical delay and port extension. */
static double complex dat(const Chan *c, int i)
{
    double complex m = c->raw[i];
    double f = c->freq[i], w = 2 * M_PI * f;
    int refl = is_refl(c->func);
    if (c->corr_on && cal_valid(c) && i < c->caln) {
        if (c->meth == 0) {
            m = cdiv(m * std_s(c, refl ? 0 : 1, f, refl), c->cal[0][i]);
        } else {
            /* three-term model M = (e00 + k S) / (1 - e11 S), solved from the three standards */
            double complex a[3][4], d, x[3];
            for (int k = 0; k < 3; k++) {
                double complex s = std_s(c, k, f, c->meth == 2), mk = c->cal[k][i];
                a[k][0] = 1; a[k][1] = s; a[k][2] = mk * s; a[k][3] = mk;
            }
            d = a[0][0] * (a[1][1] * a[2][2] - a[1][2] * a[2][1]) - a[0][1] * (a[1][0] * a[2][2] - a[1][2] * a[2][0])
              + a[0][2] * (a[1][0] * a[2][1] - a[1][1] * a[2][0]);
            for (int j = 0; j < 3; j++) {
                double complex t[3][3];
                for (int k = 0; k < 3; k++)
                    for (int l = 0; l < 3; l++) t[k][l] = l == j ? a[k][3] : a[k][l];
                x[j] = cdiv(t[0][0] * (t[1][1] * t[2][2] - t[1][2] * t[2][1]) - t[0][1] * (t[1][0] * t[2][2] - t[1][2] * t[2][0])
                          + t[0][2] * (t[1][0] * t[2][1] - t[1][1] * t[2][0]), d);
            }
            m = cdiv(m - x[0], x[1] + x[2] * m);
        }
    }
    static const int keys[5] = {0, 1, 16, 256, 512};
    if (c->edel_on)
        for (int k = 0; k < 5; k++)
            if (keys[k] == c->func) m *= cexp(I * w * c->edel[k]);
    if (c->pext_on) m *= cexp(I * w * (refl ? 2 * c->pext[0] : c->pext[0] + c->pext[1]));
    return m;
}

static double complex udt(const Chan *c, int i)
{
    double complex s = dat(c, i), z0 = c->z0;
    switch (c->conv) {
    case 1: return cdiv(2 * z0 * (1 - s), s);
    case 2: return cdiv(s, 2 * z0 * (1 - s));
    case 3: return cdiv(z0 * (1 + s), 1 - s);
    case 4: return cdiv(1 - s, z0 * (1 + s));
    case 5: return cdiv(1, s);
    default: return s;
    }
}

static double sweep_time_auto(const Chan *c)
{
    double t = 0;
    for (int k = 0, i = 0; k < c->nseg; k++)
        for (int j = 0; j < c->seg[k].pntn && i < c->npts; j++, i++)
            t += c->seg[k].stl + 1.0 / c->seg[k].rbw + 20e-6;
    return t;
}

static double sweep_time(const Chan *c)
{
    double t = sweep_time_auto(c);
    return !c->swe_auto && c->swe_time > t ? c->swe_time : t;
}

/* Starts a sweep of points p0..p1 of the active channel. */
static void start_sweep(Board *b, int p0, int p1)
{
    Chan *c = &b->ch[b->act - 1];
    b->sweeping = 1;
    b->sch = b->act;
    b->p0 = b->pos = p0;
    b->p1 = p1;
    b->t0 = now();
    b->tpp = sweep_time(c) / c->npts;
}

/* Brings the sweep up to the present: measures the points whose time has passed. */
static void advance(Board *b)
{
    if (!b->sweeping) return;
    Chan *c = &b->ch[b->sch - 1];
    long target = b->p0 + (long)((now() - b->t0) / b->tpp);
    if (target > b->p1 + 1) target = b->p1 + 1;
    for (; b->pos < target; b->pos++) c->raw[b->pos] = measure(b, c, b->pos, b->coll);
    if (b->pos <= b->p1) return;
    b->nsw++;
    if (b->coll >= 0) {
        memcpy(&c->cal[b->coll][b->p0], &c->raw[b->p0], (b->p1 - b->p0 + 1) * sizeof(double complex));
        memcpy(c->calfreq, c->freq, sizeof c->freq);
        c->caln = c->npts;
        c->have |= 1 << b->coll;
        b->coll = -1;
    }
    b->sweeping = 0;
    if (b->cont) start_sweep(b, 0, b->ch[b->act - 1].npts - 1);
}

/* Frequency, power and segment tables from the segments. */
static void make_tables(Chan *c)
{
    int i = 0;
    for (int k = 0; k < c->nseg; k++) {
        const SourSeg *s = &c->seg[k];
        double a = s->ftype ? s->f1 - s->f2 / 2 : s->f1, e = s->ftype ? s->f1 + s->f2 / 2 : s->f2;
        for (int j = 0; j < s->pntn; j++, i++) {
            double x = s->pntn > 1 ? (double)j / (s->pntn - 1) : 0;
            c->freq[i] = s->pntn == 1 && s->ftype ? s->f1 : s->fmode ? a * pow(e / a, x) : a + (e - a) * x;
            c->pow[i] = s->pow1;
            c->rbw[i] = s->rbw;
            c->segtab[i] = (unsigned char)k;
        }
    }
    c->npts = i;
}

static void preset(Board *b)
{
    memset(b->ch, 0, sizeof b->ch);
    for (int n = 0; n < NCH; n++) {
        Chan *c = &b->ch[n];
        c->seg[0] = (SourSeg){1e6, 10e6, 0, 0, 201, 10e3f, 0, 0, 0};
        c->nseg = 1;
        make_tables(c);
        c->func = 512;
        c->z0 = 50;
        c->swe_auto = 1;
        c->kit[2].rs = 50;
        c->ukit[0].lo_res = c->ukit[1].lo_res = 50;
        c->ukit[0].op_imp = c->ukit[0].sh_imp = c->ukit[0].lo_imp = 50;
        c->ukit[1].op_imp = c->ukit[1].sh_imp = c->ukit[1].lo_imp = 50;
        c->vf = 100;
        for (int i = 0; i < c->npts; i++) c->raw[i] = measure(b, c, i, -1);
    }
    b->act = 1;
    b->coll = -1;
    b->cont = 1;
    start_sweep(b, 0, b->ch[0].npts - 1);
}

/* Looks up a connection, locks, and brings its board's sweep up to date. */
static Board *get(int id)
{
    if (id < 1 || id > NCONN) return NULL;
    pthread_mutex_lock(&mu);
    if (!conns[id - 1]) {
        pthread_mutex_unlock(&mu);
        return NULL;
    }
    Board *b = &boards[conns[id - 1] - 1];
    advance(b);
    return b;
}

#define BOARD(id) Board *b = get(id); if (!b) return ERR_NOTSOCK; Chan *c = &b->ch[b->act - 1]; (void)c
#define DONE(rc) do { pthread_mutex_unlock(&mu); return (rc); } while (0)

static int is_loopback(const char *ip)
{
    struct in_addr a4;
    struct in6_addr a6;
    if (!ip) return 0;
    if (!strcmp(ip, "localhost")) return 1;
    if (inet_pton(AF_INET, ip, &a4) == 1) return (ntohl(a4.s_addr) >> 24) == 127;
    return inet_pton(AF_INET6, ip, &a6) == 1 && IN6_IS_ADDR_LOOPBACK(&a6);
}

int BisOpenPacket(const char *ip, const char *bd, int *id)
{
    char *end;
    long n = bd ? strtol(bd, &end, 10) : -1;
    if (!is_loopback(ip) || !bd || *end || n < 0 || n >= NBOARD) return ERR_REFUSED;
    pthread_mutex_lock(&mu);
    Board *b = &boards[n];
    if (!b->init) {
        b->init = 1;
        b->rng = 12345u + n;
        b->t_on = now();
        preset(b);
    }
    for (int k = 0; k < NCONN; k++)
        if (!conns[k]) {
            conns[k] = n + 1;
            *id = k + 1;
            DONE(0);
        }
    DONE(ERR_REFUSED);
}

int BisClosePacket(int id)
{
    BOARD(id);
    conns[id - 1] = 0;
    DONE(0);
}

int BisGetIpStr(const char *name, char **ip)
{
    struct addrinfo hints = {0}, *res;
    char buf[INET_ADDRSTRLEN];
    hints.ai_family = AF_INET;
    if (!name || getaddrinfo(name, NULL, &hints, &res)) return ERR_HOST;
    inet_ntop(AF_INET, &((struct sockaddr_in *)res->ai_addr)->sin_addr, buf, sizeof buf);
    freeaddrinfo(res);
    *ip = strdup(buf);
    return 0;
}

int QrySystIden(int id, char **idn)
{
    BOARD(id);
    const char *p = getenv("BIS_PRODUCT");
    char buf[160];
    snprintf(buf, sizeof buf, "SIM,%s,%06d,E05", p && *p ? p : "BNA-SIM", 100000 + (int)(b - boards));
    *idn = strdup(buf);
    DONE(0);
}

int BisSystPres(int id)
{
    BOARD(id);
    preset(b);
    DONE(0);
}

int QryStatThermo(int id, float *t)
{
    BOARD(id);
    *t = (float)(25 + 13 * (1 - exp(-(now() - b->t_on) / 900)));
    DONE(0);
}

int BisAbor(int id)
{
    BOARD(id);
    b->sweeping = 0;
    b->coll = -1;
    if (b->cont) start_sweep(b, 0, c->npts - 1);
    DONE(0);
}

int BisMeasAct(int id, int ch)
{
    BOARD(id);
    if (ch < 1 || ch > NCH) DONE(ERR_ILLEGAL);
    b->act = ch;
    /* The sweep runs on the active channel: a sweep of another channel ends here. */
    if (b->sweeping && b->sch != ch) {
        b->sweeping = 0;
        b->coll = -1;
        if (b->cont) start_sweep(b, 0, b->ch[ch - 1].npts - 1);
    }
    DONE(0);
}

int QryMeasAct(int id, int *ch)
{
    BOARD(id);
    *ch = b->act;
    DONE(0);
}

int BisPioOut(int id, int v) { BOARD(id); b->pio = v & 0xff; DONE(0); }
int QryPioIn(int id, int *v) { BOARD(id); *v = b->pio; DONE(0); }

/* ---- sweep ---- */

int BisInitCont(int id, int v)
{
    BOARD(id);
    b->cont = v;
    if (v && !b->sweeping) start_sweep(b, 0, c->npts - 1);
    DONE(0);
}

int QryInitCont(int id, int *v) { BOARD(id); *v = b->cont; DONE(0); }

int BisInitImm(int id)
{
    BOARD(id);
    b->cont = 0;
    b->coll = -1;
    start_sweep(b, 0, c->npts - 1);
    DONE(0);
}

int BisInitImmPart(int id, int p0, int p1)
{
    BOARD(id);
    if (p0 < 0 || p1 < p0 || p1 >= c->npts) DONE(ERR_ILLEGAL);
    b->cont = 0;
    b->coll = -1;
    start_sweep(b, p0, p1);
    DONE(0);
}

int BisInitWai(int id)
{
    BOARD(id);
    int n0 = b->nsw;
    while (b->sweeping && b->nsw == n0) {
        pthread_mutex_unlock(&mu);
        usleep(1000);
        pthread_mutex_lock(&mu);
        if (!conns[id - 1]) break;
        advance(b);
    }
    DONE(0);
}

int QryStatSweCoun(int id, int *endp, int *totp)
{
    BOARD(id);
    Chan *s = &b->ch[(b->sweeping ? b->sch : b->act) - 1];
    *totp = s->npts;
    *endp = b->sweeping ? b->pos : s->npts;
    DONE(0);
}

int BisSourSweTime(int id, int aut, double t)
{
    BOARD(id);
    if (!aut && t < 0) DONE(ERR_ILLEGAL);
    c->swe_auto = aut != 0;
    if (!aut) c->swe_time = t;
    DONE(0);
}

int QrySourSweTime(int id, int *aut, double *t)
{
    BOARD(id);
    *aut = c->swe_auto;
    *t = c->swe_auto ? sweep_time_auto(c) : c->swe_time;
    DONE(0);
}

/* ---- stimulus ---- */

int BisSourSeg(int id, const SourSeg *seg, int size)
{
    BOARD(id);
    int n = size / (int)sizeof(SourSeg), tot = 0;
    if (n < 1 || n > MAXPT) DONE(ERR_ILLEGAL);
    for (int k = 0; k < n; k++) {
        const SourSeg *s = &seg[k];
        double a = s->ftype ? s->f1 - s->f2 / 2 : s->f1, e = s->ftype ? s->f1 + s->f2 / 2 : s->f2;
        tot += s->pntn;
        if (s->pntn < 1 || tot > MAXPT || !(a > 0) || !(e > 0) || !(s->rbw > 0) || s->stl < 0)
            DONE(ERR_ILLEGAL);
    }
    memcpy(c->seg, seg, n * sizeof(SourSeg));
    c->nseg = n;
    make_tables(c);
    if (b->sweeping && b->sch == b->act) {
        b->sweeping = 0;
        b->coll = -1;
        if (b->cont) start_sweep(b, 0, c->npts - 1);
    }
    DONE(0);
}

int QrySourSeg(int id, SourSeg *seg)
{
    BOARD(id);
    memcpy(seg, c->seg, c->nseg * sizeof(SourSeg));
    DONE(0);
}

int QrySourSegCoun(int id, int *n) { BOARD(id); *n = c->nseg; DONE(0); }

#define CHAN(ch) if (ch < 1 || ch > NCH) DONE(ERR_ILLEGAL); Chan *cc = &b->ch[ch - 1]

int QrySourFreqTab(int id, int ch, double *f)
{
    BOARD(id);
    CHAN(ch);
    memcpy(f, cc->freq, cc->npts * sizeof(double));
    DONE(0);
}

int QrySourPowTab(int id, int ch, float *p)
{
    BOARD(id);
    CHAN(ch);
    memcpy(p, cc->pow, cc->npts * sizeof(float));
    DONE(0);
}

int BisSourSegTab(int id, int ch, const unsigned char *t, int size)
{
    BOARD(id);
    CHAN(ch);
    if (size < 0) DONE(ERR_ILLEGAL);
    memcpy(cc->segtab, t, size < MAXPT ? size : MAXPT);
    DONE(0);
}

int QrySourSegTab(int id, int ch, unsigned char *t)
{
    BOARD(id);
    CHAN(ch);
    memcpy(t, cc->segtab, cc->npts);
    DONE(0);
}

/* ---- measurement and conversion ---- */

int BisSensFunc(int id, int f)
{
    BOARD(id);
    if (f != 0 && f != 1 && f != 16 && f != 256 && f != 512) DONE(ERR_ILLEGAL);
    c->func = f;
    DONE(0);
}

int QrySensFunc(int id, int *f) { BOARD(id); *f = c->func; DONE(0); }

int BisCalcTranImpCimp(int id, double z0)
{
    BOARD(id);
    if (!(z0 > 0)) DONE(ERR_ILLEGAL);
    c->z0 = z0;
    DONE(0);
}

int QryCalcTranImpCimp(int id, double *z0) { BOARD(id); *z0 = c->z0; DONE(0); }

int BisCalcTranImpType(int id, int t)
{
    BOARD(id);
    if (t < 0 || t > 5) DONE(ERR_ILLEGAL);
    c->conv = t;
    DONE(0);
}

int QryCalcTranImpType(int id, int *t) { BOARD(id); *t = c->conv; DONE(0); }

/* ---- calibration ---- */

int BisSensCorrCollMeth(int id, int m)
{
    BOARD(id);
    if (m < 0 || m > 2) DONE(ERR_ILLEGAL);
    if (m != c->meth) c->have = c->corr_on = 0;
    c->meth = m;
    DONE(0);
}

int QrySensCorrCollMeth(int id, int *m) { BOARD(id); *m = c->meth; DONE(0); }

/* Acquires a standard (0 or 4 open, or normalize; 1 short; 2 load) with a sweep of the channel. */
int BisSensCorrColl(int id, int acq)
{
    BOARD(id);
    int k = acq == 0 || acq == 4 ? 0 : acq == 1 ? 1 : acq == 2 ? 2 : -1;
    if (k < 0 || (c->meth == 0 && k != 0)) DONE(ERR_ILLEGAL);
    start_sweep(b, 0, c->npts - 1);
    b->coll = k;
    DONE(0);
}

int BisSensCorrCollSave(int id)
{
    BOARD(id);
    if (!cal_valid(c)) DONE(ERR_ILLEGAL);
    c->corr_on = 1;
    DONE(0);
}

int BisSensCorrCollDel(int id)
{
    BOARD(id);
    c->have = c->corr_on = c->caln = 0;
    DONE(0);
}

int BisSensCorrCsetStat(int id, int on)
{
    BOARD(id);
    if (on && !cal_valid(c)) DONE(ERR_ILLEGAL);
    c->corr_on = on != 0;
    DONE(0);
}

/* 0 off, 1 on, 2 on while the stimulus differs from the one the calibration was taken on. */
int QrySensCorrCsetStat(int id, int *st)
{
    BOARD(id);
    *st = !c->corr_on ? 0 : c->caln == c->npts && !memcmp(c->calfreq, c->freq, c->npts * sizeof(double)) ? 1 : 2;
    DONE(0);
}

static int set_std(int id, int k, double rs, double ls, double cp)
{
    BOARD(id);
    c->kit[k] = (Std){rs, ls, cp};
    DONE(0);
}

static int get_std(int id, int k, double *rs, double *ls, double *cp)
{
    BOARD(id);
    *rs = c->kit[k].rs;
    *ls = c->kit[k].ls;
    *cp = c->kit[k].cp;
    DONE(0);
}

int BisSensCorrCkitDefOpen(int id, double rs, double ls, double cp) { return set_std(id, 0, rs, ls, cp); }
int BisSensCorrCkitDefShor(int id, double rs, double ls, double cp) { return set_std(id, 1, rs, ls, cp); }
int BisSensCorrCkitDefLoad(int id, double rs, double ls, double cp) { return set_std(id, 2, rs, ls, cp); }
int QrySensCorrCkitDefOpen(int id, double *rs, double *ls, double *cp) { return get_std(id, 0, rs, ls, cp); }
int QrySensCorrCkitDefShor(int id, double *rs, double *ls, double *cp) { return get_std(id, 1, rs, ls, cp); }
int QrySensCorrCkitDefLoad(int id, double *rs, double *ls, double *cp) { return get_std(id, 2, rs, ls, cp); }

int BisSensCorrCkitUser(int id, int port, const CkitUser *k, int size)
{
    BOARD(id);
    if (port < 1 || port > 2 || size < (int)sizeof(CkitUser)) DONE(ERR_ILLEGAL);
    c->ukit[port - 1] = *k;
    DONE(0);
}

int QrySensCorrCkitUser(int id, int port, CkitUser *k)
{
    BOARD(id);
    if (port < 1 || port > 2) DONE(ERR_ILLEGAL);
    *k = c->ukit[port - 1];
    DONE(0);
}

int BisSensCorrCkitType(int id, int port, int conn, int type)
{
    BOARD(id);
    if (port < 1 || port > 2 || conn < 0 || conn > 1 || type < 0 || type > 3) DONE(ERR_ILLEGAL);
    c->conn[port - 1] = conn;
    c->kittype[port - 1] = type;
    DONE(0);
}

int QrySensCorrCkitType(int id, int port, int *conn, int *type)
{
    BOARD(id);
    if (port < 1 || port > 2) DONE(ERR_ILLEGAL);
    *conn = c->conn[port - 1];
    *type = c->kittype[port - 1];
    DONE(0);
}

/* ---- electrical delay, port extension ---- */

int BisSensCorrPortExtStat(int id, int on) { BOARD(id); c->pext_on = on != 0; DONE(0); }
int QrySensCorrPortExtStat(int id, int *on) { BOARD(id); *on = c->pext_on; DONE(0); }

int BisSensCorrPortExtTime(int id, int port, double t)
{
    BOARD(id);
    if (port < 1 || port > 2) DONE(ERR_ILLEGAL);
    c->pext[port - 1] = t;
    DONE(0);
}

int QrySensCorrPortExtTime(int id, int port, double *t)
{
    BOARD(id);
    if (port < 1 || port > 2) DONE(ERR_ILLEGAL);
    *t = c->pext[port - 1];
    DONE(0);
}

int BisSensCorrEdelStat(int id, int on) { BOARD(id); c->edel_on = on != 0; DONE(0); }
int QrySensCorrEdelStat(int id, int *on) { BOARD(id); *on = c->edel_on; DONE(0); }

/* The delay is kept per measurement function; the distance is the delay times the velocity. */
static int edel_key(int f) { return f == 0 ? 0 : f == 1 ? 1 : f == 16 ? 2 : f == 256 ? 3 : f == 512 ? 4 : -1; }
#define C_LIGHT 299792458.0

int BisSensCorrEdelTime(int id, int f, double t)
{
    BOARD(id);
    if (edel_key(f) < 0) DONE(ERR_ILLEGAL);
    c->edel[edel_key(f)] = t;
    DONE(0);
}

int QrySensCorrEdelTime(int id, int f, double *t)
{
    BOARD(id);
    if (edel_key(f) < 0) DONE(ERR_ILLEGAL);
    *t = c->edel[edel_key(f)];
    DONE(0);
}

int BisSensCorrEdelDist(int id, int f, double d)
{
    BOARD(id);
    if (edel_key(f) < 0) DONE(ERR_ILLEGAL);
    c->edel[edel_key(f)] = d / (C_LIGHT * c->vf / 100);
    DONE(0);
}

int QrySensCorrEdelDist(int id, int f, double *d)
{
    BOARD(id);
    if (edel_key(f) < 0) DONE(ERR_ILLEGAL);
    *d = c->edel[edel_key(f)] * C_LIGHT * c->vf / 100;
    DONE(0);
}

/* Velocity factor in percent. */
int BisSensCorrRVelCoax(int id, double vf)
{
    BOARD(id);
    if (!(vf > 0)) DONE(ERR_ILLEGAL);
    c->vf = vf;
    DONE(0);
}

int QrySensCorrRVelCoax(int id, double *vf) { BOARD(id); *vf = c->vf; DONE(0); }

/* ---- trace data: code = kind + 1024 * (channel - 1) ---- */

int QryTracData(int id, int tr, int p0, int p1, float *buf)
{
    BOARD(id);
    int kind = tr % 1024, ch = tr / 1024 + 1;
    CHAN(ch);
    if (tr < 0 || p0 < 0 || p1 < p0) DONE(ERR_ILLEGAL);
    if (kind >= 0x100 && kind <= 0x102) {
        for (int i = p0; i <= p1 && i < MAXPT; i++) {
            double complex v = i < cc->caln && (cc->have >> (kind - 0x100) & 1) ? cc->cal[kind - 0x100][i] : 0;
            buf[2 * (i - p0)] = (float)creal(v);
            buf[2 * (i - p0) + 1] = (float)cimag(v);
        }
        DONE(0);
    }
    for (int i = p0; i <= p1 && i < cc->npts; i++) {
        double complex v;
        double x;
        switch (kind) {
        case 0xD0: x = creal(cc->raw[i]); break;
        case 0xD1: x = cimag(cc->raw[i]); break;
        case 0x90: x = creal(dat(cc, i)); break;
        case 0x91: x = cimag(dat(cc, i)); break;
        case 0x20: x = creal(udt(cc, i)); break;
        case 0x21: x = cimag(udt(cc, i)); break;
        case 0x40: v = dat(cc, i); x = 20 * log10(fmax(cabs(v), 1e-15)); break;
        case 0x41: x = cabs(dat(cc, i)); break;
        case 0x50: x = carg(dat(cc, i)) * 180 / M_PI; break;
        default: DONE(ERR_ILLEGAL);
        }
        buf[i - p0] = (float)x;
    }
    DONE(0);
}

/* Writes calibration data (re/im pairs) back; size is in bytes. */
int BisTracData(int id, int tr, int p0, int p1, const float *buf, int size)
{
    BOARD(id);
    int kind = tr % 1024, ch = tr / 1024 + 1;
    CHAN(ch);
    if (tr < 0 || kind < 0x100 || kind > 0x102 || p0 < 0 || p0 >= MAXPT || p1 < p0) DONE(ERR_ILLEGAL);
    int k = kind - 0x100, n = size / 8;
    if (p1 - p0 + 1 < n) n = p1 - p0 + 1;
    if (p0 + n > MAXPT) n = MAXPT - p0;
    for (int i = 0; i < n; i++) cc->cal[k][p0 + i] = buf[2 * i] + I * buf[2 * i + 1];
    cc->have |= 1 << k;
    cc->caln = p0 + n > cc->npts ? cc->npts : p0 + n;
    memcpy(cc->calfreq, cc->freq, sizeof cc->freq);
    DONE(0);
}
