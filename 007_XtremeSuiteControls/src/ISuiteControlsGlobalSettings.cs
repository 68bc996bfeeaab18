/*
 * Describes a hidden late-bound COM settings object; FHidden keeps it out of type browsers. Its
 * only member creates a PropExchange, the type that IImageManagerIcons.DoPropExchange takes.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using XtremeSuiteControls;

namespace XtremeSuiteControls
{
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
	[Guid("B7BDC3CB-DCF5-4358-AEC8-0627E7AD9D59")]
	public interface ISuiteControlsGlobalSettings
	{
		/// <summary>
		/// The returned value is marshalled as an interface pointer to a new PropExchange.
		/// </summary>
		[DispId(107)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		PropExchange CreatePropExchange();
	}
}
