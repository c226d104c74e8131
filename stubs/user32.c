/* Stand-in for Windows' user32.dll, which this machine lacks: SystemParametersInfo changes nothing,
   reports each call (on stderr, or appended to the file that STUB_LOG names) and returns 1. Other than
   for the wallpaper, lpvParam is read as the value itself, as Windows reads it for SPI_SETWINARRANGING. */
#include <stdio.h>
#include <stdint.h>
#include <stdlib.h>
#include <unistd.h>

#define SPI_SETDESKWALLPAPER 20

int SystemParametersInfo(int uAction, int uParam, void *lpvParam, int fuWinIni)
{
    const char *log = getenv("STUB_LOG");
    FILE *out = log ? fopen(log, "a") : NULL;
    if (out == NULL) out = stderr;
    if (uAction == SPI_SETDESKWALLPAPER) {
        fprintf(out, "user32: SystemParametersInfo(%d) wallpaper %s %s\n", uAction, (const char *)lpvParam,
                access((const char *)lpvParam, F_OK) == 0 ? "exists" : "is missing");
    } else {
        fprintf(out, "user32: SystemParametersInfo(%d) value %d\n", uAction, (int)(intptr_t)lpvParam);
    }
    if (out != stderr) fclose(out);
    return 1;
}
