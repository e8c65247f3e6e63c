/*
 * Stand-in for Tifftek2.dll, a native Windows imaging library that cannot be had here.
 * Only the functions that the program calls, written from its callers, over libtiff (files)
 * and libgdiplus (the image handle that Image.FromHbitmap opens under Mono).
 *
 * An image (imgdes) keeps its rows bottom-up at ibuff, buffwidth bytes a row, as the program's
 * createvimage* write them: 1 bit (palette index 0 black, 1 white), 8 bit with a palette, or
 * 24 bit as B,G,R. A small header before ibuff holds the size and palette, and hBitmap is a
 * top-down GpBitmap copy (32-bit for 24-bit images) refreshed after each call that writes an
 * image.
 * Compression codes are the TIFF Compression tag's: 1 none, 3 G3, 4 G4, 5 LZW, 32773 PackBits.
 * File names may arrive with backslashes; they are read as slashes.
 */
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <math.h>
#include <tiffio.h>

typedef struct {
    unsigned char *ibuff;
    int stx, sty, endx, endy, buffwidth, palette, colors, imgtype, bmh;
    void *hBitmap;
} imgdes;

typedef struct {
    int ByteOrder, width, length, BitsPSample, comp, SamplesPPixel, PhotoInt, PlanarCfg, vbitcount;
    int xres, yres, resunit, fillorder, rowsperstrip, orientation, IFDofs;
} TiffDataEx;

typedef struct {
    int width, height, bpp;
    uint32_t pal[256];          /* ARGB */
    unsigned char *top;         /* top-down rows behind hBitmap */
} header;

/* libgdiplus, started by Mono before any call here */
typedef struct { unsigned int Flags, Count; uint32_t Entries[256]; } ColorPalette;
extern int GdipCreateBitmapFromScan0(int w, int h, int stride, int format, unsigned char *scan0, void **bitmap);
extern int GdipDisposeImage(void *image);
extern int GdipSetImagePalette(void *image, const ColorPalette *palette);

#define BAD_OPN (-1)
#define BAD_MEM (-2)
#define BAD_BPP (-3)
#define BAD_CMP (-4)
#define BAD_PAGE (-5)
#define BAD_READ (-6)

static int set_xres = 200, set_yres = 200, set_resunit = RESUNIT_INCH;

static header *hdr(imgdes *im) { return (header *)(im->ibuff - sizeof(header)); }

static TIFF *open_page(const char *filename, const char *mode, int page)
{
    char *name = strdup(filename), *c;
    TIFF *tif;
    for (c = name; *c; c++)
        if (*c == '\\') *c = '/';
    tif = TIFFOpen(name, mode);
    free(name);
    if (tif && page >= 0 && !TIFFSetDirectory(tif, (tdir_t)page)) {
        TIFFClose(tif);
        return NULL;
    }
    return tif;
}

/* libgdiplus keeps 24-bit images as 4 bytes a pixel, so hBitmap is a 32-bit RGB copy */
static int topstride(imgdes *im) { return hdr(im)->bpp == 24 ? hdr(im)->width * 4 : im->buffwidth; }

static void refresh(imgdes *im)
{
    header *h = hdr(im);
    int x, y, format;
    ColorPalette cp;
    if (im->hBitmap) GdipDisposeImage(im->hBitmap);
    im->hBitmap = NULL;
    for (y = 0; y < h->height; y++) {
        unsigned char *s = im->ibuff + (size_t)(h->height - 1 - y) * im->buffwidth;
        unsigned char *d = h->top + (size_t)y * topstride(im);
        if (h->bpp <= 8)
            memcpy(d, s, im->buffwidth);
        else
            for (x = 0; x < h->width; x++, d += 4, s += 3)
                d[0] = s[0], d[1] = s[1], d[2] = s[2], d[3] = 0xFF;
    }
    format = h->bpp == 1 ? 0x30101 : h->bpp == 8 ? 0x30803 : 0x22009;
    GdipCreateBitmapFromScan0(h->width, h->height, topstride(im), format, h->top, &im->hBitmap);
    if (h->bpp <= 8 && im->hBitmap) {
        cp.Flags = 0;
        cp.Count = 1u << h->bpp;
        memcpy(cp.Entries, h->pal, cp.Count * 4);
        GdipSetImagePalette(im->hBitmap, &cp);
    }
}

