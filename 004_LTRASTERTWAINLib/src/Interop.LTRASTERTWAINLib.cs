/*
 * Declares COM interop types for a TWAIN scanning component: integer constant enums, two dual
 * interfaces and a creatable coclass whose extern methods the runtime forwards to the registered
 * native object. A caller constructs LEADRasterTwainClass, which the runtime activates by its
 * Guid, then calls the ILEADRasterTwain members. Each call crosses into native code and hands back
 * the component's raw result with no managed checking. Returned objects such as LTFastConfig,
 * TwainRGBElements and TwainMemoryData arrive as interface pointers wrapped in runtime callable
 * wrappers. Guids, DispIds and member order bind these declarations to the component, so they must
 * match it exactly.
 */
using System;
using System.Runtime.InteropServices;

namespace LTRASTERTWAINLib
{
	/// <summary>
	/// Values start at 1, so zero is not a member. The enum is int-based while the flag parameters
	/// below are short, so callers need an explicit cast: (short)L_LTWAIN_RESET_JPEG_COMPRESSION
	/// gives 2.
	/// </summary>
	public enum JPEGCOMPRESSIONRESET : int
	{
		L_LTWAIN_SET_JPEG_COMPRESSION   =   1,
		L_LTWAIN_RESET_JPEG_COMPRESSION =   2
	}

	/// <summary>
	/// Numbered from 1 like the reset flags, and also needs a cast to short before being passed to
	/// a short parameter.
	/// </summary>
	public enum JPEGCOMPRESSIONRETRIEVE : int
	{
		L_LTWAIN_GET_JPEG_COMPRESSION         =   1,
		L_LTWAIN_GET_DEFAULT_JPEG_COMPRESSION =   2
	}

	/// <summary>
	/// Explicit values run 0 to 8 with no gaps, so a value can be range-checked against
	/// L_TWAL_SKEW.
	/// </summary>
	public enum LTwainAlarmConstants : int
	{
		L_TWAL_ALARM        =   0,
		L_TWAL_FEEDERERROR  =   1,
		L_TWAL_FEEDERWARNING=   2,
		L_TWAL_BARCODE      =   3,
		L_TWAL_DOUBLEFEED   =   4,
		L_TWAL_JAM          =   5,
		L_TWAL_PATCHCODE    =   6,
		L_TWAL_POWER        =   7,
		L_TWAL_SKEW         =   8
	}

	/// <summary>
	/// The values skip 2, so these constants are not a dense index: a loop from 0 to 4 would meet a
	/// value with no member.
	/// </summary>
	public enum LTwainAudioFileFormatConstants : int
	{
		L_TWAF_WAV         =    0x0,
		L_TWAF_AIFF        =    0x1,
		L_TWAF_AU          =    0x3,
		L_TWAF_SND         =    0x4
	}
	
	/// <summary>
	/// Values run 0 to 4 with no gaps; L_TWBCOR_ROTX is the fifth value, 4, after the four
	/// right-angle rotations.
	/// </summary>
	public enum LTwainBarCodeRotationConstants : int
	{
		L_TWBCOR_ROT0            =   0,
		L_TWBCOR_ROT90           =   1,
		L_TWBCOR_ROT180          =   2,
		L_TWBCOR_ROT270          =   3,
		L_TWBCOR_ROTX            =   4
	}

	/// <summary>
	/// Four contiguous values, 0 to 3.
	/// </summary>
	public enum LTwainBarCodeSearchModeConstants : int
	{
		L_TWBD_HORZ         =   0,
		L_TWBD_VERT         =   1,
		L_TWBD_HORZVERT     =   2,
		L_TWBD_VERTHORZ     =   3
	}

	/// <summary>
	/// TypeLibType 4160 is 0x1040, the dual and dispatchable flags. As a dual ComImport interface,
	/// early-bound calls go through vtable slots in declaration order, so reordering or inserting
	/// members would call the wrong native method; the DispIds serve late-bound IDispatch calls.
	/// </summary>
	[ComImport, Guid("00140754-B1BA-11CE-ABC6-F5B2E79D9E3F"), TypeLibType(4160)]
	public interface ILEADRasterTwain
	{
		/// <summary>
		/// An indexed property getter written as a method; nIndex selects the capability.
		/// </summary>
		[DispId(10)]
		int get_Capability([In] int nIndex);

