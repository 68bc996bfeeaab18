/*
 * Describes a late-bound COM color manager that changes named colors and reports the current
 * system theme. Both calls go through IDispatch by dispatch id.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System;
using XtremeSuiteControls;

namespace XtremeSuiteControls
{
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[Guid("63C40CBE-DE43-4B56-BCEB-E14B825CF245")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	public interface IColorManager
	{
		/// <summary>
		/// Color is an OLE_COLOR carried as a uint, and Index picks which managed color the value
		/// replaces.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void SetColor(XTPColorManagerColor Index, [ComAliasName("stdole.OLE_COLOR")] uint Color);

		[DispId(2)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		XTPCurrentSystemTheme GetCurrentSystemTheme();
	}
}
