/* Stand-in for readslst.dll, the list reader that src/modEverest.vb declares, built as
   libreadslst.so. Only the functions the trial calls.

   List format (the stand-in's own, not the product's): plain UTF-8 text, one segment per
   line, segment N on line N (from 1):

       display|return|address,address,...

   The last two '|' of a line end the display string and the return string, so a display
   string may hold tabs (the callers split it on tabs) and even '|'. Addresses are decimal
   integers separated by commas; any part may be empty. A trailing CR is ignored.
   The key argument of the Get... functions is not used: nothing is scrambled. */

#include <stdio.h>
#include <stdlib.h>
#include <string.h>

typedef struct {
    int lListOffset, lAddressPoolNumber, lAddressPoolOffset, lSegmentNumber,
        lSegmentLength, lDisplayStringLength, lReturnStringLength;
    unsigned char fu[3];
} SListHeader;

typedef struct { char *display, *ret; int *addr; int naddr; } Segment;
typedef struct { char *text; Segment *seg; int nseg; } SList;

#define MAX_LISTS 16
static SList lists[MAX_LISTS];

static SList *get_list(int id)
{
    if (id < 1 || id > MAX_LISTS || lists[id - 1].text == NULL) return NULL;
    return &lists[id - 1];
}

static Segment *get_segment(int id, int seg)
{
    SList *l = get_list(id);
    if (l == NULL || seg < 1 || seg > l->nseg) return NULL;
    return &l->seg[seg - 1];
}

/* Paths come with backslashes (Windows style): they are turned into '/'. */
static char *unix_path(const char *path)
{
    char *p = strdup(path), *c;
    for (c = p; *c; c++) if (*c == '\\') *c = '/';
    return p;
}

int OpenSList(const char *sFileName, SListHeader *Header)
{
    int id, n, len;
    char *path, *line, *next, *bar, *a;
    FILE *f;
    SList *l;

    for (id = 0; id < MAX_LISTS && lists[id].text != NULL; id++) ;
    if (id == MAX_LISTS) return 0;
    path = unix_path(sFileName);
    f = fopen(path, "rb");
    free(path);
    if (f == NULL) return 0;
    l = &lists[id];
    fseek(f, 0, SEEK_END);
    len = (int)ftell(f);
    fseek(f, 0, SEEK_SET);
    l->text = malloc(len + 1);
    len = (int)fread(l->text, 1, len, f);
    l->text[len] = '\0';
    fclose(f);

    for (n = 0, line = l->text; *line; n++) {
        next = strchr(line, '\n');
        if (next == NULL) break;
        line = next + 1;
    }
    if (*line) n++;
    l->nseg = n;
    l->seg = calloc(n > 0 ? n : 1, sizeof(Segment));

    Header->lSegmentNumber = n;
    Header->lDisplayStringLength = 0;
    Header->lReturnStringLength = 0;
    for (n = 0, line = l->text; n < l->nseg; n++, line = next) {
        Segment *s = &l->seg[n];
        next = strchr(line, '\n');
        if (next != NULL) *next++ = '\0';
        else next = line + strlen(line);
        len = (int)strlen(line);
        if (len > 0 && line[len - 1] == '\r') line[len - 1] = '\0';

        s->display = line;
        s->ret = "";
        a = "";
        bar = strrchr(line, '|');
        if (bar != NULL) {
            *bar = '\0';
            a = bar + 1;
            bar = strrchr(line, '|');
            if (bar != NULL) {
                *bar = '\0';
                s->ret = bar + 1;
            }
        }
        s->addr = malloc((strlen(a) / 2 + 1) * sizeof(int));
        while (*a) {
            s->addr[s->naddr++] = atoi(a);
            a = strchr(a, ',');
            if (a == NULL) break;
            a++;
        }
        if ((int)strlen(s->display) > Header->lDisplayStringLength)
            Header->lDisplayStringLength = (int)strlen(s->display);
        if ((int)strlen(s->ret) > Header->lReturnStringLength)
            Header->lReturnStringLength = (int)strlen(s->ret);
    }
    return id + 1;
}

int CloseSList(int lSListID)
{
    SList *l = get_list(lSListID);
    int i;
    if (l == NULL) return 0;
    for (i = 0; i < l->nseg; i++) free(l->seg[i].addr);
    free(l->seg);
    free(l->text);
    l->text = NULL;
    return 1;
}

/* Ends with a NUL: the callers cut the display string there. */
int GetScrambledDisplayString(int lSListID, int lSegmentID, char *sBuffer, const char *sKey)
{
    Segment *s = get_segment(lSListID, lSegmentID);
    if (s == NULL) return 0;
    strcpy(sBuffer, s->display);
    return 1;
}

/* Ends with a NUL, as the display string does. */
int GetScrambledReturnString(int lSListID, int lSegmentID, char *sBuffer, const char *sKey)
{
    Segment *s = get_segment(lSListID, lSegmentID);
    if (s == NULL) return 0;
    strcpy(sBuffer, s->ret);
    return 1;
}

int GetAddressNumber(int lSListID, int lSegmentID)
{
    Segment *s = get_segment(lSListID, lSegmentID);
    return s == NULL ? 0 : s->naddr;
}

int GetAddress(int lSListID, int lSegmentID, int *AddressBuffer)
{
    Segment *s = get_segment(lSListID, lSegmentID);
    if (s == NULL) return 0;
    memcpy(AddressBuffer, s->addr, s->naddr * sizeof(int));
    return s->naddr;
}

/* Writes the addresses as 4-byte little-endian integers and returns how many. */
int WriteAddress(int lSListID, int lSegmentID, const char *sFileName)
{
    Segment *s = get_segment(lSListID, lSegmentID);
    char *path;
    FILE *f;
    int i;
    if (s == NULL) return 0;
    path = unix_path(sFileName);
    f = fopen(path, "wb");
    free(path);
    if (f == NULL) return 0;
    for (i = 0; i < s->naddr; i++) {
        unsigned int v = (unsigned int)s->addr[i];
        unsigned char b[4] = { v & 255, (v >> 8) & 255, (v >> 16) & 255, v >> 24 };
        fwrite(b, 1, 4, f);
    }
    fclose(f);
    return s->naddr;
}
