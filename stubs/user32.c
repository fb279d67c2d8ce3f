/*
 * Stand-in for the parts of Windows' user32.dll and uxtheme.dll that the library calls.
 * Windows DLLs cannot be had under Mono on Linux; this file is built into libuser32.so, and with
 * -DUXTHEME into libuxtheme.so, which Mono loads for `Lib "user32"` / `Lib "uxtheme"` declarations.
 * The two libraries export nothing in common, so each call reaches the one table of its library.
 * It keeps per-window state so that a read after a write gives back the written value, as
 * Windows does: window longs (FormStyleEx), class longs (FormClass), list-view group state (the
 * flags named in stateMask) and footer (ListViewEx). DefWindowProc and ReleaseCapture move no
 * window here; the last DefWindowProc call is kept so a test can see which command was sent.
 */
#include <stdint.h>
#include <string.h>

#ifndef UXTHEME

#define SLOTS 512
#define FOOTER_MAX 260
#define LVM_FIRST 0x1000
#define LVM_GETGROUPSTATE (LVM_FIRST + 92)
#define LVM_SETGROUPINFO (LVM_FIRST + 147)
#define LVM_GETGROUPINFO (LVM_FIRST + 149)
#define LVGF_FOOTER 0x2
#define LVGF_STATE 0x4

typedef struct {
    uint32_t cbSize;
    uint32_t mask;
    uint16_t *pszHeader;
    int32_t cchHeader;
    uint16_t *pszFooter;
    int32_t cchFooter;
    int32_t iGroupId;
    uint32_t stateMask;
    uint32_t state;
    uint32_t uAlign;
} LVGROUP;

/* kind 1: window long, kind 2: class long */
static struct { int used, kind; intptr_t hwnd; int index; int32_t value; } longs[SLOTS];
static struct { int used; intptr_t hwnd; int id; uint32_t state; uint16_t footer[FOOTER_MAX]; } groups[SLOTS];
static intptr_t last_hwnd;
static int last_msg;
static intptr_t last_wparam;
static int capture_releases;

static int32_t *long_slot(int kind, intptr_t hwnd, int index)
{
    int i, free_slot = -1;
    for (i = 0; i < SLOTS; i++) {
        if (longs[i].used && longs[i].kind == kind && longs[i].hwnd == hwnd && longs[i].index == index)
            return &longs[i].value;
        if (!longs[i].used && free_slot < 0)
            free_slot = i;
    }
    if (free_slot < 0)
        free_slot = 0;
    longs[free_slot].used = 1;
    longs[free_slot].kind = kind;
    longs[free_slot].hwnd = hwnd;
    longs[free_slot].index = index;
    longs[free_slot].value = 0;
    return &longs[free_slot].value;
}

static int32_t set_long(int kind, intptr_t hwnd, int index, int32_t value)
{
    int32_t *slot = long_slot(kind, hwnd, index);
    int32_t old = *slot;
    *slot = value;
    return old;
}

/* The library declares hwnd and wParam as 32-bit Integer for these calls. */
int32_t GetWindowLongW(int32_t hwnd, int index) { return *long_slot(1, hwnd, index); }
int32_t SetWindowLongW(int32_t hwnd, int index, int32_t value) { return set_long(1, hwnd, index, value); }
int32_t GetClassLongA(int32_t hwnd, int index) { return *long_slot(2, hwnd, index); }
int32_t SetClassLongA(int32_t hwnd, int index, int32_t value) { return set_long(2, hwnd, index, value); }

intptr_t DefWindowProcA(intptr_t hwnd, int msg, intptr_t wparam, intptr_t lparam)
{
    (void)lparam;
    last_hwnd = hwnd;
    last_msg = msg;
    last_wparam = wparam;
    return 0;
}

int ReleaseCapture(void)
{
    capture_releases++;
    return 1;
}

/* Not part of user32: lets a test read the last DefWindowProc call and the ReleaseCapture count. */
int StubLastDefWindowProc(intptr_t *hwnd, intptr_t *wparam)
{
    *hwnd = last_hwnd;
    *wparam = last_wparam;
    return last_msg;
}

int StubCaptureReleases(void) { return capture_releases; }

static int group_slot(intptr_t hwnd, int id)
{
    int i, free_slot = -1;
    for (i = 0; i < SLOTS; i++) {
        if (groups[i].used && groups[i].hwnd == hwnd && groups[i].id == id)
            return i;
        if (!groups[i].used && free_slot < 0)
            free_slot = i;
    }
    if (free_slot < 0)
        free_slot = 0;
    memset(&groups[free_slot], 0, sizeof groups[free_slot]);
    groups[free_slot].used = 1;
    groups[free_slot].hwnd = hwnd;
    groups[free_slot].id = id;
    return free_slot;
}

intptr_t SendMessageW(intptr_t hwnd, int msg, int32_t wparam, intptr_t lparam)
{
    LVGROUP *g = (LVGROUP *)lparam;
    int s, n;
    switch (msg) {
    case LVM_SETGROUPINFO:
        s = group_slot(hwnd, (int)wparam);
        if (g->mask & LVGF_STATE)
            groups[s].state = (groups[s].state & ~g->stateMask) | (g->state & g->stateMask);
        if (g->mask & LVGF_FOOTER) {
            memset(groups[s].footer, 0, sizeof groups[s].footer);
            for (n = 0; g->pszFooter && g->pszFooter[n] && n < FOOTER_MAX - 1; n++)
                groups[s].footer[n] = g->pszFooter[n];
        }
        return wparam;
    case LVM_GETGROUPSTATE:
        return groups[group_slot(hwnd, (int)wparam)].state & (uint32_t)lparam;
    case LVM_GETGROUPINFO:
        s = group_slot(hwnd, (int)wparam);
        if (g->mask & LVGF_STATE)
            g->state = groups[s].state & g->stateMask;
        if ((g->mask & LVGF_FOOTER) && g->pszFooter && g->cchFooter > 0) {
            for (n = 0; groups[s].footer[n] && n < g->cchFooter - 1; n++)
                g->pszFooter[n] = groups[s].footer[n];
            g->pszFooter[n] = 0;
        }
        return wparam;
    }
    return 0;
}

intptr_t SendMessage(intptr_t hwnd, int msg, int32_t wparam, intptr_t lparam) { return SendMessageW(hwnd, msg, wparam, lparam); }
intptr_t SendMessageA(intptr_t hwnd, int msg, int32_t wparam, intptr_t lparam) { return SendMessageW(hwnd, msg, wparam, lparam); }

#else
/* uxtheme: the theme is drawing only, so nothing is kept. */
int SetWindowTheme(intptr_t hwnd, const uint16_t *app_name, const uint16_t *id_list)
{
    (void)hwnd; (void)app_name; (void)id_list;
    return 0;
}
#endif
