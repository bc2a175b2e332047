// Stand-in for the native barcode/QR/PDF engine (SyraRel.dll), which can't run here. It exports
// the GARRALIA* functions SyraRelEngine calls, with its delegates' signatures, and hands the work
// to Debian's libraries: zxing-cpp reads barcodes, libqrencode makes QR codes, poppler-cpp renders
// PDF pages and gives their text, and bitmaps are libgdiplus GpBitmap handles (what an HBITMAP is
// on this runtime). It refuses every licence key and upgrade key, so no reader, generator or PDF
// reader is created; only StandInAcceptKeyForTest, called by a test itself, makes it accept a key.
// Page numbers count from 0.
#define ZX_USE_UTF8
#include <ZXing/ReadBarcode.h>
#include <qrencode.h>
#include <poppler/cpp/poppler-document.h>
#include <poppler/cpp/poppler-page.h>
#include <poppler/cpp/poppler-page-renderer.h>
#include <algorithm>
#include <codecvt>
#include <cstdio>
#include <cstring>
#include <locale>
#include <memory>
#include <string>
#include <vector>

#define EXPORT extern "C" __attribute__((visibility("default")))

// The libgdiplus calls used; BitmapData there is 88 bytes, not 32 (hence the padding).
extern "C" {
struct GpBitmapData { unsigned Width, Height; int Stride, PixelFormat; void *Scan0; void *Reserved; char pad[96]; };
struct GpRect { int X, Y, Width, Height; };
struct GpStartupInput { unsigned Version; void *Callback; int NoThread, NoCodecs; };
int GdiplusStartup(unsigned long *token, const GpStartupInput *input, void *output);
int GdipCreateBitmapFromScan0(int w, int h, int stride, int format, void *scan0, void **bitmap);
int GdipCreateBitmapFromFile(const char16_t *file, void **bitmap);
int GdipGetImageWidth(void *image, unsigned *w);
int GdipGetImageHeight(void *image, unsigned *h);
int GdipBitmapLockBits(void *bitmap, const GpRect *rect, unsigned flags, int format, GpBitmapData *data);
int GdipBitmapUnlockBits(void *bitmap, GpBitmapData *data);
int GdipDisposeImage(void *image);
}
static const int Format24bppRGB = 0x00021808, LockRead = 1, LockWrite = 2;

enum Kind { READER = 0x5245, GENERATOR = 0x4745, PDFREADER = 0x5044 };
struct Object { int kind; void *bitmap = nullptr; };
struct Found { std::u16string value, typeName; int type, left, top, right, bottom, direction; std::vector<unsigned char> bytes; };
struct Reader : Object { int types = 0x0080FFFF | 0x000F0000, directions = 0x0F, rect[4] = {}; std::vector<Found> results; };
struct PdfReader : Object { poppler::ustring text; };

static std::u16string acceptedKey;  // empty: every key is refused
static std::wstring_convert<std::codecvt_utf8_utf16<char16_t>, char16_t> utf;

template <class T> static T *As(void *handle, Kind kind)
{
    return handle && static_cast<Object *>(handle)->kind == kind ? static_cast<T *>(handle) : nullptr;
}

static void *Create(Object *object, const char16_t *key)
{
    if (!key || acceptedKey.empty() || acceptedKey != key) {
        delete object;
        return nullptr;
    }
    GpStartupInput input = {1, nullptr, 0, 0};
    unsigned long token;
    GdiplusStartup(&token, &input, nullptr);
    return object;
}

static int Destroy(Object *object)
{
    if (!object)
        return -1;
    if (object->bitmap)
        GdipDisposeImage(object->bitmap);
    delete object;
    return 0;
}

// Keeps the handed-out bitmap until the next one or until Destroy, so the caller need not free it.
static void *Hand(Object *object, void *bitmap)
{
    if (object->bitmap)
        GdipDisposeImage(object->bitmap);
    return object->bitmap = bitmap;
}

// A 24-bit GpBitmap filled row by row from BGR rows.
static void *NewBitmap(int width, int height, const unsigned char *bgr, int stride)
{
    void *bitmap = nullptr;
    if (GdipCreateBitmapFromScan0(width, height, 0, Format24bppRGB, nullptr, &bitmap) != 0)
        return nullptr;
    GpRect rect = {0, 0, width, height};
    GpBitmapData data;
    GdipBitmapLockBits(bitmap, &rect, LockWrite, Format24bppRGB, &data);
    for (int y = 0; y < height; y++)
        memcpy(static_cast<char *>(data.Scan0) + y * data.Stride, bgr + y * stride, width * 3);
    GdipBitmapUnlockBits(bitmap, &data);
    return bitmap;
}