		[DispId(11)]
		short InitSession([In] int hWnd);

		[DispId(12)]
		short EndSession();

		[DispId(13)]
		short SelectSource();

		/// <summary>
		/// The argument is marshaled as a raw IUnknown pointer, so any COM object can be passed; a
		/// managed object is exposed through a COM-callable wrapper.
		/// </summary>
		[DispId(14)]
		short SetCapability([In, MarshalAs(UnmanagedType.IUnknown)] object pCapability, [In] int lFlags);

		[DispId(15)]
		short GetCapability([In, MarshalAs(UnmanagedType.IUnknown)] object pCapability, [In] int lFlags);

		[DispId(16)]
		short QueryCapability([In, MarshalAs(UnmanagedType.IUnknown)] object pCapability);

		[DispId(17)]
		short Acquire([In] int lFlags);

		[DispId(18)]
		short ShowTemplateDlg([In, MarshalAs(UnmanagedType.BStr)] string strTemplateFile);

		[DispId(19)]
		short SaveTemplate([In, MarshalAs(UnmanagedType.BStr)] string strTemplateFile);

		[DispId(20)]
		short LoadTemplate([In, MarshalAs(UnmanagedType.BStr)] string strTemplateFile);

		/// <summary>
		/// The argument must expose IDispatch, unlike the IUnknown parameters above.
		/// </summary>
		[DispId(23)]
		short GetExtImageInfo([In, MarshalAs(UnmanagedType.IDispatch)] object pExtImageInfo);

		[DispId(25)]
		bool IsAvailable([In] int hWnd);

		/// <summary>
		/// The name crosses as a BSTR and bMulti as a VARIANT_BOOL, the default for bool in COM
		/// interop.
		/// </summary>
		[DispId(33)]
		short AcquireMulti([In, MarshalAs(UnmanagedType.BStr)] string bstrBaseFileName, [In] int lFlags, [In] bool bMulti);

		/// <summary>
		/// The returned interface pointer is wrapped for managed use; iIndex is a short, matching
		/// the native signature.
		/// </summary>
		[DispId(35)]
		[return: MarshalAs(UnmanagedType.Interface)]
		LTFastConfig get_UserFastConfigs([In] short iIndex);

		[DispId(37)]
		[return: MarshalAs(UnmanagedType.Interface)]
		LTFastConfig get_FastConfigsResult([In] short iIndex);

		[DispId(40)]
		short FindFastConfig([In, MarshalAs(UnmanagedType.BStr)] string bstrWorkingFolder, [In] int lFlags, [In] short iBitsPerPixel, [In] short iBufferIteration);
 
		[DispId(41)]
		short GetScanConfigs([In] short iBitsPerPixel, [In] short iTransferMode, [In] short iBufferIteration);
		
		[DispId(42)]
		[return: MarshalAs(UnmanagedType.Interface)]
		LTFastConfig get_ScanConfig([In] short iIndex);

		/// <summary>
		/// Typed variant of SetCapability: the argument is marshaled as the LEADTwainCapability
		/// interface rather than bare IUnknown.
		/// </summary>
		[DispId(45)]
		short SetCapability2([In, MarshalAs(UnmanagedType.Interface)] LEADTwainCapability pltTwCap, [In] int lFlags);

		[DispId(46)]
		short GetCapability2([In, MarshalAs(UnmanagedType.Interface)] LEADTwainCapability pltTwCap, [In] int lFlags);

		/// <summary>
		/// Returns nothing; as with every member here, a failing HRESULT from the component
		/// surfaces as a COMException rather than a return code.
		/// </summary>
		[DispId(47)]
		void UnlockSupport([In] short iType, [In, MarshalAs(UnmanagedType.BStr)] string pszKey);

		[DispId(48)]
		bool IsSupportLocked([In] short iType);

