/*
 * Turns .NET event subscriptions into COM connection-point advisories. Each add creates its own
 * sink helper, advises it and keeps it in a list with its cookie. Each remove unadvises the first
 * sink holding an equal delegate and drops it from the list. The connection point is looked up on
 * the first add and released after the last remove, so a later add looks it up again. All adds and
 * removes for both events lock on this instance.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Threading;

using VISMLib;

namespace VISMLib
{
	/// <summary> 
	/// This is the class that implements the actual Advise and Unadvise logic (which is from the IConnectionPoint request level up). 
	/// </summary>

	internal sealed partial class _DVisMEvents_EventProvider : _DVisMEvents_Event, IDisposable
	{
		// The ConnectionPointContainer object that has the IConnectionPoint object we need. 
		UCOMIConnectionPointContainer m_ConnectionPointContainer;
		// An array of event "hooks" that need to be unhooked when we get disposed. 
		ArrayList m_aEventSinkHelpers;

		// This class has a 1:1 relation with the IConnectionPoint object we needed to connect to. 
		UCOMIConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Looks up the connection point for _DVisMEvents on the container and creates an empty
		/// sink list; both accessors call it only while m_ConnectionPoint is null.
		/// </summary>
		void Init()
		{
			UCOMIConnectionPoint connectionPoint = null;
			// Get the GUID for this class' _DVisMEvents interface (we hook to events on this interface). 
			Guid iid = new Guid(new byte[]
				{0x82, 0x54, 0xf7, 0x88, 0x74, 0x05, 0xd0, 0x11, 0x80, 0x85, 0x00, 0x00, 0xc0, 0xbd, 0x35, 0x4b});

			// Find the IConnectionPoint interface for the _DVisMEvents interface. 
			m_ConnectionPointContainer.FindConnectionPoint(ref iid, out connectionPoint);
			m_ConnectionPoint = (UCOMIConnectionPoint)connectionPoint;

			m_aEventSinkHelpers = new ArrayList();
		}


		/// <summary> 
		/// Adds and removes event delegates for the "OnError" event. The accessors directly map onto the 
		/// IConnectionPoint.Advise and IConnectionPoint.Unadvise methods. 
		/// </summary> 
		public event _DVisMEvents_OnErrorEventHandler OnError
		{
			add
			{
				// The same lock guards both events, so the list and the connection point are never
				// changed by two threads at once.
				Monitor.Enter(this);
				try
				{
					// Null on first use and again after the last handler was removed, which makes
					// a new add set everything up again.
					if (m_ConnectionPoint == null)
					{
						Init();
					}

					// Create a new sink, used to implement callback interface (The _DVisMEvents interface). 
					_DVisMEvents_SinkHelper sinkHelper = new _DVisMEvents_SinkHelper();
					int cookie = 0;
					// Adding the same handler twice advises two separate sinks, each with its own
					// cookie, so the control then calls that handler twice per error.
					m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnErrorDelegate = value;
					m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
			remove
			{
				Monitor.Enter(this);
				try
				{
					// Search for the sinkHelper that holds this callback. 
					int size = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
					for (int index = 0; index < size; ++index)
					{
						_DVisMEvents_SinkHelper sinkHelper = (_DVisMEvents_SinkHelper)(m_aEventSinkHelpers[index]);
						// Delegate equality picks the first matching sink, so removing one of two
						// equal handlers disconnects only one of them.
						if ((sinkHelper.m_OnErrorDelegate != null) && (sinkHelper.m_OnErrorDelegate.Equals(value)))
						{
							// We found the right wrapper, now remove it. 
							m_aEventSinkHelpers.RemoveAt(index);
							// Unadvise from the source. 
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							// If this was the last one, release everything. 
							if (size == 1)
							{
								// size was counted before RemoveAt, so 1 means the list is now
								// empty; with two sinks, size is 2 and the connection point stays
								// open.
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
					Monitor.Exit(this);
				}
			}
		}

		/// <summary> 
		/// Adds and removes event delegates for the "Executed" event. The accessors directly map onto the 
		/// IConnectionPoint.Advise and IConnectionPoint.Unadvise methods. 
		/// </summary> 
		public event _DVisMEvents_ExecutedEventHandler Executed
		{
			add
			{
				Monitor.Enter(this);
				try
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}

					// Create a new sink, used to implement callback interface (The _DVisMEvents interface). 
					_DVisMEvents_SinkHelper sinkHelper = new _DVisMEvents_SinkHelper();
					int cookie = 0;
					m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_ExecutedDelegate = value;
					m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
			remove
			{
				Monitor.Enter(this);
				try
				{
					// Search for the sinkHelper that holds this callback. 
					int size = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
					for (int index = 0; index < size; ++index)
					{
						_DVisMEvents_SinkHelper sinkHelper = (_DVisMEvents_SinkHelper)(m_aEventSinkHelpers[index]);
						// Same matching rule as OnError: only sinks whose Executed delegate equals
						// the handler are considered.
						if ((sinkHelper.m_ExecutedDelegate != null) && (sinkHelper.m_ExecutedDelegate.Equals(value)))
						{
							// We found the right wrapper, now remove it. 
							m_aEventSinkHelpers.RemoveAt(index);
							// Unadvise from the source. 
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							// If this was the last one, release everything. 
							if (size == 1)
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
					Monitor.Exit(this);
				}
			}
		}

		/// <summary>
		/// Keeps the control as its connection-point container; no lookup happens until the first
		/// handler is added.
		/// </summary>
		public _DVisMEvents_EventProvider(object container)
		{
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer)container;
		}

		/// <summary>
		/// Calls Finalize directly, then tells the garbage collector not to run it again for this
		/// object.
		/// </summary>
		public void Dispose()
		{
			Finalize();
			GC.SuppressFinalize(this);
		}
	}
}
