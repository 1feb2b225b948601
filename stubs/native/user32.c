/* Stand-in for the Windows input and session host (user32.dll), built as libuser32.so: the calls
   WindowSlider makes only write one line each to the call log and succeed. */
#include "stublog.h"

void mouse_event(int dwFlags, int dx, int dy, int dwData, int dwExtraInfo)
{
    stub_log("user32.mouse_event %d %d %d %d %d", dwFlags, dx, dy, dwData, dwExtraInfo);
}

void keybd_event(unsigned char bVk, unsigned char bScan, int dwFlags, int dwExtraInfo)
{
    stub_log("user32.keybd_event %d %d %d %d", bVk, bScan, dwFlags, dwExtraInfo);
}

int ExitWindowsEx(unsigned int uFlags, unsigned int dwReason)
{
    stub_log("user32.ExitWindowsEx %u %u", uFlags, dwReason);
    return 1;
}
