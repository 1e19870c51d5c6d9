/*
 * Lets code write new VisM() to create the control, since CoClass maps this interface to
 * VisMClass.
 */
using System;
using System.Runtime.InteropServices;
using System.Reflection;

using VISMLib;


namespace VISMLib
{
	[ComImport, CoClass(typeof(VisMClass)), Guid("88F75483-0574-11D0-8085-0000C0BD354B"), DefaultMember("_VALUE"), TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public interface VisM : _DVisM, _DVisMEvents_Event
	{
	}
}
