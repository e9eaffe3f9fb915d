/* Stand-in for kernel32.dll's GetDiskFreeSpaceExA (Windows API), for Mono on Linux: the free and total bytes of
   the file system holding the given directory, read with statvfs. A drive letter ("C:") names no disk here and is
   dropped, so "C:\" asks for the root file system; NULL asks for the current directory's. Built as libkernel32.so. */
#include <errno.h>
#include <stdint.h>
#include <string.h>
#include <sys/statvfs.h>

#define ERROR_PATH_NOT_FOUND 3

int GetDiskFreeSpaceExA(const char *lpDirectoryName, uint64_t *lpFreeBytesAvailableToCaller,
                        uint64_t *lpTotalNumberOfBytes, uint64_t *lpTotalNumberOfFreeBytes)
{
    char path[4096];
    struct statvfs st;
    size_t i;
    const char *p = lpDirectoryName ? lpDirectoryName : ".";
    if (strlen(p) >= 2 && p[1] == ':') p += 2;
    strncpy(path, *p ? p : "/", sizeof path - 1);
    path[sizeof path - 1] = 0;
    for (i = 0; path[i]; i++) if (path[i] == '\\') path[i] = '/';
    if (statvfs(path, &st) != 0) { errno = ERROR_PATH_NOT_FOUND; return 0; }
    if (lpFreeBytesAvailableToCaller) *lpFreeBytesAvailableToCaller = (uint64_t)st.f_bavail * st.f_frsize;
    if (lpTotalNumberOfBytes) *lpTotalNumberOfBytes = (uint64_t)st.f_blocks * st.f_frsize;
    if (lpTotalNumberOfFreeBytes) *lpTotalNumberOfFreeBytes = (uint64_t)st.f_bfree * st.f_frsize;
    return 1;
}
