/*
 * Outgoing IDispatch interface that the COM object calls on its subscribers: DispId 1 delivers a
 * record array and DispId 2 a DNS_Error code. The two delegates copy these signatures so managed
 * handlers can be attached as events. ComVisible(false) keeps the delegates out of any COM export.
 */
using System;
namespace DnsPlus
{
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.Guid("4FCDC7D6-B50A-4BE6-A345-B3CD785954A2")]
    [System.Runtime.InteropServices.ComImport]
    public interface __DNS_MX
    {
        /// <summary>
        /// PreserveSig stops the runtime from turning a returned HRESULT into an exception. sRec
        /// arrives as a SAFEARRAY mapped to System.Array, and because it is ref, a handler can
        /// replace it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispId(1)]
        void RecordFound([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref System.Array sRec);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispId(2)]
        void Error([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref DnsPlus.DNS_Error RC);
    }
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __DNS_MX_RecordFoundEventHandler([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref System.Array sRec);
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __DNS_MX_ErrorEventHandler([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out] ref DnsPlus.DNS_Error RC);
}
