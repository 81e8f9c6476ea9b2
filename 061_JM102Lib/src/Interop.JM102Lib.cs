/*
 * Bridges a COM connection point to the .NET OnCapture event. The constructor stores the
 * container. The first subscription looks up the connection point and creates the helper list, and
 * each subscription advises a new sink helper and records its cookie. Removing the last
 * subscription unadvises it, releases the connection point and clears the state, so a later add
 * starts over. Add and remove both lock on the provider instance.
 */
namespace JM102Lib
{
	using System;
	using System.Runtime.InteropServices;
	
	internal sealed class _IJoumonControlEvents_EventProvider : _IJoumonControlEvents_Event, IDisposable
	{
		/// <summary>
		/// Set once by the constructor; Init queries it whenever the connection point is null.
		/// </summary>
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;

		private System.Collections.ArrayList m_aEventSinkHelpers;

		private UCOMIConnectionPoint m_ConnectionPoint;
		
		private void Init()
		{
			UCOMIConnectionPoint ppCP = null;
			// Interface ID of the event source interface whose connection point is requested.
			System.Guid jm102EventDispId = new System.Guid(new byte[16] { 182, 221, 229, 243, 25, 131, 14, 67, 164, 27, 62, 240, 163, 139, 186, 31 });
			m_ConnectionPointContainer.FindConnectionPoint(ref jm102EventDispId, out ppCP);
			m_ConnectionPoint = ppCP;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}
		
		public event _IJoumonControlEvents_OnCaptureEventHandler OnCapture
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
					_IJoumonControlEvents_SinkHelper sinkHelper = new _IJoumonControlEvents_SinkHelper();
					int pdwCookie = 0;
					// Advise registers the sink with the source, and the returned cookie is the
					// only handle Unadvise accepts later.
					m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
					sinkHelper.m_dwCookie = pdwCookie;
					sinkHelper.m_OnCaptureDelegate = value;
					m_aEventSinkHelpers.Add(sinkHelper);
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
					// A null list means no subscription exists yet or the last one was removed;
					// count is taken before RemoveAt.
					int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
					for (int index = 0; index < count; index++)
					{
						_IJoumonControlEvents_SinkHelper sinkHelper = (_IJoumonControlEvents_SinkHelper)m_aEventSinkHelpers[index];
						// Only the first matching helper is removed, so a delegate added twice
						// needs two removes.
						if (sinkHelper.m_OnCaptureDelegate != null && sinkHelper.m_OnCaptureDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							// count is the size before removal, so 1 means the list is now empty:
							// one handler added, then removed, releases the point.
							if (count <= 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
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
		
		public _IJoumonControlEvents_EventProvider(object RCWofConnectionPointContainer)
		{
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer)RCWofConnectionPointContainer;
		}
		
		public void Dispose()
		{
			// Runs the Finalize method found by reflection, then suppresses finalization so the
			// collector does not call it again.
			GetType().GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
			GC.SuppressFinalize(this);
		}
	}
}
