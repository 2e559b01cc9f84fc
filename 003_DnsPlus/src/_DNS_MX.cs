/*
 * Dual, hidden, non-extensible COM interface carrying the class's two calls. Clients can bind
 * through the vtable or late-bind through IDispatch, where each member is found by its DispId.
 * ComConversionLoss marks that some type information was lost on import.
 */
using System;
namespace DnsPlus
{
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.Guid("D691A605-A1B3-42A6-B033-3C5DC64A95F2")]
    [System.Runtime.InteropServices.ComConversionLoss]
    [System.Runtime.InteropServices.ComImport]
    public interface _DNS_MX
    {
        /// <summary>
        /// These DispIds must equal those on DNS_MXClass, because late-bound callers reach a method
        /// only by this number.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispId(1610809348)]
        string GetDNSInfo();
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809349)]
        void MX_Query([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string DNS_Addr, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Domain_Addr);
    }
}
