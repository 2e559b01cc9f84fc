using System;
namespace DnsPlus
{
    /// <summary>
    /// The managed form of the source interface __DNS_MX: a handler added to either event goes
    /// through __DNS_MX_EventProvider, which advises a sink on the component's connection point.
    /// </summary>
    [System.Runtime.InteropServices.ComEventInterface(typeof(DnsPlus.__DNS_MX), typeof(DnsPlus.__DNS_MX_EventProvider))]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.ComVisible(false)]
    public interface __DNS_MX_Event
    {
        event DnsPlus.__DNS_MX_RecordFoundEventHandler RecordFound;
        event DnsPlus.__DNS_MX_ErrorEventHandler Error;
    }
}