static const struct { ZXing::BarcodeFormat format; int type; const char16_t *name; } Types[] = {
    {ZXing::BarcodeFormat::Codabar, 0x00000001, u"CODABAR"},
    {ZXing::BarcodeFormat::Code128, 0x00000002, u"CODE128"},
    {ZXing::BarcodeFormat::Code39, 0x00000008, u"CODE39"},
    {ZXing::BarcodeFormat::Code93, 0x00000010, u"CODE93"},
    {ZXing::BarcodeFormat::EAN13, 0x00000040, u"EAN13"},
    {ZXing::BarcodeFormat::EAN8, 0x00000080, u"EAN8"},
    {ZXing::BarcodeFormat::ITF, 0x00000200, u"I2OF5"},
    {ZXing::BarcodeFormat::UPCA, 0x00004000, u"UPCA"},
    {ZXing::BarcodeFormat::UPCE, 0x00200000, u"UPCE"},
    {ZXing::BarcodeFormat::DataBar, 0x00800000, u"GS1DATABAR"},
    {ZXing::BarcodeFormat::DataBarExpanded, 0x00800000, u"GS1DATABAR"},
    {ZXing::BarcodeFormat::DataMatrix, 0x00020000, u"DATAMATRIX"},
    {ZXing::BarcodeFormat::PDF417, 0x00040000, u"PDF417"},
    {ZXing::BarcodeFormat::QRCode, 0x00080000, u"QRCODE"},
};

// Reads BGR (bpp 24), BGRX (32) or grey (8) pixels within the active scan rectangle; gives the count.
static int Read(Reader *reader, const unsigned char *pixels, int width, int height, int bpp, int stride)
{
    reader->results.clear();
    ZXing::ImageFormat format = bpp == 24 ? ZXing::ImageFormat::BGR : bpp == 32 ? ZXing::ImageFormat::BGRX
                              : bpp == 8 ? ZXing::ImageFormat::Lum : ZXing::ImageFormat::None;
    if (!pixels || width <= 0 || height <= 0 || format == ZXing::ImageFormat::None)
        return -1;
    int *r = reader->rect, x0 = 0, y0 = 0, x1 = width, y1 = height;
    if (r[0] || r[1] || r[2] || r[3]) {
        x0 = std::max(r[0], 0), y0 = std::max(r[1], 0), x1 = std::min(r[2], width), y1 = std::min(r[3], height);
        if (x1 <= x0 || y1 <= y0)
            return 0;
    }
    ZXing::BarcodeFormats formats;
    for (auto &t : Types)
        if (reader->types & t.type)
            formats |= t.format;
    if (formats.empty())
        return 0;
    ZXing::DecodeHints hints;
    hints.setFormats(formats).setTryHarder(true).setTryRotate(true);
    ZXing::ImageView view(pixels + y0 * stride + x0 * bpp / 8, x1 - x0, y1 - y0, format, stride);
    for (auto &result : ZXing::ReadBarcodes(view, hints)) {
        // The reading direction is the symbol's orientation rounded to a quarter turn.
        static const int directions[] = {1, 4, 2, 8};  // 0: left-to-right, 90: top-to-bottom, ...
        int direction = directions[((result.orientation() + 405) % 360) / 90];
        if (!(reader->directions & direction))
            continue;
        Found found{};
        for (auto &t : Types)
            if (t.format == result.format())
                found.type = t.type, found.typeName = t.name;
        found.value = utf.from_bytes(result.text());
        found.bytes.assign(result.bytes().begin(), result.bytes().end());
        found.direction = direction;
        found.left = found.top = 1 << 30;
        found.right = found.bottom = -1;
        for (auto &p : result.position()) {
            found.left = std::min(found.left, x0 + p.x), found.right = std::max(found.right, x0 + p.x);
            found.top = std::min(found.top, y0 + p.y), found.bottom = std::max(found.bottom, y0 + p.y);
        }
        reader->results.push_back(found);
    }
    return reader->results.size();
}

static int ReadBitmap(Reader *reader, void *bitmap)
{
    unsigned width = 0, height = 0;
    GdipGetImageWidth(bitmap, &width);
    GdipGetImageHeight(bitmap, &height);
    GpRect rect = {0, 0, (int)width, (int)height};
    GpBitmapData data;
    if (!width || GdipBitmapLockBits(bitmap, &rect, LockRead, Format24bppRGB, &data) != 0)
        return -2;
    int count = Read(reader, static_cast<unsigned char *>(data.Scan0), width, height, 24, data.Stride);
    GdipBitmapUnlockBits(bitmap, &data);
    return count;
}

