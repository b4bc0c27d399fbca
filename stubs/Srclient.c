/* Stand-in for Windows' Srclient.dll, built off Windows only into libSrclient.so beside QRMManager.exe.
   SRRemoveRestorePoint removes a point from the System Restore stand-in's store: the folder named by
   SYSTEMRESTORE_DIR (else ~/.systemrestore), one file a point, named by its sequence number. */
#include <stdio.h>
#include <stdlib.h>

#define ERROR_FILE_NOT_FOUND 2

int SRRemoveRestorePoint(int index)
{
    char path[4096];
    const char *dir = getenv("SYSTEMRESTORE_DIR");

    if (dir != NULL && *dir != '\0')
        snprintf(path, sizeof path, "%s/%d", dir, index);
    else
        snprintf(path, sizeof path, "%s/.systemrestore/%d", getenv("HOME"), index);
    return remove(path) == 0 ? 0 : ERROR_FILE_NOT_FOUND;
}
