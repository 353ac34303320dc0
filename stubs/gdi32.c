/* Stand-in for SetDIBitsToDevice of Windows' gdi32.dll, the one call FreeImage.vb makes there, for
 * machines that aren't Windows. Under Mono the device context that Graphics.GetHdc hands out is
 * libgdiplus' own graphics object, so the DIB is drawn on it through libgdiplus: its rows (8-bit
 * with a palette, 24-bit or 32-bit, bottom-up when biHeight is positive) become a 32-bit ARGB
 * bitmap that is drawn at (x, y, dx, dy). */
#include <stdint.h>
#include <stdlib.h>

typedef struct {
    uint32_t biSize; int32_t biWidth; int32_t biHeight; uint16_t biPlanes; uint16_t biBitCount;
    uint32_t biCompression; uint32_t biSizeImage; int32_t biXPelsPerMeter; int32_t biYPelsPerMeter;
    uint32_t biClrUsed; uint32_t biClrImportant;
} BITMAPINFOHEADER;

int GdipReleaseDC(void *graphics, void *hdc);
int GdipGetDC(void *graphics, void **hdc);
int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, uint8_t *scan0, void **bitmap);
int GdipDrawImageRectI(void *graphics, void *image, int x, int y, int width, int height);
int GdipDisposeImage(void *image);

#define PixelFormat32bppARGB 0x26200A

int SetDIBitsToDevice(void *hdc, int x, int y, int dx, int dy, int SrcX, int SrcY, int Scan,
                      int NumScans, const uint8_t *Bits, const BITMAPINFOHEADER *BitsInfo, int wUsage)
{
    int width = BitsInfo->biWidth, height = abs(BitsInfo->biHeight), depth = BitsInfo->biBitCount;
    int stride = ((width * depth + 31) / 32) * 4, row, col;
    const uint8_t *palette = (const uint8_t *)BitsInfo + BitsInfo->biSize;
    uint8_t *argb;
    void *bitmap;
    if (dx <= 0 || dy <= 0 || (depth != 8 && depth != 24 && depth != 32))
        return 0;
    argb = calloc((size_t)dx * dy, 4);
    for (row = 0; row < dy && SrcY + row < height; row++) {
        int line = BitsInfo->biHeight > 0 ? height - 1 - (SrcY + row) : SrcY + row;
        const uint8_t *source = Bits + (size_t)line * stride;
        for (col = 0; col < dx && SrcX + col < width; col++) {
            const uint8_t *bgr = depth == 8 ? palette + 4 * source[SrcX + col] : source + (SrcX + col) * (depth / 8);
            uint8_t *pixel = argb + ((size_t)row * dx + col) * 4;
            pixel[0] = bgr[0];
            pixel[1] = bgr[1];
            pixel[2] = bgr[2];
            pixel[3] = 255;
        }
    }
    /* GetHdc left the graphics busy: free it to draw, then make it busy again for ReleaseHdc. */
    GdipReleaseDC(hdc, hdc);
    if (GdipCreateBitmapFromScan0(dx, dy, dx * 4, PixelFormat32bppARGB, argb, &bitmap) == 0) {
        GdipDrawImageRectI(hdc, bitmap, x, y, dx, dy);
        GdipDisposeImage(bitmap);
    } else
        row = 0;
    GdipGetDC(hdc, &hdc);
    free(argb);
    return row;
}