static poppler::page *OpenPage(const char16_t *file, int page, std::unique_ptr<poppler::document> &document)
{
    try {
        document.reset(poppler::document::load_from_file(utf.to_bytes(file)));
    } catch (...) {
        return nullptr;
    }
    return document && page >= 0 && page < document->pages() ? document->create_page(page) : nullptr;
}

static void *PageBitmap(const char16_t *file, int page, int dpi)
{
    std::unique_ptr<poppler::document> document;
    std::unique_ptr<poppler::page> p(OpenPage(file, page, document));
    if (!p || dpi <= 0)
        return nullptr;
    poppler::page_renderer renderer;
    renderer.set_image_format(poppler::image::format_bgr24);
    poppler::image image = renderer.render_page(p.get(), dpi, dpi);
    if (!image.is_valid())
        return nullptr;
    return NewBitmap(image.width(), image.height(), reinterpret_cast<const unsigned char *>(image.const_data()),
                     image.bytes_per_row());
}

static Found *Result(void *handle, int i)
{
    Reader *reader = As<Reader>(handle, READER);
    return reader && i >= 0 && i < (int)reader->results.size() ? &reader->results[i] : nullptr;
}

// Test hook, not part of the engine: makes Create* accept this one key. Only tests call it.
EXPORT void StandInAcceptKeyForTest(const char16_t *key) { acceptedKey = key ? key : u""; }

EXPORT void *GARRALIACreateBarcodeReaderW(const char16_t *key) { return Create(new Reader{{READER}}, key); }
EXPORT void *GARRALIACreateQrCodeGeneratorW(const char16_t *key) { return Create(new Object{GENERATOR}, key); }
EXPORT void *GARRALIACreatePdfFileReaderW(const char16_t *key) { return Create(new PdfReader{{PDFREADER}}, key); }
EXPORT int GARRALIADestroyBarcodeReader(void *h) { return Destroy(As<Reader>(h, READER)); }
EXPORT int GARRALIADestroyQrCodeGenerator(void *h) { return Destroy(As<Object>(h, GENERATOR)); }
EXPORT int GARRALIADestroyPdfFileReader(void *h) { return Destroy(As<PdfReader>(h, PDFREADER)); }

// The stand-in has no licence levels to upgrade to: every upgrade key is refused.
EXPORT void GARRALIASetLicenseUpgradeKeyW(void *, const char16_t *) {}

EXPORT int GARRALIASetActiveScanRect(void *h, int left, int top, int right, int bottom)
{
    Reader *reader = As<Reader>(h, READER);
    if (!reader)
        return -1;
    int rect[4] = {left, top, right, bottom};
    memcpy(reader->rect, rect, sizeof rect);
    return 0;
}

EXPORT int GARRALIASetReadInputTypes(void *h, int flags)
{
    Reader *reader = As<Reader>(h, READER);
    return reader ? (reader->types = flags, 0) : -1;
}

EXPORT int GARRALIASetReadInputDirections(void *h, int flags)
{
    Reader *reader = As<Reader>(h, READER);
    return reader ? (reader->directions = flags, 0) : -1;
}

// An image file, or page `page` of a PDF file rendered at 200 dpi. -1: no reader, -2: unreadable file.
EXPORT int GARRALIAReadImageFileW(void *h, const char16_t *path, int page)
{
    Reader *reader = As<Reader>(h, READER);
    if (!reader || !path)
        return -1;
    reader->results.clear();
    char head[5] = {};
    FILE *file = nullptr;
    try {
        file = fopen(utf.to_bytes(path).c_str(), "rb");
    } catch (...) {
    }
    if (!file)
        return -2;
    fread(head, 1, 4, file);
    fclose(file);
    void *bitmap = nullptr;
    if (strcmp(head, "%PDF") == 0)
        bitmap = PageBitmap(path, page, 200);
    else
        GdipCreateBitmapFromFile(path, &bitmap);
    if (!bitmap)
        return -2;
    int count = ReadBitmap(reader, bitmap);
    GdipDisposeImage(bitmap);
    return count;
}

EXPORT int GARRALIAReadBitmapHandle(void *h, void *bitmap)
{
    Reader *reader = As<Reader>(h, READER);
    return reader && bitmap ? ReadBitmap(reader, bitmap) : -1;
}

