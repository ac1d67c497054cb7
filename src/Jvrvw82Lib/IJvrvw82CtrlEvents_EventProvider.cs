using System;
using System.Runtime.InteropServices.ComTypes;
using System.Collections;
namespace Jvrvw82Lib
{
	internal sealed partial class IJvrvw82CtrlEvents_EventProvider:Jvrvw82Lib.IJvrvw82CtrlEvents_Event, System.IDisposable
	{
		private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
		private System.Collections.ArrayList m_aEventSinkHelpers;
		private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
		private void  Init()
		{
			System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;
			System.Guid tempGuid = new System.Guid(new byte[]{(byte) 241, (byte) 222, (byte) 63, (byte) 130, (byte) 30, (byte) 235, (byte) 227, (byte) 70, (byte) 155, (byte) 216, (byte) 83, (byte) 171, (byte) 2, (byte) 67, (byte) 101, (byte) 109});
			m_ConnectionPointContainer.FindConnectionPoint(ref tempGuid, out tempConnectionPoint);
			m_ConnectionPoint = tempConnectionPoint;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}
		public  void  add_Change(Jvrvw82Lib.IJvrvw82CtrlEvents_ChangeEventHandler handler)
		{
			// make sure that call to add and this event are synchronized.
			System.Threading.Monitor.Enter(this);
			try
			{
				// Lazy setup, also repeated after the last handler was removed.
				if (m_ConnectionPoint == null)
					Init();
				
				Jvrvw82Lib.IJvrvw82CtrlEvents_SinkHelper tempSinkHelper = new Jvrvw82Lib.IJvrvw82CtrlEvents_SinkHelper();
				int tempCookie;
				m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
				// The cookie from Advise is kept so remove can Unadvise this exact sink.
				tempSinkHelper.m_dwCookie = tempCookie;
				tempSinkHelper.m_ChangeDelegate = handler;
				m_aEventSinkHelpers.Add(tempSinkHelper);
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
		public  void  remove_Change(Jvrvw82Lib.IJvrvw82CtrlEvents_ChangeEventHandler handler)
		{
			// make sure that call to remove and this event are synchronized
			System.Threading.Monitor.Enter(this);
			try
			{
				// Null before the first add and after the last remove; removing then does nothing.
				if (m_aEventSinkHelpers != null)
				{
					int cnt = m_aEventSinkHelpers.Count;
					for (int i = 0; i < cnt; i++)
					{
						Jvrvw82Lib.IJvrvw82CtrlEvents_SinkHelper tempSinkHelper = (Jvrvw82Lib.IJvrvw82CtrlEvents_SinkHelper) m_aEventSinkHelpers[i];
						// Only the first matching helper is removed, so a handler added twice
						// needs two removes.
						if (tempSinkHelper.m_ChangeDelegate != null && tempSinkHelper.m_ChangeDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
							// cnt was read before RemoveAt, so 1 means this removal emptied the
							// list; the connection is released and the next add runs Init again.
							if (cnt == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
		public IJvrvw82CtrlEvents_EventProvider(System.Object container)
		{
			// The cast throws if the object is not a connection point container.
			m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) container;
		}
		
		event Jvrvw82Lib.IJvrvw82CtrlEvents_ChangeEventHandler Jvrvw82Lib.IJvrvw82CtrlEvents_Event.Change
		{
			add { add_Change(value); }
			remove { remove_Change(value); }
		}
		
		public void Dispose()
		{
			Finalize();
			System.GC.SuppressFinalize(this);
		}
		
		// Unadvises every sink still connected and releases the connection point.
		public void Finalize()
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint != null)
				{
					foreach (Jvrvw82Lib.IJvrvw82CtrlEvents_SinkHelper tempSinkHelper in m_aEventSinkHelpers)
						m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
					if (System.Runtime.InteropServices.Marshal.IsComObject(m_ConnectionPoint))
						System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
					m_ConnectionPoint = null;
					m_aEventSinkHelpers = null;
				}
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
	}
}
