/* Stand-in for the Windows rule that '\' separates folders, in native code. MONO_IOMAP=all maps
 * backslashes only in Mono's own file access, while libgdiplus (Image.FromFile, New Bitmap(file))
 * opens files with fopen. Preloaded into mono (LD_PRELOAD), this fopen retries a path that does
 * not open and holds '\' with every '\' turned into '/'. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

FILE *fopen(const char *path, const char *mode)
{
    static FILE *(*real_fopen)(const char *, const char *);
    if (!real_fopen)
        real_fopen = (FILE *(*)(const char *, const char *))dlsym(RTLD_NEXT, "fopen");
    FILE *f = real_fopen(path, mode);
    if (f || !path || !strchr(path, '\\'))
        return f;
    char *p = strdup(path);
    if (!p)
        return NULL;
    for (char *c = p; *c; c++)
        if (*c == '\\')
            *c = '/';
    f = real_fopen(p, mode);
    free(p);
    return f;
}
