/*
 * The rest of _DVisMEvents_EventProvider: the Finalize that Dispose calls, which unadvises every
 * sink still connected and releases the connection point.
 */
using System;
using System.Runtime.InteropServices;
using System.Threading;

namespace VISMLib
{
	internal sealed partial class _DVisMEvents_EventProvider
	{
#pragma warning disable 465
		public void Finalize()
#pragma warning restore 465
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint != null)
				{
					foreach (_DVisMEvents_SinkHelper sinkHelper in m_aEventSinkHelpers)
					{
						m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
					}
					Marshal.ReleaseComObject(m_ConnectionPoint);
					m_ConnectionPoint = null;
					m_aEventSinkHelpers = null;
				}
			}
			catch (Exception)
			{
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
	}
}
