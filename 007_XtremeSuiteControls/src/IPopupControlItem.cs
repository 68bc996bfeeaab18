/*
 * Describes a late-bound COM popup item whose icon can be set and centered and whose size can be
 * recalculated. Each call goes through IDispatch by dispatch id, and none of them returns a value.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System;
using XtremeSuiteControls;

namespace XtremeSuiteControls
{
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[Guid("569C30D0-E2D7-4AE7-ACCF-EC2209058C15")]
	public interface IPopupControlItem
	{
		/// <summary>
		/// Handle is an OLE handle carried in an int, and itemIcon says which icon slot of the item
		/// it fills.
		/// </summary>
		[DispId(9)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void SetIcon([ComAliasName("stdole.OLE_HANDLE")] int Handle, XTPPopupItemIcon itemIcon);

		/// <summary>
		/// Like SetIcon but with a TransparentColor, an OLE_COLOR carried as a uint, that goes with
		/// the image handle.
		/// </summary>
		[DispId(10)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void SetIcons([ComAliasName("stdole.OLE_HANDLE")] int Handle, [ComAliasName("stdole.OLE_COLOR")] uint TransparentColor, XTPPopupItemIcon itemIcon);

		[DispId(11)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void CenterIcon();

		/// <summary>
		/// CalculateHeight and CalculateWidth return nothing, so any computed size is read back
		/// from the item rather than from the call.
		/// </summary>
		[DispId(12)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void CalculateHeight();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[DispId(13)]
		void CalculateWidth();
	}
}
