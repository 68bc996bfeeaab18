/*
 * Describes a late-bound COM data object that holds values keyed by an int format. Calls go
 * through IDispatch by the dispatch ids shown. GetFormat tests whether a format is present,
 * GetData and SetData read and write a VARIANT value for a format, Clear empties the object, and
 * Files exposes a file list as DataObjectFiles.
 */
using XtremeSuiteControls;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	/// <summary>
	/// InterfaceIsIDispatch means every member is invoked by dispatch id through IDispatch rather
	/// than through a vtable.
	/// </summary>
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[Guid("94CE98DC-AD78-4CC4-813F-AC98A66DA0A4")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	public interface DataObject
	{
		[DispId(2)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool GetFormat(int Format);

		[DispId(1)]
		DataObjectFiles Files
		{
			[DispId(1)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		/// <summary>
		/// The value comes back as a VARIANT, so callers must cast the returned object to the type
		/// they expect.
		/// </summary>
		[DispId(3)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetData(int Format);

		/// <summary>
		/// Format is an optional VARIANT and may be omitted, unlike the int format that GetData and
		/// GetFormat require.
		/// </summary>
		[DispId(4)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void SetData([MarshalAs(UnmanagedType.Struct)] object vValue, [Optional][In][MarshalAs(UnmanagedType.Struct)] object Format);

		[DispId(5)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void Clear();
	}
}
