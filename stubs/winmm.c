/* Stand-in for winmm.dll, for running the game under Mono on Linux: there is no sound device, so
   every MCI command succeeds and plays nothing. Built by part.vbproj with gcc as libwinmm.so. */

int mciSendStringA(const char *command, char *ret, int size, long long callback)
{
    if (ret != 0 && size > 0) ret[0] = 0;
    return 0;
}
