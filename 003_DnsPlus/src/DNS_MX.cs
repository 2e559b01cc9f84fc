using System;
namespace DnsPlus
{
    /// <summary>
    /// The component's coclass interface: it carries the default interface's GUID, so that
    /// new DNS_MX() creates a DNS_MXClass and hands back its methods and events together.
    /// </summary>
    [System.Runtime.InteropServices.Guid("D691A605-A1B3-42A6-B033-3C5DC64A95F2")]
    [System.Runtime.InteropServices.CoClass(typeof(DnsPlus.DNS_MXClass))]
    [System.Runtime.InteropServices.ComImport]
    public interface DNS_MX : DnsPlus._DNS_MX, DnsPlus.__DNS_MX_Event
    {
    }
}
