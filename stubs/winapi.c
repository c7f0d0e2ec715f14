/*
 * Stand-in for the Windows DLLs that RegToy Setup calls, for running it under Mono on Linux.
 * Built as libkernel32.so, libuser32.so and libole32.so, which Mono finds on LD_LIBRARY_PATH for
 * "kernel32.dll", "user32.dll" and "ole32.dll". Only the members that the setup calls are here:
 * - GetModuleHandle, LoadLibrary, FreeLibrary, LoadImage answer as Windows does for a module
 *   that holds no icon (Main.LoadIcon then leaves the form's default icon).
 * - CoCreateInstance makes a shell link object with IShellLinkW and IPersistFile, in the vtable
 *   order of ShellShortcut.IShellLink. Save writes its fields to the named file as plain
 *   Key=Value lines (a '\' in the path is taken as '/'), and Load reads them back.
 */
#include <stddef.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

typedef int32_t HRESULT;
typedef uint16_t WCHAR;
typedef struct { uint32_t d1; uint16_t d2, d3; uint8_t d4[8]; } GUID;

#define S_OK 0
#define E_NOTIMPL ((HRESULT)0x80004001)
#define E_NOINTERFACE ((HRESULT)0x80004002)
#define E_FAIL ((HRESULT)0x80004005)
#define REGDB_E_CLASSNOTREG ((HRESULT)0x80040154)
#define FIELD 4096

/* The one module handle handed out: any non-zero value will do, as nothing reads through it. */
static char module;

void *GetModuleHandle(const char *name) { (void)name; return &module; }
void *LoadLibrary(const char *name) { (void)name; return &module; }
int FreeLibrary(int handle) { (void)handle; return 1; }

/* The module has no icon resource, so there is no image to load. */
void *LoadImage(void *inst, const char *name, int type, int cx, int cy, int load)
{
    (void)inst; (void)name; (void)type; (void)cx; (void)cy; (void)load;
    return NULL;
}

/* {00021401-0000-0000-C000-000000000046} and the interfaces ending in C000-000000000046. */
static int ole_guid(const GUID *g, uint32_t d1)
{
    static const uint8_t tail[8] = {0xC0, 0, 0, 0, 0, 0, 0, 0x46};
    return g->d1 == d1 && g->d2 == 0 && g->d3 == 0 && memcmp(g->d4, tail, 8) == 0;
}

#define CLSID_SHELLLINK 0x00021401u
#define IID_IUNKNOWN 0x00000000u
#define IID_ISHELLLINKW 0x000214F9u
#define IID_IPERSISTFILE 0x0000010Bu

enum { PATH, ARGUMENTS, WORKDIR, DESCRIPTION, ICONPATH, TEXT_FIELDS };
static const char *names[] = {"Path", "Arguments", "WorkingDirectory", "Description", "IconPath",
                              "IconIndex", "Hotkey", "ShowCmd"};
#define NAMES (int)(sizeof names / sizeof *names)

typedef struct Link {
    void **link_vtbl;    /* IUnknown + IShellLinkW */
    void **persist_vtbl; /* IUnknown + IPersistFile */
    uint32_t refs;
    char text[TEXT_FIELDS][FIELD]; /* UTF-8 */
    int icon_index, hotkey, show_cmd;
} Link;

static Link *from_persist(void *p) { return (Link *)((char *)p - offsetof(Link, persist_vtbl)); }

