/*
 * Kriging64.c - stand-in for the native gridding library "Kriging64" (ordinary
 * kriging) that src/Kriging.vb declares with `Declare ... Lib "Kriging64"`.  The
 * original is an outside Windows DLL that cannot be had; this file was written
 * from its callers (src/Kriging.vb, src/ContOpt3D.vb), not from the original.
 *
 * Build (Mono loads lib<Name>.so from the exe's folder):
 *   gcc -std=c99 -shared -fPIC -O2 -o libKriging64.so stubs/native/Kriging64.c -lm -lpthread
 *
 * One kriging object per process (Create/Delete), no handles, as the callers use it.
 * Return codes follow the constants in InitGridding: 0 success, -1 failed / object
 * already exists / busy, -2 object does not exist.
 *
 *   KrigingCreate            0, or -1 when the object already exists.
 *   KrigingDelete            stops a running calculation, frees everything; 0, or -2.
 *   KrigingSetData           copies n points (x, y, z); points with a non-finite
 *                            coordinate or value are dropped.  -1 if none is left.
 *   KrigingSetGridCoordinate copies nX column and nY row coordinates.
 *   KrigingSetModel/GetModel 0 linear, 1 spherical (default), 2 exponential, 3 gaussian;
 *                            other numbers are refused and the model in force returned.
 *   KrigingSetSill(C0, C1)   nugget C0 and sill C1 (negative ones are taken as 0);
 *                            returns C0 + C1.  GetSill fills C0, C1, returns C0 + C1.
 *   KrigingSetRange/GetRange range a; a value <= 0 means "automatic" (stored as 0).
 *   KrigingSetBlockKriging   0 = point kriging (default).  Nonzero = block kriging: each
 *                            grid node estimates the mean over its cell (centred on the
 *                            node, as wide and high as the local node spacing) from the
 *                            mean variogram between each data point and 3 x 3 sub-points
 *                            of the cell; that equals averaging point estimates at the 9
 *                            sub-points.  Block values are smoother and, being cell
 *                            means, do not reproduce data points.  Returns 0 or 1.
 *   KrigingCalculateInThread starts the grid on its own pthread and returns at once
 *                            (0; -1 without data or grid, or if already running).
 *   KrigingCancel            stops a running calculation and waits for it; 0, or -2.
 *   KrigingIsFinish          1 once a grid is complete, 0 while running, before any
 *                            start, or after new data or grid are set.
 *   KrigingGetValues         copies columns x rows values row by row, column fastest
 *                            (the order ContOpt3d.SaveKriging reads).  0 when the grid is
 *                            complete, 1 when it is not (rows not yet done hold 0),
 *                            -1 without a grid, -2 without the object.
 * Setting data or grid while a calculation runs first cancels it; model, sill, range
 * and block switch changes apply to the next calculation.
 *
 * Computation: gamma(0) = 0 and, for h > 0, gamma(h) = C0 + C1 * f(h / a) with
 *   linear      f(r) = r (unbounded; C1 is the rise over one range)
 *   spherical   f(r) = 1.5 r - 0.5 r^3 for r < 1, else 1
 *   exponential f(r) = 1 - exp(-3 r)      (a is the practical range)
 *   gaussian    f(r) = 1 - exp(-3 r^2)
 * Fallbacks, applied when a calculation starts (the stored settings are unchanged):
 *   C1 <= 0 -> C1 = variance of the data z (1 if that is 0), so C0 = C1 = 0 is never
 *   singular; a <= 0 -> a = diagonal of the data's bounding box (1 if that is 0);
 *   gaussian -> the nugget is at least 1e-6 * C1, since the gaussian model without a
 *   nugget gives a numerically singular system for close points.
 * Each node uses its NNEAR nearest data points (all of them when there are fewer),
 * found through a bucket grid; points at the same location count once, with their mean
 * z.  The (m+1) x (m+1) ordinary-kriging system (weights summing to 1 via a Lagrange
 * multiplier) is solved by Gaussian elimination with partial pivoting; if it is still
 * singular the node falls back to 1/d^2 weighting of the same points.  A node on a data
 * point takes that point's z (point kriging is exact there, with or without nugget).
 */
#include <math.h>
#include <pthread.h>
#include <stdlib.h>
#include <string.h>

#define NNEAR 32 /* data points per node */
#define BSUB 3   /* block kriging: BSUB x BSUB sub-points per cell */