void freeimage(imgdes *im)
{
    if (im->ibuff) {
        if (im->hBitmap) GdipDisposeImage(im->hBitmap);
        free(hdr(im)->top);
        free(hdr(im));
    }
    memset(im, 0, sizeof(imgdes));
}

int allocimage(imgdes *im, int width, int length, int bpp)
{
    header *h;
    int stride, i;
    if (bpp != 1 && bpp != 8 && bpp != 24) return BAD_BPP;
    if (width <= 0 || length <= 0) return BAD_MEM;
    stride = ((width * bpp + 31) / 32) * 4;
    h = calloc(1, sizeof(header) + (size_t)stride * length);
    if (!h) return BAD_MEM;
    h->top = malloc((size_t)(bpp == 24 ? width * 4 : stride) * length);
    if (!h->top) { free(h); return BAD_MEM; }
    h->width = width;
    h->height = length;
    h->bpp = bpp;
    for (i = 0; i < 256; i++)
        h->pal[i] = 0xFF000000u | (bpp == 1 ? (i ? 0xFFFFFFu : 0) : (uint32_t)i * 0x010101u);
    memset(im, 0, sizeof(imgdes));
    im->ibuff = (unsigned char *)h + sizeof(header);
    im->endx = width - 1;
    im->endy = length - 1;
    im->buffwidth = stride;
    im->colors = bpp == 24 ? 0 : 1 << bpp;
    im->imgtype = bpp;
    refresh(im);
    return 0;
}

/* makes res an image of src's size at bpp, unless it already is one */
static int ensure(imgdes *src, imgdes *res, int bpp)
{
    if (res->ibuff && hdr(res)->width == hdr(src)->width && hdr(res)->height == hdr(src)->height && hdr(res)->bpp == bpp)
        return 0;
    freeimage(res);
    return allocimage(res, hdr(src)->width, hdr(src)->height, bpp);
}

/* 1 and 8 bit strip images are read as they are; anything else becomes 24 bit */
static int bitcount(TIFF *tif)
{
    uint16_t bps = 1, spp = 1, photo = PHOTOMETRIC_MINISWHITE;
    TIFFGetFieldDefaulted(tif, TIFFTAG_BITSPERSAMPLE, &bps);
    TIFFGetFieldDefaulted(tif, TIFFTAG_SAMPLESPERPIXEL, &spp);
    TIFFGetField(tif, TIFFTAG_PHOTOMETRIC, &photo);
    if (spp == 1 && !TIFFIsTiled(tif) && photo <= PHOTOMETRIC_PALETTE && (bps == 1 || bps == 8))
        return bps;
    return 24;
}

/* resolution in dots per inch; a page without resolution tags reads as 72 dpi */
static void resolution(TIFF *tif, int *xres, int *yres, int *resunit)
{
    float x = 0, y = 0;
    uint16_t unit = RESUNIT_INCH;
    TIFFGetFieldDefaulted(tif, TIFFTAG_RESOLUTIONUNIT, &unit);
    if (!TIFFGetField(tif, TIFFTAG_XRESOLUTION, &x) || x <= 0) x = 72, unit = RESUNIT_INCH;
    if (!TIFFGetField(tif, TIFFTAG_YRESOLUTION, &y) || y <= 0) y = x;
    if (unit == RESUNIT_CENTIMETER) x *= 2.54f, y *= 2.54f;
    *xres = (int)(x + 0.5f);
    *yres = (int)(y + 0.5f);
    *resunit = RESUNIT_INCH;
}

int tiffgetpageinfo(const char *filename, int *totalpages, int *pagearray, int arrayelems)
{
    TIFF *tif = open_page(filename, "r", -1);
    int n = 0;
    if (!tif) return BAD_OPN;
    do {
        if (n < arrayelems) pagearray[n] = n;
        n++;
    } while (TIFFReadDirectory(tif));
    TIFFClose(tif);
    *totalpages = n;
    return 0;
}

