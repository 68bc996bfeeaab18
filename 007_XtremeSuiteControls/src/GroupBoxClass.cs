/*
 * Wraps a COM group box control for .NET, with the About box call forwarded by dispatch id and
 * events routed through the listed source interface.
 */
using XtremeSuiteControls;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("4E50014C-5E94-409D-A878-149E8D5DA71C")]
	[TypeLibType(TypeLibTypeFlags.FControl | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FCanCreate)]
	[ComImport]
	[ComSourceInterfaces("XtremeSuiteControls._DGroupBoxEvents\0\0")]
	public class GroupBoxClass : _DGroupBox, GroupBox, _DGroupBoxEvents_Event
	{
		[DispId(-552)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void AboutBox();
	}
}
