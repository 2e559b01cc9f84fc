/*
 * Stand-in for GetNetworkParams of the Windows DLL IPHlpApi.dll, built as libIPHlpApi.so beside
 * DNSQuery.exe. It fills FIXED_INFO in the process's own layout, as dnsquery.vb reads it. The one
 * DNS server comes from the environment variable NAMESERVER, never from this machine's resolver
 * settings.
 */
#include <stddef.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>

#define ERROR_BUFFER_OVERFLOW 111
#define ERROR_NO_DATA 232

typedef struct IP_ADDR_STRING {
    struct IP_ADDR_STRING *Next;
    char IpAddress[16];
    char IpMask[16];
    uint32_t Context;
} IP_ADDR_STRING;

typedef struct {
    char HostName[132];
    char DomainName[132];
    IP_ADDR_STRING *CurrentDnsServer;
    IP_ADDR_STRING DnsServerList;
    uint32_t NodeType;
    char ScopeId[260];
    uint32_t EnableRouting;
    uint32_t EnableProxy;
    uint32_t EnableDns;
} FIXED_INFO;

_Static_assert(offsetof(FIXED_INFO, DnsServerList.IpAddress) == 264 + 2 * sizeof(void *), "FIXED_INFO layout");

uint32_t GetNetworkParams(FIXED_INFO *info, uint32_t *size)
{
    const char *server = getenv("NAMESERVER");

    if (server == NULL || *server == '\0')
        return ERROR_NO_DATA;
    if (*size < sizeof *info) {
        *size = sizeof *info;
        return ERROR_BUFFER_OVERFLOW;
    }
    memset(info, 0, sizeof *info);
    strncpy(info->DnsServerList.IpAddress, server, sizeof info->DnsServerList.IpAddress - 1);
    return 0;
}