int tiffinfopagebyindexex(const char *filename, TiffDataEx *t, int pageIndex)
{
    TIFF *tif = open_page(filename, "r", pageIndex);
    uint32_t w = 0, l = 0, rps = 0;
    uint16_t v;
    if (!tif) return BAD_OPN;
    memset(t, 0, sizeof(TiffDataEx));
    TIFFGetField(tif, TIFFTAG_IMAGEWIDTH, &w);
    TIFFGetField(tif, TIFFTAG_IMAGELENGTH, &l);
    t->width = w;
    t->length = l;
    t->ByteOrder = TIFFIsBigEndian(tif) ? 0x4D4D : 0x4949;
    TIFFGetFieldDefaulted(tif, TIFFTAG_BITSPERSAMPLE, &v); t->BitsPSample = v;
    TIFFGetFieldDefaulted(tif, TIFFTAG_COMPRESSION, &v); t->comp = v;
    TIFFGetFieldDefaulted(tif, TIFFTAG_SAMPLESPERPIXEL, &v); t->SamplesPPixel = v;
    if (TIFFGetField(tif, TIFFTAG_PHOTOMETRIC, &v)) t->PhotoInt = v;
    TIFFGetFieldDefaulted(tif, TIFFTAG_PLANARCONFIG, &v); t->PlanarCfg = v;
    TIFFGetFieldDefaulted(tif, TIFFTAG_FILLORDER, &v); t->fillorder = v;
    TIFFGetFieldDefaulted(tif, TIFFTAG_ORIENTATION, &v); t->orientation = v;
    TIFFGetFieldDefaulted(tif, TIFFTAG_ROWSPERSTRIP, &rps);
    t->rowsperstrip = rps > l ? (int)l : (int)rps;
    t->vbitcount = bitcount(tif);
    resolution(tif, &t->xres, &t->yres, &t->resunit);
    t->IFDofs = (int)TIFFCurrentDirOffset(tif);
    TIFFClose(tif);
    return 0;
}

int tiffgetxyresolutionpagebyindex(const char *filename, int *xres, int *yres, int *resunit, int targetpage)
{
    TIFF *tif = open_page(filename, "r", targetpage);
    if (!tif) return BAD_OPN;
    resolution(tif, xres, yres, resunit);
    TIFFClose(tif);
    return 0;
}

void tiffsetxyresolution(int xres, int yres, int resunit)
{
    set_xres = xres;
    set_yres = yres;
    set_resunit = resunit;
}

int loadtifpagebyindex(const char *filename, imgdes *im, int pageIndex)
{
    TIFF *tif = open_page(filename, "r", pageIndex);
    uint32_t w = 0, l = 0, y, x;
    uint16_t photo = PHOTOMETRIC_MINISWHITE, *r, *g, *b;
    int bpp, rc = 0, i;
    header *h;
    if (!tif) return BAD_OPN;
    TIFFGetField(tif, TIFFTAG_IMAGEWIDTH, &w);
    TIFFGetField(tif, TIFFTAG_IMAGELENGTH, &l);
    TIFFGetField(tif, TIFFTAG_PHOTOMETRIC, &photo);
    bpp = bitcount(tif);
    if (!im->ibuff || hdr(im)->width != (int)w || hdr(im)->height != (int)l || hdr(im)->bpp != bpp) {
        freeimage(im);
        rc = allocimage(im, w, l, bpp);
        if (rc) { TIFFClose(tif); return rc; }
    }
    h = hdr(im);
    if (bpp == 24) {
        uint32_t *rgba = _TIFFmalloc((tmsize_t)w * l * 4);
        if (!rgba) rc = BAD_MEM;
        else if (!TIFFReadRGBAImageOriented(tif, w, l, rgba, ORIENTATION_BOTLEFT, 0)) rc = BAD_READ;
        else
            for (y = 0; y < l; y++)
                for (x = 0; x < w; x++) {
                    uint32_t p = rgba[(size_t)y * w + x];
                    unsigned char *d = im->ibuff + (size_t)y * im->buffwidth + x * 3;
                    d[0] = TIFFGetB(p); d[1] = TIFFGetG(p); d[2] = TIFFGetR(p);
                }
        if (rgba) _TIFFfree(rgba);
    } else {
        tmsize_t n = TIFFScanlineSize(tif);
        unsigned char *line = _TIFFmalloc(n);
        if (!line) rc = BAD_MEM;
        for (y = 0; !rc && y < l; y++) {
            unsigned char *d = im->ibuff + (size_t)(l - 1 - y) * im->buffwidth;
            if (TIFFReadScanline(tif, line, y, 0) < 0) { rc = BAD_READ; break; }
            memcpy(d, line, n < im->buffwidth ? n : im->buffwidth);
            if (bpp == 1 && photo == PHOTOMETRIC_MINISWHITE)
                for (i = 0; i < im->buffwidth; i++) d[i] = ~d[i];
        }
        if (line) _TIFFfree(line);
        for (i = 0; bpp == 8 && i < 256; i++)
            h->pal[i] = 0xFF000000u | (uint32_t)(photo == PHOTOMETRIC_MINISWHITE ? 255 - i : i) * 0x010101u;
        if (bpp == 8 && photo == PHOTOMETRIC_PALETTE && TIFFGetField(tif, TIFFTAG_COLORMAP, &r, &g, &b))
            for (i = 0; i < 256; i++)
                h->pal[i] = 0xFF000000u | (uint32_t)(r[i] >> 8) << 16 | (uint32_t)(g[i] >> 8) << 8 | (b[i] >> 8);
    }
    TIFFClose(tif);
    refresh(im);
    return rc;
}

