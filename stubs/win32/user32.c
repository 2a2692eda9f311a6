/* Stand-in for user32.dll (Windows user interface library): only GetDesktopWindow, which modmain
   declares (As Long) for SplashPresenter's ShellExecute call. There is no desktop window here:
   it returns the null handle, which ShellExecute accepts. */
#include <stdint.h>

int64_t GetDesktopWindow(void)
{
    return 0;
}