EXPORT int GARRALIAReadRGBImageBufferWithStride(void *h, const unsigned char *buffer, int width, int height, int bpp, int stride)
{
    Reader *reader = As<Reader>(h, READER);
    return reader ? Read(reader, buffer, width, height, bpp, stride) : -1;
}

EXPORT int GARRALIAReadRGBImageBuffer(void *h, const unsigned char *buffer, int width, int height, int bpp)
{
    return GARRALIAReadRGBImageBufferWithStride(h, buffer, width, height, bpp, width * bpp / 8);
}

EXPORT int GARRALIAGetResultsCount(void *h)
{
    Reader *reader = As<Reader>(h, READER);
    return reader ? reader->results.size() : 0;
}

EXPORT const char16_t *GARRALIAGetResultValueW(void *h, int i) { Found *f = Result(h, i); return f ? f->value.c_str() : nullptr; }
EXPORT const char16_t *GARRALIAGetResultTypeNameW(void *h, int i) { Found *f = Result(h, i); return f ? f->typeName.c_str() : nullptr; }
EXPORT int GARRALIAGetResultType(void *h, int i) { Found *f = Result(h, i); return f ? f->type : 0; }
EXPORT int GARRALIAGetResultReadDirection(void *h, int i) { Found *f = Result(h, i); return f ? f->direction : 0; }
EXPORT int GARRALIAGetResultPositionLeft(void *h, int i) { Found *f = Result(h, i); return f ? f->left : 0; }
EXPORT int GARRALIAGetResultPositionTop(void *h, int i) { Found *f = Result(h, i); return f ? f->top : 0; }
EXPORT int GARRALIAGetResultPositionRight(void *h, int i) { Found *f = Result(h, i); return f ? f->right : 0; }
EXPORT int GARRALIAGetResultPositionBottom(void *h, int i) { Found *f = Result(h, i); return f ? f->bottom : 0; }
EXPORT const unsigned char *GARRALIAGetResultValueAsBinaryBuffer(void *h, int i) { Found *f = Result(h, i); return f ? f->bytes.data() : nullptr; }
EXPORT int GARRALIAGetResultValueAsBinaryBufferSize(void *h, int i) { Found *f = Result(h, i); return f ? f->bytes.size() : 0; }

// level 0-3 is L, M, Q, H; version 1-40 is the smallest symbol to use (0: any); each module is
// singleModuleSize pixels, with a 4-module quiet zone.
EXPORT void *GARRALIAQrCodeGeneratorEncodeStringExW(void *h, const char16_t *value, int level, int version, int singleModuleSize)
{
    Object *generator = As<Object>(h, GENERATOR);
    if (!generator || !value || level < 0 || level > 3 || version < 0 || version > 40 || singleModuleSize < 1)
        return nullptr;
    QRcode *qr;
    try {
        qr = QRcode_encodeString8bit(utf.to_bytes(value).c_str(), version, (QRecLevel)level);
    } catch (...) {
        return nullptr;
    }
    if (!qr)
        return nullptr;
    int size = (qr->width + 8) * singleModuleSize, stride = size * 3;
    std::vector<unsigned char> bgr(stride * size, 255);
    for (int y = 0; y < size; y++)
        for (int x = 0; x < size; x++) {
            int mx = x / singleModuleSize - 4, my = y / singleModuleSize - 4;
            if (mx >= 0 && my >= 0 && mx < qr->width && my < qr->width && (qr->data[my * qr->width + mx] & 1))
                memset(&bgr[y * stride + x * 3], 0, 3);
        }
    QRcode_free(qr);
    return Hand(generator, NewBitmap(size, size, bgr.data(), stride));
}

EXPORT void *GARRALIAQrCodeGeneratorEncodeStringW(void *h, const char16_t *value, int level, int singleModuleSize)
{
    return GARRALIAQrCodeGeneratorEncodeStringExW(h, value, level, 0, singleModuleSize);
}

EXPORT void *GARRALIAPdfGetFilePageImageW(void *h, const char16_t *file, int page, int dpi)
{
    PdfReader *reader = As<PdfReader>(h, PDFREADER);
    return reader && file ? Hand(reader, PageBitmap(file, page, dpi)) : nullptr;
}

EXPORT const unsigned short *GARRALIAPdfGetFilePageTextW(void *h, const char16_t *file, int page)
{
    PdfReader *reader = As<PdfReader>(h, PDFREADER);
    std::unique_ptr<poppler::document> document;
    std::unique_ptr<poppler::page> p(reader && file ? OpenPage(file, page, document) : nullptr);
    if (!p)
        return nullptr;
    reader->text = p->text();
    return reader->text.c_str();
}
