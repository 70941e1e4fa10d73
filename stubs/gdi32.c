/* Stand-in for the Windows GDI library (gdi32.dll) under Mono on Linux, reached through the
 * dllmap in FontRenamer.exe.config. The display is a device that is not rebuilt: GetDeviceCaps
 * answers a 24-bit display. */
#include <stdint.h>

#define BITSPIXEL 12

int GetDeviceCaps(void *hdc, int index)
{
    (void)hdc;
    return index == BITSPIXEL ? 24 : 0;
}
