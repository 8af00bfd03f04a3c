/*
 * STAND-IN: the kernel32 global-memory functions (GlobalLock, GlobalUnlock, GlobalFree) and gdi32's
 * DeleteObject that ImageHandling.BinaryScaler declares, for Linux under Mono; built into the
 * kernel32 stand-in library. A global handle is fixed memory: the malloc'd block itself, as the
 * RsImgLib stand-in hands it out. A HBITMAP is a libgdiplus GpBitmap (what Mono's System.Drawing
 * takes for one), so DeleteObject disposes it through the libgdiplus already loaded.
 */
#include <dlfcn.h>
#include <stdlib.h>

#define EXPORT __attribute__((visibility("default")))

EXPORT void *GlobalLock(void *mem)
{
    return mem;
}

/* Fixed memory keeps no lock count: 0 says the block is unlocked. */
EXPORT int GlobalUnlock(void *mem)
{
    (void)mem;
    return 0;
}

EXPORT void *GlobalFree(void *mem)
{
    free(mem);
    return NULL;
}

EXPORT int DeleteObject(void *object)
{
    void *gdiplus = dlopen("libgdiplus.so.0", RTLD_LAZY | RTLD_NOLOAD);
    int (*dispose)(void *) = gdiplus ? (int (*)(void *))dlsym(gdiplus, "GdipDisposeImage") : NULL;
    int ok = object && dispose && dispose(object) == 0;
    if (gdiplus) dlclose(gdiplus);
    return ok;
}
