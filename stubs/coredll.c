/* Stand-in for Windows CE's coredll.dll: the two calls Module1 makes. PlaySound plays nothing and
   CreateProcess starts no browser; each reports on standard error what it was asked to do. */
#include <stdio.h>

int PlaySound(const char *sound, void *module, int flags)
{
    FILE *f = fopen(sound, "rb");
    fprintf(stderr, "PlaySound %s\n", sound);
    if (f == NULL)
        return 0;
    fclose(f);
    return 1;
}

int CreateProcess(const char *image, const char *cmdline, void *pattr, void *tattr, int inherit,
                  int flags, void *env, void *dir, void *startup, void *procinfo)
{
    fprintf(stderr, "CreateProcess %s %s\n", image, cmdline);
    return 1;
}
