/*
 * Declares native Windows entry points for a DNS query: inet_addr turns a dotted address string
 * into an IPv4 value, DnsQuery_A runs the query, and DnsRecordListFree, LocalAlloc and LocalFree
 * manage the memory involved.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security;

internal class Module
{
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged)]
    public static extern unsafe int NativeHelper(void* first, uint size, void* second);
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged)]
    public static extern unsafe uint inet_addr(sbyte* address);
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged)]
    [SuppressUnmanagedCodeSecurity]
    public static extern unsafe int DnsQuery_A(sbyte* name, ushort type, uint options, _IP4_ARRAY* servers, _DnsRecord** results, void** reserved);
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged)]
    public static extern unsafe void* LocalFree(void* memory);
    [MethodImpl(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    public static extern unsafe void DnsRecordListFree(_DnsRecord* recordList, int freeType);
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged)]
    public static extern unsafe void* LocalAlloc(uint flags, uint bytes);
}
