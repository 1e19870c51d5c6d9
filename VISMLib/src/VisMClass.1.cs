/*
 * Declares the class that stands for the control: its members are extern, and the runtime supplies
 * their bodies and routes calls to the COM object by dispatch ID.
 */
using System;
using System.Resources;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Reflection;

using VISMLib; 

namespace VISMLib
{ 
	/// <summary>
	/// ComSourceInterfaces names _DVisMEvents as the control's outgoing interface, which the
	/// runtime uses for this class's events.
	/// </summary>
	[ComImport, ClassInterface(ClassInterfaceType.None), Guid("88F75483-0574-11D0-8085-0000C0BD354B"), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl), DefaultMember("_VALUE"), ComSourceInterfaces("VISMLib._DVisMEvents\0\0")] 
	public class VisMClass : _DVisM, VisM, _DVisMEvents_Event 
	{  
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(26), PreserveSig]  
		public virtual extern void Execute([In,MarshalAs(UnmanagedType.BStr)] string Code); 
		
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-552), PreserveSig]  
		public virtual extern void AboutBox(); 

		public virtual extern event _DVisMEvents_ExecutedEventHandler Executed;

		public virtual extern event _DVisMEvents_OnErrorEventHandler OnError;
	} 
}