/* ---- data points in a uniform bucket grid, for nearest-point search ---- */
typedef struct {
    int n, nx, ny, *start, *idx; /* points of cell c: idx[start[c] .. start[c+1]-1] */
    double *x, *y, *z, x0, y0, x1, y1, cs; /* bounding box x0..x1, y0..y1 */
} Index;

static void index_free(Index *ix)
{
    free(ix->x); free(ix->y); free(ix->z); free(ix->start); free(ix->idx);
    memset(ix, 0, sizeof *ix);
}

static int cellof(double v, double cs)
{
    v = floor(v / cs);
    return v < -1e9 ? -1000000000 : v > 1e9 ? 1000000000 : (int)v;
}

static int index_build(Index *ix, int n, const double *x, const double *y, const double *z)
{
    int i, m = 0, c;
    double w, h, cs;
    memset(ix, 0, sizeof *ix);
    if (n < 1) return -1;
    ix->x = malloc(n * sizeof(double)); ix->y = malloc(n * sizeof(double));
    ix->z = malloc(n * sizeof(double)); ix->idx = malloc(n * sizeof(int));
    if (!ix->x || !ix->y || !ix->z || !ix->idx) { index_free(ix); return -1; }
    for (i = 0; i < n; i++)
        if (isfinite(x[i]) && isfinite(y[i]) && isfinite(z[i])) {
            ix->x[m] = x[i]; ix->y[m] = y[i]; ix->z[m] = z[i]; m++;
        }
    if (m == 0) { index_free(ix); return -1; }
    ix->n = m;
    ix->x0 = ix->x1 = ix->x[0]; ix->y0 = ix->y1 = ix->y[0];
    for (i = 1; i < m; i++) {
        if (ix->x[i] < ix->x0) ix->x0 = ix->x[i];
        if (ix->x[i] > ix->x1) ix->x1 = ix->x[i];
        if (ix->y[i] < ix->y0) ix->y0 = ix->y[i];
        if (ix->y[i] > ix->y1) ix->y1 = ix->y[i];
    }
    w = ix->x1 - ix->x0; h = ix->y1 - ix->y0;
    cs = sqrt(2.0 * w * h / m);               /* about 2 points per cell */
    if (cs < w / m) cs = w / m;               /* at most m + 1 cells a side */
    if (cs < h / m) cs = h / m;
    if (!(cs > 0)) cs = 1;
    ix->cs = cs;
    ix->nx = cellof(w, cs) + 1; ix->ny = cellof(h, cs) + 1;
    ix->start = calloc((size_t)ix->nx * ix->ny + 1, sizeof(int));
    if (!ix->start) { index_free(ix); return -1; }
    for (i = 0; i < m; i++) {
        c = cellof(ix->y[i] - ix->y0, cs) * ix->nx + cellof(ix->x[i] - ix->x0, cs);
        ix->start[c + 1]++;
    }
    for (c = 0; c < ix->nx * ix->ny; c++) ix->start[c + 1] += ix->start[c];
    for (i = 0; i < m; i++) { /* fill, using start[c] as cursor, then shift back */
        c = cellof(ix->y[i] - ix->y0, cs) * ix->nx + cellof(ix->x[i] - ix->x0, cs);
        ix->idx[ix->start[c]++] = i;
    }
    for (c = ix->nx * ix->ny; c > 0; c--) ix->start[c] = ix->start[c - 1];
    ix->start[0] = 0;
    return 0;
}

/* keep the k nearest points of cell c in out/d2, sorted by distance */
static void visit(const Index *ix, int c, double px, double py, int k, int *m, int *out, double *d2)
{
    int p, j;
    for (p = ix->start[c]; p < ix->start[c + 1]; p++) {
        int i = ix->idx[p];
        double dx = ix->x[i] - px, dy = ix->y[i] - py, dd = dx * dx + dy * dy;
        if (*m == k && dd >= d2[k - 1]) continue;
        j = *m < k ? (*m)++ : k - 1;
        for (; j > 0 && d2[j - 1] > dd; j--) { d2[j] = d2[j - 1]; out[j] = out[j - 1]; }
        d2[j] = dd; out[j] = i;
    }
}

