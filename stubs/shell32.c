/* Stand-in for the Windows shell (shell32.dll) under Mono on Linux, reached through the dllmap
 * in FontRenamer.exe.config. The desktop shell and the programs it would start are not rebuilt:
 * each request (verb and file) is reported on standard error, and the answer is success when the
 * file exists and the Win32 "file not found" code (2) when it does not. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include "winapi.h"

#define FOUND 42                /* above 32: success */
#define FILE_NOT_FOUND 2
#define RESULT_CHARS 260

/* The program that FindExecutable names for every file. */
static const char associated[] = "shell32 stand-in";

/* Reports the request and answers it; path is a Linux path, and is freed. */
static intptr_t answer(const char *verb, char *path)
{
    const char *shown = verb && *verb ? verb : "(default)";
    char *detail = malloc(strlen(shown) + strlen(path) + 2);
    sprintf(detail, "%s %s", shown, path);
    stub_report("ShellExecute", detail);
    intptr_t result = access(path, F_OK) == 0 ? FOUND : FILE_NOT_FOUND;
    free(detail);
    free(path);
    return result;
}

intptr_t ShellExecuteW(void *hwnd, const uint16_t *operation, const uint16_t *file,
                       const uint16_t *parameters, const uint16_t *directory, int show)
{
    (void)hwnd; (void)parameters; (void)directory; (void)show;
    char *verb = path_from_utf16(operation);
    intptr_t result = answer(verb, path_from_utf16(file));
    free(verb);
    return result;
}

/* SHELLEXECUTEINFO is declared with CharSet.Auto, which Mono marshals on Linux as UTF-8 strings
 * and binds to the name without a suffix. */
typedef struct {
    uint32_t cbSize, fMask;
    void *hwnd;
    const char *lpVerb, *lpFile, *lpParameters, *lpDirectory;
    int32_t nShow;
    intptr_t hInstApp;
    void *lpIDList;
    const char *lpClass;
    void *hkeyClass;
    uint32_t dwHotKey;
    void *hIcon, *hProcess;
} SHELLEXECUTEINFO;

int ShellExecuteEx(SHELLEXECUTEINFO *info)
{
    char *path = strdup(info->lpFile ? info->lpFile : "");
    for (char *c = path; *c; c++) if (*c == '\\') *c = '/';
    info->hInstApp = answer(info->lpVerb, path);
    return info->hInstApp > 32;
}

intptr_t FindExecutableW(const uint16_t *file, const uint16_t *directory, uint16_t *result)
{
    (void)directory;
    char *path = path_from_utf16(file);
    stub_report("FindExecutable", path);
    int found = access(path, F_OK) == 0;
    free(path);
    for (int i = 0; i < RESULT_CHARS; i++) result[i] = 0;
    if (!found) return FILE_NOT_FOUND;
    for (int i = 0; associated[i]; i++) result[i] = (uint16_t)associated[i];
    return FOUND;
}
