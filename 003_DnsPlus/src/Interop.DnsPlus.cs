/*
 * Bridges COM connection-point events to .NET Error and RecordFound handlers. Each added handler
 * gets its own sink helper, which is advised on a connection point looked up from the container
 * passed to the constructor. The first add calls Init to find that connection point and create the
 * sink list. Each sink keeps the cookie from Advise so that remove and Dispose can unadvise it.
 * Removing the last sink drops both, so a later add runs Init again, and every accessor locks on
 * the instance.
 */
namespace DnsPlus
{
	using System;
	using System.Runtime.InteropServices;
	using System.Runtime.InteropServices.ComTypes;

	internal sealed class __DNS_MX_EventProvider : __DNS_MX_Event, IDisposable
	{
	    /// <summary>
	    /// Set by casting the constructor argument, so that object must implement the connection
	    /// point container interface or construction throws.
	    /// </summary>
	    private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		private System.Collections.ArrayList m_aEventSinkHelpers;
	    /// <summary>
	    /// Null until the first add and again after the last remove; adds test it to decide whether
	    /// to call Init.
	    /// </summary>
	    private UCOMIConnectionPoint m_ConnectionPoint;
		
		private void Init()
		{
			Guid __uuidof__DNS_MX_Event = new Guid(0x4fcdc7d6, 0xb50a, 0x4be6, 0xa3, 0x45, 0xb3, 0xcd, 0x78, 0x59, 0x54, 0xa2);

			m_ConnectionPointContainer.FindConnectionPoint(ref __uuidof__DNS_MX_Event, out m_ConnectionPoint);
			m_aEventSinkHelpers = new System.Collections.ArrayList();
			
		}

	    public event __DNS_MX_ErrorEventHandler Error
	    {
	        add 
	        {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					// Every handler gets a separate sink and cookie, so adding the same delegate
					// twice advises twice and needs two removes.
					__DNS_MX_SinkHelper aSink = new __DNS_MX_SinkHelper();
						
					m_ConnectionPoint.Advise(aSink, out aSink.m_dwCookie);
					aSink.m_ErrorDelegate = value;
					m_aEventSinkHelpers.Add(aSink);
					
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
	        }
	        remove 
	        {
				System.Threading.Monitor.Enter(this);
				try
				{
					// After the last remove the list is gone, and there is nothing to detach.
					int nSinkCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
					
					for (int nCount = 0; nCount < nSinkCount; nCount++)
					{
						__DNS_MX_SinkHelper aSink = (__DNS_MX_SinkHelper) m_aEventSinkHelpers[nCount];
						// Sinks created for RecordFound have a null Error field, so they are
						// skipped here.
						if (aSink.m_ErrorDelegate != null && aSink.m_ErrorDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(nCount);
							m_ConnectionPoint.Unadvise(aSink.m_dwCookie);
							// nSinkCount was read before RemoveAt, so a value of 1 means the list
							// has just become empty.
							if (nSinkCount <= 1)
							{
								m_ConnectionPoint = null;
							    m_aEventSinkHelpers = null;
							}
							// RemoveAt shifted the items, so going on with the old count would
							// index past the end.
							break;
						}
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
	        }
	    }
	
	    public event __DNS_MX_RecordFoundEventHandler RecordFound
	    {
	        add 
	        {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					
					__DNS_MX_SinkHelper aSink = new __DNS_MX_SinkHelper();
						
					m_ConnectionPoint.Advise(aSink, out aSink.m_dwCookie);
					aSink.m_RecordFoundDelegate = value;
					m_aEventSinkHelpers.Add(aSink);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
	        }
	        remove 
	        {
				System.Threading.Monitor.Enter(this);
				try
				{
					int nSinkCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
					
					for (int nCount = 0; nCount < nSinkCount; nCount++)
					{
						__DNS_MX_SinkHelper aSink = (__DNS_MX_SinkHelper) m_aEventSinkHelpers[nCount];
						if (aSink.m_RecordFoundDelegate != null && aSink.m_RecordFoundDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(nCount);
							m_ConnectionPoint.Unadvise(aSink.m_dwCookie);
							if (nSinkCount <= 1)
							{
								m_ConnectionPoint = null;
							    m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
	        }
	    }
	
		/// <summary>
		/// No COM call happens here; the connection point is found on the first add.
		/// </summary>
		public __DNS_MX_EventProvider(object obj)
		{
		    m_ConnectionPointContainer = (UCOMIConnectionPointContainer) obj;
		}
		
		public void Dispose()
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				// Detaches every sink still advised and releases the connection point.
				if (m_ConnectionPoint != null)
				{
					foreach (__DNS_MX_SinkHelper aSink in m_aEventSinkHelpers)
					{
						m_ConnectionPoint.Unadvise(aSink.m_dwCookie);
					}
					if (Marshal.IsComObject(m_ConnectionPoint))
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
					}
					m_ConnectionPoint = null;
					m_aEventSinkHelpers = null;
				}
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
			// Runs after the lock is released, whether or not any sinks were advised.
			GC.SuppressFinalize(this);
		}
	}
}
