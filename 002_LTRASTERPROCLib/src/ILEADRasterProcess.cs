/*
 * Declares a COM interop binding through which managed code drives an image-processing component,
 * with no managed implementation of its own. The runtime maps each member to a slot of a dual COM
 * interface, so a call can go through the vtable or, by its dispatch ID, through IDispatch.
 * Processing methods take the raster to work on as an IDispatch object, plus scalar settings, OLE
 * colors and enum or integer flags, and each returns a short or an int. Indexed tables such as
 * histograms, lookup curves and point lists appear as get_/set_ method pairs that share one
 * dispatch ID. The tables live on the component object, not in the managed caller, so every read
 * or write of an entry is a separate call across the COM boundary.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace LTRASTERPROCLib
{
	/// <summary>
	/// ComImport with this Guid binds the interface to an existing COM interface with that IID, and
	/// the runtime never generates an implementation of it. Casting a COM object to this interface
	/// makes the runtime QueryInterface for the IID, and the cast fails if the object does not
	/// expose it. No InterfaceType attribute is given, so the default dual layout applies and
	/// vtable slots follow IDispatch's methods in declaration order. Inserting, removing or
	/// reordering any member shifts every later slot, and early-bound calls would then reach the
	/// wrong native method.
	/// </summary>
	[ComImport]
	[Guid("00140714-B1BA-11CE-ABC6-F5B2E79D9E3F")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
	public interface ILEADRasterProcess
	{
		/// <summary>
		/// A get_/set_ pair with the same DispId is the propget and propput half of one indexed COM
		/// property. C# cannot declare a named property that takes an index, so both halves appear
		/// as plain methods. Late-bound callers use the one ID with different invoke kinds, while
		/// early-bound calls use the two separate vtable slots.
		/// </summary>
		[DispId(5)]
		int get_HistogramTable(int lIndex);

		/// <summary>
		/// The new value comes after the index, as in every setter here, because a COM propput
		/// passes the assigned value as its last argument; swapping the two ints would still
		/// compile.
		/// </summary>
		[DispId(5)]
		void set_HistogramTable(int lIndex, [In] int pVal);

		/// <summary>
		/// OLE_COLOR crosses as a 32-bit uint. In its plain RGB form red is the low byte, green the
		/// next and blue the third, so pure red is 0x000000FF and pure blue is 0x00FF0000.
		/// </summary>
		[DispId(6)]
		[return: ComAliasName("stdole.OLE_COLOR")]
		uint get_UserPalette(short iIndex);

		[DispId(6)]
		void set_UserPalette(short iIndex, [In][ComAliasName("stdole.OLE_COLOR")] uint pVal);

		/// <summary>
		/// ColorPlanes is indexed by a short, while the histogram tables above take an int index.
		/// Each accessor must keep the exact declared types, because the native vtable signature
		/// has to match.
		/// </summary>
		[DispId(7)]
		int get_ColorPlanes(short iIndex);

		[DispId(7)]
		void set_ColorPlanes(short iIndex, [In] int pVal);

		/// <summary>
		/// HistogramGrayTable has its own dispatch ID, separate from HistogramTable, so the two are
		/// distinct tables on the object and not two views of one.
		/// </summary>
		[DispId(68)]
		int get_HistogramGrayTable([In] int nIndex);

		[DispId(68)]
		void set_HistogramGrayTable([In] int nIndex, [In] int pVal);

		/// <summary>
		/// MaskTable, HTable, STable and VTable hold short entries but are indexed by int. An entry
		/// value outside -32768 to 32767 cannot be passed through these setters without a cast that
		/// wraps it.
		/// </summary>
		[DispId(71)]
		short get_MaskTable([In] int lIndex);

		[DispId(71)]
		void set_MaskTable([In] int lIndex, [In] short pVal);

		[DispId(72)]
		short get_HTable([In] int lIndex);

		[DispId(72)]
		void set_HTable([In] int lIndex, [In] short pVal);

		[DispId(73)]
		short get_STable([In] int lIndex);

		[DispId(73)]
		void set_STable([In] int lIndex, [In] short pVal);

		[DispId(74)]
		short get_VTable([In] int lIndex);

		[DispId(74)]
		void set_VTable([In] int lIndex, [In] short pVal);

		/// <summary>
		/// The three line-profile channels have getters only, with one dispatch ID per channel and
		/// no propput, so managed code can read these arrays but cannot write them.
		/// </summary>
		[DispId(80)]
		int get_LineProfileRed(int lIndex);

		[DispId(81)]
		int get_LineProfileGreen(int lIndex);

		[DispId(82)]
		int get_LineProfileBlue(int lIndex);

		/// <summary>
		/// Amplitudes is an int-valued table with an int index, unlike the short-valued tables
		/// around it, so its entries keep the full 32-bit range.
		/// </summary>
		[DispId(132)]
		int get_Amplitudes([In] int lIndex);

		[DispId(132)]
		void set_Amplitudes([In] int lIndex, [In] int pVal);

		/// <summary>
		/// LightLowerAvr, LightUpperAvr and LightAvr use a short index and short values. Their
		/// setters are separate calls, so filling N entries costs N round trips to the component.
		/// </summary>
		[DispId(157)]
		short get_LightLowerAvr([In] short iIndex);

		[DispId(157)]
		void set_LightLowerAvr([In] short iIndex, [In] short pVal);

		[DispId(158)]
		short get_LightUpperAvr([In] short iIndex);

		[DispId(158)]
		void set_LightUpperAvr([In] short iIndex, [In] short pVal);

		[DispId(159)]
		short get_LightAvr([In] short iIndex);

		[DispId(159)]
		void set_LightAvr([In] short iIndex, [In] short pVal);

		/// <summary>
		/// The raster crosses as an IDispatch pointer, so the argument must be an object the
		/// marshaller can obtain IDispatch from, such as a COM object or a COM-visible managed
		/// object. A null argument is passed as a null pointer. GetColorCount returns an int, while
		/// nearly all other processing methods return a short.
		/// </summary>
		[DispId(2)]
		int GetColorCount([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		/// <summary>
		/// From here on most processing methods return a short. The interface gives that value no
		/// meaning of its own, so it is passed back exactly as the native method returns it.
		/// </summary>
		[DispId(8)]
		short Flip([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(9)]
		short Fill([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill);

		[DispId(10)]
		short Average([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iDim);

		/// <summary>
		/// The raster parameter here is named pRater, and C# named-argument calls must use that
		/// spelling. Parameter names play no part in vtable binding.
		/// </summary>
		[DispId(11)]
		short Median([In][MarshalAs(UnmanagedType.IDispatch)] object pRater, [In] short iDim);

		[DispId(12)]
		short Contrast([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iChange);

		[DispId(13)]
		short Despeckle([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(14)]
		short Grayscale([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iBitsPerPixel);

		/// <summary>
		/// Enum arguments such as ColorSpaceConstants cross as their underlying integer. A value
		/// cast from an int that matches no member still reaches the native method, because the
		/// marshaller does not check it.
		/// </summary>
		[DispId(15)]
		short HistoEqualize([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] ColorSpaceConstants Flags);

		[DispId(16)]
		short Hue([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iAngle);

		[DispId(17)]
		short Intensity([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iChange);

		[DispId(18)]
		short Invert([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(19)]
		short Sharpen([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iChange);

		[DispId(20)]
		short Saturation([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iChange);

		[DispId(21)]
		short Reverse([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(22)]
		short Mosaic([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iDim);

		[DispId(23)]
		short SpatialFilter([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] SpatialFilterConstants sfType);

		[DispId(24)]
		short BinaryFilter([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] BinaryFilterConstants bfType);

		[DispId(25)]
		short Posterize([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iLevels);

		/// <summary>
		/// Rotate takes its angle as an int, while FastRotate and Shear below take a short. A value
		/// that fits one signature may need a narrowing cast for the other.
		/// </summary>
		[DispId(26)]
		short Rotate([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int iAngle, [In] RotateConstants Flags, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill);

		[DispId(27)]
		short Emboss([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] EmbossConstants Direction, [In] short iDepth);

		[DispId(28)]
		short AddNoise([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iRange, [In] ChannelConstants Channel);

		[DispId(30)]
		short StretchIntensity([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(32)]
		short GammaCorrect([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iGamma);

		/// <summary>
		/// By default a bool parameter in a COM interface marshals as VARIANT_BOOL, so true crosses
		/// as -1 and false as 0, not as a C-style 1.
		/// </summary>
		[DispId(33)]
		short Shear([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iAngle, [In] bool bHorizontal, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill);

		[DispId(35)]
		short RemapIntensity([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, ChannelConstants Channel);

		/// <summary>
		/// GetHistogram takes its flags as a raw int rather than an enum, so nothing on the managed
		/// side limits which bits are set.
		/// </summary>
		[DispId(36)]
		short GetHistogram([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lFlags);

		/// <summary>
		/// ColorRes and ColorResList share exactly the same parameter list under different dispatch
		/// IDs, so a call to one cannot be turned into the other by its arguments alone.
		/// </summary>
		[DispId(37)]
		short ColorRes([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iBitsPerPixel, [In] ColorResPaletteConstants Palette, [In] ColorResDitherConstants Dither, [In] short iColors);

		[DispId(38)]
		short ColorSeparate([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] ColorSeparationConstants Flags);

		[DispId(39)]
		short ColorMerge([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] ColorSeparationConstants Flags);

		/// <summary>
		/// Underlay takes two rasters, first the one that is changed and then the source, both as
		/// IDispatch. Swapping the two compiles, because both are typed object.
		/// </summary>
		[DispId(40)]
		short Underlay([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][MarshalAs(UnmanagedType.IDispatch)] object pRasterSrc, [In] UnderlayConstants Flags);

		[DispId(41)]
		short HistoContrast([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iChange);

		[DispId(42)]
		short Solarize([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iThreshold);

		[DispId(43)]
		short AutoTrim([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iThreshold);

		[DispId(44)]
		short MinFilter([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iDim);

		[DispId(45)]
		short MaxFilter([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iDim);

		[DispId(46)]
		short Oilify([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iDim);

		[DispId(47)]
		short FastRotate([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iAngle);

		[DispId(48)]
		short ContourFilter([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short nThreshold, [In] short nDeltaDirection, [In] short nMaximumError, [In] ContourFilterOptions Option);

		/// <summary>
		/// pszDirectory is marshalled as a BSTR. The marshaller allocates a BSTR copy of the
		/// managed string for the call and frees it when the call returns, so the native side gets
		/// no lasting ownership of it. A null string crosses as a null BSTR.
		/// </summary>
		[DispId(49)]
		short Picturize([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][MarshalAs(UnmanagedType.BStr)] string pszDirectory, [In] PicturizeConstants Flags, [In] float fCellWidth, [In] float fCellHeight);

		/// <summary>
		/// Combine takes the destination raster first, then the destination rectangle as four
		/// floats, then the source raster and its origin, and last the flags. CombineExt below uses
		/// the same order.
		/// </summary>
		[DispId(50)]
		short Combine([In][MarshalAs(UnmanagedType.IDispatch)] object pRasterDst, [In] float fLeft, [In] float fTop, [In] float fWidth, [In] float fHeight, [In][MarshalAs(UnmanagedType.IDispatch)] object pRasterSrc, [In] float fSrcLeft, [In] float fSrcTop, [In] CombineConstants Flags);

		[DispId(51)]
		short Trim([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] float fLeft, [In] float fTop, [In] float fWidth, [In] float fHeight);

		/// <summary>
		/// Size takes the new width and height as floats together with a ResizeConstants flag, not
		/// as integer pixel counts.
		/// </summary>
		[DispId(52)]
		short Size([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] float fWidth, [In] float fHeight, [In] ResizeConstants Flags);

		[DispId(55)]
		short Smooth([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int iLength, [In] SmoothFlags uFlags);

		/// <summary>
		/// LineRemove takes seven consecutive int parameters after the raster and before the enum.
		/// The compiler cannot catch two of them being swapped, so calls should use named arguments
		/// or keep this order exactly.
		/// </summary>
		[DispId(59)]
		short LineRemove([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int iFlags, [In] int iMinLineLength, [In] int iMaxLineWidth, [In] int iWall, [In] int iWallPercent, [In] int iGapLength, [In] int iVariance, [In] LineRemoveConstants LineRemove);

		[DispId(60)]
		short BorderRemove([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] BorderRemoveFlags Flags, [In] BorderRemoveConstants BorderToRemove, [In] int iBorderPercent, [In] int iWhiteNoiseLength, [In] int iVariance);

		[DispId(61)]
		short InvertedText([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] InvertedTextFlags Flags, [In] int iMinInvertWidth, [In] int iMinInvertHeight, [In] int iMinBlackPercent, [In] int iMaxBlackPercent);

		[DispId(62)]
		short DotRemove([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] DotRemoveFlags Flags, [In] int iMinDotWidth, [In] int iMinDotHeight, [In] int iMaxDotWidth, [In] int iMaxDotHeight);

		/// <summary>
		/// HolePunchRemove takes nine arguments after the raster: an enum, six ints in min/max
		/// pairs and a location enum. The min and max counts and sizes are separate arguments, so
		/// nothing on this side keeps a minimum at or below its maximum.
		/// </summary>
		[DispId(63)]
		short HolePunchRemove([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] HolePunchRemoveFlags Flags, [In] int iMinHoleCount, [In] int iMaxHoleCount, [In] int iMinHoleWidth, [In] int iMinHoleHeight, [In] int iMaxHoleWidth, [In] int iMaxHoleHeight, [In] HolePunchRemoveConstants Location);

		[DispId(64)]
		short WindowLevel([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(65)]
		short ColorResList([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iBitsPerPixel, [In] ColorResPaletteConstants Palette, [In] ColorResDitherConstants Dither, [In] short iColors);

		[DispId(67)]
		short GetHistogramGray([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(69)]
		short Deskew([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		/// <summary>
		/// RemapHue takes only four booleans besides the raster, so any table data it uses has to
		/// come from the object itself. The four tables declared above as MaskTable, HTable, STable
		/// and VTable share those names.
		/// </summary>
		[DispId(70)]
		short RemapHue([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] bool bUseMaskTable, [In] bool bUseHTable, [In] bool bUseSTable, [In] bool bUseVTable);

		/// <summary>
		/// HSV_HfromRGB, HSV_SfromRGB and HSV_VfromRGB each take just one OLE_COLOR and no raster,
		/// and each returns a single short.
		/// </summary>
		[DispId(75)]
		short HSV_HfromRGB([In][ComAliasName("stdole.OLE_COLOR")] uint cr);

		[DispId(76)]
		short HSV_SfromRGB([In][ComAliasName("stdole.OLE_COLOR")] uint cr);

		[DispId(77)]
		short HSV_VfromRGB([In][ComAliasName("stdole.OLE_COLOR")] uint cr);

		/// <summary>
		/// RGBfromHSV goes the other way: it takes three shorts and returns a uint, marked as an
		/// OLE_COLOR.
		/// </summary>
		[DispId(78)]
		[return: ComAliasName("stdole.OLE_COLOR")]
		uint RGBfromHSV([In] short nH, [In] short nS, [In] short nV);

		[DispId(83)]
		short GaussianFilter([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iRadius);

		[DispId(84)]
		short UnsharpMask([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iAmount, [In] short iRadius, [In] short iThreshold, [In] ColorSpaceConstants ColorType);

		[DispId(85)]
		short GrayscaleExt([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iRedFact, [In] short iGreenFact, [In] short iBlueFact);

		[DispId(86)]
		short ConvertToColoredGray([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iRedFact, [In] short iGreenFact, [In] short iBlueFact, [In] short iRedGrayFact, [In] short iGreenGrayFact, [In] short iBlueGrayFact);

		/// <summary>
		/// BalanceColors takes nine floats in row order: the red-to-red, red-to-green and
		/// red-to-blue weights first, then the green and blue rows. Transposing a row and a column
		/// still compiles.
		/// </summary>
		[DispId(87)]
		short BalanceColors([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] float fRedToRed, [In] float fRedToGreen, [In] float fRedToBlue, [In] float fGreenToRed, [In] float fGreenToGreen, [In] float fGreenToBlue, [In] float fBlueToRed, [In] float fBlueToGreen, [In] float fBlueToBlue);

		[DispId(88)]
		short SwapColors([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] SwapColorsConstants Flags);

		[DispId(89)]
		short LineProfile([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int xStart, [In] int yStart, [In] int xEnd, [In] int yEnd);

		/// <summary>
		/// SetBitmapCompression takes an enum declared in another interop namespace, so the
		/// assembly holding that namespace must be referenced for this interface to compile.
		/// </summary>
		[DispId(90)]
		short SetBitmapCompression([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] LTRASTERLib.BitmapCompressionConstants newVal);

		/// <summary>
		/// Flags has no [In] attribute here, but a by-value enum is marshalled in only, so this
		/// declaration behaves the same as one marked [In].
		/// </summary>
		[DispId(93)]
		short AddBitmaps([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, AddBitmapsConstants Flags);

		[DispId(94)]
		short AntiAlias([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, short iThreshold, short iDim, AntiAliasConstants Filter);

		[DispId(95)]
		short EdgeDetector([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, short iThreshold, EdgeDetectorConstants Filter);

		[DispId(96)]
		short RemoveRedeye([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [ComAliasName("stdole.OLE_COLOR")] uint rcNewColor, short iThreshold, short iLightness);

		/// <summary>
		/// AlphaBlend's source raster also has no [In] mark. A by-value interface argument is
		/// in-only by default, so it is marshalled like the destination raster.
		/// </summary>
		[DispId(97)]
		short AlphaBlend([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, float fLeft, float fTop, float fWidth, float fHeight, [MarshalAs(UnmanagedType.IDispatch)] object pRasterSrc, float fSrcLeft, float fSrcTop, short iOpacity);

		/// <summary>
		/// CreateFadedMask receives both the raster and the mask raster as arguments. The signature
		/// shows no out or ref parameter, so whatever it produces is not handed back through this
		/// declaration.
		/// </summary>
		[DispId(98)]
		short CreateFadedMask([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [MarshalAs(UnmanagedType.IDispatch)] object pRasterMask, short iLength, short iFadeRate, short iStepSize, short iInflate, FadedMaskConstants Flag, short iMaxGray, [ComAliasName("stdole.OLE_COLOR")] uint crTransparent);

		[DispId(99)]
		short FeatherAlphaBlend([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, float fLeft, float fTop, float fWidth, float fHeight, [MarshalAs(UnmanagedType.IDispatch)] object pRasterSrc, float fSrcLeft, float fSrcTop, [MarshalAs(UnmanagedType.IDispatch)] object pRasterMask);

		[DispId(100)]
		short MotionBlur([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, short iDim, int lAngle, bool bUnidirectional);

		[DispId(101)]
		short PicturizeBitmapList([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, short iCellWidth, short iCellHeight, short iLightnessFact, [MarshalAs(UnmanagedType.IDispatch)] object pRasterList);

		[DispId(102)]
		short PicturizeSingle([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [MarshalAs(UnmanagedType.IDispatch)] object pRasterThumb, short iCellWidth, short iCellHeight, short iLightnessFact);

		[DispId(103)]
		short ConvertSignedToUnsigned([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, ConvertSignedToUnsignedConstants Shift);

		/// <summary>
		/// GetFunctionalLookupTable takes no raster, only a range, a factor and a flag. Any table
		/// it fills or reads has to be held by the object behind this interface.
		/// </summary>
		[DispId(104)]
		short GetFunctionalLookupTable(int nStart, int nEnd, short nFactor, GetLookupTableFlags Flag);

		[DispId(105)]
		short CombineExt([In][MarshalAs(UnmanagedType.IDispatch)] object pRasterDst, float fLeft, float fTop, float fWidth, float fHeight, [MarshalAs(UnmanagedType.IDispatch)] object pRasterSrc, float fSrcLeft, float fSrcTop, CombineConstants Flags);

		[DispId(106)]
		short AddBorder([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, float fLeftThickness, float fTopThickness, float fRightThickness, float fBottomThickness, AddBorderLocationConstants Location, AddBorderStyleConstants Style, AddBorderEffectStyleConstants EffectStyle, [MarshalAs(UnmanagedType.IDispatch)] object pRasterTile, AddBorderGradientStyleConstants GradientStyle, [ComAliasName("stdole.OLE_COLOR")] uint crGradientStart, [ComAliasName("stdole.OLE_COLOR")] uint crGradientEnd, short nCurveIntensity, bool bSoftCurve, bool bShadow, short nShadowSize, AddBorderShadowDirectionConstants ShadowDirection, bool bBumpyShadow);

		[DispId(107)]
		short AddFrame([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [MarshalAs(UnmanagedType.IDispatch)] object pRasterFrame, bool bKeepFrameState, bool bUseMask, [ComAliasName("stdole.OLE_COLOR")] uint crMask, short SmoothEdge, AddFrameLocationConstants Location, AddFrameQualityConstants Quality);

		/// <summary>
		/// GetUserLookupTable takes no arguments at all, so every input it uses has to be state
		/// already held by the component object.
		/// </summary>
		[DispId(108)]
		short GetUserLookupTable();

		/// <summary>
		/// UserLUTCurveX and UserLUTCurveY are two separate int tables with their own dispatch IDs,
		/// so a point's X and Y are written by two independent calls.
		/// </summary>
		[DispId(110)]
		int get_UserLUTCurveX(int lIndex);

		[DispId(110)]
		void set_UserLUTCurveX(int lIndex, int pVal);

		[DispId(111)]
		int get_UserLUTCurveY(int lIndex);

		[DispId(111)]
		void set_UserLUTCurveY(int lIndex, int pVal);

		/// <summary>
		/// CombineBitmapWarp passes its X and Y point arrays as interface pointers to a variant
		/// wrapper type, and lDstPointCount travels as its own argument. Nothing on this side keeps
		/// the count in step with the arrays' lengths.
		/// </summary>
		[DispId(112)]
		short CombineBitmapWarp([In][MarshalAs(UnmanagedType.IDispatch)] object pRasterDst, [In][MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pvXArray, [In][MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pvYArray, [In] int lDstPointCount, [In][MarshalAs(UnmanagedType.IDispatch)] object pRasterSrc, [In] int lXSrc, [In] int lYSrc, [In] int lSrcWidth, [In] int lSrcHeight, [In] int lFlags);

		[DispId(113)]
		short Multiply([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iFactor);

		/// <summary>
		/// CenterX and CenterY are shorts, so no coordinate above 32767 can be given through this
		/// signature; the same holds for every short-typed center below.
		/// </summary>
		[DispId(114)]
		short Pixelate([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iCellWidth, [In] short iCellHeight, [In] short iOpacity, [In] short CenterX, [In] short CenterY, [In] int lFlags);

		[DispId(115)]
		short Wind([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iDim, [In] int iAngle, [In] short iOpacity);

		[DispId(116)]
		short Impressionist([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iHorzDim, [In] short iVertDim);

		[DispId(117)]
		short Wave([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iAmplitude, [In] short iWaveLen, [In] short iAngle, [In] short iHorzFact, [In] short iVertFact, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		/// <summary>
		/// ZoomWave, RadWave and Ripple take lPhase as an int while their other shape settings are
		/// shorts. The mixed widths must be matched exactly, because an int and a short are
		/// different vtable argument types.
		/// </summary>
		[DispId(118)]
		short ZoomWave([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iAmplitude, [In] short iFrequency, [In] int lPhase, [In] short iZoomFact, [In] short CenterX, [In] short CenterY, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		/// <summary>
		/// RadWave's crFill has no [In] mark, but a by-value uint is in-only anyway, so it marshals
		/// like the marked colors.
		/// </summary>
		[DispId(119)]
		short RadWave([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iAmplitude, [In] short iWaveLen, [In] int lPhase, [In] short CenterX, [In] short CenterY, [ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		[DispId(120)]
		short FreeHandWave([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iScale, [In] short iWaveLen, [In] short iAngle, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		[DispId(121)]
		short Ripple([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iAmplitude, [In] short iFrequency, [In] int lPhase, [In] short iAttenuation, [In] short CenterX, [In] short CenterY, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		[DispId(122)]
		short Punch([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iValue, [In] short iStress, [In] short CenterX, [In] short CenterY, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		[DispId(123)]
		short Bending([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iValue, [In] short CenterX, [In] short CenterY, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		[DispId(124)]
		short Spherize([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iValue, [In] short CenterX, [In] short CenterY, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		[DispId(125)]
		short Cylindrical([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iValue, [In] CylindricalBitmapConstants iType);

		[DispId(126)]
		short Swirl([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iAngle, [In] short CenterX, [In] short CenterY);

		[DispId(127)]
		short Polar([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, int lFlags);

		[DispId(128)]
		short RadialBlur([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iDim, [In] short iStress, [In] short CenterX, [In] short CenterY);

		[DispId(129)]
		short ZoomBlur([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iDim, [In] short iStress, [In] short CenterX, [In] short CenterY);

		[DispId(130)]
		short FreeHandShear([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iScale, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		/// <summary>
		/// GetCurvePoints takes only an int of flags, so any points it works on are held by the
		/// object.
		/// </summary>
		[DispId(131)]
		short GetCurvePoints([In] int lFlags);

		/// <summary>
		/// Deinterlace takes its options as a raw int, like many methods below, so no enum
		/// constrains the bits.
		/// </summary>
		[DispId(134)]
		short Deinterlace([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lFlags);

		[DispId(136)]
		short Cubism([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iSpace, [In] int lLength, [In] short iBrightness, [In] int lAngle, [In][ComAliasName("stdole.OLE_COLOR")] uint crColor, [In] int lFlags);

		[DispId(137)]
		short GlassEffect([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iCellWidth, [In] short iCellHeight, [In] int lFlags);

		[DispId(138)]
		short LensFlare([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short CenterX, [In] short CenterY, [In] short iBright, [In][ComAliasName("stdole.OLE_COLOR")] uint crColor, [In] int lFlags);

		[DispId(139)]
		short GlowFilter([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iDim, [In] short iBright, [In] short iThreshold);

		[DispId(140)]
		short Desaturate([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(141)]
		short SmoothEdges([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iAmount, [In] short iThreshold);

		[DispId(142)]
		short AutoBinary([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(143)]
		short IntensityDetect([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iLow, [In] short iHigh, [In][ComAliasName("stdole.OLE_COLOR")] uint crIn, [In][ComAliasName("stdole.OLE_COLOR")] uint crOut, [In] short iChannel);

		[DispId(144)]
		short Dry([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iDim);

		[DispId(145)]
		short Ocean([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iAmplitude, [In] short iFrequency, [In] bool bLowerTrnsp);

		/// <summary>
		/// Plane takes fifteen arguments after the raster, mostly shorts, with one int angle, two
		/// OLE_COLORs and an int of flags. PlaneBend below has the same list with iBendFactor
		/// inserted after iStretch, so code moved between the two calls must shift every later
		/// argument.
		/// </summary>
		[DispId(146)]
		short Plane([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short CenterX, [In] short CenterY, [In] short iZValue, [In] short iDistance, [In] short iPlaneOffset, [In] short iRepeat, [In] int lPydAngle, [In] short iStretch, [In] short iStartBright, [In] short iEndBright, [In] short iBrightLength, [In][ComAliasName("stdole.OLE_COLOR")] uint crBright, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		[DispId(147)]
		short PlaneBend([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short CenterX, [In] short CenterY, [In] short iZValue, [In] short iDistance, [In] short iPlaneOffset, [In] short iRepeat, [In] int lPydAngle, [In] short iStretch, [In] short iBendFactor, [In] short iStartBright, [In] short iEndBright, [In] short iBrightLength, [In][ComAliasName("stdole.OLE_COLOR")] uint crBright, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		/// <summary>
		/// Tunnel matches Plane's layout except that iRad replaces iPlaneOffset and
		/// iRotationOffset, a short, takes the place of the int lPydAngle, so a call copied from
		/// Plane needs its types and order checked.
		/// </summary>
		[DispId(148)]
		short Tunnel([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short CenterX, [In] short CenterY, [In] short iZValue, [In] short iDistance, [In] short iRad, [In] short iRepeat, [In] short iRotationOffset, [In] short iStretch, [In] short iStartBright, [In] short iEndBright, [In] short iBrightLength, [In][ComAliasName("stdole.OLE_COLOR")] uint crBright, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		[DispId(149)]
		short FreePlaneBend([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iScale, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		[DispId(150)]
		short FreeRadBend([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iScale, [In] short CenterX, [In] short CenterY, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		[DispId(151)]
		short SampleTarget([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][ComAliasName("stdole.OLE_COLOR")] uint crSample, [In][ComAliasName("stdole.OLE_COLOR")] uint crTarget, int lFlags);

		[DispId(152)]
		short EdgeDetectStatistical([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iDim, [In] short iThreshold, [In][ComAliasName("stdole.OLE_COLOR")] uint crEdge, [In][ComAliasName("stdole.OLE_COLOR")] uint crBk);

		/// <summary>
		/// DrawStar takes seventeen arguments after the raster. They mix shorts, one int angle, two
		/// OLE_COLORs and a trailing int of flags, so a misplaced argument of the same type
		/// compiles silently.
		/// </summary>
		[DispId(154)]
		short DrawStar([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iCenterX, [In] short iCenterY, [In] short iSpoke, [In] short iStarWidth, [In] short iStarHeight, [In] short iHoleSize, [In] short iPhase, [In] int lAngle, [In] short iDistOpac, [In] short iSpokeDiv, [In] short iAngleOpac, [In] short iBorderOpac, [In][ComAliasName("stdole.OLE_COLOR")] uint crFillLower, [In][ComAliasName("stdole.OLE_COLOR")] uint crFillUpper, [In] short iOpacity, [In] int lFlags);

		/// <summary>
		/// Light has two OLE_COLOR arguments: crFill in the middle and crAmbient near the end. Both
		/// are uint, so swapping them still compiles.
		/// </summary>
		[DispId(155)]
		short Light([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iCenterX, [In] short iCenterY, [In] short iWidth, [In] short iHeight, [In] int lAngle, [In] short iBright, [In] short iEdge, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] short iOpacity, [In] short iLightNo, [In] short iImageBright, [In] short iAmbient, [In][ComAliasName("stdole.OLE_COLOR")] uint crAmbient, [In] int lFlags);

		/// <summary>
		/// ChannelMix takes twelve shorts in three groups of four, one group per output channel:
		/// the R, G and B factors and then a constant, for red, green and blue in that order.
		/// </summary>
		[DispId(156)]
		short ChannelMix([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iRedFactorR, [In] short iRedFactorG, [In] short iRedFactorB, [In] short iRedFactorConstant, [In] short iGreenFactorR, [In] short iGreenFactorG, [In] short iGreenFactorB, [In] short iGreenFactorConstant, [In] short iBlueFactorR, [In] short iBlueFactorG, [In] short iBlueFactorB, [In] short iBlueFactorConstant);

		[DispId(160)]
		short LightControl([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lFlags);

		[DispId(161)]
		short LocalHistoEqualize([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iWidth, [In] short iHeight, [In] short ixExt, [In] short iyExt, [In] short iType, [In] short iSmooth);

		[DispId(162)]
		short AddMessage([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(163)]
		short ExtractMessage([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(170)]
		short HalfTone([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iType, [In] int lAngle, [In] short iDim);

		/// <summary>
		/// BumpMap takes the raster to change as pDstRaster and the bump source as pBumpRaster, the
		/// reverse of the pRaster/pRasterSrc naming used elsewhere, though the destination still
		/// comes first.
		/// </summary>
		[DispId(171)]
		short BumpMap([In][MarshalAs(UnmanagedType.IDispatch)] object pDstRaster, [In][MarshalAs(UnmanagedType.IDispatch)] object pBumpRaster, [In] short iAzimuth, [In] short iElevation, [In] short iDepth, [In] short iXOffset, [In] short iYOffset, [In] short iXDst, [In] short iYDst, [In] bool bTile, [In] short iBright, [In] short iIntensity);

		/// <summary>
		/// LightLUT uses a short index and short values, and its getter and setter share dispatch
		/// ID 172.
		/// </summary>
		[DispId(172)]
		short get_LightLUT([In] short iIndex);

		[DispId(172)]
		void set_LightLUT([In] short iIndex, [In] short pVal);

		[DispId(173)]
		short AddWeightedBitmaps([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lFlags);

		/// <summary>
		/// Factor has an int index but a short value, so each entry is limited to the short range
		/// even though the table may be longer than 32767 entries.
		/// </summary>
		[DispId(174)]
		short get_Factor([In] int lIndex);

		[DispId(174)]
		void set_Factor([In] int lIndex, [In] short pVal);

		/// <summary>
		/// The four SelectiveColor tables for cyan, magenta, yellow and black each use a short
		/// index and short values. SelectiveColor below takes only a raster, so any per-color
		/// settings it uses must already be on the object.
		/// </summary>
		[DispId(176)]
		short get_SelectiveColorCyan([In] short iIndex);

		[DispId(176)]
		void set_SelectiveColorCyan([In] short iIndex, [In] short pVal);

		[DispId(177)]
		short get_SelectiveColorMagenta([In] short iIndex);

		[DispId(177)]
		void set_SelectiveColorMagenta([In] short iIndex, [In] short pVal);

		[DispId(178)]
		short get_SelectiveColorYellow([In] short iIndex);

		[DispId(178)]
		void set_SelectiveColorYellow([In] short iIndex, [In] short pVal);

		[DispId(179)]
		short get_SelectiveColorBlack([In] short iIndex);

		[DispId(179)]
		void set_SelectiveColorBlack([In] short iIndex, [In] short pVal);

		[DispId(180)]
		short SelectiveColor([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(181)]
		short Skeleton([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lThreshold);

		[DispId(182)]
		short HolesRemovalBitmapRgn([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		/// <summary>
		/// The GrayScaleRed, GrayScaleGreen and GrayScaleBlue tables are distinct from the
		/// GrayColorRed, GrayColorGreen and GrayColorBlue tables further down; they have different
		/// dispatch IDs.
		/// </summary>
		[DispId(183)]
		short get_GrayScaleRed([In] short iIndex);

		[DispId(183)]
		void set_GrayScaleRed([In] short iIndex, [In] short pVal);

		[DispId(184)]
		short get_GrayScaleGreen([In] short iIndex);

		[DispId(184)]
		void set_GrayScaleGreen([In] short iIndex, [In] short pVal);

		[DispId(185)]
		short get_GrayScaleBlue([In] short iIndex);

		[DispId(185)]
		void set_GrayScaleBlue([In] short iIndex, [In] short pVal);

		/// <summary>
		/// GrayScaleToDuotone's third argument is named lFlags but is typed ReplaceColorsConstants,
		/// so it takes the enum, not a raw int.
		/// </summary>
		[DispId(186)]
		short GrayScaleToDuotone([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][ComAliasName("stdole.OLE_COLOR")] uint crColor, [In] ReplaceColorsConstants lFlags);

		[DispId(207)]
		short ColorLevel([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lFlags);

		[DispId(208)]
		short AutoColorLevel([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lBlackClip, [In] int lWhiteClip, [In] int lFlags);

		/// <summary>
		/// CorrelationX and CorrelationY are read-only int tables, each with a getter and no
		/// setter.
		/// </summary>
		[DispId(210)]
		int get_CorrelationX([In] int lIndex);

		[DispId(211)]
		int get_CorrelationY([In] int lIndex);

		/// <summary>
		/// Correlation passes the raster to search and the pattern raster as two IDispatch
		/// arguments, and the two step values as shorts.
		/// </summary>
		[DispId(213)]
		short Correlation([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][MarshalAs(UnmanagedType.IDispatch)] object pCorrelationRaster, [In] short iStepX, [In] short iStepY, [In] int lThreshold);

		/// <summary>
		/// SetOverlayBitmap and GetOverlayBitmap have the same signature. The overlay raster is an
		/// [In] IDispatch argument in both, so the getter has no out parameter; anything it returns
		/// has to reach the caller through that passed object.
		/// </summary>
		[DispId(214)]
		short SetOverlayBitmap([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iIndex, [In][MarshalAs(UnmanagedType.IDispatch)] object pOverlayRaster, [In] int lFlags);

		[DispId(215)]
		short GetOverlayBitmap([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iIndex, [In][MarshalAs(UnmanagedType.IDispatch)] object pOverlayRaster, [In] int lFlags);

		[DispId(216)]
		short GetOverlayCount([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lFlags);

		[DispId(217)]
		short UpdateOverlayBits([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iIndex, [In] int lFlags);

		[DispId(220)]
		short SetOverlayAttributes([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iIndex, [In] int lFlags);

		[DispId(221)]
		short GetOverlayAttributes([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iIndex, [In] int lFlags);

		/// <summary>
		/// PaintDCOverlay takes the device-context handle as a 32-bit int, not an IntPtr, so the
		/// caller must convert its handle to an int to match this declaration.
		/// </summary>
		[DispId(222)]
		short PaintDCOverlay([In] int hDC, [In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iIndex, [In] int lFlags);

		[DispId(243)]
		short get_GrayColorGreen([In] short iIndex);

		[DispId(243)]
		void set_GrayColorGreen([In] short iIndex, [In] short pVal);

		[DispId(244)]
		short get_GrayColorBlue([In] short iIndex);

		[DispId(244)]
		void set_GrayColorBlue([In] short iIndex, [In] short pVal);

		/// <summary>
		/// GrayColorThreshold holds int values, while the GrayColorRed, GrayColorGreen and
		/// GrayColorBlue tables around it hold shorts.
		/// </summary>
		[DispId(245)]
		int get_GrayColorThreshold([In] short iIndex);

		[DispId(245)]
		void set_GrayColorThreshold([In] short iIndex, [In] int pVal);

		[DispId(246)]
		short get_GrayColorRed([In] short iIndex);

		[DispId(246)]
		void set_GrayColorRed([In] short iIndex, [In] short pVal);

		/// <summary>
		/// ComponentMinRange and ComponentMaxRange are separate short tables and ComponentFlags an
		/// int table, all with a short index. An entry's min, max and flags at one index are
		/// written by three separate calls.
		/// </summary>
		[DispId(247)]
		short get_ComponentMinRange([In] short iIndex);

		[DispId(247)]
		void set_ComponentMinRange([In] short iIndex, [In] short pVal);

		[DispId(248)]
		short get_ComponentMaxRange([In] short iIndex);

		[DispId(248)]
		void set_ComponentMaxRange([In] short iIndex, [In] short pVal);

		[DispId(249)]
		int get_ComponentFlags([In] short iIndex);

		[DispId(249)]
		void set_ComponentFlags([In] short iIndex, [In] int pVal);

		/// <summary>
		/// The seven HSI tables from here on use an int index and short values, and each has its
		/// own dispatch ID from 254 to 260.
		/// </summary>
		[DispId(254)]
		short get_HSIHue([In] int lIndex);

		[DispId(254)]
		void set_HSIHue([In] int lIndex, [In] short pVal);

		[DispId(255)]
		short get_HSISaturation([In] int lIndex);

		[DispId(255)]
		void set_HSISaturation([In] int lIndex, [In] short pVal);

		[DispId(256)]
		short get_HSIIntensity([In] int lIndex);

		[DispId(256)]
		void set_HSIIntensity([In] int lIndex, [In] short pVal);

		[DispId(257)]
		short get_HSIOuterHigh([In] int lIndex);

		[DispId(257)]
		void set_HSIOuterHigh([In] int lIndex, [In] short pVal);

		[DispId(258)]
		short get_HSIOuterLow([In] int lIndex);

		[DispId(258)]
		void set_HSIOuterLow([In] int lIndex, [In] short pVal);

		[DispId(259)]
		short get_HSIInnerHigh([In] int lIndex);

		[DispId(259)]
		void set_HSIInnerHigh([In] int lIndex, [In] short pVal);

		[DispId(260)]
		short get_HSIInnerLow([In] int lIndex);

		[DispId(260)]
		void set_HSIInnerLow([In] int lIndex, [In] short pVal);

		/// <summary>
		/// ReplaceColorValue holds OLE_COLOR entries and ReplaceColorFuzziness int entries, both
		/// under an int index.
		/// </summary>
		[DispId(263)]
		[return: ComAliasName("stdole.OLE_COLOR")]
		uint get_ReplaceColorValue([In] int lIndex);

		[DispId(263)]
		void set_ReplaceColorValue([In] int lIndex, [In][ComAliasName("stdole.OLE_COLOR")] uint pVal);

		[DispId(264)]
		int get_ReplaceColorFuzziness([In] int lIndex);

		[DispId(264)]
		void set_ReplaceColorFuzziness([In] int lIndex, [In] int pVal);

		/// <summary>
		/// ContourX and ContourY are int tables with their own dispatch IDs, so one point is
		/// written by two separate setter calls.
		/// </summary>
		[DispId(266)]
		int get_ContourX([In] int lIndex);

		[DispId(266)]
		void set_ContourX([In] int lIndex, [In] int pVal);

		[DispId(267)]
		int get_ContourY([In] int lIndex);

		[DispId(267)]
		void set_ContourY([In] int lIndex, [In] int pVal);

		[DispId(287)]
		int get_UserShape([In] int lIndex);

		[DispId(287)]
		void set_UserShape([In] int lIndex, [In] int pVal);

		/// <summary>
		/// The four point tables ReferencePointsX/Y and TransformedPointsX/Y take a short index and
		/// int values.
		/// </summary>
		[DispId(289)]
		int get_ReferencePointsX([In] short iIndex);

		[DispId(289)]
		void set_ReferencePointsX([In] short iIndex, [In] int pVal);

		[DispId(290)]
		int get_ReferencePointsY([In] short iIndex);

		[DispId(290)]
		void set_ReferencePointsY([In] short iIndex, [In] int pVal);

		[DispId(291)]
		int get_TransformedPointsX([In] short iIndex);

		[DispId(291)]
		void set_TransformedPointsX([In] short iIndex, [In] int pVal);

		[DispId(292)]
		int get_TransformedPointsY([In] short iIndex);

		[DispId(292)]
		void set_TransformedPointsY([In] short iIndex, [In] int pVal);

		[DispId(298)]
		int get_MarkPointX([In] short iIndex);

		[DispId(298)]
		void set_MarkPointX([In] short iIndex, [In] int pVal);

		[DispId(299)]
		int get_MarkPointY([In] short iIndex);

		[DispId(299)]
		void set_MarkPointY([In] short iIndex, [In] int pVal);

		/// <summary>
		/// MarkCMPointX and MarkCMPointY have getters only, so managed code can read these points
		/// but cannot write them.
		/// </summary>
		[DispId(300)]
		int get_MarkCMPointX([In] short iIndex);

		[DispId(301)]
		int get_MarkCMPointY([In] short iIndex);

		/// <summary>
		/// UserFilterData is a two-dimensional table indexed by row and then column. Its setter
		/// takes both indices before the short value, so it is the only setter here with three
		/// arguments.
		/// </summary>
		[DispId(306)]
		short get_UserFilterData([In] int lRow, [In] int lCol);

		[DispId(306)]
		void set_UserFilterData([In] int lRow, [In] int lCol, [In] short pVal);

		/// <summary>
		/// get_Mark returns an interface pointer that the runtime wraps as a LEADMarkInfo object.
		/// There is no matching setter, so marks can only be read through this accessor.
		/// </summary>
		[DispId(309)]
		[return: MarshalAs(UnmanagedType.Interface)]
		LEADMarkInfo get_Mark([In] int lIndex);

		[DispId(350)]
		short AdaptiveContrast([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lDim, [In] int lAmount, [In] int lFlags);

		[DispId(351)]
		short ApplyMathLogic([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iFactor, [In] int lFlags);

		/// <summary>
		/// Aging takes three OLE_COLOR arguments in a row, for scratch, dust and pits, after six
		/// int counts and sizes. All are plain uint or int, so order alone tells them apart.
		/// </summary>
		[DispId(352)]
		short Aging([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lHScratchCount, [In] int lVScratchCount, [In] int lMaxScratchLen, [In] int lDustDensity, [In] int lPitsDensity, [In] int lMaxPitSize, [In][ComAliasName("stdole.OLE_COLOR")] uint crScratch, [In][ComAliasName("stdole.OLE_COLOR")] uint crDust, [In][ComAliasName("stdole.OLE_COLOR")] uint crPits, [In] int lFlags);

		[DispId(353)]
		short ContrastBrightIntensity([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iContrast, [In] short iBrightness, [In] short iIntensity);

		[DispId(354)]
		short DiceEffect([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lXBlock, [In] int lYBlock, [In] int lRandomize, [In][ComAliasName("stdole.OLE_COLOR")] uint crColor, [In] int lFlags);

		[DispId(355)]
		short DynamicBinary([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lDim, [In] int lLocalContrast);

		[DispId(356)]
		short EdgeDetectEffect([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lLevel, [In] int lThreshold, [In] EdgeDetectEffectConstants Flags);

		[DispId(357)]
		short PuzzleEffect([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lXBlock, [In] int lYBlock, [In] int lRandomize, [In][ComAliasName("stdole.OLE_COLOR")] uint crColor, [In] int lFlags);

		[DispId(358)]
		short MultiScaleEnhancement([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lContrast, [In] int lEdgeLevels, [In] int lEdgeCoeff, [In] int lLatitudeLevels, [In] int lLatitudeCoeff, [In] int lFlags);

		[DispId(359)]
		short RingEffect([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iXOrigin, [In] short iYOrigin, [In] int lRadius, [In] int lRingCount, [In] int lRandomize, [In][ComAliasName("stdole.OLE_COLOR")] uint crColor, [In] short iAngle, [In] int lFlags);

		[DispId(360)]
		short ColorIntensityBalance([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, bool bLuminance);

		/// <summary>
		/// ShiftData takes the destination raster first and the source second, followed by source
		/// low and high bits and destination low bit and bit depth.
		/// </summary>
		[DispId(361)]
		short ShiftData([In][MarshalAs(UnmanagedType.IDispatch)] object pRasterDst, [In][MarshalAs(UnmanagedType.IDispatch)] object pRasterSrc, [In] int lSrcLowBit, [In] int lSrcHighBit, [In] int lDstLowBit, [In] int lDstBitsPerPixel);

		/// <summary>
		/// SelectData adds a color and a combine flag after the same destination/source pair, and
		/// bCombine crosses as a VARIANT_BOOL.
		/// </summary>
		[DispId(362)]
		short SelectData([In][MarshalAs(UnmanagedType.IDispatch)] object pRasterDst, [In][MarshalAs(UnmanagedType.IDispatch)] object pRasterSrc, [In][ComAliasName("stdole.OLE_COLOR")] uint crColor, [In] int lSrcLowBit, [In] int lSrcHighBit, [In] int lThreshold, [In] bool bCombine);

		[DispId(363)]
		short DigitalSubtract([In][MarshalAs(UnmanagedType.IDispatch)] object pRasterDst, [In][MarshalAs(UnmanagedType.IDispatch)] object pRasterSrc, int lFlags);

		[DispId(364)]
		short ApplyTransformationParameters([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iXTranslation, [In] short iYTranslation, [In] int lAngle, [In] int lXScale, [In] int lYScale, [In] int lFlags);

		[DispId(365)]
		short ColorizeGray([In][MarshalAs(UnmanagedType.IDispatch)] object pRasterDst, [In][MarshalAs(UnmanagedType.IDispatch)] object pRasterSrc);

		[DispId(366)]
		short IsRegistrationMark([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] MarkTypeConstants Type, [In] int lMinScale, [In] int lMaxScale, [In] int lWidth, [In] int lHeight);

		/// <summary>
		/// AddShadow's lThreshold has no [In] mark, but as a by-value int it is marshalled in only,
		/// like its marked neighbours.
		/// </summary>
		[DispId(367)]
		short AddShadow([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] ShadowDirectionConstants Direction, int lThreshold, [In] AddShadowConstants Flags);

		[DispId(368)]
		short DirectionEdgeStatistical([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lDim, [In] int lThreshold, [In] short iAngle, [In][ComAliasName("stdole.OLE_COLOR")] uint crEdgeColor, [In][ComAliasName("stdole.OLE_COLOR")] uint crBkColor);

		[DispId(369)]
		short SubtractBackground([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lRollingBall, [In] ShrinkConstants ShrinkSize, [In] int lBrightnessFactor, [In] int lFlags);

		[DispId(370)]
		short Segment([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lThreshold, [In] SegmentConstants Flags);

		[DispId(371)]
		short MathFunction([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] ManipulationConstants Type, [In] int lFactor);

		[DispId(372)]
		short RevEffect([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lLineSpace, [In] int lMaxHeight);

		[DispId(373)]
		short ColorThreshold([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] ColorSpaceThresholdConstants ColorSpace);

		[DispId(374)]
		short HueSaturationIntensity([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, short iHue, [In] short iSaturation, [In] short iIntensity);

		[DispId(375)]
		short ColorReplace([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] short iHue, [In] short iSaturation, [In] short iBrightness);

		[DispId(376)]
		short ColorReplaceWeighted([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(377)]
		short FunctionalLight([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(378)]
		short GetBitmapStatisticsInfo([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] ChannelConstants Channel, [In] int lStart, [In] int lEnd);

		/// <summary>
		/// GetFeretsDiameter takes no arguments, so whatever it measures has to be state already
		/// held by the object.
		/// </summary>
		[DispId(379)]
		short GetFeretsDiameter();

		[DispId(380)]
		short GetObjectInfo([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] bool bWeighted);

		[DispId(381)]
		short InitFourierTransformation([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		/// <summary>
		/// FreeFourierTransformation takes no arguments, so whatever it releases belongs to the
		/// component object, not to any raster passed in.
		/// </summary>
		[DispId(382)]
		short FreeFourierTransformation();

		[DispId(383)]
		short FastFourierTransformation([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lFlags);

		[DispId(384)]
		short DiscreteFourierTransformation([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lMinHarmonicX, [In] int lMaxHarmonicX, [In] int lMinHarmonicY, [In] int lMaxHarmonicY, [In] int lFlags);

		[DispId(385)]
		short DisplayFourierTransformation([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lFlags);

		/// <summary>
		/// FrequencyFilter takes harmonic ranges and flags but no raster, so the data it filters
		/// must already be held by the object.
		/// </summary>
		[DispId(386)]
		short FrequencyFilter([In] int lMinHarmonicX, [In] int lMaxHarmonicX, [In] int lMinHarmonicY, [In] int lMaxHarmonicY, [In] int lFlags);

		/// <summary>
		/// FrequencyFilterMask takes its mask raster as IDispatch plus an on/off bool that crosses
		/// as a VARIANT_BOOL.
		/// </summary>
		[DispId(387)]
		short FrequencyFilterMask([In][MarshalAs(UnmanagedType.IDispatch)] object pMaskRaster, [In] bool bOnOff);

		[DispId(388)]
		short GetTransformationParameters([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(389)]
		short GetMarksCenterMass([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(390)]
		short UserFilter([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(391)]
		short GetRgnContourPoints([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(392)]
		short GetRgnPerimeterLength([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(393)]
		short SearchRegMarks([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		/// <summary>
		/// TextureAlphaBlend passes four rasters: destination, source, mask and underlay. All are
		/// IDispatch objects placed between short coordinates, so a swapped pair of rasters
		/// compiles unnoticed.
		/// </summary>
		[DispId(394)]
		short TextureAlphaBlend([In][MarshalAs(UnmanagedType.IDispatch)] object pRasterDst, [In] short iXDst, [In] short iYDst, [In] short iWidth, [In] short iHeight, [In][MarshalAs(UnmanagedType.IDispatch)] object pRasterSrc, [In] short iXSrc, [In] short iYSrc, [In][MarshalAs(UnmanagedType.IDispatch)] object pRasterMask, [In] short iOpacity, [In][MarshalAs(UnmanagedType.IDispatch)] object pRasterUnderlay, [In] short iXOffset, [In] short iYOffset);

		[DispId(395)]
		short GetLinearVOILUT([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lFlags);

		[DispId(398)]
		short ConvertUnsignedToSigned([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, ConvertUnsignedToSignedConstants Shift);

		[DispId(399)]
		short GrayScaleToMultitone([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] MultitoneTypeConstants ToneType, [In] MultitoneDistTypeConstants DistType, [In] ReplaceColorsConstants Flags);

		/// <summary>
		/// MultitoneColors holds OLE_COLOR entries under a short index, and MultitoneGradient below
		/// is a two-dimensional table of them indexed by row then column.
		/// </summary>
		[DispId(400)]
		[return: ComAliasName("stdole.OLE_COLOR")]
		uint get_MultitoneColors([In] short iIndex);

		[DispId(400)]
		void set_MultitoneColors([In] short iIndex, [In][ComAliasName("stdole.OLE_COLOR")] uint pVal);

		[DispId(401)]
		[return: ComAliasName("stdole.OLE_COLOR")]
		uint get_MultitoneGradient([In] short iRow, [In] short iCol);

		[DispId(401)]
		void set_MultitoneGradient([In] short iRow, [In] short iCol, [In][ComAliasName("stdole.OLE_COLOR")] uint pVal);

		/// <summary>
		/// Data is marshalled as UnmanagedType.Struct, which for an object means a VARIANT. The
		/// runtime builds that VARIANT from the managed value, so a managed array arrives as a
		/// SAFEARRAY inside it.
		/// </summary>
		[DispId(402)]
		short ApplyModalityLUT2([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][MarshalAs(UnmanagedType.Struct)] object Data, [In] int lFirstStoredPixelValueMapped, [In] ModalityLUTConstants Flags);

		[DispId(403)]
		short ApplyLinearModalityLUT([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] double dIntercept, [In] double dSlope, [In] ModalityLUTConstants Flags);

		/// <summary>
		/// ApplyVOILUT2 uses the same VARIANT marshalling for Data as ApplyModalityLUT2, and the
		/// first mapped stored pixel value is again a separate int.
		/// </summary>
		[DispId(404)]
		short ApplyVOILUT2([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][MarshalAs(UnmanagedType.Struct)] object Data, [In] int lFirstStoredPixelValueMapped, [In] VOILUTConstants Flags);

		[DispId(405)]
		short ApplyLinearVOILUT([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] double dCenter, [In] double dWidth, [In] VOILUTConstants Flags);

		/// <summary>
		/// ApplyModalityLUT and ApplyVOILUT take Data as an interface pointer to the variant
		/// wrapper type rather than as a raw VARIANT, which is how they differ from the 2 forms
		/// above.
		/// </summary>
		[DispId(406)]
		short ApplyModalityLUT([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant Data, [In] int lFirstStoredPixelValueMapped, [In] ModalityLUTConstants Flags);

		[DispId(407)]
		short ApplyVOILUT([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant Data, [In] int lFirstStoredPixelValueMapped, [In] VOILUTConstants Flags);

		/// <summary>
		/// EdgeDetectorExt takes its threshold as an int, while EdgeDetector above takes it as a
		/// short; the filter enum is the same.
		/// </summary>
		[DispId(408)]
		short EdgeDetectorExt([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, int lThreshold, EdgeDetectorConstants Filter);

		/// <summary>
		/// bEnableSliceEvent crosses as a VARIANT_BOOL. Nothing in this interface declares an
		/// event, so any slice notification would have to arrive through another interface.
		/// </summary>
		[DispId(409)]
		short Slice([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lMaxDeskewAngle, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags, [In] bool bEnableSliceEvent);

		[DispId(412)]
		short Fragment([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lOffset, [In] int lOpacity);

		[DispId(413)]
		short GammaCorrectExt([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lGamma, [In] GammaCorrectConstants Flags);

		[DispId(414)]
		short AdjustTint([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lAngleA, [In] int lAngleB);

		[DispId(415)]
		short ColoredPencil([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lRatio, [In] int lDim);

		[DispId(416)]
		short HighPassFilter([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lRadius, [In] int lOpacity);

		[DispId(417)]
		short Pointillist([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lSize, [In][ComAliasName("stdole.OLE_COLOR")] uint crColor, [In] int lFlags);

		[DispId(418)]
		short Offset([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lHorizontalShift, [In] int lVerticalShift, [In][ComAliasName("stdole.OLE_COLOR")] uint crBackColor, [In] OffsetConstants Flags);

		[DispId(419)]
		short MaskConvolution([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lAngle, [In] int lAmount, [In] int lDepth, [In] MaskConvolutionConstants Flags);

		[DispId(420)]
		short DiffuseGlow([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lGlowAmount, [In] int lClearAmount, [In] int lSpreadAmount, [In] int lWhiteNoise, [In][ComAliasName("stdole.OLE_COLOR")] uint crGlowColor);

		[DispId(421)]
		short ColorHalfTone([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lMaxRad, [In] int lCyanAngle, [In] int lMagentaAngle, [In] int lYellowAngle, [In] int lBlackAngle);

		[DispId(422)]
		short DisplaceMap([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][MarshalAs(UnmanagedType.IDispatch)] object pDisplacementMap, [In] int lHorzFact, [In] int lVertFact, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		[DispId(423)]
		short ZigZag([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lAmplitude, [In] int lAttenuation, [In] int lFrequency, [In] int lPhase, [In] int XCenterPt, [In] int YCenterPt, [In][ComAliasName("stdole.OLE_COLOR")] uint crFill, [In] int lFlags);

		[DispId(424)]
		short Canvas([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][MarshalAs(UnmanagedType.IDispatch)] object pRasterThumb, [In] int lTransparency, [In] int lEmboss, [In] int lXOffset, [In] int lYOffset, [In] int lTilesOffset, [In] int lFlags);

		[DispId(425)]
		short Clouds([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lSeed, [In] int lFrequency, [In] int lDensity, [In] int lOpacity, [In][ComAliasName("stdole.OLE_COLOR")] uint crBackColor, [In][ComAliasName("stdole.OLE_COLOR")] uint crCloudsColor, [In] CloudsEffectConstants Flags);

		[DispId(426)]
		short RomanMosaic([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lTileWidth, [In] int lTileHeight, [In] int lBorder, [In] ShadowDirectionConstants ShadowAngle, [In] int lShadowThresh, [In][ComAliasName("stdole.OLE_COLOR")] uint crColor, [In] int lFlags);

		[DispId(427)]
		short Perlin([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lSeed, [In] int lFrequency, [In] int lDensity, [In] int lOpacity, [In][ComAliasName("stdole.OLE_COLOR")] uint crBackColor, [In][ComAliasName("stdole.OLE_COLOR")] uint crPerlinColor, [In] int lxCircle, [In] int lyCircle, [In] int lFreqLayout, [In] int lDenLayout, [In] int lFlags);

		[DispId(428)]
		short HalfTonePattern([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lContrast, [In] int lRipple, [In] int lAngleContrast, [In] int lAngleRipple, [In] int lAngleOffset, [In][ComAliasName("stdole.OLE_COLOR")] uint crForGround, [In][ComAliasName("stdole.OLE_COLOR")] uint crBackGround, [In] HalfTonePatterenConstants Flags);

		[DispId(429)]
		short BricksTexture([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lBricksWidth, [In] int lBricksHeight, [In] int lOffsetX, [In] int lOffsetY, [In] int lEdgeWidth, [In] int lMortarWidth, [In] int lShadeAngle, [In] int lRowDifference, [In] int lMortarRoughness, [In] int lMortarRoughnessEevenness, [In] int lBricksRoughness, [In] int lBricksRoughnessEevenness, [In][ComAliasName("stdole.OLE_COLOR")] uint crMortarColor, [In] int lFlags);

		[DispId(430)]
		short DeskewExt([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lAngleRange, [In] int lAngleResolution, [In][ComAliasName("stdole.OLE_COLOR")] uint crBack, [In] int lFlags);

		/// <summary>
		/// SetKaufmannRgn takes its combine mode as an enum from another interop namespace, and
		/// bRemoveHoles crosses as a VARIANT_BOOL.
		/// </summary>
		[DispId(431)]
		short SetKaufmannRgn([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][MarshalAs(UnmanagedType.IDispatch)] object pKaufmannRaster, [In] int lRadius, [In] int lMinInput, [In] int lMaxInput, [In] int lRgnThreshold, [In] int lXRgnStart, [In] int lYRgnStart, [In] bool bRemoveHoles, [In] LTRASTERLib.RgnCombineModeConstants lCombineMode);

		[DispId(432)]
		short Perspective([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In][ComAliasName("stdole.OLE_COLOR")] uint crBkgColor, [In] PerspectiveConstants Flags);

		[DispId(433)]
		short ColoredBalls([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lNumBalls, [In] int lSize, [In] int lSizeVariation, [In] int lHighLightAng, [In][ComAliasName("stdole.OLE_COLOR")] uint crHighLight, [In][ComAliasName("stdole.OLE_COLOR")] uint crBkgColor, [In][ComAliasName("stdole.OLE_COLOR")] uint crShadingColor, [In] int lAvrBallClrOpacity, [In] int lBallClrOpacityVariation, [In] int lRipple, [In] int lFlags);

		[DispId(434)]
		short CorrelationList([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lXStep, [In] int lYStep, [In] int lThreshold);

		[DispId(435)]
		short Vignette([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lCenterX, [In] int lCenterY, [In] int lFading, [In] int lFadingRate, [In] int lWidth, [In] int lHeight, [In][ComAliasName("stdole.OLE_COLOR")] uint crVigColor, [In] int lFlags);

		[DispId(436)]
		short MosaicTiles([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lOpacity, [In] int lPenWidth, [In] int lTileWidth, [In] int lTileHeight, [In] int lCenterX, [In] int lCenterY, [In] int lFlags, [In] ShadowDirectionConstants ShadowAngle, [In] int lShadowThreshold, [In][ComAliasName("stdole.OLE_COLOR")] uint crBorderColor, [In][ComAliasName("stdole.OLE_COLOR")] uint crTilesColor);

		[DispId(437)]
		short PlasmaFilter([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lRedFreq, [In] int lGreenFreq, [In] int lBlueFreq, [In] int lOpacity, [In] int lShift, [In] int lSize, [In] int lFlags);

		[DispId(438)]
		short ShiftMinimumToZero([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster);

		[DispId(439)]
		short ShiftZeroToNegative([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lShiftAmount, [In] int lMinInput, [In] int lMaxInput, [In] int lMinOutput, [In] int lMaxOutput);

		/// <summary>
		/// set_PerspectivePointsX is declared before its getter, the reverse of every other pair
		/// here. Declaration order fixes vtable slots, so swapping them to match the rest would
		/// send each call to the other native accessor.
		/// </summary>
		[DispId(442)]
		void set_PerspectivePointsX([In] int lIndex, [In] int pVal);

		[DispId(442)]
		int get_PerspectivePointsX([In] int lIndex);

		/// <summary>
		/// PerspectivePointsY keeps the same setter-first order as PerspectivePointsX, and for the
		/// same slot reason that order must stay.
		/// </summary>
		[DispId(443)]
		void set_PerspectivePointsY([In] int lIndex, [In] int pVal);

		[DispId(443)]
		int get_PerspectivePointsY([In] int lIndex);

		/// <summary>
		/// ColoredBall is an int table under an int index; ColoredBalls above takes its ball count
		/// and sizes as ints as well.
		/// </summary>
		[DispId(445)]
		int get_ColoredBall([In] int lIndex);

		[DispId(445)]
		void set_ColoredBall([In] int lIndex, [In] int pVal);

		/// <summary>
		/// CorrelationListX, CorrelationListY and CorrelationListIndex are read-only int tables,
		/// each with a getter and no setter.
		/// </summary>
		[DispId(447)]
		int get_CorrelationListX([In] int lIndex);

		[DispId(448)]
		int get_CorrelationListY([In] int lIndex);

		[DispId(450)]
		int get_CorrelationListIndex([In] int lIndex);

		/// <summary>
		/// CorrelationList2 takes the same step and threshold arguments as CorrelationList plus a
		/// raster list passed as IDispatch at the end.
		/// </summary>
		[DispId(452)]
		short CorrelationList2([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In] int lXStep, [In] int lYStep, [In] int lThreshold, [In][MarshalAs(UnmanagedType.IDispatch)] object pRasterList);

		/// <summary>
		/// FeatherAlphaBlendExt repeats FeatherAlphaBlend's arguments and adds the mask shifts as
		/// two trailing ints. As the last member it holds the highest vtable slot in this
		/// interface.
		/// </summary>
		[DispId(453)]
		short FeatherAlphaBlendExt([In][MarshalAs(UnmanagedType.IDispatch)] object pRaster, float fLeft, float fTop, float fWidth, float fHeight, [MarshalAs(UnmanagedType.IDispatch)] object pRasterSrc, float fSrcLeft, float fSrcTop, [MarshalAs(UnmanagedType.IDispatch)] object pRasterMask, [In] int nXMaskShift, [In] int nYMaskShift);
	}
}
