/* STAND-IN for the one Windows user32 call belraLor makes: frmUpdate's SendMessage (alias
   SendMessageA), which clears a tree node's check box. Mono has no user32; belraLor.exe.config
   maps "user32" to this libuser32.so, whose SendMessageA does nothing and returns 0. */
#include <stdint.h>

intptr_t SendMessageA(void *hWnd, int msg, intptr_t wParam, intptr_t lParam)
{
    (void)hWnd; (void)msg; (void)wParam; (void)lParam;
    return 0;
}
