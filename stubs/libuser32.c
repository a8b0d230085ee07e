/* Stand-in for Windows' user32.dll, which is not on this host. frmCompare declares SendMessageW to
   keep its two panes scrolled together; under Mono that call lands here. It sends nothing and
   answers 0, so each pane scrolls on its own. The build compiles this file to libuser32.so beside
   the program, where Mono looks first. */
#include <stdint.h>

int32_t SendMessageW(void *hWnd, int32_t msg, int32_t wParam, void *lParam)
{
    (void)hWnd; (void)msg; (void)wParam; (void)lParam;
    return 0;
}
