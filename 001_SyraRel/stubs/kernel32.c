/* Stand-in for the system library kernel32, which can't run here. It gives the four calls
   SyraRelEngine imports (LoadLibraryW, GetProcAddress, FreeLibrary, GetLastError) over
   dlopen/dlsym/dlclose; the runtime finds it as libkernel32.so beside the assembly. */
#include <dlfcn.h>
#include <stdint.h>
#include <stdlib.h>

static uint32_t last_error;

void *LoadLibraryW(const uint16_t *name)
{
    char path[4096];
    size_t n = 0;
    /* UTF-16 to UTF-8. Under MONO_IOMAP the managed file calls turned backslashes into
       folders, so the path handed here must follow them. */
    for (; *name && n + 4 < sizeof path; name++) {
        uint32_t c = *name;
        if (c >= 0xD800 && c < 0xDC00 && name[1] >= 0xDC00 && name[1] < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (*++name - 0xDC00);
        if (c == '\\' && getenv("MONO_IOMAP"))
            c = '/';
        if (c < 0x80) path[n++] = c;
        else if (c < 0x800) { path[n++] = 0xC0 | c >> 6; path[n++] = 0x80 | (c & 0x3F); }
        else if (c < 0x10000) { path[n++] = 0xE0 | c >> 12; path[n++] = 0x80 | (c >> 6 & 0x3F); path[n++] = 0x80 | (c & 0x3F); }
        else { path[n++] = 0xF0 | c >> 18; path[n++] = 0x80 | (c >> 12 & 0x3F); path[n++] = 0x80 | (c >> 6 & 0x3F); path[n++] = 0x80 | (c & 0x3F); }
    }
    path[n] = 0;
    void *module = dlopen(path, RTLD_NOW | RTLD_LOCAL);
    if (!module)
        last_error = 126; /* ERROR_MOD_NOT_FOUND */
    return module;
}

void *GetProcAddress(void *module, const char *name)
{
    void *proc = module ? dlsym(module, name) : NULL;
    if (!proc)
        last_error = 127; /* ERROR_PROC_NOT_FOUND */
    return proc;
}

int FreeLibrary(void *module)
{
    return module && dlclose(module) == 0;
}

uint32_t GetLastError(void)
{
    return last_error;
}