/* UTF-16 from the caller to UTF-8 for the fields and the file. */
static void to_utf8(const WCHAR *s, char *out, size_t size)
{
    size_t n = 0;
    for (; s && *s && n + 4 < size; s++) {
        uint32_t c = *s;
        if (c >= 0xD800 && c < 0xDC00 && s[1] >= 0xDC00 && s[1] < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (*++s - 0xDC00);
        if (c < 0x80) out[n++] = (char)c;
        else if (c < 0x800) { out[n++] = (char)(0xC0 | c >> 6); out[n++] = (char)(0x80 | (c & 0x3F)); }
        else if (c < 0x10000) {
            out[n++] = (char)(0xE0 | c >> 12); out[n++] = (char)(0x80 | (c >> 6 & 0x3F));
            out[n++] = (char)(0x80 | (c & 0x3F));
        } else {
            out[n++] = (char)(0xF0 | c >> 18); out[n++] = (char)(0x80 | (c >> 12 & 0x3F));
            out[n++] = (char)(0x80 | (c >> 6 & 0x3F)); out[n++] = (char)(0x80 | (c & 0x3F));
        }
    }
    out[n] = 0;
}

/* A field back to the caller's UTF-16 buffer of cch characters, written in place. */
static HRESULT to_utf16(const char *s, WCHAR *out, int cch)
{
    const unsigned char *u = (const unsigned char *)s;
    int n = 0;
    if (!out || cch <= 0) return E_FAIL;
    while (*u && n + 2 < cch) {
        uint32_t c = *u++;
        if (c >= 0xF0) { c = (c & 0x07) << 18; c |= (*u++ & 0x3F) << 12; c |= (*u++ & 0x3F) << 6; c |= *u++ & 0x3F; }
        else if (c >= 0xE0) { c = (c & 0x0F) << 12; c |= (*u++ & 0x3F) << 6; c |= *u++ & 0x3F; }
        else if (c >= 0xC0) { c = (c & 0x1F) << 6; c |= *u++ & 0x3F; }
        if (c >= 0x10000) { c -= 0x10000; out[n++] = (WCHAR)(0xD800 + (c >> 10)); out[n++] = (WCHAR)(0xDC00 + (c & 0x3FF)); }
        else out[n++] = (WCHAR)c;
    }
    out[n] = 0;
    return S_OK;
}

static HRESULT QueryInterface(void *self, const GUID *iid, void **out);
static uint32_t AddRef(void *self);
static uint32_t Release(void *self);

static HRESULT P_QueryInterface(void *p, const GUID *iid, void **out) { return QueryInterface(from_persist(p), iid, out); }
static uint32_t P_AddRef(void *p) { return AddRef(from_persist(p)); }
static uint32_t P_Release(void *p) { return Release(from_persist(p)); }
static HRESULT NotImplemented(void) { return E_NOTIMPL; }

static HRESULT GetPath(Link *l, WCHAR *s, int cch, void *fd, int flags) { (void)fd; (void)flags; return to_utf16(l->text[PATH], s, cch); }
static HRESULT GetDescription(Link *l, WCHAR *s, int cch) { return to_utf16(l->text[DESCRIPTION], s, cch); }
static HRESULT SetDescription(Link *l, const WCHAR *s) { to_utf8(s, l->text[DESCRIPTION], FIELD); return S_OK; }
static HRESULT GetWorkingDirectory(Link *l, WCHAR *s, int cch) { return to_utf16(l->text[WORKDIR], s, cch); }
static HRESULT SetWorkingDirectory(Link *l, const WCHAR *s) { to_utf8(s, l->text[WORKDIR], FIELD); return S_OK; }
static HRESULT GetArguments(Link *l, WCHAR *s, int cch) { return to_utf16(l->text[ARGUMENTS], s, cch); }
static HRESULT SetArguments(Link *l, const WCHAR *s) { to_utf8(s, l->text[ARGUMENTS], FIELD); return S_OK; }
static HRESULT GetHotkey(Link *l, int16_t *key) { *key = (int16_t)l->hotkey; return S_OK; }
static HRESULT SetHotkey(Link *l, int16_t key) { l->hotkey = (uint16_t)key; return S_OK; }
static HRESULT GetShowCmd(Link *l, int *cmd) { *cmd = l->show_cmd; return S_OK; }
static HRESULT SetShowCmd(Link *l, int cmd) { l->show_cmd = cmd; return S_OK; }
static HRESULT GetIconLocation(Link *l, WCHAR *s, int cch, int *index)
{
    *index = l->icon_index;
    return to_utf16(l->text[ICONPATH], s, cch);
}
static HRESULT SetIconLocation(Link *l, const WCHAR *s, int index)
{
    to_utf8(s, l->text[ICONPATH], FIELD);
    l->icon_index = index;
    return S_OK;
}
static HRESULT SetPath(Link *l, const WCHAR *s) { to_utf8(s, l->text[PATH], FIELD); return S_OK; }

static void unix_path(const WCHAR *name, char *out)
{
    to_utf8(name, out, FIELD);
    for (char *c = out; *c; c++)
        if (*c == '\\') *c = '/';
}

static HRESULT Load(void *p, const WCHAR *name, uint32_t mode)
{
    Link *l = from_persist(p);
    char file[FIELD], line[FIELD + 32];
    (void)mode;
    unix_path(name, file);
    FILE *f = fopen(file, "r");
    if (!f) return E_FAIL;
    while (fgets(line, sizeof line, f)) {
        char *eq = strchr(line, '=');
        if (!eq) continue;
        *eq++ = 0;
        eq[strcspn(eq, "\n")] = 0;
        for (int i = 0; i < NAMES; i++) {
            if (strcmp(line, names[i]) != 0) continue;
            if (i < TEXT_FIELDS) snprintf(l->text[i], FIELD, "%s", eq);
            else if (i == TEXT_FIELDS) l->icon_index = atoi(eq);
            else if (i == TEXT_FIELDS + 1) l->hotkey = atoi(eq);
            else l->show_cmd = atoi(eq);
        }
    }
    fclose(f);
    return S_OK;
}

/* ShellShortcut.Save always names the file, so the current file is never needed. */
static HRESULT Save(void *p, const WCHAR *name, int remember)
{
    Link *l = from_persist(p);
    char file[FIELD];
    (void)remember;
    unix_path(name, file);
    FILE *f = fopen(file, "w");
    if (!f) return E_FAIL;
    for (int i = 0; i < TEXT_FIELDS; i++) fprintf(f, "%s=%s\n", names[i], l->text[i]);
    fprintf(f, "IconIndex=%d\nHotkey=%d\nShowCmd=%d\n", l->icon_index, l->hotkey, l->show_cmd);
    fclose(f);
    return S_OK;
}

static void *link_vtbl[] = {
    QueryInterface, AddRef, Release,
    GetPath, NotImplemented /* GetIDList */, NotImplemented /* SetIDList */, GetDescription,
    SetDescription, GetWorkingDirectory, SetWorkingDirectory, GetArguments, SetArguments,
    GetHotkey, SetHotkey, GetShowCmd, SetShowCmd, GetIconLocation, SetIconLocation,
    NotImplemented /* SetRelativePath */, NotImplemented /* Resolve */, SetPath};

static void *persist_vtbl[] = {
    P_QueryInterface, P_AddRef, P_Release,
    NotImplemented /* GetClassID */, NotImplemented /* IsDirty */, Load, Save,
    NotImplemented /* SaveCompleted */, NotImplemented /* GetCurFile */};

static HRESULT QueryInterface(void *self, const GUID *iid, void **out)
{
    Link *l = self;
    if (ole_guid(iid, IID_IUNKNOWN) || ole_guid(iid, IID_ISHELLLINKW)) *out = &l->link_vtbl;
    else if (ole_guid(iid, IID_IPERSISTFILE)) *out = &l->persist_vtbl;
    else { *out = NULL; return E_NOINTERFACE; }
    AddRef(l);
    return S_OK;
}

static uint32_t AddRef(void *self) { return ++((Link *)self)->refs; }

static uint32_t Release(void *self)
{
    Link *l = self;
    uint32_t refs = --l->refs;
    if (refs == 0) free(l);
    return refs;
}

HRESULT CoCreateInstance(const GUID *clsid, void *outer, uint32_t context, const GUID *iid, void **out)
{
    (void)outer; (void)context;
    *out = NULL;
    if (!ole_guid(clsid, CLSID_SHELLLINK)) return REGDB_E_CLASSNOTREG;
    Link *l = calloc(1, sizeof *l);
    if (!l) return E_FAIL;
    l->link_vtbl = link_vtbl;
    l->persist_vtbl = persist_vtbl;
    l->show_cmd = 1; /* SW_SHOWNORMAL, as a new shortcut has */
    HRESULT hr = QueryInterface(l, iid, out);
    if (hr != S_OK) free(l);
    return hr;
}
