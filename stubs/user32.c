/* Stand-in for Windows' user32, built as libuser32.so for Mono: a plain stand-in for the window
   system. It carries only the functions PentaChrome calls; windows here have no system menu, no
   Win32 styles and no class name. */
#include <stdint.h>

int GetSystemMenu(int hwnd, int bRevert) { return 0; }

int RemoveMenu(int hMenu, int nPosition, int wFlags) { return 0; }

uint32_t GetWindowLong(void *hwnd, int nIndex) { return 0; }

int SetWindowLong(void *hwnd, int nIndex, uint32_t dwNewLong) { return 0; }

void GetClassName(void *hWnd, char *lpClassName, int nMaxCount)
{
    if (nMaxCount > 0)
        lpClassName[0] = 0;
}