		/// <summary>
		/// The marshaler converts the returned BSTR to a string and frees the native copy.
		/// </summary>
		[DispId(49)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string get_FamilyName(int nIndex);

		[DispId(50)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string get_ManufacturerName(int nIndex);

		[DispId(57)]
		short QueryCapability2([In, MarshalAs(UnmanagedType.Interface)] LEADTwainCapability pltTwCap);

		[DispId(66)]
		short GetProperties();

		[DispId(67)]
		short SetProperties();

		[DispId(71)]
		short CancelAcquire();

		[DispId(73)]
		short QueryFileSystem([In] FILESYSTEM_MSG FileMsg);

		/// <summary>
		/// iFlags is a short, so int-based enum values need a cast before being passed.
		/// </summary>
		[DispId(75)]
		short GetJPEGCompression(short iFlags);

		[DispId(76)]
		short SetJPEGCompression(short iFlags);

		[DispId(82)]
		short SetTransferOptions();

		[DispId(83)]
		short GetTransferOptions();

		/// <summary>
		/// bShow crosses as a VARIANT_BOOL.
		/// </summary>
		[DispId(97)]
		short ShowProgress(bool bShow);

		[DispId(101)]
		[return: MarshalAs(UnmanagedType.Interface)]
		TwainRGBElements get_RGBElements(short iIndex);

		[DispId(103)]
		short SetRGBResponse(short iFlag, short nBitsPerPixel);
			
		[DispId(107)]
		short StopFeeder();
	}

	/// <summary>
	/// Same dual layout as ILEADRasterTwain, so member order is part of the binding.
	/// </summary>
	[ComImport, Guid("00140CE6-B1BA-11CE-ABC6-F5B2E79D9E3F"), TypeLibType(4160)]
	public interface ITwainJpegCompression
	{
		[DispId(6)]
		[return: MarshalAs(UnmanagedType.Interface)]
		TwainMemoryData get_QuantTable(short iIndex);

		/// <summary>
		/// Getter and setter share DispId 7 because they are the get and put halves of one indexed
		/// property.
		/// </summary>
		[DispId(7)]
		short get_HuffmanMap(short iIndex);

		/// <summary>
		/// Follows the COM property-put order: index first, new value last.
		/// </summary>
		[DispId(7)]
		void set_HuffmanMap(short iIndex, [In] short pVal);

		[DispId(8)]
		[return: MarshalAs(UnmanagedType.Interface)]
		TwainMemoryData get_HuffmanDC(short iIndex);

		[DispId(9)]
		[return: MarshalAs(UnmanagedType.Interface)]
		TwainMemoryData get_HuffmanAC(short iIndex);
	}

	/// <summary>
	/// TypeLibType 2 marks the class creatable, so new LEADRasterTwainClass() makes the runtime
	/// create the object by this Guid. ClassInterface 0 suppresses a generated class interface, and
	/// ComSourceInterfaces names the event interface that _LEADRasterTwainEvents_Event handlers
	/// connect through.
	/// </summary>
	[ComImport, Guid("00140752-B1BA-11CE-ABC6-F5B2E79D9E3F"), TypeLibType(2), ComSourceInterfaces("LTRASTERTWAINLib._LEADRasterTwainEvents\x0\x0"), ClassInterface((short)0)]
	public class LEADRasterTwainClass : ILEADRasterTwain, LEADRasterTwain, _LEADRasterTwainEvents_Event
	{
		/// <summary>
		/// Extern members of a ComImport class have no managed body; the runtime routes each call
		/// to the native object, using the DispId and MarshalAs attributes repeated from the
		/// interface.
		/// </summary>
		[DispId(10)]
		public virtual extern int get_Capability([In] int nIndex);

		[DispId(11)]
		public virtual extern short InitSession([In] int hWnd);

		[DispId(12)]
		public virtual extern short EndSession();

		[DispId(13)]
		public virtual extern short SelectSource();

		[DispId(14)]
		public virtual extern short SetCapability([In, MarshalAs(UnmanagedType.IUnknown)] object pCapability, [In] int lFlags);

		[DispId(15)]
		public virtual extern short GetCapability([In, MarshalAs(UnmanagedType.IUnknown)] object pCapability, [In] int lFlags);

		[DispId(16)]
		public virtual extern short QueryCapability([In, MarshalAs(UnmanagedType.IUnknown)] object pCapability);

		[DispId(17)]
		public virtual extern short Acquire([In] int lFlags);

		[DispId(18)]
		public virtual extern short ShowTemplateDlg([In, MarshalAs(UnmanagedType.BStr)] string strTemplateFile);

		[DispId(19)]
		public virtual extern short SaveTemplate([In, MarshalAs(UnmanagedType.BStr)] string strTemplateFile);

		[DispId(20)]
		public virtual extern short LoadTemplate([In, MarshalAs(UnmanagedType.BStr)] string strTemplateFile);

		[DispId(23)]
		public virtual extern short GetExtImageInfo([In, MarshalAs(UnmanagedType.IDispatch)] object pExtImageInfo);

		[DispId(25)]
		public virtual extern bool IsAvailable([In] int hWnd);

		/// <summary>
		/// Marshaling matches the interface declaration: BSTR name, int flags, VARIANT_BOOL multi
		/// switch.
		/// </summary>
		[DispId(33)]
		public virtual extern short AcquireMulti([In, MarshalAs(UnmanagedType.BStr)] string bstrBaseFileName, [In] int lFlags, [In] bool bMulti);

		[DispId(35)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern LTFastConfig get_UserFastConfigs([In] short iIndex);

		[DispId(37)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern LTFastConfig get_FastConfigsResult([In] short iIndex);

		[DispId(40)]
		public virtual extern short FindFastConfig([In, MarshalAs(UnmanagedType.BStr)] string bstrWorkingFolder, [In] int lFlags, [In] short iBitsPerPixel, [In] short iBufferIteration);

		[DispId(41)]
		public virtual extern short GetScanConfigs([In] short iBitsPerPixel, [In] short iTransferMode, [In] short iBufferIteration);

		[DispId(42)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern LTFastConfig get_ScanConfig([In] short iIndex);

		[DispId(45)]
		public virtual extern short SetCapability2([In, MarshalAs(UnmanagedType.Interface)] LEADTwainCapability pltTwCap, [In] int lFlags);

		[DispId(46)]
		public virtual extern short GetCapability2([In, MarshalAs(UnmanagedType.Interface)] LEADTwainCapability pltTwCap, [In] int lFlags);

		[DispId(47)]
		public virtual extern void UnlockSupport([In] short iType, [In, MarshalAs(UnmanagedType.BStr)] string pszKey);

		[DispId(48)]
		public virtual extern bool IsSupportLocked([In] short iType);

		[DispId(49)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_FamilyName(int nIndex);

		[DispId(50)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_ManufacturerName(int nIndex);

		[DispId(57)]
		public virtual extern short QueryCapability2([In, MarshalAs(UnmanagedType.Interface)] LEADTwainCapability pltTwCap);

		[DispId(66)]
		public virtual extern short GetProperties();

		[DispId(67)]
		public virtual extern short SetProperties();

		[DispId(71)]
		public virtual extern short CancelAcquire();

		/// <summary>
		/// The message value is passed by value with default marshaling.
		/// </summary>
		[DispId(73)]
		public virtual extern short QueryFileSystem([In] FILESYSTEM_MSG FileMsg);

		[DispId(75)]
		public virtual extern short GetJPEGCompression(short iFlags);

		[DispId(76)]
		public virtual extern short SetJPEGCompression(short iFlags);

		[DispId(82)]
		public virtual extern short SetTransferOptions();

		[DispId(83)]
		public virtual extern short GetTransferOptions();

		[DispId(97)]
		public virtual extern short ShowProgress(bool bShow);

		[DispId(101)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern TwainRGBElements get_RGBElements(short iIndex);

		[DispId(103)]
		public virtual extern short SetRGBResponse(short iFlag, short nBitsPerPixel);

		/// <summary>
		/// Each ILEADRasterTwain member has an extern here with the same DispId; a member added to
		/// the interface needs a matching extern, or the class no longer implements it and fails to
		/// compile.
		/// </summary>
		[DispId(107)]
		public virtual extern short StopFeeder();
	}
}
