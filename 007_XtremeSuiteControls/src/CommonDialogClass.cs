/*
 * Wraps a COM common dialog component that shows color, open, save, folder, font, help, tip and
 * window-list dialogs. Each Show method forwards to the COM object by dispatch id and hands back
 * that object's int result. Options for the dialogs come from the constant enums in this
 * namespace. GetNextFileName takes no arguments, so what it returns depends only on state held in
 * the COM object.
 */
using XtremeSuiteControls;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	/// <summary>
	/// Unlike the other control classes here, the type library flags omit FLicensed, so this class
	/// is marked creatable without the licensed flag.
	/// </summary>
	[ComImport]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("B126FAE9-C2EA-4D4E-B1F8-FCC0FBEBAEE3")]
	[TypeLibType(TypeLibTypeFlags.FControl | TypeLibTypeFlags.FCanCreate)]
	[ComSourceInterfaces("XtremeSuiteControls._DCommonDialogEvents\0\0")]
	public class CommonDialogClass : _DCommonDialog, CommonDialog, _DCommonDialogEvents_Event
	{
		/// <summary>
		/// Every Show method returns the COM object's int result unchanged, and none of them takes
		/// dialog options as arguments.
		/// </summary>
		[DispId(19)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int ShowColor();

		[DispId(20)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int ShowOpen();

		[DispId(22)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int ShowSave();

		[DispId(23)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int ShowBrowseFolder();

		[DispId(24)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int ShowFont();

		[DispId(25)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int ShowHelp();

		/// <summary>
		/// Startup is passed straight through as a COM boolean.
		/// </summary>
		[DispId(26)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int ShowTipOfTheDay(bool Startup);

		/// <summary>
		/// The ComAliasName marks hWndMDIClient as an OLE window handle carried in an int.
		/// </summary>
		[DispId(27)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int ShowWindowList([ComAliasName("stdole.OLE_HANDLE")] int hWndMDIClient);

		/// <summary>
		/// The returned BSTR is marshalled into a managed string.
		/// </summary>
		[DispId(28)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string GetNextFileName();

		[DispId(-552)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void AboutBox();
	}
}
