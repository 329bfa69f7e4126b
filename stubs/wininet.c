/* Stand-in for Windows' wininet.dll, which is not to be had here: only the functions that frmMain calls.
   InternetGetConnectedState reads this machine's routing table for real. */
#include <stdio.h>

#define INTERNET_CONNECTION_LAN 0x2

int InternetOpenA(const char *agent, int access, const char *proxy, const char *bypass, int flags)
{
    static int handles;
    return ++handles;
}

int InternetCloseHandle(int handle)
{
    return handle != 0;
}

/* On line when the kernel's routing table holds a default route that is up. */
int InternetGetConnectedState(int *flags, int reserved)
{
    char line[256];
    unsigned destination, routeFlags, mask;
    int online = 0;
    FILE *routes = fopen("/proc/net/route", "r");
    if (routes) {
        while (fgets(line, sizeof line, routes))
            if (sscanf(line, "%*s %x %*x %x %*d %*d %*d %x", &destination, &routeFlags, &mask) == 3
                && destination == 0 && mask == 0 && (routeFlags & 1))
                online = 1;
        fclose(routes);
    }
    *flags = online ? INTERNET_CONNECTION_LAN : 0;
    return online;
}
