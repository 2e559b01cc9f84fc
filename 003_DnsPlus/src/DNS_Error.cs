/*
 * Error codes reported through the Error callback, each member pinned to a fixed numeric value.
 */
using System;
namespace DnsPlus
{
    [System.Runtime.InteropServices.Guid("3591A0F3-10B1-49C2-9683-20DE653E2A30")]
    public enum DNS_Error
    {
        NO_RECORDS_FOUND = 55,
        CONNECTION_TIMED_OUT = 77,
        SOCKET_ERROR = 88,
        DNS_ADDRESS_MISSING = 99,
        DOMAIN_ADDR_MISSING = 101,
    }
}
