/*
 * Presents a read-only COM list of file names that .NET can index, count and enumerate with
 * foreach. The index and Count go through IDispatch, while enumeration converts the COM enumerator
 * into a .NET IEnumerator.
 */
using XtremeSuiteControls;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System;
using System.Collections;

namespace XtremeSuiteControls
{
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[Guid("0CF36D71-0264-4AFB-AA48-D8306C2F0C68")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[ComImport]
	public interface DataObjectFiles : IEnumerable
	{
		/// <summary>
		/// Dispatch id 0 makes this indexer the default value member, so late-bound callers can
		/// index the object directly.
		/// </summary>
		[DispId(0)]
		string this[int Index]
		{
			[DispId(0)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}

		[DispId(1)]
		int Count
		{
			[DispId(1)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			get;
		}

		/// <summary>
		/// Dispatch id -4 is the standard new-enum id, and FRestricted hides it from scripting. The
		/// custom marshaler wraps the returned COM IEnumVARIANT as an IEnumerator, and new hides
		/// IEnumerable's method so this marshalled version is used.
		/// </summary>
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new IEnumerator GetEnumerator();
	}
}
