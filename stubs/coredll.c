/* Stand-in for the device's coredll.dll: only SHGetFileInfo and DestroyIcon, as WMmemo's Open
 * and Save dialogs call them. Built as libcoredll.so, where Mono finds "coredll.dll".
 * Mono hands SHFILEINFO's strings over as UTF-8 (CharSet.Auto on Linux) and the path with the
 * device's backslashes. An icon is a blank libgdiplus bitmap, which Icon.FromHandle takes. */
#include <string.h>
#include <sys/stat.h>

#define SHGFI_ICON 0x100
#define SHGFI_TYPENAME 0x400

typedef struct {
    void *hIcon;
    int iIcon;
    int dwAttributes;
    char szDisplayName[260];
    char szTypeName[80];
} SHFILEINFO;

int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, void *scan0, void **bitmap);
int GdipCreateHICONFromBitmap(void *bitmap, void **hicon);
int GdipDisposeImage(void *image);

void *SHGetFileInfo(const char *pszPath, int dwFileAttributes, SHFILEINFO *psfi, int cbFileInfo, int uFlags)
{
    char path[4096];
    struct stat st;
    size_t i;

    strncpy(path, pszPath, sizeof(path) - 1);
    path[sizeof(path) - 1] = 0;
    for (i = 0; path[i]; i++)
        if (path[i] == '\\')
            path[i] = '/';
    if (stat(path, &st) != 0)
        return 0;
    if (uFlags & SHGFI_TYPENAME)
        strcpy(psfi->szTypeName, S_ISDIR(st.st_mode) ? "フォルダ" : "種類不明");
    if (uFlags & SHGFI_ICON) {
        void *bitmap = 0;
        psfi->hIcon = 0;
        if (GdipCreateBitmapFromScan0(16, 16, 0, 0x26200A /* 32bpp ARGB */, 0, &bitmap) == 0) {
            GdipCreateHICONFromBitmap(bitmap, &psfi->hIcon);
            GdipDisposeImage(bitmap);
        }
    }
    return (void *)1;
}

int DestroyIcon(void *hIcon)
{
    return hIcon != 0 && GdipDisposeImage(hIcon) == 0;
}
