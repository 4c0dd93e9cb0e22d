/* Stand-in for the one wininet.dll call the program makes, InternetGetConnectedState: it tells
   the real state of this machine, connected (LAN flag) when the kernel's routing table
   (/proc/net/route) holds a default route on an interface other than loopback. The flags are
   those Windows gives such a machine: LAN, and RAS installed, which every Windows has (18).
   Mapped from "wininet.dll" by the <dllmap> lines of App.config. */
#include <stdio.h>
#include <string.h>

#define INTERNET_CONNECTION_LAN 0x02
#define INTERNET_RAS_INSTALLED 0x10

int InternetGetConnectedState(int *description, int reserved)
{
    char iface[64], dest[64], line[512];
    int connected = 0;
    FILE *f = fopen("/proc/net/route", "r");
    if (f) {
        if (fgets(line, sizeof line, f)) {
            while (fgets(line, sizeof line, f)) {
                if (sscanf(line, "%63s %63s", iface, dest) == 2 && strcmp(dest, "00000000") == 0 && strcmp(iface, "lo") != 0) {
                    connected = 1;
                    break;
                }
            }
        }
        fclose(f);
    }
    if (description)
        *description = connected ? (INTERNET_CONNECTION_LAN | INTERNET_RAS_INSTALLED) : 0;
    return connected;
}
