/* Stand-in for the two user32 functions that the program declares (PostMessageA in
   Frm_Hauptfenster.vb, FindWindowA in mdl_Hauptmodul.vb). There are no Win32 windows under Mono:
   no message is posted and no window is found. */
#include <stdint.h>

int PostMessageA(intptr_t hwnd, int msg, intptr_t wparam, intptr_t lparam) { (void)hwnd; (void)msg; (void)wparam; (void)lparam; return 0; }
intptr_t FindWindowA(const char *cls, const char *name) { (void)cls; (void)name; return 0; }
