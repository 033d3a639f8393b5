/* Stand-in for shell32.dll's recycle bin calls. The recycle bin is this machine's freedesktop
   Trash, $XDG_DATA_HOME/Trash or else $HOME/.local/share/Trash: emptying it removes everything
   under its files/ and info/ folders. */
#define _XOPEN_SOURCE 500
#include <ftw.h>
#include <stdio.h>
#include <stdlib.h>

static int remove_entry(const char *path, const struct stat *sb, int type, struct FTW *ftw)
{
    return ftw->level > 0 ? remove(path) : 0;
}

int SHEmptyRecycleBinA(int hwnd, const char *root_path, int flags)
{
    const char *data = getenv("XDG_DATA_HOME");
    const char *parts[] = { "files", "info" };
    char dir[4096];
    for (int i = 0; i < 2; i++) {
        if (data && *data)
            snprintf(dir, sizeof dir, "%s/Trash/%s", data, parts[i]);
        else
            snprintf(dir, sizeof dir, "%s/.local/share/Trash/%s", getenv("HOME"), parts[i]);
        nftw(dir, remove_entry, 16, FTW_DEPTH | FTW_PHYS);
    }
    return 0;
}

int SHUpdateRecycleBinIcon(void)
{
    return 0;
}
