/*
 * Declares the dispatch interface the control exposes for running code and showing its About box,
 * with each call made by dispatch ID.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Reflection;

using VISMLib;

namespace VISMLib
{
	[ComImport, TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable), DefaultMember("_VALUE"), Guid("88F75481-0574-11D0-8085-0000C0BD354B"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface _DVisM
	{
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(26), 
		 PreserveSig]
		void Execute([In, MarshalAs(UnmanagedType.BStr)] string Code);
		/// <summary>
		/// -552 is the standard OLE dispatch ID for an About box method.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-552), 
		 PreserveSig]
		void AboutBox();
	}
}
