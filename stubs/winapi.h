/* Helpers shared by the Windows API stand-ins in this folder. */
#include <stdint.h>

/* A UTF-16 file name as a UTF-8 Linux path, with Windows separators turned into "/"; free it. */
char *path_from_utf16(const uint16_t *w);

/* Reports a request on standard error and, when STUB_LOG names a file, appends it there. */
void stub_report(const char *what, const char *detail);
