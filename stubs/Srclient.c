/* Stand-in for Srclient.dll's SRRemoveRestorePoint. The restore points are the files of
   $HOME/.winhost/SystemRestore/, each named by its sequence number. */
#include <stdio.h>
#include <stdlib.h>
#include <unistd.h>

#define ERROR_INVALID_DATA 13

int SRRemoveRestorePoint(int index)
{
    char path[4096];
    snprintf(path, sizeof path, "%s/.winhost/SystemRestore/%d", getenv("HOME"), index);
    return unlink(path) == 0 ? 0 : ERROR_INVALID_DATA;
}
