/*
 * Wraps a COM hex edit control for .NET. Its contents move in and out as VARIANTs: SetData passes
 * an object to the COM control and GetData returns one. Events go through the listed source
 * interface.
 */
using XtremeSuiteControls;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	[ComSourceInterfaces("XtremeSuiteControls._DHexEditEvents\0\0")]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("9EF1F9C6-16FC-4FC8-BF54-A74B7D6891CE")]
	[TypeLibType(TypeLibTypeFlags.FControl | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FCanCreate)]
	[ComImport]
	public class HexEditClass : _DHexEdit, HexEdit, _DHexEditEvents_Event
	{
		/// <summary>
		/// Data is marked In only and marshalled as a VARIANT, so the control gets a copy and the
		/// caller's object is not written back.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[DispId(10)]
		public virtual extern void SetData([MarshalAs(UnmanagedType.Struct)][In] object Data);

		/// <summary>
		/// The VARIANT result is returned as a plain object, so callers must cast it to the type
		/// the control produced.
		/// </summary>
		[DispId(12)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object GetData();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[DispId(-552)]
		public virtual extern void AboutBox();
	}
}
