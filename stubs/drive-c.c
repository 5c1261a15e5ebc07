/* Stand-in for drive C of the Windows machine that ZenvaVex expects, preloaded (LD_PRELOAD) by
 * stubs/env.sh. Mono's FileInfo asks stat and lstat for a path such as "C:\\note.txt" literally,
 * MONO_IOMAP not applied. These wrappers turn the backslashes of a path holding "C:\" into
 * slashes, so that it reaches the folder for drive C through the work folder's link "C:".
 * Every other path is passed on unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <limits.h>
#include <string.h>
#include <sys/stat.h>

static const char *drive_c_path(const char *path, char *buf)
{
    if (path == NULL || strstr(path, "C:\\") == NULL || strlen(path) >= PATH_MAX)
        return path;
    strcpy(buf, path);
    for (char *p = buf; *p; p++)
        if (*p == '\\')
            *p = '/';
    return buf;
}

int stat(const char *path, struct stat *st)
{
    static int (*real_stat)(const char *, struct stat *);
    char buf[PATH_MAX];
    if (real_stat == NULL)
        real_stat = dlsym(RTLD_NEXT, "stat");
    return real_stat(drive_c_path(path, buf), st);
}

int lstat(const char *path, struct stat *st)
{
    static int (*real_lstat)(const char *, struct stat *);
    char buf[PATH_MAX];
    if (real_lstat == NULL)
        real_lstat = dlsym(RTLD_NEXT, "lstat");
    return real_lstat(drive_c_path(path, buf), st);
}
