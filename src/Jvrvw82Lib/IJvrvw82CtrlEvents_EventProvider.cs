/*
 * Connects a .NET Change event to a COM connection point. Each added handler gets its own sink
 * helper, which is advised on the connection point found through the container. The connection
 * point and the helper list are created on the first add and cleared when the last handler is
 * removed or on Dispose. Add, remove and Finalize all lock this instance.
 */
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
		/// <summary>
		/// Finds the connection point for the events interface by its GUID and starts an empty
		/// helper list; add_Change calls it only while holding the lock and when the connection
		/// point is null.
		/// </summary>
		private void  Init()
		{
			System.Guid eventsGuid = typeof(Jvrvw82Lib.IJvrvw82CtrlEvents).GUID;
			m_ConnectionPointContainer.FindConnectionPoint(ref eventsGuid, out m_ConnectionPoint);
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}
		public  void  add_Change(Jvrvw82Lib.IJvrvw82CtrlEvents_ChangeEventHandler handler)
		{
			// make sure that call to add and this event are synchronized.
			System.Threading.Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
					Init();
				
				Jvrvw82Lib.IJvrvw82CtrlEvents_SinkHelper sinkHelper = new Jvrvw82Lib.IJvrvw82CtrlEvents_SinkHelper();
				// Advise fills in the cookie that remove_Change and Finalize later pass to
				// Unadvise; the helper joins the list only after Advise returns.
				m_ConnectionPoint.Advise(sinkHelper, out sinkHelper.m_dwCookie);
				sinkHelper.m_ChangeDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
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
				if (m_aEventSinkHelpers != null)
				{
					int cnt = m_aEventSinkHelpers.Count;
					for (int i = 0; i < cnt; i++)
					{
						Jvrvw82Lib.IJvrvw82CtrlEvents_SinkHelper sinkHelper = (Jvrvw82Lib.IJvrvw82CtrlEvents_SinkHelper) m_aEventSinkHelpers[i];
						// Only the first matching helper is removed, so a handler added twice
						// needs two removes.
						if (sinkHelper.m_ChangeDelegate != null && sinkHelper.m_ChangeDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							// cnt is the count before removal, so 1 means the list is now empty;
							// resetting both fields makes the next add run Init again.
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
					foreach (Jvrvw82Lib.IJvrvw82CtrlEvents_SinkHelper sinkHelper in m_aEventSinkHelpers)
						m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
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
