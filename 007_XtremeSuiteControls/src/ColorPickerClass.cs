/*
 * Wraps a COM color picker control so .NET code can create it and call it, with calls and events
 * routed through the interfaces the class lists.
 */
using XtremeSuiteControls;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	[ComSourceInterfaces("XtremeSuiteControls._DColorPickerEvents\0\0")]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("1318A8EA-7668-4E7B-823E-559F58683C67")]
	[TypeLibType(TypeLibTypeFlags.FControl | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FCanCreate)]
	[ComImport]
	public class ColorPickerClass : _DColorPicker, ColorPicker, _DColorPickerEvents_Event
	{
		/// <summary>
		/// Dispatch id -552 is the standard OLE id for a control's About box, so containers can
		/// invoke it without knowing the control.
		/// </summary>
		[DispId(-552)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void AboutBox();
	}
}
