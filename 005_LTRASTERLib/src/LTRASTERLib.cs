/*
 * Declares COM interop bindings to two dual interfaces of a raster imaging component, so managed
 * code can call its native implementation through runtime callable wrappers. ILEADRaster exposes
 * bitmap creation, clipboard and device-handle exchange, pixel and lookup-table access, region
 * building and memory settings, and ILEADRasterFactory creates objects from a class identifier
 * string and a license string. Neither interface has a managed implementation here, and both
 * depend on the GUIDs and dispatch IDs matching the registered type library.
 */
namespace LTRASTERLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using stdole;

    /// <summary>
    /// Because of ComImport with no InterfaceType attribute, the runtime treats this as a dual
    /// interface and binds calls through vtable slots in declaration order, so inserting, removing
    /// or reordering members makes calls land on the wrong native method even when the DispIds are
    /// right.
    /// </summary>
    [ComImport, Guid("00140702-B1BA-11CE-ABC6-F5B2E79D9E3F"), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    public interface ILEADRaster
    {
        [DispId(5)]
        short Free();
        /// <summary>
        /// get_Pixel and set_Pixel share DispId 32 because they are the get and put accessors of
        /// one indexed property, written as methods since C# properties cannot take two arguments
        /// like x and y. OLE_COLOR is carried as an unsigned 32-bit value.
        /// </summary>
        [DispId(32)]
        [return: ComAliasName("LTRASTERLib.OLE_COLOR")]
        uint get_Pixel([In] float x, [In] float y);
        [DispId(32)]
        void set_Pixel([In] float x, [In] float y, [In, ComAliasName("LTRASTERLib.OLE_COLOR")] uint pVal);
        /// <summary>
        /// Each PolygonX and PolygonY accessor pair shares one DispId, is indexed by a short and
        /// transfers a float coordinate.
        /// </summary>
        [DispId(0x22)]
        float get_PolygonX([In] short iIndex);
        [DispId(0x22)]
        void set_PolygonX([In] short iIndex, [In] float pVal);
        [DispId(0x23)]
        float get_PolygonY([In] short iIndex);
        [DispId(0x23)]
        void set_PolygonY([In] short iIndex, [In] float pVal);
        /// <summary>
        /// The key is marshaled as a BSTR, and the support type is a constant from
        /// RasterSupportLockConstants.
        /// </summary>
        [DispId(36)]
        void UnlockSupport(RasterSupportLockConstants SupportType, [MarshalAs(UnmanagedType.BStr)] string pszKey);
        [DispId(37)]
        bool IsSupportLocked(RasterSupportLockConstants SupportType);
        [DispId(0x26)]
        short FreeRgn();
        [DispId(0x27)]
        short DeleteBitmapListItems([In] short iIndex, [In] short iCount);
        /// <summary>
        /// The picture crosses the boundary as a COM interface pointer typed by the stdole interop
        /// assembly, not as a managed image.
        /// </summary>
        [DispId(40)]
        [return: MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")]
        IPictureDisp GetPicture();
        [DispId(41)]
        short SetPicture([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] IPictureDisp pPicture);
        [DispId(42)]
        short CreateBitmap([In] float fWidth, [In] float fHeight, [In] short iBitsPerPixel);
        /// <summary>
        /// Device contexts, bitmaps, palettes, DIBs and regions are exchanged as plain 32-bit int
        /// values throughout this interface.
        /// </summary>
        [DispId(43)]
        int GetBitmapDC();
        [DispId(44)]
        short ReleaseBitmapDC();
        /// <summary>
        /// Copy and Paste take their options from RasterCopyConstants and RasterPasteConstants, and
        /// like most methods here they return a short.
        /// </summary>
        [DispId(45)]
        short Copy([In] RasterCopyConstants Flags);
        [DispId(46)]
        short Paste([In] RasterPasteConstants Flags);
        [DispId(47)]
        short SetDIB([In] int hDIB);
        [DispId(48)]
        short SetDDB([In] int hDC, [In] int hBitmap, [In] int hPalette);
        [DispId(49)]
        int GetDIB();
        [DispId(50)]
        int GetDDB([In] int hDC);
        [DispId(51)]
        short Capture([In] int hDC, [In] float fLeft, [In] float fTop, [In] float fWidth, [In] float fHeight);
        [DispId(52)]
        short InsertBitmapListItem([In] short iIndex, [In] int hBitmap);
        [DispId(53)]
        short GetMinMaxVal();
        [DispId(54)]
        short GetMinMaxBits();
        [DispId(55)]
        bool DeleteRgnHandle([In] int hRgn);
        [DispId(56)]
        int GetRgnArea();
        [DispId(57)]
        int GetRgnHandle();
        [DispId(58)]
        bool IsPtInRgn([In] float fx, [In] float fy);
        [DispId(59)]
        short OffsetRgn([In] float fDx, [In] float fDy);
        /// <summary>
        /// Every SetRgn method takes a combine mode, either as RgnCombineModeConstants or, in the
        /// RGB and HSV range variants, as a short.
        /// </summary>
        [DispId(60)]
        short SetRgnColor([In, ComAliasName("LTRASTERLib.OLE_COLOR")] uint crMatch, [In] RgnCombineModeConstants CombineMode);
        [DispId(61)]
        short SetRgnHandle([In] int hRgn, [In] float fDx, [In] float fDy, [In] RgnCombineModeConstants CombineMode);
        [DispId(62)]
        short SetRgnEllipse([In] float fLeft, [In] float fTop, [In] float fWidth, [In] float fHeight, [In] RgnCombineModeConstants CombineMode);
        [DispId(63)]
        short SetRgnRect([In] float fLeft, [In] float fTop, [In] float fWidth, [In] float fHeight, [In] RgnCombineModeConstants CombineMode);
        [DispId(64)]
        short SetRgnRoundRect([In] float fLeft, [In] float fTop, [In] float fWidth, [In] float fHeight, [In] float fWidthEllipse, [In] float fHeightEllipse, [In] RgnCombineModeConstants CombineMode);
        [DispId(0x41)]
        short SetRgnPolygon([In] RgnPolygonFillModeConstants FillMode, [In] RgnCombineModeConstants CombineMode);
        [DispId(0x42)]
        short SetRgnMagicWand([In] float x, [In] float y, [In, ComAliasName("LTRASTERLib.OLE_COLOR")] uint crLowerTolerance, [In, ComAliasName("LTRASTERLib.OLE_COLOR")] uint crUpperTolerance, [In] RgnCombineModeConstants CombineMode);
        /// <summary>
        /// TypeLibFunc value 0x40 is the hidden flag, so FreeList, NewList, PutInList and
        /// EnableChangeEvents stay callable but are hidden from type library browsers.
        /// </summary>
        [DispId(69), TypeLibFunc(0x40)]
        short FreeList();
        [TypeLibFunc(0x40), DispId(70)]
        short NewList();
        [TypeLibFunc(0x40), DispId(71)]
        short PutInList();
        [TypeLibFunc(0x40), DispId(72)]
        short EnableChangeEvents([In] bool bEnable);
        /// <summary>
        /// NotifyChange is one of the few methods that return void, so any failure can only surface
        /// as a COM exception from the wrapper.
        /// </summary>
        [DispId(73)]
        void NotifyChange([In] int nNotify, [In] int uModifyFlags, [In] int nReserved1, [In] int nReserved2);
        /// <summary>
        /// Unlike the short indices of the polygon accessors, LevelLUT takes an int index, and its
        /// getter and setter share DispId 75.
        /// </summary>
        [DispId(75)]
        [return: ComAliasName("LTRASTERLib.OLE_COLOR")]
        uint get_LevelLUT(int iIndex);
        [DispId(75)]
        void set_LevelLUT(int iIndex, [In, ComAliasName("LTRASTERLib.OLE_COLOR")] uint pVal);
        [DispId(78)]
        short WindowLevelFillLUT([In, ComAliasName("LTRASTERLib.OLE_COLOR")] uint crStart, [In, ComAliasName("LTRASTERLib.OLE_COLOR")] uint crEnd, [In] int nLow, [In] int nHigh, [In] short nLowBit, [In] short nHighBit, [In] int nMinValue, [In] int nMaxValue, [In] short iFactor, [In] int lFlags);
        [DispId(0x53)]
        int GetDIB2([In] DIBTypeConstants DIBType);
        [DispId(0x54)]
        short SetRgnColorRGBRange([In, ComAliasName("LTRASTERLib.OLE_COLOR")] uint crLower, [In, ComAliasName("LTRASTERLib.OLE_COLOR")] uint crUpper, [In] short iCombineMode);
        [DispId(0x55)]
        short SetRgnColorHSVRange([In] short nH0, [In] short nS0, [In] short nV0, [In] short nH1, [In] short nS1, [In] short nV1, [In] short iCombineMode);
        /// <summary>
        /// ChangeInfo is passed by reference, so the native side receives the address of a single
        /// int.
        /// </summary>
        [DispId(0x56)]
        int SetChangeInfo([In] int ChangeType, [In] ref int ChangeInfo);
        [DispId(0x57)]
        int GetChangeInfo([In] int ChangeType, [In] ref int ChangeInfo);
        [DispId(93)]
        float get_CurveX([In] int iIndex);
        [DispId(93)]
        void set_CurveX([In] int iIndex, [In] float pVal);
        [DispId(94)]
        float get_CurveY([In] int iIndex);
        [DispId(94)]
        void set_CurveY([In] int iIndex, [In] float pVal);
        /// <summary>
        /// BezierX and BezierY have only getters, so these values can be read but not set through
        /// this interface.
        /// </summary>
        [DispId(95)]
        int get_BezierX([In] int iIndex);
        [DispId(96)]
        int get_BezierY([In] int iIndex);
        [DispId(97)]
        short SetRgnCurve([In] RgnPolygonFillModeConstants FillMode, [In] RgnCombineModeConstants CombineMode);
        [DispId(98)]
        short CurveToBezier();
        /// <summary>
        /// The segment argument is an interface from the separate LTRASTERVARIANTLib interop
        /// assembly, so that assembly must be referenced wherever this one is.
        /// </summary>
        [DispId(101)]
        short GetBitmapClipSegments([In] float y, [In, MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pltVarSeg);
        [DispId(102)]
        [return: MarshalAs(UnmanagedType.Interface)]
        LTRASTERVARIANTLib.LEADRasterVariant get_PixelData([In] float x, [In] float y);
        [DispId(102)]
        void set_PixelData([In] float x, [In] float y, [In, MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pVal);
        [DispId(0x67)]
        short ResizeRgn([In] short iDim, [In] ResizeRgnConstants Flag, [In] bool bAsFrame);
        [DispId(0x6a)]
        int GetInterfacePointer();
        /// <summary>
        /// vData is marshaled as a VARIANT because of UnmanagedType.Struct, whereas
        /// CreateUserBitmap takes the same data as an LEADRasterVariant interface.
        /// </summary>
        [DispId(0x6b)]
        short CreateUserBitmap2([In] float fWidth, [In] float fHeight, [In] short iBitsPerPixel, [In, MarshalAs(UnmanagedType.Struct)] object vData, [In] int lDataSize);
        [DispId(0x6c)]
        short CreateUserBitmap([In] float fWidth, [In] float fHeight, [In] short iBitsPerPixel, [In, MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pltVarData, [In] int lDataSize);
        [DispId(0x6d)]
        short SetBitmapDataPointer2([In, MarshalAs(UnmanagedType.Struct)] object vData, [In] int lDataSize);
        [DispId(110)]
        short SetBitmapDataPointer([In, MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pltVarData, [In] int lDataSize);
        [DispId(113)]
        short CountLUTColors([In] LUTTypeConstants Flags);
        [DispId(0x73)]
        short SetRgnBorder([In] float x, [In] float y, [In, ComAliasName("LTRASTERLib.OLE_COLOR")] uint crBorderColor, [In, ComAliasName("LTRASTERLib.OLE_COLOR")] uint crLowerTolerance, [In, ComAliasName("LTRASTERLib.OLE_COLOR")] uint crUpperTolerance, [In] RgnCombineModeConstants CombineMode);
        [DispId(0x79)]
        short SetMemoryThresholds();
        [DispId(0x7a)]
        short GetMemoryThresholds();
        [DispId(0x83)]
        short SetMemoryInfo();
        [DispId(0x84)]
        short GetMemoryInfo();
        /// <summary>
        /// CreateUserBitmap3 passes its data location as a 32-bit int, alongside the separate
        /// lDataSize count.
        /// </summary>
        [DispId(0x88)]
        short CreateUserBitmap3([In] float fWidth, [In] float fHeight, [In] short iBitsPerPixel, [In] int pData, [In] int lDataSize);
        [DispId(0x8b)]
        short CreateMaskFromRgn();
        [DispId(140)]
        short SetRgnFromMask([In] RgnCombineModeConstants CombineMode);
        [DispId(0x8e)]
        short SetMinMaxBits([In] short iMinBit, [In] short iMaxBit);
        [DispId(0x8f)]
        short SetMinMaxVal([In] int lMinVal, [In] int lMaxVal);
    }

    /// <summary>
    /// Also a dual interface under ComImport, so its two members must stay in this order to keep
    /// their vtable slots.
    /// </summary>
    [ComImport, Guid("00140704-B1BA-11CE-ABC6-F5B2E79D9E3F"), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    public interface ILEADRasterFactory
    {
        /// <summary>
        /// CreateObject marshals its result as an IUnknown pointer and CreateObject2 as an
        /// IDispatch pointer, and both arrive in managed code as object for the caller to cast or
        /// call late-bound.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IUnknown)]
        [DispId(1)]
        object CreateObject([In, MarshalAs(UnmanagedType.BStr)] string pszClassID, [In, MarshalAs(UnmanagedType.BStr)] string pszLic);
        [DispId(2)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object CreateObject2([In, MarshalAs(UnmanagedType.BStr)] string pszClassID, [In, MarshalAs(UnmanagedType.BStr)] string pszLic);
    }
}