static int is_grey(header *h)
{
    int i;
    for (i = 0; i < 256; i++)
        if (h->pal[i] != (0xFF000000u | (uint32_t)i * 0x010101u)) return 0;
    return 1;
}

/* page 0 starts a new file, a later page is appended to it */
int savetifpage(const char *filename, imgdes *im, int cmp, int page)
{
    TIFF *tif;
    header *h;
    unsigned char *line;
    uint32_t y, x;
    uint16_t map[3][256];
    int i, rc = 0;
    if (!im->ibuff) return BAD_MEM;
    h = hdr(im);
    if (cmp == 0) cmp = COMPRESSION_NONE;
    if (!TIFFIsCODECConfigured((uint16_t)cmp)) return BAD_CMP;
    if (h->bpp != 1 && (cmp == COMPRESSION_CCITTRLE || cmp == COMPRESSION_CCITTFAX3 || cmp == COMPRESSION_CCITTFAX4))
        return BAD_CMP;
    tif = open_page(filename, page > 0 ? "a" : "w", -1);
    if (!tif) return BAD_OPN;
    TIFFSetField(tif, TIFFTAG_IMAGEWIDTH, (uint32_t)h->width);
    TIFFSetField(tif, TIFFTAG_IMAGELENGTH, (uint32_t)h->height);
    TIFFSetField(tif, TIFFTAG_BITSPERSAMPLE, (uint16_t)(h->bpp == 24 ? 8 : h->bpp));
    TIFFSetField(tif, TIFFTAG_SAMPLESPERPIXEL, (uint16_t)(h->bpp == 24 ? 3 : 1));
    TIFFSetField(tif, TIFFTAG_PLANARCONFIG, PLANARCONFIG_CONTIG);
    TIFFSetField(tif, TIFFTAG_COMPRESSION, (uint16_t)cmp);
    TIFFSetField(tif, TIFFTAG_XRESOLUTION, (float)set_xres);
    TIFFSetField(tif, TIFFTAG_YRESOLUTION, (float)set_yres);
    TIFFSetField(tif, TIFFTAG_RESOLUTIONUNIT, (uint16_t)set_resunit);
    TIFFSetField(tif, TIFFTAG_SUBFILETYPE, FILETYPE_PAGE);
    TIFFSetField(tif, TIFFTAG_PAGENUMBER, (uint16_t)page, (uint16_t)0);
    if (h->bpp == 1)
        TIFFSetField(tif, TIFFTAG_PHOTOMETRIC, PHOTOMETRIC_MINISWHITE);
    else if (h->bpp == 24)
        TIFFSetField(tif, TIFFTAG_PHOTOMETRIC, PHOTOMETRIC_RGB);
    else if (is_grey(h))
        TIFFSetField(tif, TIFFTAG_PHOTOMETRIC, PHOTOMETRIC_MINISBLACK);
    else {
        for (i = 0; i < 256; i++) {
            map[0][i] = (uint16_t)(((h->pal[i] >> 16) & 0xFF) * 257);
            map[1][i] = (uint16_t)(((h->pal[i] >> 8) & 0xFF) * 257);
            map[2][i] = (uint16_t)((h->pal[i] & 0xFF) * 257);
        }
        TIFFSetField(tif, TIFFTAG_PHOTOMETRIC, PHOTOMETRIC_PALETTE);
        TIFFSetField(tif, TIFFTAG_COLORMAP, map[0], map[1], map[2]);
    }
    TIFFSetField(tif, TIFFTAG_ROWSPERSTRIP, TIFFDefaultStripSize(tif, 0));
    line = malloc(im->buffwidth);
    for (y = 0; line && y < (uint32_t)h->height; y++) {
        unsigned char *s = im->ibuff + (size_t)(h->height - 1 - y) * im->buffwidth;
        memcpy(line, s, im->buffwidth);
        if (h->bpp == 1 && (h->pal[0] & 0xFFFFFF) == 0)   /* index 0 black: white is 0 in the file */
            for (i = 0; i < im->buffwidth; i++) line[i] = ~line[i];
        for (x = 0; h->bpp == 24 && x < (uint32_t)h->width; x++) {
            line[x * 3] = s[x * 3 + 2];
            line[x * 3 + 2] = s[x * 3];
        }
        if (TIFFWriteScanline(tif, line, y, 0) < 0) { rc = BAD_CMP; break; }
    }
    if (!line) rc = BAD_MEM;
    free(line);
    if (!rc && !TIFFWriteDirectory(tif)) rc = BAD_CMP;
    TIFFClose(tif);
    return rc;
}

