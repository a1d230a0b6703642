/* Stand-in for NorvatoClient.dll: the fax TIFF functions (check, error text, merge, fine to normal
 * resolution, overlay, DocumentName/ImageDescription) on libtiff, and rtf2tiffConvert.
 * The RTF renderer is NOT rebuilt: rtf2tiffConvert writes one blank A4 fax page (1728 wide,
 * CCITT G4, fine or normal resolution as asked) in place of the rendered cover page.
 * Written pages are always CCITT G4, white = 0, 204 dpi wide. */
#include <stdlib.h>
#include <string.h>
#include <tiffio.h>
#include "nc.h"

/* error bits of myTiffQuickInfo (-1: cannot be opened or no TIFF); 0x180 are rewritten by the
 * merge and overlay functions, so those callers tolerate them */
static const struct { int bit; const char *text; } errs[] = {
    { 0x01, "not black and white (1 bit per pixel)" }, { 0x02, "page width is not 1728 pixels" },
    { 0x04, "horizontal resolution is not 204 dpi" },
    { 0x08, "vertical resolution is neither 98 (normal) nor 196 (fine) dpi" },
    { 0x80, "not CCITT G3/G4 compressed" }, { 0x100, "inverted colours (black = 0)" } };

typedef struct { unsigned char *b; uint32_t w, h; tmsize_t bpl; float x, y; char *doc, *desc; } page;

static TIFF *topen(const char *f, const char *mode)
{
    char *p = nc_path(f);
    TIFF *t;
    TIFFSetErrorHandler(0);
    TIFFSetWarningHandler(0);
    t = TIFFOpen(p, mode);
    free(p);
    return t;
}

static float res(TIFF *t, uint32_t tag)
{
    float r = 0;
    uint16_t u = RESUNIT_INCH;
    TIFFGetField(t, tag, &r);
    TIFFGetFieldDefaulted(t, TIFFTAG_RESOLUTIONUNIT, &u);
    return u == RESUNIT_CENTIMETER ? r * 2.54f : r;
}

static int check(TIFF *t) /* error bits of the current page */
{
    uint16_t bps = 1, spp = 1, c = 1, pm = PHOTOMETRIC_MINISWHITE;
    uint32_t w = 0;
    float x = res(t, TIFFTAG_XRESOLUTION), y = res(t, TIFFTAG_YRESOLUTION);
    int e = 0;
    TIFFGetFieldDefaulted(t, TIFFTAG_BITSPERSAMPLE, &bps);
    TIFFGetFieldDefaulted(t, TIFFTAG_SAMPLESPERPIXEL, &spp);
    TIFFGetField(t, TIFFTAG_IMAGEWIDTH, &w);
    TIFFGetField(t, TIFFTAG_COMPRESSION, &c);
    TIFFGetField(t, TIFFTAG_PHOTOMETRIC, &pm);
    if (bps != 1 || spp != 1) e |= 1;
    if (w != 1728) e |= 2;
    if (x < 195 || x > 210) e |= 4;
    if ((y < 94 || y > 102) && (y < 190 || y > 204)) e |= 8;
    if (c != COMPRESSION_CCITTFAX3 && c != COMPRESSION_CCITTFAX4) e |= 0x80;
    if (pm != PHOTOMETRIC_MINISWHITE) e |= 0x100;
    return e;
}

static int get_page(TIFF *t, page *p) /* the current page, white = 0 */
{
    uint16_t pm = PHOTOMETRIC_MINISWHITE;
    uint32_t r;
    tmsize_t i;
    memset(p, 0, sizeof *p);
    TIFFGetField(t, TIFFTAG_IMAGEWIDTH, &p->w);
    TIFFGetField(t, TIFFTAG_IMAGELENGTH, &p->h);
    TIFFGetField(t, TIFFTAG_PHOTOMETRIC, &pm);
    TIFFGetField(t, TIFFTAG_DOCUMENTNAME, &p->doc);
    TIFFGetField(t, TIFFTAG_IMAGEDESCRIPTION, &p->desc);
    p->x = res(t, TIFFTAG_XRESOLUTION);
    p->y = res(t, TIFFTAG_YRESOLUTION);
    p->bpl = TIFFScanlineSize(t);
    if (!(p->b = malloc(p->bpl * p->h + 1))) return -1;
    for (r = 0; r < p->h; r++)
        if (TIFFReadScanline(t, p->b + r * p->bpl, r, 0) < 0) return -1;
    if (pm == PHOTOMETRIC_MINISBLACK)
        for (i = 0; i < p->bpl * p->h; i++) p->b[i] ^= 0xFF;
    return 0;
}

