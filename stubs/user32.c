/* Stand-in for user32.dll, for running the game under Mono on Linux: there is no taskbar to flash,
   so FlashWindowEx answers that the window was not active. Built by part.vbproj with gcc as
   libuser32.so. */

int FlashWindowEx(void *info)
{
    return 0;
}
