/*
 * Managed view of a COM class exposing GetDNSInfo and MX_Query. Both methods are extern
 * InternalCall stubs, so the runtime forwards each call to the underlying COM object and no C#
 * body runs. It implements _DNS_MX for the calls and names __DNS_MX as its event source, so
 * RecordFound and Error are raised from the COM side.
 */
using System;
namespace DnsPlus
{
    [System.Runtime.InteropServices.Guid("395970A4-324E-47B5-88A5-9462B9AA5D04")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComSourceInterfaces("DnsPlus.__DNS_MX\0\0")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FAppObject | System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FPreDeclId)]
    [System.Runtime.InteropServices.ComImport]
    public class DNS_MXClass : DnsPlus._DNS_MX, DnsPlus.DNS_MX, DnsPlus.__DNS_MX_Event
    {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispId(1610809348)]
        public virtual extern string GetDNSInfo();
        /// <summary>
        /// DNS_Addr is passed in/out by reference, so the COM object may overwrite the caller's
        /// string, while Domain_Addr travels only inward; nothing is returned.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809349)]
        public virtual extern void MX_Query([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string DNS_Addr, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Domain_Addr);
        public virtual extern event DnsPlus.__DNS_MX_RecordFoundEventHandler RecordFound;
        public virtual extern event DnsPlus.__DNS_MX_ErrorEventHandler Error;
    }
}
