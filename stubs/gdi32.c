/* Stand-in for the Windows GDI library (gdi32.dll) under Mono on Linux, reached through the
 * dllmap in FontRenamer.exe.config.
 * - GetDeviceCaps: the display is a device that is not rebuilt; it answers a 24-bit display.
 * - AddFontResource / RemoveFontResource: the font install test. The file, or each file of a
 *   "|"-separated Type 1 list (.pfm first, then .pfb and .mmm), is handed to FreeType; the
 *   answer is the number of fonts loaded, 0 when any file is missing or cannot be loaded.
 *   RemoveFontResource undoes one earlier add of the same name. */
#include <stdlib.h>
#include <string.h>
#include <ft2build.h>
#include FT_FREETYPE_H
#include "winapi.h"

#define BITSPIXEL 12
#define MAX_FILES 8

int GetDeviceCaps(void *hdc, int index)
{
    (void)hdc;
    return index == BITSPIXEL ? 24 : 0;
}

typedef struct Added {
    char *name;
    int nfaces;
    FT_Face faces[MAX_FILES];
    struct Added *next;
} Added;

static FT_Library library;
static Added *added;

static void release(Added *a)
{
    for (int i = 0; i < a->nfaces; i++) FT_Done_Face(a->faces[i]);
    free(a->name);
    free(a);
}

int AddFontResourceW(const uint16_t *file)
{
    if (!library && FT_Init_FreeType(&library)) return 0;
    Added *a = calloc(1, sizeof *a);
    a->name = path_from_utf16(file);
    char *list = strdup(a->name), *rest = list, *part;
    char *unloaded[MAX_FILES];
    int nunloaded = 0, fonts = 0, ok = 1;
    /* Every file that FreeType opens as a face counts its fonts; the others (metrics such as
     * .pfm) must attach to a face opened from the list. */
    while (ok && (part = strsep(&rest, "|")) != NULL) {
        FT_Face face;
        if (a->nfaces < MAX_FILES && FT_New_Face(library, part, 0, &face) == 0) {
            a->faces[a->nfaces++] = face;
            fonts += face->num_faces;
        } else if (nunloaded < MAX_FILES) {
            unloaded[nunloaded++] = part;
        } else {
            ok = 0;
        }
    }
    for (int i = 0; ok && i < nunloaded; i++)
        ok = a->nfaces > 0 && FT_Attach_File(a->faces[0], unloaded[i]) == 0;
    free(list);
    if (!ok || fonts == 0) {
        release(a);
        return 0;
    }
    a->next = added;
    added = a;
    return fonts;
}

int RemoveFontResourceW(const uint16_t *file)
{
    char *name = path_from_utf16(file);
    for (Added **p = &added; *p; p = &(*p)->next) {
        if (strcmp((*p)->name, name) == 0) {
            Added *a = *p;
            *p = a->next;
            release(a);
            free(name);
            return 1;
        }
    }
    free(name);
    return 0;
}
