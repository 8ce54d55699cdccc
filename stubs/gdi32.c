/*
 * Stand-in for the Windows library gdi32, which Mono cannot load on Linux. It exports only the
 * functions that the program declares: CreatePolygonRgn, PtInRegion, DeleteObject (Form1 and
 * redeys), and MoveToEx, CreatePen, SelectObject, LineTo (decl and concentric).
 *
 * It is also what System.Drawing loads as "gdiplus": it is linked against the real
 * libgdiplus.so.0, so every other Gdip function resolves there. Under Mono, Graphics.GetHdc
 * hands out the GDI+ graphics pointer as the HDC, and libgdiplus draws nothing on a graphics
 * while its DC is out. So, as on Windows where what is drawn on such a DC lands in the bitmap
 * when the DC is released, the segments that LineTo draws are kept and painted with GDI+ when
 * System.Drawing calls GdipReleaseDC. Handles and HDCs are matched on their low 32 bits, the
 * part that the program's Integer declarations carry.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>

typedef struct { int x, y; } POINT;
typedef struct { int x1, y1, x2, y2; unsigned color; int width; } SEGMENT;

enum { FREE, REGION, PEN };
typedef struct { int kind; POINT *points; int count, mode; unsigned color; int width; } OBJECT;
typedef struct { uint32_t hdc; int x, y; uint32_t pen; SEGMENT *segments; int count; } DC;

/* Handles are TAG | index << 4 | 1: odd, so never the low bits of a malloc'ed GDI+ region. */
#define TAG 0x47440001u
#define OURS(handle) (((uint32_t)(handle) & 0xFFFF000Fu) == TAG)
#define STOCK_PEN (TAG | 0xFFF0u)
#define MAX_OBJECTS 4095
#define MAX_DCS 16

static OBJECT objects[MAX_OBJECTS];
static DC dcs[MAX_DCS];

/* GDI+ functions of libgdiplus */
int GdipCreatePen1(unsigned argb, float width, int unit, void **pen);
int GdipDrawLineI(void *graphics, void *pen, int x1, int y1, int x2, int y2);
int GdipDeletePen(void *pen);
int GdipSetPenLineCap197819(void *pen, int start, int end, int dash);
int GdipIsVisibleRegionPointI(void *region, int x, int y, void *graphics, int *result);

static OBJECT *object(intptr_t handle)
{
    uint32_t i = ((uint32_t)handle & 0xFFF0u) >> 4;
    if (!OURS(handle) || i >= MAX_OBJECTS || objects[i].kind == FREE) return NULL;
    return &objects[i];
}

static uint32_t new_object(int kind)
{
    for (int i = 0; i < MAX_OBJECTS; i++)
        if (objects[i].kind == FREE) {
            memset(&objects[i], 0, sizeof objects[i]);
            objects[i].kind = kind;
            return TAG | (uint32_t)i << 4;
        }
    return 0;
}

static DC *dc(intptr_t hdc, int create)
{
    DC *spare = NULL;
    for (int i = 0; i < MAX_DCS; i++) {
        if (dcs[i].hdc == (uint32_t)hdc && dcs[i].hdc != 0) return &dcs[i];
        if (dcs[i].hdc == 0 && !spare) spare = &dcs[i];
    }
    if (!create || !spare) return NULL;
    memset(spare, 0, sizeof *spare);
    spare->hdc = (uint32_t)hdc;
    spare->pen = STOCK_PEN;
    return spare;
}

int CreatePolygonRgn(const POINT *points, int count, int mode)
{
    if (!points || count < 3) return 0;
    uint32_t h = new_object(REGION);
    if (!h) return 0;
    OBJECT *o = object(h);
    o->points = malloc(sizeof(POINT) * (size_t)count);
    memcpy(o->points, points, sizeof(POINT) * (size_t)count);
    o->count = count;
    o->mode = mode;
    return (int)h;
}