/* the k nearest points to (px, py): rings of cells outward until no closer one can be */
static int knn(const Index *ix, double px, double py, int k, int *out, double *d2)
{
    int m = 0, r, i, j, r0, cx = cellof(px - ix->x0, ix->cs), cy = cellof(py - ix->y0, ix->cs);
    r0 = 0;
    if (-cx > r0) r0 = -cx;
    if (cx - (ix->nx - 1) > r0) r0 = cx - (ix->nx - 1);
    if (-cy > r0) r0 = -cy;
    if (cy - (ix->ny - 1) > r0) r0 = cy - (ix->ny - 1);
    for (r = r0;; r++) {
        double near = (r - 1) * ix->cs; /* no point of ring r is closer than this */
        if (m == k && near > 0 && near * near > d2[k - 1]) break;
        for (j = cy - r; j <= cy + r; j++) {
            if (j < 0 || j >= ix->ny) continue;
            if (j == cy - r || j == cy + r) {
                for (i = cx - r < 0 ? 0 : cx - r; i <= cx + r && i < ix->nx; i++)
                    visit(ix, j * ix->nx + i, px, py, k, &m, out, d2);
            } else {
                if (cx - r >= 0 && cx - r < ix->nx) visit(ix, j * ix->nx + cx - r, px, py, k, &m, out, d2);
                if (cx + r >= 0 && cx + r < ix->nx) visit(ix, j * ix->nx + cx + r, px, py, k, &m, out, d2);
            }
        }
        if (cx - r <= 0 && cx + r >= ix->nx - 1 && cy - r <= 0 && cy + r >= ix->ny - 1) break;
    }
    return m;
}

/* ---- kriging ---- */
typedef struct { int model, block; double c0, c1, a; } Par; /* in force for a run */

typedef struct {
    Index ix;
    double var, diag;                /* of the data, for the fallbacks */
    int nc, nr;
    double *gx, *gy, *val;           /* grid columns, rows, nc * nr results */
    int model, block;
    double c0, c1, range;
    pthread_t th;
    int has_thread, running, finished, cancel;
    Par run;
} Krig;

static Krig *K;
static pthread_mutex_t mu = PTHREAD_MUTEX_INITIALIZER;

static double gam(const Par *p, double h)
{
    double r = h / p->a;
    if (h <= 0) return 0;
    switch (p->model) {
    case 0: return p->c0 + p->c1 * r;
    case 1: return p->c0 + p->c1 * (r >= 1 ? 1 : 1.5 * r - 0.5 * r * r * r);
    case 2: return p->c0 + p->c1 * (1 - exp(-3 * r));
    default: return p->c0 + p->c1 * (1 - exp(-3 * r * r));
    }
}

static Par make_par(const Krig *k)
{
    Par p;
    double s;
    p.model = k->model; p.block = k->block;
    p.c0 = k->c0;
    p.c1 = k->c1 > 0 ? k->c1 : k->var > 0 ? k->var : 1;
    p.a = k->range > 0 ? k->range : k->diag > 0 ? k->diag : 1;
    if (p.model == 3 && p.c0 < 1e-6 * p.c1) p.c0 = 1e-6 * p.c1;
    s = p.c0 + p.c1; /* the weights do not change when gamma is scaled; keep it near 1 */
    p.c0 /= s; p.c1 /= s;
    return p;
}

/* solve A x = b (A is n x n, row major) in place into b; -1 if singular */
static int solve(double *A, double *b, int n)
{
    int i, j, k, piv;
    double big = 0, t;
    for (i = 0; i < n * n; i++) if (fabs(A[i]) > big) big = fabs(A[i]);
    for (k = 0; k < n; k++) {
        piv = k;
        for (i = k + 1; i < n; i++) if (fabs(A[i * n + k]) > fabs(A[piv * n + k])) piv = i;
        if (!(fabs(A[piv * n + k]) > 1e-13 * big)) return -1;
        if (piv != k) {
            for (j = k; j < n; j++) { t = A[k * n + j]; A[k * n + j] = A[piv * n + j]; A[piv * n + j] = t; }
            t = b[k]; b[k] = b[piv]; b[piv] = t;
        }
        for (i = k + 1; i < n; i++) {
            double f = A[i * n + k] / A[k * n + k];
            if (f == 0) continue;
            for (j = k; j < n; j++) A[i * n + j] -= f * A[k * n + j];
            b[i] -= f * b[k];
        }
    }
    for (k = n - 1; k >= 0; k--) {
        t = b[k];
        for (j = k + 1; j < n; j++) t -= A[k * n + j] * b[j];
        b[k] = t / A[k * n + k];
    }
    return 0;
}

