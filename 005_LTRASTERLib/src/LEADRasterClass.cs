namespace LTRASTERLib {
    using System.Runtime.InteropServices;

    /// <summary>
    /// This is the CLSID used when the class is constructed, so it has to match the COM class
    /// registered on the machine, or activation fails.
    /// </summary>
    [Guid("00140700-b1ba-11ce-abc6-f5b2e79d9e3f")]
    [TypeLibType(((short)(6)))]
    [ClassInterface(((short)(0)))]
    [ComImport()]
    [ComSourceInterfaces("LTRASTERLib._LEADRasterEvents\0\0")]
    public class LEADRasterClass : ILEADRaster, LEADRaster, _LEADRasterEvents_Event {
        /// <summary>
        /// Calls go straight to the COM method with dispatch ID 5, and its short result comes back
        /// unchanged.
        /// </summary>
        [DispId(5)]
        public virtual extern short Free();

        /// <summary>
        /// The OLE_COLOR alias is only type-library metadata. The colour arrives as a plain 32-bit
        /// unsigned value, and the coordinates are floats, not integer pixel positions.
        /// </summary>
        [DispId(32)]
        [return: ComAliasName("LTRASTERLib.OLE_COLOR")]
        public virtual extern uint get_Pixel([In()] float x, [In()] float y);

        /// <summary>
        /// This shares DispId 32 with get_Pixel, so the two form one property indexed by x and y.
        /// As COM property puts require, the new value comes last.
        /// </summary>
        [DispId(32)]
        public virtual extern void set_Pixel([In()] float x, [In()] float y, [In()] [ComAliasName("LTRASTERLib.OLE_COLOR")] uint pVal);

        /// <summary>
        /// PolygonX and PolygonY are indexed by short, so a managed caller can reach indices up to
        /// 32767 at most.
        /// </summary>
        [DispId(34)]
        public virtual extern float get_PolygonX([In()] short iIndex);

        [DispId(34)]
        public virtual extern void set_PolygonX([In()] short iIndex, [In()] float pVal);

        [DispId(35)]
        public virtual extern float get_PolygonY([In()] short iIndex);

        [DispId(35)]
        public virtual extern void set_PolygonY([In()] short iIndex, [In()] float pVal);

        /// <summary>
        /// The key string is marshaled as a BSTR for the length of the call. The lock type chooses
        /// which feature the key applies to.
        /// </summary>
        [DispId(36)]
        public virtual extern void UnlockSupport(RasterSupportLockConstants SupportType, [MarshalAs(UnmanagedType.BStr)] string pszKey);

        [DispId(37)]
        public virtual extern bool IsSupportLocked(RasterSupportLockConstants SupportType);

        [DispId(38)]
        public virtual extern short FreeRgn();

        [DispId(39)]
        public virtual extern short DeleteBitmapListItems([In()] short iIndex, [In()] short iCount);

        /// <summary>
        /// The picture comes back as a COM interface pointer, and the runtime wraps it in a managed
        /// IPictureDisp.
        /// </summary>
        [DispId(40)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [return: ComAliasName("stdole.IPictureDisp")]
        public virtual extern stdole.IPictureDisp GetPicture();

        [DispId(41)]
        public virtual extern short SetPicture([In()] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pPicture);

        [DispId(42)]
        public virtual extern short CreateBitmap([In()] float fWidth, [In()] float fHeight, [In()] short iBitsPerPixel);

        [DispId(43)]
        public virtual extern int GetBitmapDC();

        [DispId(44)]
        public virtual extern short ReleaseBitmapDC();

        [DispId(45)]
        public virtual extern short Copy([In()] RasterCopyConstants Flags);

        [DispId(46)]
        public virtual extern short Paste([In()] RasterPasteConstants Flags);

        /// <summary>
        /// Windows handles such as hDIB, hDC, hBitmap and hPalette are passed as 32-bit int values,
        /// just as the type library declares them.
        /// </summary>
        [DispId(47)]
        public virtual extern short SetDIB([In()] int hDIB);

        [DispId(48)]
        public virtual extern short SetDDB([In()] int hDC, [In()] int hBitmap, [In()] int hPalette);

        [DispId(49)]
        public virtual extern int GetDIB();

        [DispId(50)]
        public virtual extern int GetDDB([In()] int hDC);

        [DispId(51)]
        public virtual extern short Capture([In()] int hDC, [In()] float fLeft, [In()] float fTop, [In()] float fWidth, [In()] float fHeight);

        [DispId(52)]
        public virtual extern short InsertBitmapListItem([In()] short iIndex, [In()] int hBitmap);

        [DispId(53)]
        public virtual extern short GetMinMaxVal();

        [DispId(54)]
        public virtual extern short GetMinMaxBits();

        [DispId(55)]
        public virtual extern bool DeleteRgnHandle([In()] int hRgn);

        [DispId(56)]
        public virtual extern int GetRgnArea();

        [DispId(57)]
        public virtual extern int GetRgnHandle();

        [DispId(58)]
        public virtual extern bool IsPtInRgn([In()] float fx, [In()] float fy);

        [DispId(59)]
        public virtual extern short OffsetRgn([In()] float fDx, [In()] float fDy);

        [DispId(60)]
        public virtual extern short SetRgnColor([In()] [ComAliasName("LTRASTERLib.OLE_COLOR")] uint crMatch, [In()] RgnCombineModeConstants CombineMode);

        [DispId(61)]
        public virtual extern short SetRgnHandle([In()] int hRgn, [In()] float fDx, [In()] float fDy, [In()] RgnCombineModeConstants CombineMode);

        [DispId(62)]
        public virtual extern short SetRgnEllipse([In()] float fLeft, [In()] float fTop, [In()] float fWidth, [In()] float fHeight, [In()] RgnCombineModeConstants CombineMode);

        [DispId(63)]
        public virtual extern short SetRgnRect([In()] float fLeft, [In()] float fTop, [In()] float fWidth, [In()] float fHeight, [In()] RgnCombineModeConstants CombineMode);

        [DispId(64)]
        public virtual extern short SetRgnRoundRect([In()] float fLeft, [In()] float fTop, [In()] float fWidth, [In()] float fHeight, [In()] float fWidthEllipse, [In()] float fHeightEllipse, [In()] RgnCombineModeConstants CombineMode);

        [DispId(65)]
        public virtual extern short SetRgnPolygon([In()] RgnPolygonFillModeConstants FillMode, [In()] RgnCombineModeConstants CombineMode);

        [DispId(66)]
        public virtual extern short SetRgnMagicWand([In()] float x, [In()] float y, [In()] [ComAliasName("LTRASTERLib.OLE_COLOR")] uint crLowerTolerance, [In()] [ComAliasName("LTRASTERLib.OLE_COLOR")] uint crUpperTolerance, [In()] RgnCombineModeConstants CombineMode);

        /// <summary>
        /// A TypeLibFunc value of 0x40 is FHidden. FreeList and the three methods after it are
        /// hidden from type-library browsers but can still be called normally.
        /// </summary>
        [TypeLibFunc(((short)(0x40)))]
        [DispId(69)]
        public virtual extern short FreeList();

        [TypeLibFunc(((short)(0x40)))]
        [DispId(70)]
        public virtual extern short NewList();

        [TypeLibFunc(((short)(0x40)))]
        [DispId(71)]
        public virtual extern short PutInList();

        [TypeLibFunc(((short)(0x40)))]
        [DispId(72)]
        public virtual extern short EnableChangeEvents([In()] bool bEnable);

        /// <summary>
        /// NotifyChange returns nothing, unlike most methods here, which return a short status
        /// value.
        /// </summary>
        [DispId(73)]
        public virtual extern void NotifyChange([In()] int nNotify, [In()] int uModifyFlags, [In()] int nReserved1, [In()] int nReserved2);

        /// <summary>
        /// Unlike the short-indexed polygon properties, the LevelLUT property takes a full int
        /// index.
        /// </summary>
        [DispId(75)]
        [return: ComAliasName("LTRASTERLib.OLE_COLOR")]
        public virtual extern uint get_LevelLUT(int iIndex);

        [DispId(75)]
        public virtual extern void set_LevelLUT(int iIndex, [In()] [ComAliasName("LTRASTERLib.OLE_COLOR")] uint pVal);

        /// <summary>
        /// Every argument goes in by value in a fixed order. The colour endpoints come first, then
        /// the low/high range, the bit range, the min/max values, the factor and the flags.
        /// </summary>
        [DispId(78)]
        public virtual extern short WindowLevelFillLUT([In()] [ComAliasName("LTRASTERLib.OLE_COLOR")] uint crStart, [In()] [ComAliasName("LTRASTERLib.OLE_COLOR")] uint crEnd, [In()] int nLow, [In()] int nHigh, [In()] short nLowBit, [In()] short nHighBit, [In()] int nMinValue, [In()] int nMaxValue, [In()] short iFactor, [In()] int lFlags);

        [DispId(83)]
        public virtual extern int GetDIB2([In()] DIBTypeConstants DIBType);

        [DispId(84)]
        public virtual extern short SetRgnColorRGBRange([In()] [ComAliasName("LTRASTERLib.OLE_COLOR")] uint crLower, [In()] [ComAliasName("LTRASTERLib.OLE_COLOR")] uint crUpper, [In()] short iCombineMode);

        [DispId(85)]
        public virtual extern short SetRgnColorHSVRange([In()] short nH0, [In()] short nS0, [In()] short nV0, [In()] short nH1, [In()] short nS1, [In()] short nV1, [In()] short iCombineMode);

        /// <summary>
        /// ChangeInfo is passed by reference, so the COM side gets the address of the caller's int
        /// and not a copy of its value.
        /// </summary>
        [DispId(86)]
        public virtual extern int SetChangeInfo([In()] int ChangeType, [In()] ref int ChangeInfo);

        [DispId(87)]
        public virtual extern int GetChangeInfo([In()] int ChangeType, [In()] ref int ChangeInfo);

        /// <summary>
        /// The curve point properties take int indices and float coordinates.
        /// </summary>
        [DispId(93)]
        public virtual extern float get_CurveX([In()] int iIndex);

        [DispId(93)]
        public virtual extern void set_CurveX([In()] int iIndex, [In()] float pVal);

        [DispId(94)]
        public virtual extern float get_CurveY([In()] int iIndex);

        [DispId(94)]
        public virtual extern void set_CurveY([In()] int iIndex, [In()] float pVal);

        /// <summary>
        /// BezierX and BezierY have getters only, so they are read-only, and unlike the curve
        /// coordinates they return int.
        /// </summary>
        [DispId(95)]
        public virtual extern int get_BezierX([In()] int iIndex);

        [DispId(96)]
        public virtual extern int get_BezierY([In()] int iIndex);

        [DispId(97)]
        public virtual extern short SetRgnCurve([In()] RgnPolygonFillModeConstants FillMode, [In()] RgnCombineModeConstants CombineMode);

        [DispId(98)]
        public virtual extern short CurveToBezier();

        /// <summary>
        /// The segment results are put into a LEADRasterVariant object from the separate variant
        /// interop library, which the caller supplies.
        /// </summary>
        [DispId(101)]
        public virtual extern short GetBitmapClipSegments([In()] float y, [In()] [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pltVarSeg);

        /// <summary>
        /// PixelData is an indexed property whose value is a LEADRasterVariant interface, not a
        /// colour number.
        /// </summary>
        [DispId(102)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern LTRASTERVARIANTLib.LEADRasterVariant get_PixelData([In()] float x, [In()] float y);

        [DispId(102)]
        public virtual extern void set_PixelData([In()] float x, [In()] float y, [In()] [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pVal);

        [DispId(103)]
        public virtual extern short ResizeRgn([In()] short iDim, [In()] ResizeRgnConstants Flag, [In()] bool bAsFrame);

        [DispId(106)]
        public virtual extern int GetInterfacePointer();

        /// <summary>
        /// UnmanagedType.Struct marshals the object as a VARIANT. CreateUserBitmap below takes the
        /// same data wrapped in a LEADRasterVariant, and CreateUserBitmap3 takes it as a raw int
        /// address.
        /// </summary>
        [DispId(107)]
        public virtual extern short CreateUserBitmap2([In()] float fWidth, [In()] float fHeight, [In()] short iBitsPerPixel, [In()] [MarshalAs(UnmanagedType.Struct)] object vData, [In()] int lDataSize);

        [DispId(108)]
        public virtual extern short CreateUserBitmap([In()] float fWidth, [In()] float fHeight, [In()] short iBitsPerPixel, [In()] [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pltVarData, [In()] int lDataSize);

        /// <summary>
        /// SetBitmapDataPointer2 and SetBitmapDataPointer follow the same split: one takes a
        /// VARIANT and the other a LEADRasterVariant, and each comes with a byte size.
        /// </summary>
        [DispId(109)]
        public virtual extern short SetBitmapDataPointer2([In()] [MarshalAs(UnmanagedType.Struct)] object vData, [In()] int lDataSize);

        [DispId(110)]
        public virtual extern short SetBitmapDataPointer([In()] [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pltVarData, [In()] int lDataSize);

        [DispId(113)]
        public virtual extern short CountLUTColors([In()] LUTTypeConstants Flags);

        /// <summary>
        /// SetRgnBorder takes a seed point, a border colour, lower and upper tolerance colours and
        /// a combine mode. Its declaration runs over two lines.
        /// </summary>
        [DispId(115)]
        public virtual extern short SetRgnBorder([In()] float x, [In()] float y, [In()] [ComAliasName("LTRASTERLib.OLE_COLOR")] uint crBorderColor, [In()] [ComAliasName("LTRASTERLib.OLE_COLOR")] uint crLowerTolerance, [In()] [ComAliasName("LTRASTERLib.OLE_COLOR")] uint crUpperTolerance, 
                       [In()] RgnCombineModeConstants CombineMode);

        /// <summary>
        /// The memory threshold and memory info methods take no arguments.
        /// </summary>
        [DispId(121)]
        public virtual extern short SetMemoryThresholds();

        [DispId(122)]
        public virtual extern short GetMemoryThresholds();

        [DispId(131)]
        public virtual extern short SetMemoryInfo();

        [DispId(132)]
        public virtual extern short GetMemoryInfo();

        [DispId(136)]
        public virtual extern short CreateUserBitmap3([In()] float fWidth, [In()] float fHeight, [In()] short iBitsPerPixel, [In()] int pData, [In()] int lDataSize);

        [DispId(139)]
        public virtual extern short CreateMaskFromRgn();

        [DispId(140)]
        public virtual extern short SetRgnFromMask([In()] RgnCombineModeConstants CombineMode);

        /// <summary>
        /// Unlike GetMinMaxBits and GetMinMaxVal, which take no arguments, the two setters pass
        /// their minimum and maximum explicitly, and they have separate dispatch IDs.
        /// </summary>
        [DispId(142)]
        public virtual extern short SetMinMaxBits([In()] short iMinBit, [In()] short iMaxBit);

        [DispId(143)]
        public virtual extern short SetMinMaxVal([In()] int lMinVal, [In()] int lMaxVal);
    }
}
