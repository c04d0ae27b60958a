/*
 * Distance64.c - stand-in for the native gridding library "Distance64" (inverse
 * distance weighting) that src/Kriging.vb declares with `Declare ... Lib "Distance64"`.
 * The original is an outside Windows DLL that cannot be had; this file was written
 * from its callers (src/Kriging.vb, src/ContOpt3D.vb), not from the original.
 *
 * Build (Mono loads lib<Name>.so from the exe's folder):
 *   gcc -std=c99 -shared -fPIC -O2 -o libDistance64.so stubs/native/Distance64.c -lm -lpthread
 *
 * One object per process (Create/Delete), no handles, as the callers use it.  Return
 * codes follow the constants in InitGridding: 0 success, -1 failed / object already
 * exists / busy, -2 object does not exist.
 *
 *   InvDstCreate / InvDstDelete   0, or -1 when it exists / -2 when it does not.
 *   InvDstSetData        copies n points (x, y, z); points with a non-finite coordinate
 *                        or value are dropped.  -1 if none is left.
 *   InvDstSetGrid        copies nColumn column and nRow row coordinates.
 *   Search radius        only points within it count; 0 (default) = no limit.
 *   Power                weight 1/d^power, default 2; a negative power is refused.
 *   Nearest points       only the N nearest points (within the radius) count;
 *                        0 (default) = all.
 *   Tolerance            a node within this distance of a data point takes the value of
 *                        the nearest such point (of their mean when several are equally
 *                        near); default 0, so only a node exactly on a point.
 *   A node with no point in reach gets 0.
 *   Every setter returns the value in force after it (negative radius, tolerance
 *   or count are taken as 0); setters return 0 / -2 without the object.
 *   InvDstCalculateInThread  starts the grid on its own pthread and returns at once
 *                        (0; -1 without data or grid, or if already running).
 *   InvDstCancel         stops a running calculation and waits for it; 0, or -2.
 *   InvDstIsFinish       1 once a grid is complete, 0 while running, before any start,
 *                        or after new data or grid are set.
 *   InvDstGetValues      copies columns x rows values row by row, column fastest (the
 *                        order ContOpt3d.SaveKriging reads).  0 when the grid is
 *                        complete, 1 when not (rows not yet done hold 0), -1 without
 *                        a grid, -2 without the object.
 * Setting data or grid while a calculation runs first cancels it; the other settings
 * apply to the next calculation.  Points are kept in a bucket grid, so a search radius
 * or a nearest-point count only looks at nearby points.
 */
#include <math.h>
#include <pthread.h>
#include <stdlib.h>
#include <string.h>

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

/* keep the k nearest points of cell c within squared distance lim2 in out/d2, sorted */
static void visit(const Index *ix, int c, double px, double py, int k, double lim2,
                  int *m, int *out, double *d2)
{
    int p, j;
    for (p = ix->start[c]; p < ix->start[c + 1]; p++) {
        int i = ix->idx[p];
        double dx = ix->x[i] - px, dy = ix->y[i] - py, dd = dx * dx + dy * dy;
        if (dd > lim2 || (*m == k && dd >= d2[k - 1])) continue;
        j = *m < k ? (*m)++ : k - 1;
        for (; j > 0 && d2[j - 1] > dd; j--) { d2[j] = d2[j - 1]; out[j] = out[j - 1]; }
        d2[j] = dd; out[j] = i;
    }
}

/* the k nearest points to (px, py) within squared distance lim2: rings of cells
   outward until no nearer point can be left */
static int knn(const Index *ix, double px, double py, int k, double lim2, int *out, double *d2)
{
    int m = 0, r, i, j, r0, cx = cellof(px - ix->x0, ix->cs), cy = cellof(py - ix->y0, ix->cs);
    r0 = 0;
    if (-cx > r0) r0 = -cx;
    if (cx - (ix->nx - 1) > r0) r0 = cx - (ix->nx - 1);
    if (-cy > r0) r0 = -cy;
    if (cy - (ix->ny - 1) > r0) r0 = cy - (ix->ny - 1);
    for (r = r0;; r++) {
        double near = (r - 1) * ix->cs; /* no point of ring r is nearer than this */
        if (near > 0 && (near * near > lim2 || (m == k && near * near > d2[k - 1]))) break;
        for (j = cy - r; j <= cy + r; j++) {
            if (j < 0 || j >= ix->ny) continue;
            if (j == cy - r || j == cy + r) {
                for (i = cx - r < 0 ? 0 : cx - r; i <= cx + r && i < ix->nx; i++)
                    visit(ix, j * ix->nx + i, px, py, k, lim2, &m, out, d2);
            } else {
                if (cx - r >= 0 && cx - r < ix->nx) visit(ix, j * ix->nx + cx - r, px, py, k, lim2, &m, out, d2);
                if (cx + r >= 0 && cx + r < ix->nx) visit(ix, j * ix->nx + cx + r, px, py, k, lim2, &m, out, d2);
            }
        }
        if (cx - r <= 0 && cx + r >= ix->nx - 1 && cy - r <= 0 && cy + r >= ix->ny - 1) break;
    }
    return m;
}

