/* Stand-in for Windows' winmm.dll (mciSendStringA) and kernel32's GetShortPathName, which are not
   on this machine. The sound device is not rebuilt: each MCI command is written to standard error
   and reported as done. Mapped in by the dllmap entries of src/App.config. */
#include <stdio.h>
#include <string.h>

int mciSendStringA(const char *command, char *returnString, int returnLength, int callback)
{
    fprintf(stderr, "MCI: %s\n", command);
    return 0;
}

/* There are no short names here: the path is handed back as it is. */
int GetShortPathName(const char *longPath, char *shortPath, int bufferLength)
{
    int length = (int)strlen(longPath);
    if (length >= bufferLength) return 0;
    strcpy(shortPath, longPath);
    return length;
}
