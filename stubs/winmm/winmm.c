/*
 * Stand-in for winmm.dll, the Windows sound device's API (the end-of-run music), on machines
 * that have no such library. It plays nothing: mciSendStringA prints each command string it is
 * sent on standard output, one a line, and answers 0 (success), leaving the return buffer as
 * it is. Built beside TextSS.net.exe as winmm.dll, where Mono finds it for Lib "winmm.dll".
 */
#include <stdio.h>

int mciSendStringA(const char *command, char *returnString, int returnLength, int hwndCallback)
{
    printf("%s\n", command);
    fflush(stdout);
    return 0;
}
