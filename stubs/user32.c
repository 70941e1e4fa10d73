/* Stand-in for the Windows window manager (user32.dll) under Mono on Linux, reached through the
 * dllmap in FontRenamer.exe.config. Window messages such as EM_SETTABSTOPS belong to the window
 * system, which is not rebuilt: SendMessage does nothing and answers 0. */
#include <stdint.h>

intptr_t SendMessage(void *hwnd, int msg, intptr_t wparam, int32_t *lparam)
{
    (void)hwnd; (void)msg; (void)wparam; (void)lparam;
    return 0;
}