/* 24 bit to 8 bit: an all-grey image keeps its greys; otherwise each colour goes to the nearest
   of an even colour cube of at most palcolors entries */
int convertrgbtopal(int palcolors, imgdes *src, imgdes *res)
{
    header *hs, *hr;
    int levels = 1, grey = 1, x, y, rc;
    if (!src->ibuff || hdr(src)->bpp != 24) return BAD_BPP;
    if ((rc = ensure(src, res, 8))) return rc;
    hs = hdr(src);
    hr = hdr(res);
    while ((levels + 1) * (levels + 1) * (levels + 1) <= palcolors && levels < 256) levels++;
    for (y = 0; grey && y < hs->height; y++)
        for (x = 0; x < hs->width; x++) {
            unsigned char *p = src->ibuff + (size_t)y * src->buffwidth + x * 3;
            if (p[0] != p[1] || p[1] != p[2]) { grey = 0; break; }
        }
    if (grey || levels < 2) {
        for (x = 0; x < 256; x++) hr->pal[x] = 0xFF000000u | (uint32_t)x * 0x010101u;
    } else {
        for (x = 0; x < 256; x++) {
            int r = x / (levels * levels), g = (x / levels) % levels, b = x % levels;
            hr->pal[x] = x < levels * levels * levels
                ? 0xFF000000u | (uint32_t)(r * 255 / (levels - 1)) << 16 | (uint32_t)(g * 255 / (levels - 1)) << 8 | (uint32_t)(b * 255 / (levels - 1))
                : 0xFF000000u;
        }
    }
    for (y = 0; y < hs->height; y++)
        for (x = 0; x < hs->width; x++) {
            unsigned char *p = src->ibuff + (size_t)y * src->buffwidth + x * 3;
            int n = (levels - 1) * 2;   /* rounds to the nearest level */
            res->ibuff[(size_t)y * res->buffwidth + x] = grey || levels < 2 ? p[0]
                : (unsigned char)(((p[2] * n + 255) / 510) * levels * levels + ((p[1] * n + 255) / 510) * levels + (p[0] * n + 255) / 510);
        }
    refresh(res);
    return 0;
}