/* ---- inverse distance weighting ---- */
typedef struct { double radius, power, tol; int nearest; } Par;

typedef struct {
    Index ix;
    int nc, nr;
    double *gx, *gy, *val;           /* grid columns, rows, nc * nr results */
    Par set, run;                    /* settings in force / of the running calculation */
    pthread_t th;
    int has_thread, running, finished, cancel;
    int *nb; double *nd;             /* nearest-point buffers of a run */
} Idw;

static Idw *D;
static pthread_mutex_t mu = PTHREAD_MUTEX_INITIALIZER;

typedef struct { double sw, swz, hitd, hitz, neard, nearz; int hitn; } Acc;

static void add(Acc *a, const Par *p, double dd, double z)
{
    double w;
    if (dd <= p->tol * p->tol) { /* within tolerance: the nearest such point decides */
        if (a->hitn == 0 || dd < a->hitd) { a->hitd = dd; a->hitz = z; a->hitn = 1; }
        else if (dd == a->hitd) { a->hitz += z; a->hitn++; }
        return;
    }
    if (dd < a->neard) { a->neard = dd; a->nearz = z; }
    w = p->power == 2 ? 1 / dd : pow(dd, -p->power / 2);
    a->sw += w; a->swz += w * z;
}

static double node(Idw *o, const Par *p, double px, double py)
{
    const Index *ix = &o->ix;
    Acc a = {0, 0, 0, 0, HUGE_VAL, 0, 0};
    double lim2 = p->radius > 0 ? p->radius * p->radius : HUGE_VAL;
    int i, j, m;
    if (p->nearest > 0) {
        m = knn(ix, px, py, p->nearest < ix->n ? p->nearest : ix->n, lim2, o->nb, o->nd);
        for (i = 0; i < m; i++) add(&a, p, o->nd[i], ix->z[o->nb[i]]);
    } else if (p->radius > 0) { /* all points within the radius: cells of the window */
        int R = (int)(p->radius / ix->cs) + 1, cx = cellof(px - ix->x0, ix->cs), cy = cellof(py - ix->y0, ix->cs);
        for (j = cy - R < 0 ? 0 : cy - R; j <= cy + R && j < ix->ny; j++)
            for (i = cx - R < 0 ? 0 : cx - R; i <= cx + R && i < ix->nx; i++) {
                int q, c = j * ix->nx + i;
                for (q = ix->start[c]; q < ix->start[c + 1]; q++) {
                    int k = ix->idx[q];
                    double dx = ix->x[k] - px, dy = ix->y[k] - py, dd = dx * dx + dy * dy;
                    if (dd <= lim2) add(&a, p, dd, ix->z[k]);
                }
            }
    } else {
        for (i = 0; i < ix->n; i++) {
            double dx = ix->x[i] - px, dy = ix->y[i] - py;
            add(&a, p, dx * dx + dy * dy, ix->z[i]);
        }
    }
    if (a.hitn) return a.hitz / a.hitn;
    if (a.sw > 0 && isfinite(a.swz / a.sw)) return a.swz / a.sw;
    return a.neard < HUGE_VAL ? a.nearz : 0; /* weights under/overflowed, or none */
}

static void run(Idw *o)
{
    int r, c, stop = 0;
    double *row = malloc((o->nc > 0 ? o->nc : 1) * sizeof(double));
    int k = o->run.nearest > 0 ? (o->run.nearest < o->ix.n ? o->run.nearest : o->ix.n) : 1;
    o->nb = malloc(k * sizeof(int)); o->nd = malloc(k * sizeof(double));
    if (!o->nb || !o->nd) { free(row); row = NULL; }
    for (r = 0; r < o->nr && row && !stop; r++) {
        for (c = 0; c < o->nc; c++) {
            pthread_mutex_lock(&mu); stop = o->cancel; pthread_mutex_unlock(&mu);
            if (stop) break;
            row[c] = node(o, &o->run, o->gx[c], o->gy[r]);
        }
        pthread_mutex_lock(&mu);
        if (!stop) memcpy(o->val + (size_t)r * o->nc, row, o->nc * sizeof(double));
        pthread_mutex_unlock(&mu);
    }
    free(o->nb); free(o->nd); o->nb = NULL; o->nd = NULL;
    pthread_mutex_lock(&mu);
    o->finished = row && !stop;
    o->running = 0;
    pthread_mutex_unlock(&mu);
    free(row);
}