static int put_page(TIFF *o, page *p)
{
    uint32_t r;
    TIFFSetField(o, TIFFTAG_SUBFILETYPE, FILETYPE_PAGE);
    TIFFSetField(o, TIFFTAG_IMAGEWIDTH, p->w);
    TIFFSetField(o, TIFFTAG_IMAGELENGTH, p->h);
    TIFFSetField(o, TIFFTAG_BITSPERSAMPLE, 1);
    TIFFSetField(o, TIFFTAG_SAMPLESPERPIXEL, 1);
    TIFFSetField(o, TIFFTAG_COMPRESSION, COMPRESSION_CCITTFAX4);
    TIFFSetField(o, TIFFTAG_PHOTOMETRIC, PHOTOMETRIC_MINISWHITE);
    TIFFSetField(o, TIFFTAG_RESOLUTIONUNIT, RESUNIT_INCH);
    TIFFSetField(o, TIFFTAG_XRESOLUTION, p->x);
    TIFFSetField(o, TIFFTAG_YRESOLUTION, p->y);
    TIFFSetField(o, TIFFTAG_ROWSPERSTRIP, p->h);
    if (p->doc) TIFFSetField(o, TIFFTAG_DOCUMENTNAME, p->doc);
    if (p->desc) TIFFSetField(o, TIFFTAG_IMAGEDESCRIPTION, p->desc);
    for (r = 0; r < p->h; r++)
        if (TIFFWriteScanline(o, p->b + r * p->bpl, r, 0) < 0) return -1;
    return TIFFWriteDirectory(o) ? 0 : -1;
}

/* appends every page of f to o; halve drops every second row of fine pages, ov is ORed into
 * each page; 0 ok, -1 file access, else the error bits of f */
static int append(TIFF *o, const char *f, int halve, page *ov)
{
    TIFF *t = topen(f, "r");
    page p;
    uint32_t r, s;
    tmsize_t i;
    int e;
    if (!t) return -1;
    do {
        if ((e = check(t) & ~0x180)) break;
        if (!(e = get_page(t, &p))) {
            if (halve && p.y > 147) {
                for (r = 0; 2 * r < p.h; r++) memmove(p.b + r * p.bpl, p.b + 2 * r * p.bpl, p.bpl);
                p.h = r;
                p.y /= 2;
            }
            for (r = 0; ov && r < p.h; r++)
                if ((s = (uint32_t)(r * ov->y / p.y)) < ov->h)
                    for (i = 0; i < p.bpl && i < ov->bpl; i++) p.b[r * p.bpl + i] |= ov->b[s * ov->bpl + i];
            e = put_page(o, &p);
        }
        free(p.b);
    } while (!e && TIFFReadDirectory(t));
    TIFFClose(t);
    return e;
}

int myTiffQuickInfo(const char *file, int32_t *pages, int32_t *hi, int32_t *width, int silent)
{
    TIFF *t = topen(file, "r");
    uint32_t w = 0;
    int e = 0, n = 0;
    *pages = *hi = *width = 0;
    if (!t) return -1;
    do {
        e |= check(t);
        if (!n++) {
            *hi = res(t, TIFFTAG_YRESOLUTION) > 147;
            TIFFGetField(t, TIFFTAG_IMAGEWIDTH, &w);
        }
    } while (TIFFReadDirectory(t));
    TIFFClose(t);
    *pages = n;
    *width = (int32_t)w;
    return e;
}

int myTiffFormatError(int code)
{
    char s[512] = "";
    size_t i;
    if (code == -1) return nc_str("the file cannot be opened or is not a TIFF file");
    for (i = 0; i < sizeof errs / sizeof *errs; i++)
        if (code & errs[i].bit) {
            if (*s) strcat(s, ", ");
            strcat(s, errs[i].text);
        }
    return nc_str(s);
}

int myTiffMergeFiles(const char *a, const char *b, const char *out)
{
    TIFF *o = topen(out, "w");
    int e;
    if (!o) return -1;
    if (!(e = append(o, a, 0, 0))) e = append(o, b, 0, 0);
    TIFFClose(o);
    return e;
}

int myTiffConvert2Low(const char *hi, const char *lo)
{
    TIFF *o = topen(lo, "w");
    int e;
    if (!o) return -1;
    e = append(o, hi, 1, 0);
    TIFFClose(o);
    return e;
}

int fax4WinTiffOverlay(const char *orig, const char *overlay, const char *out)
{
    TIFF *t = topen(overlay, "r"), *o;
    page ov = { 0 };
    int e;
    if (t && ((check(t) & ~0x180) || get_page(t, &ov))) {
        free(ov.b);
        ov.b = 0;
    }
    if (t) TIFFClose(t);
    if (!(o = topen(out, "w"))) e = -1;
    else {
        e = append(o, orig, 0, ov.b ? &ov : 0);
        TIFFClose(o);
    }
    free(ov.b);
    return e;
}

static int tag(const char *file, uint32_t tg)
{
    TIFF *t = topen(file, "r");
    char *s = 0;
    int h;
    if (!t) return 0;
    TIFFGetField(t, tg, &s);
    h = nc_str(s);
    TIFFClose(t);
    return h;
}

int myTiffGetDocumentName(const char *file) { return tag(file, TIFFTAG_DOCUMENTNAME); }

int myTiffGetImageDescription(const char *file) { return tag(file, TIFFTAG_IMAGEDESCRIPTION); }

int rtf2tiffConvert(const char *rtf, const char *tif, int left, int top, int right, int bottom,
                    int hiRes, const char *printer)
{
    page p = { 0, 1728, hiRes ? 2292 : 1146, 216, 204, hiRes ? 196 : 98, 0, 0 };
    TIFF *o = topen(tif, "w");
    int e = -1;
    if (!o) return -1;
    if ((p.b = calloc(p.h, p.bpl))) e = put_page(o, &p);
    free(p.b);
    TIFFClose(o);
    return e;
}
