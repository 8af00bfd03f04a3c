/*
 * STAND-IN: a small native replacement, for Linux under Mono, of the image library RsImgLib.dll
 * that ImageHandling.BinaryScaler calls. It holds the members BinaryScaler calls: RequestInstance,
 * SetImageSourceFromData, ScaleImage, ScaleImageClipped, GetImageDest, PaintImageDest and
 * FixMonochromeImage. Images are 1-bit packed DIBs (BITMAPINFOHEADER, palette, rows padded to 4
 * bytes); scaling picks the nearest source pixel. The source rows come top-down, as BinaryScaler
 * hands over the rows GDI+ locks, whatever the sign of the header's height; a result is a
 * standard bottom-up DIB. The DIB that GetImageDest hands out is plain
 * malloc memory, which the kernel32 stand-in's GlobalLock/GlobalUnlock/GlobalFree take as fixed
 * memory. A HDC and a HBITMAP are what Mono's System.Drawing uses for them on libgdiplus: a
 * GpGraphics and a GpBitmap, so drawing and bitmap making are handed on to libgdiplus. The
 * GpGraphics behind a HDC stays busy until the HDC is released, so painting goes through a second
 * Graphics that GdipCreateFromHDC makes on the same surface, as GDI paints on a device context.
 */
#include <stdint.h>
#include <stdlib.h>
#include <string.h>

#define EXPORT __attribute__((visibility("default")))
#define PIXEL_FORMAT_1BPP 0x00030101

#pragma pack(push, 2)
typedef struct {
    int32_t size, width, height;
    int16_t planes, bit_count;
    int32_t compression, image_size, x_ppm, y_ppm, colors_used, colors_important;
} info_header;
#pragma pack(pop)

typedef struct {
    uint32_t flags, count, entries[2];
} color_palette;

/* libgdiplus' flat API (Mono's System.Drawing runs on it). */
extern int GdipCreateBitmapFromScan0(int, int, int, int, uint8_t *, void **);
extern int GdipSetImagePalette(void *, const color_palette *);
extern int GdipCloneImage(void *, void **);
extern int GdipDisposeImage(void *);
extern int GdipDrawImageI(void *, void *, int, int);
extern int GdipCreateFromHDC(void *, void **);
extern int GdipDeleteGraphics(void *);

typedef struct {
    info_header header;      /* of the source */
    uint32_t palette[2];
    uint8_t *bits;           /* source rows, top-down */
    int width, height, stride;
    uint8_t *dest;           /* packed DIB of the last scaled result */
    int dest_size;
} instance;

static int row_bytes(int width) { return ((width + 31) / 32) * 4; }

static int source_pixel(instance *in, int x, int y)
{
    return (in->bits[y * in->stride + x / 8] >> (7 - x % 8)) & 1;
}

static int white_index(const uint32_t *palette)
{
    uint32_t a = palette[0], b = palette[1];
    int la = (a & 0xff) + ((a >> 8) & 0xff) + ((a >> 16) & 0xff);
    int lb = (b & 0xff) + ((b >> 8) & 0xff) + ((b >> 16) & 0xff);
    return lb >= la ? 1 : 0;
}

EXPORT void *RequestInstance(void)
{
    return calloc(1, sizeof(instance));
}

EXPORT int SetImageSourceFromData(instance *in, const info_header *header, const uint8_t *bits, const uint32_t *palette)
{
    if (!in || !header || !bits || header->bit_count != 1) return 0;
    free(in->bits);
    in->header = *header;
    in->width = header->width;
    in->height = header->height < 0 ? -header->height : header->height;
    in->stride = row_bytes(in->width);
    in->palette[0] = palette ? palette[0] : 0x000000;
    in->palette[1] = palette ? palette[1] : 0xffffff;
    in->bits = malloc((size_t)in->stride * in->height);
    memcpy(in->bits, bits, (size_t)in->stride * in->height);
    return 1;
}

/* Scales the source to width x height and keeps the part at (left, top) of clip_w x clip_h. */
static void *scale(instance *in, int width, int height, int64_t left, int64_t top, int64_t clip_w, int64_t clip_h)
{
    int stride = row_bytes((int)clip_w), white = white_index(in->palette), x, y;
    int size = (int)sizeof(info_header) + 8 + stride * (int)clip_h;
    uint8_t *dib, *rows;
    info_header *h;
    if (!in->bits || width <= 0 || height <= 0 || clip_w <= 0 || clip_h <= 0) return NULL;
    dib = calloc(1, size);
    h = (info_header *)dib;
    *h = in->header;
    h->size = sizeof(info_header);
    h->width = (int)clip_w;
    h->height = (int)clip_h;
    h->image_size = stride * (int)clip_h;
    h->colors_used = 2;
    memcpy(dib + sizeof(info_header), in->palette, 8);
    rows = dib + sizeof(info_header) + 8;
    for (y = 0; y < clip_h; y++) {
        uint8_t *row = rows + (clip_h - 1 - y) * stride;
        for (x = 0; x < clip_w; x++) {
            int64_t sx = left + x, sy = top + y;
            int pixel = white;
            if (sx >= 0 && sy >= 0 && sx < width && sy < height)
                pixel = source_pixel(in, (int)(sx * in->width / width), (int)(sy * in->height / height));
            if (pixel) row[x / 8] |= (uint8_t)(0x80 >> (x % 8));
        }
    }
    free(in->dest);
    in->dest = dib;
    in->dest_size = size;
    return dib;
}

