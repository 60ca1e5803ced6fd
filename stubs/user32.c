/* Stand-in for Windows' user32 under Mono: the four calls of Form1.DisableCloseButton.
   There is no system menu here, so it holds no items and nothing is removed. */

void *GetSystemMenu(void *hWnd, int bRevert) { return hWnd; }
int GetMenuItemCount(void *hMenu) { return 0; }
void *RemoveMenu(void *hMenu, int nPosition, int wFlags) { return 0; }
int DrawMenuBar(void *hWnd) { return 1; }