static void *thread_main(void *arg) { run(arg); return NULL; }

static void stop_run(Idw *o) /* cancel a running calculation and wait for it */
{
    pthread_mutex_lock(&mu); o->cancel = 1; pthread_mutex_unlock(&mu);
    if (o->has_thread) { pthread_join(o->th, NULL); o->has_thread = 0; }
}

static void free_grid(Idw *o)
{
    free(o->gx); free(o->gy); free(o->val);
    o->gx = o->gy = o->val = NULL;
    o->nc = o->nr = 0; o->finished = 0;
}

int InvDstCreate(void)
{
    if (D) return -1;
    D = calloc(1, sizeof *D);
    if (!D) return -1;
    D->set.power = 2;
    return 0;
}

int InvDstDelete(void)
{
    if (!D) return -2;
    stop_run(D);
    index_free(&D->ix);
    free_grid(D);
    free(D); D = NULL;
    return 0;
}

int InvDstSetGrid(int nColumn, double *pCoordX, int nRow, double *pCoordY)
{
    size_t nn;
    if (!D) return -2;
    stop_run(D);
    free_grid(D);
    if (nColumn < 1 || nRow < 1 || !pCoordX || !pCoordY) return -1;
    nn = (size_t)nColumn * nRow;
    D->gx = malloc(nColumn * sizeof(double)); D->gy = malloc(nRow * sizeof(double));
    D->val = calloc(nn, sizeof(double));
    if (!D->gx || !D->gy || !D->val) { free_grid(D); return -1; }
    memcpy(D->gx, pCoordX, nColumn * sizeof(double)); memcpy(D->gy, pCoordY, nRow * sizeof(double));
    D->nc = nColumn; D->nr = nRow;
    return 0;
}

int InvDstSetData(int n, double *pX, double *pY, double *pZ)
{
    if (!D) return -2;
    stop_run(D);
    index_free(&D->ix);
    D->finished = 0;
    if (n < 1 || !pX || !pY || !pZ || index_build(&D->ix, n, pX, pY, pZ)) return -1;
    return 0;
}

double InvDstGetSearchRadius(void) { return D ? D->set.radius : 0; }
double InvDstSetSearchRadius(double dRadius) { if (!D) return 0; D->set.radius = dRadius > 0 ? dRadius : 0; return D->set.radius; }
int InvDstGetNearestPoints(void) { return D ? D->set.nearest : 0; }
int InvDstSetNearestPoints(int lNearestCount) { if (!D) return -2; D->set.nearest = lNearestCount > 0 ? lNearestCount : 0; return D->set.nearest; }
double InvDstGetPower(void) { return D ? D->set.power : 0; }
double InvDstSetPower(double dPower) { if (!D) return 0; if (dPower >= 0 && isfinite(dPower)) D->set.power = dPower; return D->set.power; }
double InvDstGetTolerance(void) { return D ? D->set.tol : 0; }
double InvDstSetTolerance(double dTolerance) { if (!D) return 0; D->set.tol = dTolerance > 0 ? dTolerance : 0; return D->set.tol; }

int InvDstCalculateInThread(void)
{
    size_t i;
    if (!D) return -2;
    if (!D->ix.n || !D->val) return -1;
    pthread_mutex_lock(&mu);
    if (D->running) { pthread_mutex_unlock(&mu); return -1; }
    pthread_mutex_unlock(&mu);
    if (D->has_thread) { pthread_join(D->th, NULL); D->has_thread = 0; }
    D->run = D->set;
    pthread_mutex_lock(&mu);
    for (i = 0; i < (size_t)D->nc * D->nr; i++) D->val[i] = 0;
    D->running = 1; D->finished = 0; D->cancel = 0;
    pthread_mutex_unlock(&mu);
    if (pthread_create(&D->th, NULL, thread_main, D)) {
        pthread_mutex_lock(&mu); D->running = 0; pthread_mutex_unlock(&mu);
        return -1;
    }
    D->has_thread = 1;
    return 0;
}

int InvDstCancel(void) { if (!D) return -2; stop_run(D); return 0; }

int InvDstIsFinish(void)
{
    int f;
    if (!D) return 0;
    pthread_mutex_lock(&mu); f = D->finished; pthread_mutex_unlock(&mu);
    return f;
}

int InvDstGetValues(double *dV)
{
    int f;
    if (!D) return -2;
    if (!D->val || !dV) return -1;
    pthread_mutex_lock(&mu);
    memcpy(dV, D->val, (size_t)D->nc * D->nr * sizeof(double));
    f = D->finished;
    pthread_mutex_unlock(&mu);
    return f ? 0 : 1;
}