/* estimate at (px, py); bw, bh > 0 (block kriging) = mean over a bw x bh cell */
static double krige(const Index *ix, const Par *p, double px, double py, double bw, double bh)
{
    int id[NNEAR], cnt[NNEAR], m, u = 0, i, j, s, t, n1;
    double d2[NNEAR], ux[NNEAR], uy[NNEAR], uz[NNEAR], A[(NNEAR + 1) * (NNEAR + 1)], b[NNEAR + 1];
    double est = 0, sw = 0;
    int block = p->block && (bw > 0 || bh > 0);

    m = knn(ix, px, py, NNEAR, id, d2);
    for (i = 0; i < m; i++) { /* merge points at the same location */
        double x = ix->x[id[i]], y = ix->y[id[i]];
        for (j = 0; j < u && !(ux[j] == x && uy[j] == y); j++) ;
        if (j < u) { uz[j] += ix->z[id[i]]; cnt[j]++; continue; }
        ux[u] = x; uy[u] = y; uz[u] = ix->z[id[i]]; cnt[u++] = 1;
    }
    for (j = 0; j < u; j++) uz[j] /= cnt[j];
    if (u == 0) return NAN;
    if (!block && d2[0] == 0) return uz[0];

    n1 = u + 1;
    for (i = 0; i < u; i++) {
        for (j = 0; j < u; j++) A[i * n1 + j] = gam(p, hypot(ux[i] - ux[j], uy[i] - uy[j]));
        A[i * n1 + u] = A[u * n1 + i] = 1;
        if (!block) b[i] = gam(p, hypot(ux[i] - px, uy[i] - py));
        else {
            b[i] = 0;
            for (s = 0; s < BSUB; s++)
                for (t = 0; t < BSUB; t++)
                    b[i] += gam(p, hypot(ux[i] - (px + bw * ((s + 0.5) / BSUB - 0.5)),
                                         uy[i] - (py + bh * ((t + 0.5) / BSUB - 0.5))));
            b[i] /= BSUB * BSUB;
        }
    }
    A[u * n1 + u] = 0; b[u] = 1;
    if (solve(A, b, n1) == 0) {
        for (i = 0; i < u; i++) est += b[i] * uz[i];
        return est;
    }
    for (i = 0; i < u; i++) { /* singular: 1/d^2 weights */
        double dd = (ux[i] - px) * (ux[i] - px) + (uy[i] - py) * (uy[i] - py);
        if (dd == 0) return uz[i];
        est += uz[i] / dd; sw += 1 / dd;
    }
    return est / sw;
}

static double spacing(const double *c, int n, int i)
{
    if (n < 2) return 0;
    if (i == 0) return fabs(c[1] - c[0]);
    if (i == n - 1) return fabs(c[n - 1] - c[n - 2]);
    return fabs(c[i + 1] - c[i - 1]) / 2;
}

static void run(Krig *k)
{
    int r, c, stop = 0;
    double *row = malloc((k->nc > 0 ? k->nc : 1) * sizeof(double));
    for (r = 0; r < k->nr && row && !stop; r++) {
        double bh = spacing(k->gy, k->nr, r);
        for (c = 0; c < k->nc; c++) {
            pthread_mutex_lock(&mu); stop = k->cancel; pthread_mutex_unlock(&mu);
            if (stop) break;
            row[c] = krige(&k->ix, &k->run, k->gx[c], k->gy[r], spacing(k->gx, k->nc, c), bh);
        }
        pthread_mutex_lock(&mu);
        if (!stop) memcpy(k->val + (size_t)r * k->nc, row, k->nc * sizeof(double));
        pthread_mutex_unlock(&mu);
    }
    pthread_mutex_lock(&mu);
    k->finished = row && !stop;
    k->running = 0;
    pthread_mutex_unlock(&mu);
    free(row);
}

static void *thread_main(void *arg) { run(arg); return NULL; }

static void stop_run(Krig *k) /* cancel a running calculation and wait for it */
{
    pthread_mutex_lock(&mu); k->cancel = 1; pthread_mutex_unlock(&mu);
    if (k->has_thread) { pthread_join(k->th, NULL); k->has_thread = 0; }
}

static void free_grid(Krig *k)
{
    free(k->gx); free(k->gy); free(k->val);
    k->gx = k->gy = k->val = NULL;
    k->nc = k->nr = 0; k->finished = 0;
}