/* 8 bit to 1 bit by the brightness of each palette entry; the program calls only mode 1, no
   dithering */
int convert8bitto1bit(int mode, imgdes *src, imgdes *res)
{
    header *hs;
    int x, y, rc;
    unsigned char white[256];
    (void)mode;
    if (!src->ibuff || hdr(src)->bpp != 8) return BAD_BPP;
    if ((rc = ensure(src, res, 1))) return rc;
    hs = hdr(src);
    for (x = 0; x < 256; x++) {
        uint32_t p = hs->pal[x];
        white[x] = (((p >> 16) & 0xFF) * 299 + ((p >> 8) & 0xFF) * 587 + (p & 0xFF) * 114) >= 128000;
    }
    for (y = 0; y < hs->height; y++) {
        unsigned char *s = src->ibuff + (size_t)y * src->buffwidth;
        unsigned char *d = res->ibuff + (size_t)y * res->buffwidth;
        memset(d, 0, res->buffwidth);
        for (x = 0; x < hs->width; x++)
            if (white[s[x]]) d[x >> 3] |= (unsigned char)(0x80 >> (x & 7));
    }
    hdr(res)->pal[0] = 0xFF000000u;
    hdr(res)->pal[1] = 0xFFFFFFFFu;
    refresh(res);
    return 0;
}

/* copies pixel (sx, sy) of src to (dx, dy) of res, both of src's depth, in buffer rows */
static void copypixel(imgdes *src, int sx, int sy, imgdes *res, int dx, int dy)
{
    int bpp = hdr(src)->bpp;
    unsigned char *s = src->ibuff + (size_t)sy * src->buffwidth, *d = res->ibuff + (size_t)dy * res->buffwidth;
    if (bpp == 1) {
        if (s[sx >> 3] & (0x80 >> (sx & 7))) d[dx >> 3] |= (unsigned char)(0x80 >> (dx & 7));
        else d[dx >> 3] &= (unsigned char)~(0x80 >> (dx & 7));
    } else if (bpp == 8)
        d[dx] = s[sx];
    else
        memcpy(d + dx * 3, s + sx * 3, 3);
}

/* makes res a width x height image of src's depth and palette */
static int shape(imgdes *src, imgdes *res, int width, int height)
{
    int rc = 0;
    if (!res->ibuff || hdr(res)->width != width || hdr(res)->height != height || hdr(res)->bpp != hdr(src)->bpp) {
        freeimage(res);
        rc = allocimage(res, width, height, hdr(src)->bpp);
    }
    if (!rc) memcpy(hdr(res)->pal, hdr(src)->pal, sizeof(hdr(src)->pal));
    return rc;
}

/* direction 0 turns the image 90 degrees clockwise, any other counter-clockwise; res is made
   the turned size and must not be src */
int rotate90(int direction, imgdes *src, imgdes *res)
{
    int w, h, x, y, rc;
    if (!src->ibuff || src == res) return BAD_MEM;
    w = hdr(src)->width;
    h = hdr(src)->height;
    if ((rc = shape(src, res, h, w))) return rc;
    for (y = 0; y < h; y++)
        for (x = 0; x < w; x++)
            if (direction == 0) copypixel(src, x, y, res, y, w - 1 - x);
            else copypixel(src, x, y, res, h - 1 - y, x);
    refresh(res);
    return 0;
}

/* each pixel its negative: 1-bit and grey images invert their pixels, a colour palette its
   entries */
int negative(imgdes *src, imgdes *res)
{
    int x, y, rc, i;
    header *hs, *hr;
    if (!src->ibuff) return BAD_MEM;
    if ((rc = shape(src, res, hdr(src)->width, hdr(src)->height))) return rc;
    hs = hdr(src);
    hr = hdr(res);
    if (hs->bpp == 8 && !is_grey(hs)) {
        for (i = 0; i < 256; i++) hr->pal[i] = hs->pal[i] ^ 0xFFFFFFu;
        if (res != src) memcpy(res->ibuff, src->ibuff, (size_t)src->buffwidth * hs->height);
    } else
        for (y = 0; y < hs->height; y++)
            for (x = 0; x < src->buffwidth; x++)
                res->ibuff[(size_t)y * res->buffwidth + x] = (unsigned char)~src->ibuff[(size_t)y * src->buffwidth + x];
    refresh(res);
    return 0;
}

