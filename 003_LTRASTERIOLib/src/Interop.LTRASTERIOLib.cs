/*
 * Declares the managed view of a COM object that loads, saves and inspects raster image files,
 * memory blocks and arrays, and reads or writes their tags, comments, markers, layers, ICC
 * profiles and geo keys. The interface carries no logic: each call is forwarded by the runtime's
 * COM interop layer to the native component, with arguments converted as the marshaling attributes
 * dictate. Most operations take the target raster as a late-bound IDispatch object, and many
 * exchange data through LEADRasterVariant objects from a companion library. Indexed properties
 * appear as get_/set_ method pairs that share a DispId.
 */
namespace LTRASTERIOLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// TypeLibType 4160 is the sum of the TypeLibTypeFlags values FDual (64) and FDispatchable
    /// (4096), so the interface is reachable both through its vtable and through IDispatch;
    /// ComImport together with the Guid makes a cast of a COM object to this type issue
    /// QueryInterface for that IID.
    /// </summary>
    [TypeLibType(4160)]
    [Guid("00140710-B1BA-11CE-ABC6-F5B2E79D9E3F")]
    [ComImport()]
    public interface ILEADRasterIO {
        
        /// <summary>
        /// Read-only indexed property: only a getter is declared, and the short index picks which
        /// entry is read; with no setter in the interface, assigning from C# is impossible.
        /// </summary>
        [DispId(40)]
        float get_LoadResolutionWidth([In()] short iIndex);
        
        [DispId(41)]
        float get_LoadResolutionHeight([In()] short iIndex);
        
        /// <summary>
        /// Getter and setter share DispId 43 and together form one indexed property; the getter
        /// precedes the setter here, and that slot order must match the native vtable.
        /// </summary>
        [DispId(43)]
        float get_SaveResolutionWidth([In()] short iIndex);
        
        [DispId(43)]
        void set_SaveResolutionWidth([In()] short iIndex, [In()] float pVal);
        
        [DispId(44)]
        float get_SaveResolutionHeight([In()] short iIndex);
        
        [DispId(44)]
        void set_SaveResolutionHeight([In()] short iIndex, [In()] float pVal);
        
        /// <summary>
        /// The returned interface pointer is wrapped in a runtime callable wrapper for
        /// LEADRasterVariant; the same DispId 49 setter that follows takes that type back.
        /// </summary>
        [DispId(49)]
        [return: MarshalAs(UnmanagedType.Interface)]
        LTRASTERVARIANTLib.LEADRasterVariant get_Comment([In()] short iIndex);
        
        [DispId(49)]
        void set_Comment([In()] short iIndex, [In()] [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pVal);
        
        /// <summary>
        /// The raster is passed as an IDispatch pointer and the file name as a BSTR that the
        /// marshaler allocates and frees around the call; the short result is the native retval,
        /// not the HRESULT.
        /// </summary>
        [DispId(50)]
        short GetFileInfo([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] [MarshalAs(UnmanagedType.BStr)] string pszName, [In()] int lPage, [In()] int uFlags);
        
        /// <summary>
        /// The memory handle crosses the boundary as a 32-bit int, and lSize gives the byte count
        /// to read from it.
        /// </summary>
        [DispId(51)]
        short GetMemoryInfo([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] int hMem, [In()] int lPage, [In()] int lSize);
        
        [DispId(52)]
        [return: MarshalAs(UnmanagedType.Interface)]
        LTRASTERVARIANTLib.LEADRasterVariant ReadComment([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] [MarshalAs(UnmanagedType.BStr)] string pszFile, [In()] int lPage, [In()] short iIndex);
        
        [DispId(53)]
        short IgnoreFilters([In()] [MarshalAs(UnmanagedType.BStr)] string pszFilters);
        
        [DispId(54)]
        short PreLoadFilters([In()] short iFixedFilters, [In()] short iCachedFilters, [In()] [MarshalAs(UnmanagedType.BStr)] string pszFilters);
        
        /// <summary>
        /// Page selection uses lPage as the starting page and lPages as a count; iBitsPerPixel is
        /// forwarded as a 16-bit value.
        /// </summary>
        [DispId(55)]
        short Load([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] [MarshalAs(UnmanagedType.BStr)] string pszName, [In()] short iBitsPerPixel, [In()] int lPage, [In()] int lPages);
        
        [DispId(57)]
        short LoadMemory([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] int hMem, [In()] short iBitsPerPixel, [In()] int lPage, [In()] int lPages, [In()] int iSize);
        
        [DispId(58)]
        short ReadLoadResolutions([In()] [MarshalAs(UnmanagedType.BStr)] string pszFile);
        
        /// <summary>
        /// RasterFileConstants is passed as its underlying integer value, so the native side sees
        /// the enum's numeric member.
        /// </summary>
        [DispId(59)]
        short SetLoadResolution([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] RasterFileConstants Format, [In()] float fWidth, [In()] float fHeight);
        
        [DispId(60)]
        short GetLoadResolution([In()] RasterFileConstants Format);
        
        [DispId(61)]
        short LoadArray([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pvMem, [In()] short iBitsPerPixel, [In()] int lPage, [In()] int lPages, [In()] int lSize);
        
        /// <summary>
        /// The interface itself enforces no order among StartFeedLoad, FeedLoad and StopFeedLoad;
        /// any required sequencing is kept by the native component.
        /// </summary>
        [DispId(62)]
        short StartFeedLoad([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] short iBitsPerPixel, [In()] int lPage, [In()] int lPages);
        
        [DispId(63)]
        short StopFeedLoad();
        
        /// <summary>
        /// Each call hands over a variant buffer plus an explicit byte count in iSize, rather than
        /// letting the variant's length decide.
        /// </summary>
        [DispId(64)]
        short FeedLoad([In()] [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pvBuffer, [In()] int iSize);
        
        /// <summary>
        /// Quality is a QFactorConstants enum and iModify a short flag word, both forwarded
        /// unchanged.
        /// </summary>
        [DispId(65)]
        short Save([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] [MarshalAs(UnmanagedType.BStr)] string pszName, [In()] RasterFileConstants Format, [In()] short iBitsPerPixel, [In()] QFactorConstants Quality, [In()] short iModify);
        
        /// <summary>
        /// Both ref ints are marshaled in and out, so values written by the native side to the
        /// handle and size are copied back into the caller's variables after the call returns.
        /// </summary>
        [DispId(66)]
        short SaveMemory(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    [In()] [Out()] ref int phMem, 
                    [In()] RasterFileConstants Format, 
                    [In()] short iBitsPerPixel, 
                    [In()] QFactorConstants Quality, 
                    [In()] short iModify, 
                    [In()] [Out()] ref int piSize);
        
        /// <summary>
        /// Unlike SaveMemory, the encoded result comes back as the returned variant instead of
        /// through by-ref handle and size parameters.
        /// </summary>
        [DispId(67)]
        [return: MarshalAs(UnmanagedType.Interface)]
        LTRASTERVARIANTLib.LEADRasterVariant SaveArray([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] RasterFileConstants Format, [In()] short iBitsPerPixel, [In()] QFactorConstants Quality);
        
        /// <summary>
        /// Returns the int retval for the variant passed in; the variant is supplied as an
        /// interface pointer and not copied.
        /// </summary>
        [DispId(68)]
        int ArraySize([In()] [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pvMem);
        
        [DispId(69)]
        short DeletePage([In()] [MarshalAs(UnmanagedType.BStr)] string pszName, [In()] int lPage);
        
        [DispId(70)]
        short WriteComment([In()] [MarshalAs(UnmanagedType.BStr)] string pszFile, [In()] int lPage);
        
        /// <summary>
        /// lTag, iType and lCount describe the tag, and its values travel in the LEADRasterVariant
        /// passed as an interface pointer.
        /// </summary>
        [DispId(71)]
        short SetTag([In()] int lTag, [In()] short iType, [In()] int lCount, [In()] [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pvData);
        
        [DispId(72)]
        [return: MarshalAs(UnmanagedType.Interface)]
        LTRASTERVARIANTLib.LEADRasterVariant GetTagData([In()] int lTag);
        
        [DispId(73)]
        short ReadTag([In()] [MarshalAs(UnmanagedType.BStr)] string pszFile, [In()] int lPage, [In()] int lTag);
        
        [DispId(74)]
        int GetTagCount([In()] int lTag);
        
        [DispId(75)]
        short GetTagType([In()] int lTag);
        
        [DispId(76)]
        short WriteTag([In()] [MarshalAs(UnmanagedType.BStr)] string pszFile, [In()] int lPage);
        
        /// <summary>
        /// pszURL is a BSTR path or URL string.
        /// </summary>
        [DispId(79)]
        short BitmapDataPath([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] [MarshalAs(UnmanagedType.BStr)] string pszURL);
        
        /// <summary>
        /// Stamp width and height are floats, while iStampBits is a short.
        /// </summary>
        [DispId(80)]
        short SaveWithStamp(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    [In()] [MarshalAs(UnmanagedType.BStr)] string pszName, 
                    [In()] RasterFileConstants Format, 
                    [In()] short iBitsPerPixel, 
                    [In()] QFactorConstants Quality, 
                    [In()] float fStampWidth, 
                    [In()] float fStampHeight, 
                    [In()] short iStampBits);
        
        [DispId(81)]
        short LoadStamp([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] [MarshalAs(UnmanagedType.BStr)] string pszFile);
        
        [DispId(82)]
        short GetArrayInfo([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pvMem, [In()] int lPage, [In()] int iSize);
        
        /// <summary>
        /// The server value is passed as a 32-bit int, not as an interface pointer.
        /// </summary>
        [DispId(83)]
        short GetServerBitmap([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] int pServer);
        
        [DispId(84)]
        short SetServerBitmap([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] int pServer);
        
        /// <summary>
        /// nOffsetBegin is an int, which bounds the offset to the 32-bit signed range on the
        /// managed side.
        /// </summary>
        [DispId(100)]
        short SaveOffset(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    [In()] [MarshalAs(UnmanagedType.BStr)] string pszName, 
                    [In()] int nOffsetBegin, 
                    [In()] RasterFileConstants Format, 
                    [In()] short iBitsPerPixel, 
                    [In()] QFactorConstants Quality, 
                    [In()] short iModify);
        
        /// <summary>
        /// With COM interop, bool is marshaled as VARIANT_BOOL by default, both for bSilent and for
        /// the returned value.
        /// </summary>
        [DispId(101)]
        bool InstallFilter([In()] [MarshalAs(UnmanagedType.BStr)] string bstrFilterName, [In()] bool bSilent);
        
        [DispId(102)]
        void SetFilterUrl([In()] [MarshalAs(UnmanagedType.BStr)] string bstrValue);
        
        /// <summary>
        /// ComAliasName only records that the type library names this type OLE_COLOR; managed code
        /// sees a plain uint, indexed by the short.
        /// </summary>
        [DispId(103)]
        [return: ComAliasName("LTRASTERIOLib.OLE_COLOR")]
        uint get_IOPalette(short iIndex);
        
        [DispId(103)]
        void set_IOPalette(short iIndex, [In()] [ComAliasName("LTRASTERIOLib.OLE_COLOR")] uint pVal);
        
        [DispId(104)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_InstallFilterMsg([In()] InstallFilterMsgConstants Msg);
        
        [DispId(104)]
        void set_InstallFilterMsg([In()] InstallFilterMsgConstants Msg, [In()] [MarshalAs(UnmanagedType.BStr)] string pVal);
        
        /// <summary>
        /// TypeLibFunc 64 is TypeLibFuncFlags.FHidden, which hides the member from type-library
        /// browsers, but it still occupies its vtable slot and remains callable.
        /// </summary>
        [TypeLibFunc(64)]
        [DispId(117)]
        int get_J2KXRsiz([In()] short nIndex);
        
        [TypeLibFunc(64)]
        [DispId(117)]
        void set_J2KXRsiz([In()] short nIndex, [In()] int pVal);
        
        [TypeLibFunc(64)]
        [DispId(118)]
        int get_J2KYRsiz([In()] short nIndex);
        
        [TypeLibFunc(64)]
        [DispId(118)]
        void set_J2KYRsiz([In()] short nIndex, [In()] int pVal);
        
        /// <summary>
        /// Takes no arguments and returns a short retval.
        /// </summary>
        [DispId(136)]
        short J2KSetDefaults();
        
        /// <summary>
        /// lSize and pvData carry no [In] attribute, yet by-value parameters default to in-only, so
        /// marshaling matches the attributed parameters.
        /// </summary>
        [DispId(138)]
        short WriteMarker([In()] short iMarker, int lSize, [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pvData);
        
        /// <summary>
        /// The buffer address is passed as a 32-bit int value.
        /// </summary>
        [DispId(139)]
        short LoadBuffer([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, int lBufferAddress, short iBitsPerPixel, int lPage, int lPages, int lSize);
        
        [DispId(140)]
        short SaveBuffer(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    RasterFileConstants Format, 
                    short iBitsPerPixel, 
                    QFactorConstants Quality, 
                    short iModify);
        
        /// <summary>
        /// Tile position and size are floats, passed alongside page range and bit depth.
        /// </summary>
        [DispId(145)]
        short LoadFileTile(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    [MarshalAs(UnmanagedType.BStr)] string pszName, 
                    short iBitsPerPixel, 
                    int lPage, 
                    int lPages, 
                    float fLeft, 
                    float fTop, 
                    float fWidth, 
                    float fHeight);
        
        [DispId(146)]
        short LoadMemoryTile(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    [In()] int hMem, 
                    short iBitsPerPixel, 
                    int lPage, 
                    int lPages, 
                    int iSize, 
                    float fLeft, 
                    float fTop, 
                    float fWidth, 
                    float fHeight);
        
        /// <summary>
        /// Flags is a LoadResizeConstants enum passed as its integer value.
        /// </summary>
        [DispId(147)]
        short LoadResize(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    [MarshalAs(UnmanagedType.BStr)] string pszName, 
                    float fWidth, 
                    float fHeight, 
                    LoadResizeConstants Flags, 
                    short iBitsPerPixel);
        
        /// <summary>
        /// Transform is a TransformFileConstants value applied to page lPage.
        /// </summary>
        [DispId(148)]
        short TransformFile(
                    [In()] [MarshalAs(UnmanagedType.BStr)] string pszNameSrc, 
                    [MarshalAs(UnmanagedType.BStr)] string pszNameDst, 
                    TransformFileConstants Transform, 
                    int lPage);
        
        /// <summary>
        /// iLayer selects which layer is loaded into the raster.
        /// </summary>
        [DispId(154)]
        short LoadLayer(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    [MarshalAs(UnmanagedType.BStr)] string pszName, 
                    short iBitsPerPixel, 
                    short iLayer);
        
        /// <summary>
        /// For the layer properties the setter is declared before the getter, the reverse of the
        /// earlier pairs; this order is part of the vtable layout and must stay. Each accessor
        /// takes the raster and layer index before the value.
        /// </summary>
        [DispId(155)]
        void set_LayerLeft([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] short iLayer, float pVal);
        
        [DispId(155)]
        float get_LayerLeft(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    [In()] short iLayer);
        
        [DispId(156)]
        void set_LayerTop([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] short iLayer, float pVal);
        
        [DispId(156)]
        float get_LayerTop(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    [In()] short iLayer);
        
        [DispId(157)]
        void set_LayerOpacity([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] short iLayer, short pVal);
        
        [DispId(157)]
        short get_LayerOpacity([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] short iLayer);
        
        [DispId(158)]
        void set_LayerClipping([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] short iLayer, short pVal);
        
        [DispId(158)]
        short get_LayerClipping(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    [In()] short iLayer);
        
        [DispId(159)]
        void set_LayerBlendModeKey([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] short iLayer, [MarshalAs(UnmanagedType.BStr)] string pVal);
        
        [DispId(159)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_LayerBlendModeKey(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    [In()] short iLayer);
        
        /// <summary>
        /// Both rasters cross as IDispatch pointers; the mask raster comes first and the layer
        /// index last.
        /// </summary>
        [DispId(160)]
        short SetLayerMaskBitmap(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRasterMask, 
                    [In()] short iLayer);
        
        /// <summary>
        /// Signature mirrors SetLayerMaskBitmap, with pRasterMask passed by value as an IDispatch
        /// pointer.
        /// </summary>
        [DispId(161)]
        short GetLayerMaskBitmap(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRasterMask, 
                    [In()] short iLayer);
        
        [DispId(169)]
        short SaveMemory2([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] RasterFileConstants Format, [In()] short iBitsPerPixel, [In()] QFactorConstants Quality, [In()] short iModify);
        
        /// <summary>
        /// Both marker sets are passed as LEADMarkers interface pointers, destination first.
        /// </summary>
        [DispId(173)]
        short CopyMarkers([In()] [MarshalAs(UnmanagedType.Interface)] LEADMarkers Dst, [In()] [MarshalAs(UnmanagedType.Interface)] LEADMarkers Src);
        
        [DispId(174)]
        short WriteMetaData([In()] [MarshalAs(UnmanagedType.BStr)] string pszFileName, [In()] int lFlags);
        
        [DispId(175)]
        short SetMarkers([In()] [MarshalAs(UnmanagedType.Interface)] LEADMarkers Marker, [In()] int lFlags);
        
        /// <summary>
        /// UnmanagedType.Struct on an object parameter marshals it as a VARIANT, and ref makes it a
        /// VARIANT pointer, so the managed value is converted to a VARIANT rather than wrapped in a
        /// LEADRasterVariant as in LoadArray.
        /// </summary>
        [DispId(178)]
        short LoadArray2(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    [In()] [MarshalAs(UnmanagedType.Struct)] ref object pvMem, 
                    [In()] short iBitsPerPixel, 
                    [In()] int lPage, 
                    [In()] int lPages, 
                    [In()] int lSize);
        
        /// <summary>
        /// Indexed property of short values; the setter under the same DispId follows.
        /// </summary>
        [DispId(180)]
        short get_PLTPenWidth([In()] short iIndex);
        
        [DispId(180)]
        void set_PLTPenWidth([In()] short iIndex, [In()] short pVal);
        
        [DispId(181)]
        [return: ComAliasName("LTRASTERIOLib.OLE_COLOR")]
        uint get_PLTPenColor([In()] short iIndex);
        
        [DispId(181)]
        void set_PLTPenColor([In()] short iIndex, [In()] [ComAliasName("LTRASTERIOLib.OLE_COLOR")] uint pVal);
        
        /// <summary>
        /// nBytesToLoad limits how many bytes past nOffsetBegin are read; both are 32-bit ints.
        /// </summary>
        [DispId(195)]
        short LoadOffset(
                    [In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, 
                    [In()] [MarshalAs(UnmanagedType.BStr)] string pszName, 
                    [In()] int nOffsetBegin, 
                    [In()] int nBytesToLoad, 
                    [In()] short iBitsPerPixel, 
                    [In()] int lPage, 
                    [In()] int lPages);

        [DispId(197)]
        short LoadICCProfile(
                    [In()] [MarshalAs(UnmanagedType.BStr)] string pszName, 
                    [In()] [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pData, 
                    [In()] int lPage);

        /// <summary>
        /// Same shape as LoadICCProfile, but the profile data travels as a VARIANT pointer built
        /// from a managed object instead of a LEADRasterVariant.
        /// </summary>
        [DispId(198)]
        short LoadICCProfile2(
                    [In()] [MarshalAs(UnmanagedType.BStr)] string pszName, 
                    [In()] [MarshalAs(UnmanagedType.Struct)] ref object pData, 
                    [In()] int lPage);
        
        /// <summary>
        /// Memory counterpart of ReadTag, taking a 32-bit handle plus explicit size.
        /// </summary>
        [DispId(201)]
        short ReadTagMemory([In()] int hMem, [In()] int lPage, [In()] int lTag, [In()] int lSize);
        
        /// <summary>
        /// The page is passed as a short here, unlike the int page parameters elsewhere.
        /// </summary>
        [DispId(207)]
        short DeleteTag(
                    [MarshalAs(UnmanagedType.BStr)] string bstrFileName, 
                    short nPage, 
                    int uTag, 
                    int uFlags);
        
        [DispId(208)]
        short EnumFileTags([MarshalAs(UnmanagedType.BStr)] string bstrFileName, int lPage, int uFlags);
        
        /// <summary>
        /// Indexed property whose value is an IDispatch raster object; the setter follows.
        /// </summary>
        [DispId(210)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object get_CMYKRaster([In()] short iIndex);
        
        [DispId(210)]
        void set_CMYKRaster([In()] short iIndex, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pVal);
        
        [DispId(212)]
        short LoadFileCMYKArray([MarshalAs(UnmanagedType.BStr)] string bstrFileName, int nBitsPerPixel, int lPage);
        
        /// <summary>
        /// Format, bit depth and quality are plain ints here rather than the enum types used by
        /// Save.
        /// </summary>
        [DispId(213)]
        short SaveFileCMYKArray([MarshalAs(UnmanagedType.BStr)] string bstrFileName, int nFormat, int nBitsPerPixel, int nQFactor, int uFlags, bool bSavePlanar);
        
        /// <summary>
        /// Takes source and destination paths plus page range, modify flags and a save page.
        /// </summary>
        [DispId(214)]
        short CompactFile([MarshalAs(UnmanagedType.BStr)] string bstrSrcFile, [MarshalAs(UnmanagedType.BStr)] string bstrDstFile, int lFlags, int lPage, int uPages, short iModify, int lSavePage);
        
        [DispId(215)]
        short SetGeoKey(int uTag);
        
        [DispId(216)]
        short GetGeoKey(int uTag);
        
        [DispId(220)]
        short WriteFileGeoKey([MarshalAs(UnmanagedType.BStr)] string bstrFile, int lPage, short iModify);

        [DispId(221)]
        short ReadFileGeoKey([MarshalAs(UnmanagedType.BStr)] string bstrFile, int uTag);

        [DispId(222)]
        short EnumFileGeoKeys([MarshalAs(UnmanagedType.BStr)] string bstrFile, int uFlags, int lPage);

        /// <summary>
        /// The getter returns its value by value, while the setter below takes its argument by
        /// reference.
        /// </summary>
        [DispId(223)]
        bool get_IgnoreViewPerspective();

        /// <summary>
        /// ref bool passes a pointer to a VARIANT_BOOL, so the native side receives the address of
        /// the caller's value.
        /// </summary>
        [DispId(223)]
        void set_IgnoreViewPerspective(ref bool pVal);
        
        /// <summary>
        /// Results are written into the supplied pVarComment variant, which is passed as an
        /// interface pointer.
        /// </summary>
        [DispId(224)]
        short ReadFileCommentOffset(
                    [MarshalAs(UnmanagedType.BStr)] string bstrFileName, 
                    int nOffsetBegin, 
                    int nBytesToLoad, 
                    int uType, 
                    [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pVarComment);
        
        [DispId(225)]
        short SaveICCProfile([In()] [MarshalAs(UnmanagedType.BStr)] string pszName, [In()] [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pData, [In()] int lPage);
        
        /// <summary>
        /// VARIANT-based counterpart of SaveICCProfile, mirroring LoadICCProfile2.
        /// </summary>
        [DispId(226)]
        short SaveICCProfile2([In()] [MarshalAs(UnmanagedType.BStr)] string pszName, [In()] [MarshalAs(UnmanagedType.Struct)] ref object pData, [In()] int lPage);
        
        /// <summary>
        /// Indexed raster property, same shape as get_CMYKRaster.
        /// </summary>
        [DispId(229)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object get_MRCRaster([In()] short iIndex);
        
        [DispId(229)]
        void set_MRCRaster([In()] short iIndex, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pVal);
        
        /// <summary>
        /// Format is a RasterFileConstants value applied when saving.
        /// </summary>
        [DispId(238)]
        short SaveList([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] [MarshalAs(UnmanagedType.BStr)] string pszFileName, [In()] RasterFileConstants Format);
        
        /// <summary>
        /// pOutputData is an in/out interface pointer, so the native side may replace the caller's
        /// variant reference with a different object.
        /// </summary>
        [DispId(267)]
        short EncodeABIC([In()] [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pInputData, [In()] int lAlign, [In()] int lWidth, [In()] int lHeight, [In()] [MarshalAs(UnmanagedType.Interface)] ref LTRASTERVARIANTLib.LEADRasterVariant pOutputData, [In()] bool bBiLevel);
        
        /// <summary>
        /// The output variant comes second here, before lAlign, lWidth and lHeight, whereas
        /// EncodeABIC takes it after them; callers must follow each signature's own order.
        /// </summary>
        [DispId(268)]
        short DecodeABIC([In()] [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pInputData, [In()] [MarshalAs(UnmanagedType.Interface)] ref LTRASTERVARIANTLib.LEADRasterVariant pOutputData, [In()] int lAlign, [In()] int lWidth, [In()] int lHeight, [In()] bool bBiLevel);
        
        /// <summary>
        /// InputData is a by-value VARIANT built from the managed object, and pOutputData a VARIANT
        /// pointer whose contents can change during the call.
        /// </summary>
        [DispId(271)]
        short EncodeABIC2([In()] [MarshalAs(UnmanagedType.Struct)] object InputData, [In()] int lAlign, [In()] int lWidth, [In()] int lHeight, [In()] [MarshalAs(UnmanagedType.Struct)] ref object pOutputData, [In()] bool bBiLevel);
        
        /// <summary>
        /// Parameter order mirrors DecodeABIC, with VARIANTs in place of LEADRasterVariant objects.
        /// </summary>
        [DispId(272)]
        short DecodeABIC2([In()] [MarshalAs(UnmanagedType.Struct)] object InputData, [In()] [MarshalAs(UnmanagedType.Struct)] ref object pOutputData, [In()] int lAlign, [In()] int lWidth, [In()] int lHeight, [In()] bool bBiLevel);

        /// <summary>
        /// Layer name setter declared before its getter, like the other layer properties; the
        /// string crosses as a BSTR.
        /// </summary>
        [DispId(298)]
        void set_LayerName([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] short iLayer, [In()] [MarshalAs(UnmanagedType.BStr)] string pVal);
        
        [DispId(298)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_LayerName([In()] [MarshalAs(UnmanagedType.IDispatch)] object pRaster, [In()] short iLayer);

        /// <summary>
        /// Adds the bytes held in the variant to tag lTag.
        /// </summary>
        [DispId(299)]
        short AddByteArrayToTag([In()] int lTag, [In()] [MarshalAs(UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pvData);

        /// <summary>
        /// The out parameter receives a new interface pointer, which the runtime wraps and assigns
        /// to pvData when the call returns.
        /// </summary>
        [DispId(300)]
        short GetByteArrayFromTag([In()] int lTag, [Out()] [MarshalAs(UnmanagedType.Interface)] out LTRASTERVARIANTLib.LEADRasterVariant pvData);
    }
}