static int begin(Krig *k) /* prepare a run; -1 if it cannot start */
{
    size_t i;
    if (!k->ix.n || !k->val) return -1;
    pthread_mutex_lock(&mu);
    if (k->running) { pthread_mutex_unlock(&mu); return -1; }
    pthread_mutex_unlock(&mu);
    if (k->has_thread) { pthread_join(k->th, NULL); k->has_thread = 0; }
    k->run = make_par(k);
    pthread_mutex_lock(&mu);
    for (i = 0; i < (size_t)k->nc * k->nr; i++) k->val[i] = 0;
    k->running = 1; k->finished = 0; k->cancel = 0;
    pthread_mutex_unlock(&mu);
    return 0;
}

int KrigingCreate(void)
{
    if (K) return -1;
    K = calloc(1, sizeof *K);
    if (!K) return -1;
    K->model = 1;
    return 0;
}

int KrigingDelete(void)
{
    if (!K) return -2;
    stop_run(K);
    index_free(&K->ix);
    free_grid(K);
    free(K); K = NULL;
    return 0;
}

int KrigingSetData(int n, double *pX, double *pY, double *pZ)
{
    int i;
    double mz = 0, vz = 0;
    if (!K) return -2;
    stop_run(K);
    index_free(&K->ix);
    K->finished = 0;
    if (n < 1 || !pX || !pY || !pZ || index_build(&K->ix, n, pX, pY, pZ)) return -1;
    for (i = 0; i < K->ix.n; i++) mz += K->ix.z[i];
    mz /= K->ix.n;
    for (i = 0; i < K->ix.n; i++) vz += (K->ix.z[i] - mz) * (K->ix.z[i] - mz);
    K->var = vz / K->ix.n;
    K->diag = hypot(K->ix.x1 - K->ix.x0, K->ix.y1 - K->ix.y0);
    return 0;
}

int KrigingSetGridCoordinate(int nX, double *pX, int nY, double *pY)
{
    if (!K) return -2;
    stop_run(K);
    free_grid(K);
    if (nX < 1 || nY < 1 || !pX || !pY) return -1;
    K->gx = malloc(nX * sizeof(double)); K->gy = malloc(nY * sizeof(double));
    K->val = calloc((size_t)nX * nY, sizeof(double));
    if (!K->gx || !K->gy || !K->val) { free_grid(K); return -1; }
    memcpy(K->gx, pX, nX * sizeof(double)); memcpy(K->gy, pY, nY * sizeof(double));
    K->nc = nX; K->nr = nY;
    return 0;
}

double KrigingSetRange(double d) { if (!K) return 0; K->range = d > 0 ? d : 0; return K->range; }
double KrigingGetRange(void) { return K ? K->range : 0; }

int KrigingSetModel(int n) { if (!K) return -2; if (n >= 0 && n <= 3) K->model = n; return K->model; }
int KrigingGetModel(void) { return K ? K->model : -2; }

double KrigingSetSill(double dC0, double dC1)
{
    if (!K) return 0;
    K->c0 = dC0 > 0 ? dC0 : 0;
    K->c1 = dC1 > 0 ? dC1 : 0;
    return K->c0 + K->c1;
}

double KrigingGetSill(double *dC0, double *dC1)
{
    if (!K) return 0;
    if (dC0) *dC0 = K->c0;
    if (dC1) *dC1 = K->c1;
    return K->c0 + K->c1;
}

int KrigingSetBlockKriging(int n) { if (!K) return -2; K->block = n != 0; return K->block; }

int KrigingCalculateInThread(void)
{
    if (!K) return -2;
    if (begin(K)) return -1;
    if (pthread_create(&K->th, NULL, thread_main, K)) {
        pthread_mutex_lock(&mu); K->running = 0; pthread_mutex_unlock(&mu);
        return -1;
    }
    K->has_thread = 1;
    return 0;
}

int KrigingCancel(void) { if (!K) return -2; stop_run(K); return 0; }

int KrigingIsFinish(void)
{
    int f;
    if (!K) return 0;
    pthread_mutex_lock(&mu); f = K->finished; pthread_mutex_unlock(&mu);
    return f;
}

int KrigingGetValues(double *dV)
{
    int f;
    if (!K) return -2;
    if (!K->val || !dV) return -1;
    pthread_mutex_lock(&mu);
    memcpy(dV, K->val, (size_t)K->nc * K->nr * sizeof(double));
    f = K->finished;
    pthread_mutex_unlock(&mu);
    return f ? 0 : 1;
}
