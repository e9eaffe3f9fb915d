/* Stand-in for the user32.dll calls of the suite (Windows API), for Mono on Linux:
   RegisterHotKey/UnregisterHotKey (005 DentalLibrary.order.HotKey), the system-menu calls of 004's frmLock
   (GetSystemMenu, GetMenuItemCount, DeleteMenu, DrawMenuBar) and ExitWindowsEx (004's WindowsController).
   Hot keys are kept in a table of this process and the system menu as a per-window list of the standard items,
   so each call answers as on Windows; ExitWindowsEx ends no session here. Errors go to errno, which Mono hands on
   as Marshal.GetLastWin32Error for SetLastError imports. Built as libuser32.so (Mono looks for
   lib<name>.so beside the exe for "user32"/"user32.dll"); a file named User32 only links to it for the "User32" spelling. */
#include <errno.h>
#include <stdio.h>
#include <string.h>

#define ERROR_INVALID_WINDOW_HANDLE 1400
#define ERROR_INVALID_MENU_HANDLE 1401
#define ERROR_HOTKEY_ALREADY_REGISTERED 1409
#define ERROR_HOTKEY_NOT_REGISTERED 1419
#define ERROR_MENU_ITEM_NOT_FOUND 1456
#define MF_BYPOSITION 0x400
#define MOD_NOREPEAT 0x4000

/* ---- hot keys ---- */
#define MAX_HOTKEYS 64
static struct { long hwnd; int id; unsigned mods; int vk; int used; } hotkeys[MAX_HOTKEYS];

int RegisterHotKey(void *hWnd, int id, unsigned fsModifiers, int vk)
{
    int i, free_slot = -1;
    unsigned mods = fsModifiers & ~MOD_NOREPEAT;
    for (i = 0; i < MAX_HOTKEYS; i++) {
        if (!hotkeys[i].used) { if (free_slot < 0) free_slot = i; continue; }
        if (hotkeys[i].mods == mods && hotkeys[i].vk == vk) { errno = ERROR_HOTKEY_ALREADY_REGISTERED; return 0; }
    }
    if (free_slot < 0) { errno = ERROR_HOTKEY_ALREADY_REGISTERED; return 0; }
    hotkeys[free_slot].hwnd = (long)hWnd; hotkeys[free_slot].id = id;
    hotkeys[free_slot].mods = mods; hotkeys[free_slot].vk = vk; hotkeys[free_slot].used = 1;
    return 1;
}

int UnregisterHotKey(void *hWnd, int id)
{
    int i, found = 0;
    for (i = 0; i < MAX_HOTKEYS; i++)
        if (hotkeys[i].used && hotkeys[i].hwnd == (long)hWnd && hotkeys[i].id == id) { hotkeys[i].used = 0; found = 1; }
    if (!found) { errno = ERROR_HOTKEY_NOT_REGISTERED; return 0; }
    return 1;
}

/* ---- system menu: Restore, Move, Size, Minimize, Maximize, separator, Close ---- */
#define MAX_MENUS 64
#define MENU_BASE 0x1000
static const int std_items[] = { 0xF120, 0xF010, 0xF000, 0xF020, 0xF030, 0, 0xF060 };
#define STD_COUNT ((int)(sizeof std_items / sizeof std_items[0]))
static struct { int hwnd; int count; int items[STD_COUNT]; int used; } menus[MAX_MENUS];

static void reset_menu(int m)
{
    memcpy(menus[m].items, std_items, sizeof std_items);
    menus[m].count = STD_COUNT;
}

static int menu_index(int hMenu)
{
    int m = hMenu - MENU_BASE;
    if (m < 0 || m >= MAX_MENUS || !menus[m].used) { errno = ERROR_INVALID_MENU_HANDLE; return -1; }
    return m;
}

int GetSystemMenu(int hWnd, long long bRevert)
{
    int m, free_slot = -1;
    if (hWnd == 0) { errno = ERROR_INVALID_WINDOW_HANDLE; return 0; }
    for (m = 0; m < MAX_MENUS; m++) {
        if (menus[m].used && menus[m].hwnd == hWnd) break;
        if (!menus[m].used && free_slot < 0) free_slot = m;
    }
    if (m == MAX_MENUS) {
        if (bRevert) return 0;
        if (free_slot < 0) return 0;
        m = free_slot; menus[m].used = 1; menus[m].hwnd = hWnd; reset_menu(m);
    } else if (bRevert) {
        reset_menu(m);
        return 0;
    }
    return MENU_BASE + m;
}

int GetMenuItemCount(int hMenu)
{
    int m = menu_index(hMenu);
    return m < 0 ? -1 : menus[m].count;
}

int DeleteMenu(int hMenu, int uPosition, int uFlags)
{
    int m = menu_index(hMenu), pos = -1, i;
    if (m < 0) return 0;
    if (uFlags & MF_BYPOSITION) {
        if (uPosition >= 0 && uPosition < menus[m].count) pos = uPosition;
    } else {
        for (i = 0; i < menus[m].count; i++) if (menus[m].items[i] == uPosition) { pos = i; break; }
    }
    if (pos < 0) { errno = ERROR_MENU_ITEM_NOT_FOUND; return 0; }
    for (i = pos; i < menus[m].count - 1; i++) menus[m].items[i] = menus[m].items[i + 1];
    menus[m].count--;
    return 1;
}

int DrawMenuBar(int hWnd)
{
    if (hWnd == 0) { errno = ERROR_INVALID_WINDOW_HANDLE; return 0; }
    return 1;
}

/* ---- log off / shut down: the request is accepted and noted; this machine's session is left alone ---- */
int ExitWindowsEx(int uFlags, int dwReserved)
{
    fprintf(stderr, "ExitWindowsEx(0x%x): no session is ended by this stand-in\n", uFlags);
    return 1;
}
