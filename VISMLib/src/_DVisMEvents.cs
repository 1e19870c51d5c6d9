/*
 * Declares the dispatch interface the control calls back through; the sink helper implements it so
 * those calls reach .NET handlers.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

using VISMLib;

namespace VISMLib
{
	[ComImport, Guid("88F75482-0574-11D0-8085-0000C0BD354B"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
	public interface _DVisMEvents
	{
		/// <summary>
		/// Calls arrive by dispatch ID, so 1 and 2 must match the control's own IDs.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1), 
		 PreserveSig]
		void Executed();
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2), 
		 PreserveSig]
		void OnError();
	}
}