/* scales src to the size res already has, nearest pixel; res must have src's depth */
int resizeex(imgdes *src, imgdes *res, int mode)
{
    int w, h, x, y;
    (void)mode;
    if (!src->ibuff || !res->ibuff || src == res) return BAD_MEM;
    if (hdr(res)->bpp != hdr(src)->bpp) return BAD_BPP;
    w = hdr(res)->width;
    h = hdr(res)->height;
    memcpy(hdr(res)->pal, hdr(src)->pal, sizeof(hdr(src)->pal));
    for (y = 0; y < h; y++)
        for (x = 0; x < w; x++)
            copypixel(src, (int)((long)x * hdr(src)->width / w), (int)((long)y * hdr(src)->height / h), res, x, y);
    refresh(res);
    return 0;
}

/* the pixel value nearest the grey level: a bit for 1-bit, a palette index for 8-bit */
static int nearest(header *h, int level)
{
    int i, best = 0, d, bestd = 1 << 30;
    if (h->bpp == 1) return level >= 128;
    for (i = 0; i < 256; i++) {
        int r = (h->pal[i] >> 16) & 0xFF, g = (h->pal[i] >> 8) & 0xFF, b = h->pal[i] & 0xFF;
        d = (r - level) * (r - level) + (g - level) * (g - level) + (b - level) * (b - level);
        if (d < bestd) bestd = d, best = i;
    }
    return best;
}

static void setpixel(imgdes *im, int x, int y, int value)
{
    unsigned char *d = im->ibuff + (size_t)y * im->buffwidth;
    int bpp = hdr(im)->bpp;
    if (bpp == 1) {
        if (value) d[x >> 3] |= (unsigned char)(0x80 >> (x & 7));
        else d[x >> 3] &= (unsigned char)~(0x80 >> (x & 7));
    } else if (bpp == 8)
        d[x] = (unsigned char)value;
    else
        memset(d + x * 3, value, 3);
}

/* sets the image area stx..endx, sty..endy (rows counted from the top) to the grey level */
int zeroimage(int level, imgdes *image)
{
    int x, y, value;
    header *h;
    if (!image->ibuff) return BAD_MEM;
    h = hdr(image);
    value = h->bpp == 24 ? level : nearest(h, level);
    for (y = image->sty < 0 ? 0 : image->sty; y <= image->endy && y < h->height; y++)
        for (x = image->stx < 0 ? 0 : image->stx; x <= image->endx && x < h->width; x++)
            setpixel(image, x, h->height - 1 - y, value);
    refresh(image);
    return 0;
}

/* turns src by angle degrees about its centre, clockwise for a positive angle, into res of the
   same size, nearest pixel; the corners left uncovered are white */
int rotateex(double angle, imgdes *src, imgdes *res, int mode)
{
    int w, h, x, y, sx, sy, rc, white;
    double a = angle * 3.14159265358979 / 180, c = cos(a), s = sin(a);
    (void)mode;
    if (!src->ibuff || src == res) return BAD_MEM;
    w = hdr(src)->width;
    h = hdr(src)->height;
    if ((rc = shape(src, res, w, h))) return rc;
    white = hdr(src)->bpp == 24 ? 255 : nearest(hdr(src), 255);
    for (y = 0; y < h; y++)
        for (x = 0; x < w; x++) {
            double dx = x - (w - 1) / 2.0, dy = y - (h - 1) / 2.0;   /* y from the top */
            sx = (int)floor(dx * c + dy * s + (w - 1) / 2.0 + 0.5);
            sy = (int)floor(-dx * s + dy * c + (h - 1) / 2.0 + 0.5);
            if (sx < 0 || sy < 0 || sx >= w || sy >= h) setpixel(res, x, h - 1 - y, white);
            else copypixel(src, sx, h - 1 - sy, res, x, h - 1 - y);
        }
    refresh(res);
    return 0;
}
