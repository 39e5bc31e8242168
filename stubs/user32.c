/* Stand-in for Windows' user32.dll on Linux: only SystemParametersInfo, as MainModule declares it.
   Built as libuser32.so, which Mono loads for "user32.dll". There is no desktop to repaint here, so
   setting the wallpaper (SPI_SETDESKWALLPAPER) prints the file it was handed; nothing else is done. */
#include <stdio.h>

#define SPI_SETDESKWALLPAPER 20

int SystemParametersInfo(int uAction, int uParam, const char *lpvParam, int fuWinIni)
{
    if (uAction != SPI_SETDESKWALLPAPER)
        return 0;
    printf("user32 stand-in: wallpaper set to %s\n", lpvParam ? lpvParam : "");
    fflush(stdout);
    return 1;
}
