/*
 * Wraps a COM date and time picker control for .NET, with calls routed by dispatch id and events
 * through the listed source interface.
 */
using XtremeSuiteControls;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	[ComSourceInterfaces("XtremeSuiteControls._DDateTimePickerEvents\0\0")]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("CF9341BC-51CC-422E-ACD7-31C7C91AFD70")]
	[TypeLibType(TypeLibTypeFlags.FControl | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FCanCreate)]
	[DefaultMember("Value")]
	[ComImport]
	public class DateTimePickerClass : _DDateTimePicker, DateTimePicker, _DDateTimePickerEvents_Event
	{
		[DispId(-552)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void AboutBox();
	}
}
