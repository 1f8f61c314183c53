/* Stand-in for wininet.dll, for running the game and news.exe under Mono on Linux: the machine
   counts as connected through a LAN, and a cookie is accepted and dropped. Built by part.vbproj with
   gcc as libwininet.so beside each exe that declares it. */

int InternetGetConnectedState(int *flags, int reserved)
{
    *flags = 2; /* INTERNET_CONNECTION_LAN */
    return 1;
}

int InternetSetCookieA(const char *url, const char *name, const char *data)
{
    return 1;
}
