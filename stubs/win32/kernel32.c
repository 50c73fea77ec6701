/* Stand-in for the Windows kernel32.dll functions the code declares: the INI profile calls
 * (GetPrivateProfileStringA, WritePrivateProfileStringA), a named file mapping shared between
 * processes (CreateFileMappingA, MapViewOfFile) and SetProcessWorkingSetSize.
 * INI files follow Windows' rules: "\" is a folder separator and file names match in any case
 * (win_path), section and key names match without regard to case, a missing file, section or key
 * gives the default, and writing creates the file, the section and the key.
 * A mapping is POSIX shared memory named after the mapping; opening it again keeps its data. */
#include <fcntl.h>
#include <stdint.h>
#include <stdlib.h>
#include <sys/mman.h>
#include <unistd.h>
#include "winpath.h"

/* ---- INI files ---- */

/* Reads the whole file; NULL when it cannot be read. */
static char *read_all(const char *path)
{
    FILE *f = fopen(path, "rb");
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    long n = ftell(f);
    fseek(f, 0, SEEK_SET);
    char *s = malloc(n + 1);
    s[fread(s, 1, n, f)] = '\0';
    fclose(f);
    return s;
}

/* Sets *b and *e around s with the blanks at both ends left out. */
static void trim(const char *s, const char *end, const char **b, const char **e)
{
    while (s < end && (*s == ' ' || *s == '\t')) s++;
    while (end > s && (end[-1] == ' ' || end[-1] == '\t' || end[-1] == '\r')) end--;
    *b = s; *e = end;
}

static int same(const char *b, const char *e, const char *name)
{
    return (size_t)(e - b) == strlen(name) && strncasecmp(b, name, e - b) == 0;
}

/* Finds key in section of text. Returns 1 when found, with the value's bounds in *vb, *ve.
 * *at is where the key's line starts, or, when only the section is found, the end of its last
 * non-blank line; when neither is found, *at is NULL. */
static int find(const char *text, const char *section, const char *key,
                const char **at, const char **vb, const char **ve)
{
    int in = 0;
    *at = NULL;
    for (const char *line = text; *line; ) {
        const char *end = strchr(line, '\n');
        const char *next = end ? end + 1 : line + strlen(line);
        const char *b, *e;
        trim(line, end ? end : next, &b, &e);
        if (b < e && *b == '[') {
            const char *close = memchr(b, ']', e - b);
            const char *nb, *ne;
            trim(b + 1, close ? close : e, &nb, &ne);
            in = same(nb, ne, section);
            if (in) *at = next;
        } else if (in && b < e) {
            *at = next;
            const char *eq = memchr(b, '=', e - b);
            const char *kb, *ke;
            if (eq && *b != ';') {
                trim(b, eq, &kb, &ke);
                if (same(kb, ke, key)) {
                    *at = line;
                    trim(eq + 1, e, vb, ve);
                    return 1;
                }
            }
        }
        line = next;
    }
    return 0;
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                             char *buf, int32_t size, const char *file)
{
    char path[4096];
    const char *at, *vb = NULL, *ve = NULL;
    if (size <= 0) return 0;
    win_path(file, path, sizeof path);
    char *text = read_all(path);
    if (text && section && key && find(text, section, key, &at, &vb, &ve)) {
        if (ve - vb >= 2 && (*vb == '"' || *vb == '\'') && ve[-1] == *vb) { vb++; ve--; }
    } else { /* the default, without its trailing blanks */
        vb = def ? def : "";
        for (ve = vb + strlen(vb); ve > vb && ve[-1] == ' '; ve--) ;
    }
    int n = ve - vb < size - 1 ? (int)(ve - vb) : size - 1;
    memcpy(buf, vb, n);
    buf[n] = '\0';
    free(text);
    return n;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value, const char *file)
{
    char path[4096];
    const char *at, *vb, *ve;
    if (!section || !key || !value) return 0;
    win_path(file, path, sizeof path);
    char *text = read_all(path);
    if (!text) text = calloc(1, 1);
    FILE *f = fopen(path, "wb");
    if (!f) { free(text); return 0; }
    if (find(text, section, key, &at, &vb, &ve)) {
        fwrite(text, 1, vb - text, f);
        fprintf(f, "%s%s", value, ve);
    } else if (at) {
        fwrite(text, 1, at - text, f);
        if (at > text && at[-1] != '\n') fputs("\r\n", f);
        fprintf(f, "%s=%s\r\n%s", key, value, at);
    } else {
        size_t n = strlen(text);
        fputs(text, f);
        if (n && text[n - 1] != '\n') fputs("\r\n", f);
        fprintf(f, "[%s]\r\n%s=%s\r\n", section, key, value);
    }
    free(text);
    return fclose(f) == 0;
}

/* ---- Named file mappings ---- */

/* The handle is the shared-memory object's file descriptor. Only mappings backed by the paging
 * file (hFile = INVALID_HANDLE_VALUE) with a name are made, as the code asks for. */
intptr_t CreateFileMappingA(intptr_t hFile, intptr_t attributes, int32_t protect,
                            int32_t sizeHigh, int32_t sizeLow, const char *name)
{
    char shm[256];
    struct stat st;
    off_t size = ((off_t)(uint32_t)sizeHigh << 32) | (uint32_t)sizeLow;
    if (hFile != -1 || !name) return 0;
    snprintf(shm, sizeof shm, "/%s", name);
    for (char *c = shm + 1; *c; c++) if (*c == '/' || *c == '\\') *c = '_';
    int fd = shm_open(shm, O_RDWR | O_CREAT, 0666);
    if (fd < 0) return 0;
    if (fstat(fd, &st) != 0 || (st.st_size < size && ftruncate(fd, size) != 0)) { close(fd); return 0; }
    return fd;
}

/* access: FILE_MAP_WRITE (2) or FILE_MAP_ALL_ACCESS maps read/write, FILE_MAP_READ (4) read-only;
 * bytes = 0 maps the whole object from the offset on. */
void *MapViewOfFile(intptr_t handle, uint32_t access, uint32_t offHigh, uint32_t offLow, uint32_t bytes)
{
    struct stat st;
    off_t off = ((off_t)offHigh << 32) | offLow;
    if (fstat((int)handle, &st) != 0 || off >= st.st_size) return NULL;
    size_t len = bytes ? bytes : (size_t)(st.st_size - off);
    int prot = access == 4 ? PROT_READ : PROT_READ | PROT_WRITE;
    void *p = mmap(NULL, len, prot, MAP_SHARED, (int)handle, off);
    return p == MAP_FAILED ? NULL : p;
}

/* ---- Process ---- */

/* The working-set size is a hint to Windows' memory manager; Linux has no such setting. */
int SetProcessWorkingSetSize(intptr_t process, int32_t minimum, int32_t maximum)
{
    return 1;
}
