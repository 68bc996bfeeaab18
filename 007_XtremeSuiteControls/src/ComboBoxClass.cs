/*
 * Wraps a COM combo box control for .NET, with list editing and per-item data stored inside the
 * COM object. The runtime creates that object and forwards each extern member by its dispatch id.
 * Item positions are the shared key: AddItem can place an item at an index, while RemoveItem,
 * ItemData and FindItem address items by index.
 */
using XtremeSuiteControls;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	/// <summary>
	/// With ClassInterface None no class interface is generated, so callers reach members through
	/// the implemented interfaces; the event list string separates interface names with null
	/// characters and ends in a double null.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("601BF575-F480-4AE8-AA7D-AE013442CCCD")]
	[TypeLibType(TypeLibTypeFlags.FControl | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FCanCreate)]
	[ComImport]
	[ComSourceInterfaces("XtremeSuiteControls._DComboBoxEvents\0\0")]
	public class ComboBoxClass : _DComboBox, ComboBox, _DComboBoxEvents_Event
	{
		/// <summary>
		/// Index is an optional VARIANT, so a caller may leave it out entirely rather than passing
		/// a number.
		/// </summary>
		[DispId(13)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void AddItem([MarshalAs(UnmanagedType.BStr)] string Item, [MarshalAs(UnmanagedType.Struct)][Optional][In] object Index);

		[DispId(14)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void Clear();

		/// <summary>
		/// Takes a plain int index rather than a VARIANT, so unlike AddItem the position is always
		/// required.
		/// </summary>
		[DispId(16)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void RemoveItem(int Index);

		/// <summary>
		/// SpecialName and the shared dispatch id 20 make this getter and the setter below one
		/// indexed ItemData property, holding an int against each item index.
		/// </summary>
		[SpecialName]
		[DispId(20)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int get_ItemData(int Index);

		[SpecialName]
		[DispId(20)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void set_ItemData(int Index, int p1);

		/// <summary>
		/// IndexStart lets a search resume past an earlier hit, and Exact selects whole-string or
		/// looser matching of String.
		/// </summary>
		[DispId(21)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int FindItem(int IndexStart, [MarshalAs(UnmanagedType.BStr)] string String, bool Exact);

		[DispId(-552)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void AboutBox();
	}
}
