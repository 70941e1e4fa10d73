/* Stand-in for the resource functions of the Windows kernel (kernel32.dll) under Mono on Linux,
 * reached through the dllmap in FontRenamer.exe.config. LoadLibraryEx reads a Portable
 * Executable file as data (LOAD_LIBRARY_AS_DATAFILE) and the other calls walk its resource
 * directory, so that the RT_FONT resources of a PE .fon can be listed and read. A file that is
 * not a PE image gives a null handle, as on Windows. */
#define _GNU_SOURCE
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/mman.h>
#include "winapi.h"

typedef struct {
    uint8_t *data;
    long size;
    uint32_t rsrc;                 /* file offset of the resource directory */
    uint32_t rsrc_rva;
    int nsect;
    const uint8_t *sections;       /* the section table */
} Module;

typedef int (*EnumResNameProc)(void *module, intptr_t type, intptr_t name, intptr_t param);

static uint16_t rd16(const uint8_t *p) { return (uint16_t)(p[0] | p[1] << 8); }
static uint32_t rd32(const uint8_t *p) { return p[0] | p[1] << 8 | p[2] << 16 | (uint32_t)p[3] << 24; }

/* The file offset of a relative virtual address, or 0 outside every section. */
static uint32_t rva_to_offset(const Module *m, uint32_t rva)
{
    for (int i = 0; i < m->nsect; i++) {
        const uint8_t *s = m->sections + 40 * i;
        uint32_t va = rd32(s + 12), vsize = rd32(s + 8), raw = rd32(s + 20), rawsize = rd32(s + 16);
        if (vsize < rawsize) vsize = rawsize;
        if (rva >= va && rva < va + vsize) return raw + (rva - va);
    }
    return 0;
}

static int inside(const Module *m, uint32_t off, uint32_t len) { return off <= (uint32_t)m->size && len <= (uint32_t)m->size - off; }

void *LoadLibraryExW(const uint16_t *file, void *reserved, uint32_t flags)
{
    (void)reserved; (void)flags;
    char *path = path_from_utf16(file);
    FILE *f = fopen(path, "rb");
    free(path);
    if (!f) return NULL;
    Module *m = calloc(1, sizeof *m);
    fseek(f, 0, SEEK_END);
    m->size = ftell(f);
    fseek(f, 0, SEEK_SET);
    m->data = malloc(m->size > 0 ? m->size : 1);
    long got = fread(m->data, 1, m->size, f);
    fclose(f);
    uint8_t *d = m->data;
    if (got != m->size || m->size < 64 || d[0] != 'M' || d[1] != 'Z') goto fail;
    uint32_t pe = rd32(d + 0x3C);
    if (!inside(m, pe, 24) || memcmp(d + pe, "PE\0\0", 4)) goto fail;
    m->nsect = rd16(d + pe + 6);
    uint32_t optsize = rd16(d + pe + 20), opt = pe + 24;
    if (!inside(m, opt, optsize) || !inside(m, opt + optsize, 40u * m->nsect)) goto fail;
    m->sections = d + opt + optsize;
    uint16_t magic = rd16(d + opt);
    uint32_t dirs = opt + (magic == 0x20B ? 112 : 96);   /* data directories, PE32+ or PE32 */
    if (dirs + 24 > opt + optsize) goto fail;
    m->rsrc_rva = rd32(d + dirs + 16);                    /* entry 2: resources */
    m->rsrc = rva_to_offset(m, m->rsrc_rva);
    if (!m->rsrc_rva || !inside(m, m->rsrc, 16)) goto fail;
    return m;
fail:
    free(m->data);
    free(m);
    return NULL;
}

int FreeLibrary(void *module)
{
    Module *m = module;
    if (!m) return 0;
    free(m->data);
    free(m);
    return 1;
}

/* The entries of a resource directory at offset dir, or 0 when it does not fit in the file. */
static int dir_entries(const Module *m, uint32_t dir)
{
    if (!inside(m, dir, 16)) return 0;
    int n = rd16(m->data + dir + 12) + rd16(m->data + dir + 14);
    return inside(m, dir + 16, 8u * n) ? n : 0;
}

