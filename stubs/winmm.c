/* A plain stand-in for winmm.dll's PlaySoundA, for a machine with no sound device. Mono looks
   the program's Lib "winmm.dll" up as libwinmm.so. It opens the file it is given, says on
   standard error which file it would play with which flags, and returns 1, or 0 when the file
   cannot be opened. */
#include <stdio.h>

int PlaySoundA(const char *pszSound, void *hmod, int fdwSound)
{
    FILE *file = fopen(pszSound, "rb");
    if (file == NULL) {
        fprintf(stderr, "PlaySoundA: cannot open %s\n", pszSound);
        return 0;
    }
    fclose(file);
    fprintf(stderr, "PlaySoundA: would play %s (flags 0x%X)\n", pszSound, fdwSound);
    return 1;
}
