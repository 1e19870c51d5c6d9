/*
 * Declares the .NET-side event interface and the delegate types for the control's two
 * notifications, none of them visible to COM.
 */
using System.Runtime.InteropServices;

using VISMLib;

namespace VISMLib
{
	/// <summary> 
	/// This is the public interface implemented by the .NET wrapper class of a coclass. It contains the 
	/// events whose add and remove accessors are implemented by the event provider class. 
	/// </summary>
	[ComVisible(false)]
	public interface _DVisMEvents_Event
	{
		event _DVisMEvents_ExecutedEventHandler Executed;
		event _DVisMEvents_OnErrorEventHandler OnError;
	}

	#region Event Delegates
	/// <summary> 
	/// These are event delegates, one-to-one with each of the events the coclass supports. 
	/// </summary>
	[ComVisible(false)]
	public delegate void _DVisMEvents_ExecutedEventHandler();

	/// <summary>
	/// Neither delegate takes arguments, so a handler learns only that an error or an execution
	/// happened, with no details.
	/// </summary>
	[ComVisible(false)]
	public delegate void _DVisMEvents_OnErrorEventHandler();
	#endregion
}
