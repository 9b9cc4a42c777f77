/* Stand-in for kernel32's GetShortPathNameA, a Windows DLL that Mono on Linux can't load, so that
   BNSFTUTIL.GetDOSPath runs there. Linux has no 8.3 names: the short path of an existing path is
   the path itself. Built as libkernel32.so beside Update.exe; not built on Windows. */
#include <string.h>
#include <sys/stat.h>

unsigned int GetShortPathNameA(const char *lpszLongPath, char *lpszShortPath, unsigned int cchBuffer)
{
    struct stat info;
    size_t length = strlen(lpszLongPath);

    if (stat(lpszLongPath, &info) != 0)
        return 0;
    if (length + 1 > cchBuffer)
        return (unsigned int)(length + 1);
    memcpy(lpszShortPath, lpszLongPath, length + 1);
    return (unsigned int)length;
}