/* Alternate (1) counts edge crossings, winding (2) sums the edges' directions. */
static int inside(const OBJECT *o, int x, int y)
{
    int crossings = 0, winding = 0;
    for (int i = 0; i < o->count; i++) {
        POINT a = o->points[i], b = o->points[(i + 1) % o->count];
        if ((a.y <= y) == (b.y <= y)) continue;
        double cx = a.x + (double)(y - a.y) * (b.x - a.x) / (b.y - a.y);
        if (x < cx) {
            crossings++;
            winding += b.y > a.y ? 1 : -1;
        }
    }
    return o->mode == 2 ? winding != 0 : crossings % 2;
}

int PtInRegion(intptr_t region, int x, int y)
{
    OBJECT *o = object(region);
    if (OURS(region)) return o && o->kind == REGION && inside(o, x, y);
    if ((uint32_t)region == 0) return 0;
    /* Under Mono, Region.GetHrgn hands out the GDI+ region itself. */
    int result = 0;
    if (GdipIsVisibleRegionPointI((void *)region, x, y, NULL, &result) != 0) return 0;
    return result != 0;
}

int DeleteObject(intptr_t handle)
{
    OBJECT *o = object(handle);
    if (!o) return 0;
    free(o->points);
    o->points = NULL;
    o->kind = FREE;
    return 1;
}

int CreatePen(int style, int width, int color)
{
    (void)style;
    uint32_t h = new_object(PEN);
    if (!h) return 0;
    object(h)->color = (unsigned)color;
    object(h)->width = width;
    return (int)h;
}

int SelectObject(intptr_t hdc, intptr_t handle)
{
    OBJECT *o = object(handle);
    DC *d = dc(hdc, 1);
    if (!d || ((uint32_t)handle != STOCK_PEN && (!o || o->kind != PEN))) return 0;
    uint32_t old = d->pen;
    d->pen = (uint32_t)handle;
    return (int)old;
}

int MoveToEx(intptr_t hdc, int x, int y, void *old)
{
    (void)old;
    DC *d = dc(hdc, 1);
    if (!d) return 0;
    d->x = x;
    d->y = y;
    return 1;
}

int LineTo(intptr_t hdc, int x, int y)
{
    DC *d = dc(hdc, 1);
    if (!d) return 0;
    OBJECT *pen = object(d->pen);
    SEGMENT s = { d->x, d->y, x, y, pen ? pen->color : 0, pen ? pen->width : 1 };
    SEGMENT *grown = realloc(d->segments, sizeof(SEGMENT) * (size_t)(d->count + 1));
    if (!grown) return 0;
    d->segments = grown;
    d->segments[d->count++] = s;
    d->x = x;
    d->y = y;
    return 1;
}

/* Releases the DC through libgdiplus, then paints what was drawn on it. */
int GdipReleaseDC(void *graphics, void *hdc)
{
    static int (*release)(void *, void *);
    if (!release) release = (int (*)(void *, void *))dlsym(dlopen("libgdiplus.so.0", RTLD_LAZY), "GdipReleaseDC");
    int status = release(graphics, hdc);
    DC *d = dc((intptr_t)hdc, 0);
    if (!d) return status;
    for (int i = 0; status == 0 && i < d->count; i++) {
        SEGMENT *s = &d->segments[i];
        /* COLORREF is 0x00BBGGRR, GDI+ wants 0xAARRGGBB */
        unsigned argb = 0xFF000000u | (s->color & 0xFFu) << 16 | (s->color & 0xFF00u) | (s->color >> 16 & 0xFFu);
        void *pen = NULL;
        if (GdipCreatePen1(argb, (float)(s->width < 1 ? 1 : s->width), 2, &pen) != 0) break;
        GdipSetPenLineCap197819(pen, 2, 2, 0); /* round ends, as GDI's geometric pens have */
        GdipDrawLineI(graphics, pen, s->x1, s->y1, s->x2, s->y2);
        GdipDeletePen(pen);
    }
    free(d->segments);
    memset(d, 0, sizeof *d);
    return status;
}