/* Does entry e (of 8 bytes) match id, a small integer or a pointer to a UTF-16 name? */
static int entry_matches(const Module *m, const uint8_t *e, intptr_t id)
{
    uint32_t name = rd32(e);
    if ((uintptr_t)id < 0x10000) return !(name & 0x80000000u) && name == (uint32_t)id;
    if (!(name & 0x80000000u)) return 0;
    uint32_t off = m->rsrc + (name & 0x7FFFFFFF);
    if (!inside(m, off, 2)) return 0;
    const uint16_t *want = (const uint16_t *)id;
    uint16_t len = rd16(m->data + off);
    if (!inside(m, off + 2, 2u * len)) return 0;
    for (int i = 0; i < len; i++) if (!want[i] || rd16(m->data + off + 2 + 2 * i) != want[i]) return 0;
    return want[len] == 0;
}

/* The offset of the subdirectory that entry id leads to in directory dir, or 0. */
static uint32_t find_subdir(const Module *m, uint32_t dir, intptr_t id)
{
    int n = dir_entries(m, dir);
    for (int i = 0; i < n; i++) {
        const uint8_t *e = m->data + dir + 16 + 8 * i;
        uint32_t to = rd32(e + 4);
        if (entry_matches(m, e, id) && (to & 0x80000000u)) return m->rsrc + (to & 0x7FFFFFFF);
    }
    return 0;
}

int EnumResourceNamesW(void *module, intptr_t type, EnumResNameProc proc, intptr_t param)
{
    Module *m = module;
    if (!m || !proc) return 0;
    uint32_t names = find_subdir(m, m->rsrc, type);
    int n = dir_entries(m, names), done = 0;
    for (int i = 0; i < n; i++) {
        const uint8_t *e = m->data + names + 16 + 8 * i;
        uint32_t name = rd32(e);
        intptr_t id = name;
        uint16_t *copy = NULL;
        size_t bytes = 0;
        if (name & 0x80000000u) {
            /* A string name is handed on as a pointer to a terminated UTF-16 copy, kept in the
             * low 2 GB so that it reads back as a positive 32-bit value. */
            uint32_t off = m->rsrc + (name & 0x7FFFFFFF);
            if (!inside(m, off, 2)) continue;
            uint16_t len = rd16(m->data + off);
            if (!inside(m, off + 2, 2u * len)) continue;
            bytes = 2u * len + 2;
            copy = mmap(NULL, bytes, PROT_READ | PROT_WRITE, MAP_PRIVATE | MAP_ANONYMOUS | MAP_32BIT, -1, 0);
            if (copy == MAP_FAILED) continue;
            memcpy(copy, m->data + off + 2, 2u * len);
            copy[len] = 0;
            id = (intptr_t)copy;
        }
        int more = proc(module, type, id, param);
        if (copy) munmap(copy, bytes);
        done = 1;
        if (!more) break;
    }
    return done;
}

/* The resource's data entry (first language) stands as its handle. */
void *FindResourceW(void *module, intptr_t name, intptr_t type)
{
    Module *m = module;
    if (!m) return NULL;
    uint32_t names = find_subdir(m, m->rsrc, type);
    uint32_t langs = names ? find_subdir(m, names, name) : 0;
    if (!langs || dir_entries(m, langs) < 1) return NULL;
    uint32_t to = rd32(m->data + langs + 16 + 4);
    if (to & 0x80000000u) return NULL;
    uint32_t entry = m->rsrc + to;
    if (!inside(m, entry, 16)) return NULL;
    return m->data + entry;
}

uint32_t SizeofResource(void *module, void *info)
{
    (void)module;
    return info ? rd32((const uint8_t *)info + 4) : 0;
}

void *LoadResource(void *module, void *info)
{
    Module *m = module;
    if (!m || !info) return NULL;
    uint32_t rva = rd32((const uint8_t *)info), size = rd32((const uint8_t *)info + 4);
    uint32_t off = rva_to_offset(m, rva);
    if (!off || !inside(m, off, size)) return NULL;
    return m->data + off;
}

void *LockResource(void *data)
{
    return data;
}
