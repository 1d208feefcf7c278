/* Stand-in for dll\snakeDLL.dll, the Windows library that SnakeForm declares: a greedy
   active contour written from the form's call. Arrays are column-major, pixel (x, y) at
   x * height + y; rgb holds blue, green, red per pixel. */
#include <math.h>
#include <stdlib.h>

/* Scales the values of the 3 x 3 neighbourhood's spots inside the image to 0..1. */
static void normalise(double *e, const int *inside)
{
    double lo = HUGE_VAL, hi = -HUGE_VAL;
    int k;
    for (k = 0; k < 9; k++)
        if (inside[k]) {
            if (e[k] < lo) lo = e[k];
            if (e[k] > hi) hi = e[k];
        }
    for (k = 0; k < 9; k++)
        e[k] = hi > lo ? (e[k] - lo) / (hi - lo) : 0;
}

static void draw_line(int *rgb, int height, int x0, int y0, int x1, int y1)
{
    int dx = abs(x1 - x0), dy = -abs(y1 - y0), sx = x0 < x1 ? 1 : -1, sy = y0 < y1 ? 1 : -1;
    int err = dx + dy, e2;
    for (;;) {
        rgb[3 * (x0 * height + y0) + 2] = 255;
        if (x0 == x1 && y0 == y1) return;
        e2 = 2 * err;
        if (e2 >= dy) { err += dy; x0 += sx; }
        if (e2 <= dx) { err += dx; y0 += sy; }
    }
}

int *mainSnake(int *inputimage, int height, int width, int *points, int pointsnum, int *rgb, int res, double force)
{
    double *edge = malloc(sizeof(double) * width * height), gmax = 0;
    int *px, *py, n = 0, i, j, k, x, y, pass, moved;

    /* Image energy: minus the Sobel gradient magnitude, scaled 0 to 1. */
    for (x = 0; x < width; x++)
        for (y = 0; y < height; y++) {
            double gx = 0, gy = 0;
            if (x > 0 && y > 0 && x < width - 1 && y < height - 1) {
#define I(a, b) inputimage[(x + (a)) * height + y + (b)]
                gx = I(1, -1) + 2 * I(1, 0) + I(1, 1) - I(-1, -1) - 2 * I(-1, 0) - I(-1, 1);
                gy = I(-1, 1) + 2 * I(0, 1) + I(1, 1) - I(-1, -1) - 2 * I(0, -1) - I(1, -1);
            }
            edge[x * height + y] = sqrt(gx * gx + gy * gy);
            if (edge[x * height + y] > gmax) gmax = edge[x * height + y];
        }
    for (k = 0; k < width * height; k++)
        edge[k] = gmax > 0 ? -edge[k] / gmax : 0;

    /* The closed outline, resampled along its edges every res pixels. */
    if (res < 1) res = 1;
    for (i = 0; i < pointsnum; i++) {
        j = (i + 1) % pointsnum;
        n += 1 + (int)(hypot(points[2 * j] - points[2 * i], points[2 * j + 1] - points[2 * i + 1]) / res);
    }
    px = malloc(sizeof(int) * n);
    py = malloc(sizeof(int) * n);
    for (i = 0, n = 0; i < pointsnum; i++) {
        int ax = points[2 * i], ay = points[2 * i + 1];
        int bx = points[2 * ((i + 1) % pointsnum)], by = points[2 * ((i + 1) % pointsnum) + 1];
        int steps = 1 + (int)(hypot(bx - ax, by - ay) / res);
        for (k = 0; k < steps; k++, n++) {
            px[n] = (int)lround(ax + (double)(bx - ax) * k / steps);
            py[n] = (int)lround(ay + (double)(by - ay) * k / steps);
        }
    }

    /* Greedy passes: each point moves to the spot of least energy in its 3 x 3 neighbourhood.
       The internal energy is the distance to the midpoint of its neighbours, moved one pixel
       towards the outline's centre: even spacing, a smooth line, and a pull that tightens it. */
    for (pass = 0, moved = 1; moved && pass < width + height; pass++) {
        double cx = 0, cy = 0;
        for (i = 0; i < n; i++) { cx += px[i]; cy += py[i]; }
        cx /= n;
        cy /= n;
        moved = 0;
        for (i = 0; i < n; i++) {
            int p = (i + n - 1) % n, q = (i + 1) % n, best = 4;
            double tx = (px[p] + px[q]) / 2.0, ty = (py[p] + py[q]) / 2.0;
            double d = hypot(cx - tx, cy - ty), inner[9], image[9];
            int inside[9];
            if (d > 1) { tx += (cx - tx) / d; ty += (cy - ty) / d; } else { tx = cx; ty = cy; }
            for (k = 0; k < 9; k++) {
                x = px[i] + k % 3 - 1;
                y = py[i] + k / 3 - 1;
                inside[k] = x >= 0 && y >= 0 && x < width && y < height;
                inner[k] = (x - tx) * (x - tx) + (y - ty) * (y - ty);
                image[k] = inside[k] ? edge[x * height + y] : 0;
            }
            normalise(inner, inside);
            normalise(image, inside);
            for (k = 0; k < 9; k++)
                if (inside[k] && (1 - force) * inner[k] + force * image[k] < (1 - force) * inner[best] + force * image[best]) best = k;
            if (best != 4) {
                px[i] += best % 3 - 1;
                py[i] += best / 3 - 1;
                moved = 1;
            }
        }
    }

    for (i = 0; i < n; i++)
        draw_line(rgb, height, px[i], py[i], px[(i + 1) % n], py[(i + 1) % n]);
    free(edge);
    free(px);
    free(py);
    return rgb;
}
