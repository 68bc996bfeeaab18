/*
 * Wraps a COM flat edit control for .NET, with Text as its default member and input masking set
 * through SetMask. The runtime forwards each extern member to the COM object by dispatch id and
 * routes events through the listed source interface.
 */
using XtremeSuiteControls;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	[ComSourceInterfaces("XtremeSuiteControls._DFlatEditEvents\0\0")]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("E66D4050-D637-405E-9B5D-E5A31726B35F")]
	[TypeLibType(TypeLibTypeFlags.FControl | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FCanCreate)]
	[DefaultMember("Text")]
	[ComImport]
	public class FlatEditClass : _DFlatEdit, FlatEdit, _DFlatEditEvents_Event
	{
		/// <summary>
		/// Mask and Literal are required strings marked In only, so nothing is copied back to the
		/// caller; Prompt is an optional VARIANT that may be left out.
		/// </summary>
		[DispId(103)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void SetMask([MarshalAs(UnmanagedType.BStr)][In] string Mask, [MarshalAs(UnmanagedType.BStr)][In] string Literal, [Optional][MarshalAs(UnmanagedType.Struct)][In] object Prompt);

		[DispId(-552)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void AboutBox();
	}
}
