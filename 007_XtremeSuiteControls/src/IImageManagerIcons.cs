/*
 * Describes a late-bound COM icon store keyed by int command ids. Images enter from handles, files
 * or module resources and can be looked up, removed, refreshed or cleared. AddIcon, LoadIcon,
 * RemoveIcon and GetImage all use Command as the shared key, and AddIcons copies entries in from
 * another ImageManagerIcons. DoPropExchange takes a PropExchange, such as one made by
 * ISuiteControlsGlobalSettings.CreatePropExchange.
 */
using XtremeSuiteControls;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	[Guid("DCDB9842-AE6D-46A8-BC77-CEE7D5CE9ED7")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[ComImport]
	public interface IImageManagerIcons
	{
		/// <summary>
		/// AddIcon takes an icon handle, while LoadIcon below takes a file path; both store the
		/// image under Command for the given imageState.
		/// </summary>
		[DispId(2)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void AddIcon(int Handle, int Command, XTPImageState imageState);

		[DispId(3)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void LoadIcon([MarshalAs(UnmanagedType.BStr)] string Path, int Command, XTPImageState imageState);

		/// <summary>
		/// Commands is a VARIANT rather than an int, so it is not limited to a single command id as
		/// AddIcon is. Alpha is passed straight through with the bitmap handle.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[DispId(8)]
		void AddBitmap(int Handle, [MarshalAs(UnmanagedType.Struct)][In] object Commands, XTPImageState imageState, bool Alpha);

		[DispId(4)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void LoadBitmap([MarshalAs(UnmanagedType.BStr)] string Path, [MarshalAs(UnmanagedType.Struct)][In] object Commands, XTPImageState imageState);

		/// <summary>
		/// Module and Resource are plain ints that select the bitmap source, and Commands is passed
		/// as the same VARIANT used by LoadBitmap.
		/// </summary>
		[DispId(14)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void LoadBitmapFromResource(int Module, int Resource, [MarshalAs(UnmanagedType.Struct)][In] object Commands, XTPImageState imageState);

		[DispId(5)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void RemoveAll();

		[DispId(7)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void AddIcons([MarshalAs(UnmanagedType.Interface)] ImageManagerIcons Icons);

		[DispId(10)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void RemoveIcon(int Command);

		[DispId(12)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void RefreshAll();

		/// <summary>
		/// The lookup takes both Command and Width, so each command can be queried at a chosen
		/// size, and the result comes back as an ImageManagerIcon interface.
		/// </summary>
		[DispId(13)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		ImageManagerIcon GetImage(int Command, int Width);

		/// <summary>
		/// pPX is marked In, so only the interface reference is passed and the caller keeps its own
		/// reference.
		/// </summary>
		[DispId(15)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void DoPropExchange([MarshalAs(UnmanagedType.Interface)][In] PropExchange pPX);
	}
}
