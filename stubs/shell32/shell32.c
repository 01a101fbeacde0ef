/* Stand-in for shell32.dll's SHGetFileInfo, the one call Form2 makes: fills the SHFILEINFO's
 * hIcon with a blank 16x16 icon. Under libgdiplus an HICON is a GpBitmap, so the icon is a
 * bitmap made by GdipCreateBitmapFromScan0. Built as libshell32.so, where Mono finds shell32.dll. */
#include <dlfcn.h>
#include <stddef.h>

#define PIXEL_FORMAT_32BPP_ARGB 0x26200A

typedef int (*create_bitmap_fn)(int width, int height, int stride, int format,
                                unsigned char *scan0, void **bitmap);

typedef struct {
    void *hIcon;
} SHFILEINFO_HEAD;

void *SHGetFileInfo(void *path, int attributes, SHFILEINFO_HEAD *info, int size, int flags)
{
    void *gdiplus = dlopen("libgdiplus.so.0", RTLD_LAZY);
    create_bitmap_fn create_bitmap;
    void *bitmap = NULL;

    if (gdiplus == NULL)
        return NULL;
    create_bitmap = (create_bitmap_fn)dlsym(gdiplus, "GdipCreateBitmapFromScan0");
    if (create_bitmap == NULL || create_bitmap(16, 16, 0, PIXEL_FORMAT_32BPP_ARGB, NULL, &bitmap) != 0)
        return NULL;
    info->hIcon = bitmap;
    return (void *)1;
}
