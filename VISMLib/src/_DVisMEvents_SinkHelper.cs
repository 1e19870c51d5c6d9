/*
 * Receives the control's event calls through the _DVisMEvents interface and hands each one to a
 * .NET delegate, so one instance stands for one subscribed handler.
 */
using System.Runtime.InteropServices;

using VISMLib;

namespace VISMLib
{
	/// <summary> 
	/// Sink object handed to IConnectionPoint.Advise. It holds the cookie returned from the Advise call 
	/// and a delegate for each event the COM object supports, and forwards each event call to its delegate. 
	/// </summary> 
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _DVisMEvents_SinkHelper : _DVisMEvents
	{

		public _DVisMEvents_OnErrorEventHandler m_OnErrorDelegate;
		public _DVisMEvents_ExecutedEventHandler m_ExecutedDelegate;
		/// <summary>
		/// Cookie returned by Advise; the provider passes it back to Unadvise to disconnect exactly
		/// this sink.
		/// </summary>
		public int m_dwCookie;

		internal _DVisMEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnErrorDelegate = null;
			m_ExecutedDelegate = null;
		}

		/// <summary> 
		/// Fires the OnError event. 
		/// </summary> 
		public void OnError()
		{
			// Invoke the delegate.  
			if (m_OnErrorDelegate != null)
			{
				m_OnErrorDelegate();
			}
		}

		/// <summary> 
		/// Fires the Executed event. 
		/// </summary> 
		public void Executed()
		{
			// The provider sets only one delegate per sink, so the other event's call falls
			// through here and does nothing.
			if (m_ExecutedDelegate != null)
			{
				m_ExecutedDelegate();
			}
		}
	}
}
