/* Stand-in for mpr.dll's network-drive calls (Windows API), for Mono on Linux: WNetAddConnection2W and
   WNetCancelConnection2W, used by 004's NetW to map the picture server's share to a drive letter. This machine
   has no Windows network (no SMB client, no drive letters), so a connect answers as Windows does with the
   network not started, and a cancel as for a drive that is not connected. Built as libmpr.so. */
#include <stddef.h>
#include <stdint.h>

#define ERROR_BAD_NET_NAME 67
#define ERROR_NO_NETWORK 1222
#define ERROR_NOT_CONNECTED 2250

typedef struct {
    int dwScope, dwType, dwDisplayType, dwUsage;
    uint16_t *lpLocalName, *lpRemoteName, *lpComment, *lpProvider;
} NETRESOURCEW;

int WNetAddConnection2W(NETRESOURCEW *lpNetResource, const uint16_t *lpPassword, const uint16_t *lpUserName, int dwFlags)
{
    if (lpNetResource == NULL || lpNetResource->lpRemoteName == NULL || lpNetResource->lpRemoteName[0] == 0)
        return ERROR_BAD_NET_NAME;
    return ERROR_NO_NETWORK;
}

int WNetCancelConnection2W(const uint16_t *lpName, int dwFlags, int fForce)
{
    return ERROR_NOT_CONNECTED;
}