EXPORT void *ScaleImage(instance *in, int width, int height)
{
    return in ? scale(in, width, height, 0, 0, width, height) : NULL;
}

EXPORT void *ScaleImageClipped(instance *in, int width, int height, int64_t left, int64_t top, int64_t clip_w, int64_t clip_h)
{
    return in ? scale(in, width, height, left, top, clip_w, clip_h) : NULL;
}

/* A copy of the last result for the caller to free (GlobalFree), or NULL. */
EXPORT void *GetImageDest(instance *in)
{
    void *copy;
    if (!in || !in->dest) return NULL;
    copy = malloc(in->dest_size);
    memcpy(copy, in->dest, in->dest_size);
    return copy;
}

/* A 1-bit GpBitmap of width x height from top-down rows of the given stride. */
static void *make_bitmap(int width, int height, int stride, uint8_t *rows, const uint32_t *palette)
{
    void *tmp = NULL, *bitmap = NULL;
    color_palette pal = { 0, 2, { palette[0] | 0xff000000u, palette[1] | 0xff000000u } };
    if (GdipCreateBitmapFromScan0(width, height, stride, PIXEL_FORMAT_1BPP, rows, &tmp) != 0) return NULL;
    GdipSetImagePalette(tmp, &pal);
    GdipCloneImage(tmp, &bitmap);
    GdipDisposeImage(tmp);
    return bitmap;
}

/* Draws the last result at the origin of the surface behind hdc. */
EXPORT int PaintImageDest(instance *in, void *hdc)
{
    info_header *h;
    uint8_t *rows, *top_down;
    void *bitmap, *graphics = NULL;
    int height, stride, y;
    if (!in || !in->dest || !hdc) return 0;
    h = (info_header *)in->dest;
    height = h->height < 0 ? -h->height : h->height;
    stride = row_bytes(h->width);
    rows = in->dest + sizeof(info_header) + 8;
    top_down = malloc((size_t)stride * height);
    for (y = 0; y < height; y++)
        memcpy(top_down + y * stride, rows + (h->height > 0 ? height - 1 - y : y) * stride, stride);
    bitmap = make_bitmap(h->width, height, stride, top_down, (uint32_t *)(in->dest + sizeof(info_header)));
    free(top_down);
    if (!bitmap) return 0;
    y = GdipCreateFromHDC(hdc, &graphics);
    if (y == 0) {
        y = GdipDrawImageI(graphics, bitmap, 0, 0);
        GdipDeleteGraphics(graphics);
    }
    GdipDisposeImage(bitmap);
    return y == 0;
}

/*
 * Takes a BMP file image (1, 4, 8, 24 or 32 bits, uncompressed) and makes it 1-bit: pixels darker
 * than half brightness become black. Returns the new bitmap as a HBITMAP, or NULL.
 */
EXPORT void *FixMonochromeImage(const uint8_t *file)
{
    const info_header *h;
    const uint8_t *pixels, *palette;
    uint32_t black_white[2] = { 0x000000, 0xffffff };
    uint8_t *out;
    void *bitmap;
    int width, height, bpp, src_stride, stride, x, y;
    if (!file || file[0] != 'B' || file[1] != 'M') return NULL;
    h = (const info_header *)(file + 14);
    width = h->width;
    height = h->height < 0 ? -h->height : h->height;
    bpp = h->bit_count;
    if (width <= 0 || height <= 0 || (h->compression != 0 && h->compression != 3)) return NULL;
    if (bpp != 1 && bpp != 4 && bpp != 8 && bpp != 24 && bpp != 32) return NULL;
    pixels = file + *(const int32_t *)(file + 10);
    palette = file + 14 + h->size;
    src_stride = ((width * bpp + 31) / 32) * 4;
    stride = row_bytes(width);
    out = calloc((size_t)stride, height);
    for (y = 0; y < height; y++) {
        const uint8_t *row = pixels + (size_t)(h->height > 0 ? height - 1 - y : y) * src_stride;
        for (x = 0; x < width; x++) {
            const uint8_t *bgr;
            int index;
            if (bpp >= 24) {
                bgr = row + x * (bpp / 8);
            } else {
                index = (row[x * bpp / 8] >> (8 - bpp - (x * bpp) % 8)) & ((1 << bpp) - 1);
                bgr = palette + index * 4;
            }
            if (bgr[0] * 114 + bgr[1] * 587 + bgr[2] * 299 >= 128000)
                out[y * stride + x / 8] |= (uint8_t)(0x80 >> (x % 8));
        }
    }
    bitmap = make_bitmap(width, height, stride, out, black_white);
    free(out);
    return bitmap;
}
