/*
 * Receives the COM object's __DNS_MX callbacks and forwards each one to the matching delegate
 * field; when that field is null, the call does nothing. The constructor starts with no handlers
 * and m_dwCookie at 0.
 */
using System;
namespace DnsPlus
{
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    internal sealed class __DNS_MX_SinkHelper : DnsPlus.__DNS_MX
    {
        public DnsPlus.__DNS_MX_ErrorEventHandler m_ErrorDelegate;
        public DnsPlus.__DNS_MX_RecordFoundEventHandler m_RecordFoundDelegate;
        public int m_dwCookie;
        public void Error(ref DnsPlus.DNS_Error RC)
        {
            if (m_ErrorDelegate != null)
            {
                // RC is passed by ref, so any change the handler makes to the code flows back to
                // the COM caller.
                m_ErrorDelegate.Invoke(ref RC);
                return;
            }
        }
        public void RecordFound(ref System.Array sRec)
        {
            if (m_RecordFoundDelegate != null)
            {
                m_RecordFoundDelegate.Invoke(ref sRec);
                return;
            }
        }
        internal __DNS_MX_SinkHelper()
        {
            m_dwCookie = 0;
            m_ErrorDelegate = null;
            m_RecordFoundDelegate = null;
        }
    }
}
