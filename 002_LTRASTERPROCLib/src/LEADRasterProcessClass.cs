/*
 * Lets .NET code drive a native raster-processing COM object. Every member is extern with
 * InternalCall, so the runtime forwards each call to the matching member of the COM object created
 * from the class GUID, marshaling arguments as the attributes state. Most operations take a raster
 * as an IDispatch-marshaled object plus scalar settings and return a short. Paired get_ and set_
 * accessors sharing a DispId form indexed properties held by that COM object rather than by any
 * raster. Colors cross as uint OLE_COLOR values, and a failing HRESULT reaches the caller as an
 * exception, not through the return value.
 */
namespace LTRASTERPROCLib {
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// TypeLibType flag 2 is TypeLibTypeFlags.FCanCreate, and ClassInterface 0 is
    /// ClassInterfaceType.None, so COM clients see only the implemented interfaces and no class
    /// interface. With ComImport, new LEADRasterProcessClass() asks COM to create the class
    /// registered under the GUID below; if no such class is registered, construction throws a
    /// COMException. The ComSourceInterfaces string is a null-separated list naming one event
    /// interface, and the runtime wires handlers added through _LEADRasterProcessEvents_Event to
    /// that source on the COM object.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(2)))]
    [System.Runtime.InteropServices.GuidAttribute("00140712-B1BA-11CE-ABC6-F5B2E79D9E3F")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(((short)(0)))]
    [System.Runtime.InteropServices.ComSourceInterfacesAttribute("LTRASTERPROCLib._LEADRasterProcessEvents\0\0")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public class LEADRasterProcessClass : ILEADRasterProcess, LEADRasterProcess, _LEADRasterProcessEvents_Event {
        
        /// <summary>
        /// Indexed read under DispId 5. set_HistogramTable carries the same ID, so COM sees one
        /// indexed property with get and put sides. The int index spans the whole 32-bit range on
        /// this side. If the COM side rejects an index with a failing HRESULT, the caller gets an
        /// exception (ArgumentException for E_INVALIDARG, COMException for most others), not a
        /// special return value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        public virtual extern int get_HistogramTable(int lIndex);
        
        /// <summary>
        /// Writes one int at lIndex into the DispId 5 property. The signature carries no raster, so
        /// the value can only reach the COM object this instance wraps; whichever later call uses
        /// it does so on that side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        public virtual extern void set_HistogramTable(int lIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Reads an OLE_COLOR entry at a short index, so indexes on this side run from -32768 to
        /// 32767. The uint uses the 0x00BBGGRR byte layout: a stored pure blue reads back as
        /// 0x00FF0000, which is 16711680.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        public virtual extern uint get_UserPalette(short iIndex);
        
        /// <summary>
        /// Writes an OLE_COLOR at iIndex. The ComAliasName tag documents the type, but C# still
        /// accepts any uint. From a System.Drawing.Color, ColorTranslator.ToOle returns an int that
        /// must be cast to uint: RGB(0,128,255) becomes 0x00FF8000, or 16744448.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        public virtual extern void set_UserPalette(short iIndex, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")] uint pVal);
        
        /// <summary>
        /// Reads an int under DispId 7 with a short index. A caller holding an int index needs an
        /// explicit cast, and an unchecked (short)40000 wraps to -25536, which is the index the COM
        /// side would then receive.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        public virtual extern int get_ColorPlanes(short iIndex);
        
        /// <summary>
        /// Writes an int at a short index under the same DispId 7. The [In] on pVal matches what a
        /// by-value int already does: the value travels into the call and nothing is copied back.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        public virtual extern void set_ColorPlanes(short iIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Reads an int at an int index under DispId 68. The explicit [In] on nIndex changes
        /// nothing for a by-value int. It differs from get_HistogramTable only in that marking, not
        /// in how the index is marshaled.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(68)]
        public virtual extern int get_HistogramGrayTable([System.Runtime.InteropServices.In()] int nIndex);
        
        /// <summary>
        /// Write side of DispId 68. The getter and setter are tied together only by this shared ID,
        /// so giving either one a different DispId would split them into two unrelated dispatch
        /// members.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(68)]
        public virtual extern void set_HistogramGrayTable([System.Runtime.InteropServices.In()] int nIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Reads a short from an int-indexed table under DispId 71. Widening the result to int
        /// keeps the sign, so a stored bit pattern of 0xFFFF reads as -1, not 65535.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(71)]
        public virtual extern short get_MaskTable([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes a short at lIndex. RemapHue takes a bUseMaskTable flag, which makes it the one
        /// raster call here whose parameter names this table; the declarations themselves do not
        /// link the two.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(71)]
        public virtual extern void set_MaskTable([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads a short at an int index under DispId 72. HTable, STable and VTable share one
        /// shape, an int index in and a short value out, and each has a setter on its own DispId.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(72)]
        public virtual extern short get_HTable([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes a short into the DispId 72 table. An int value needs a cast, and unchecked
        /// narrowing keeps only the low 16 bits, so 70000 arrives as 4464.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(72)]
        public virtual extern void set_HTable([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Read side of the DispId 73 table, with the same shape as HTable. RemapHue's bUseSTable
        /// flag is the raster-call parameter whose name matches it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(73)]
        public virtual extern short get_STable([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes a short at lIndex into DispId 73. Values are limited to -32768 through 32767 on
        /// this side, and 65535 cast unchecked becomes -1 before marshaling.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(73)]
        public virtual extern void set_STable([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads a short from the DispId 74 table. RemapHue has a matching bUseVTable flag; its
        /// four flags line up with MaskTable, HTable, STable and VTable by name only.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(74)]
        public virtual extern short get_VTable([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes a short at lIndex into DispId 74. Once the wrapped COM object has been released
        /// with Marshal.FinalReleaseComObject, this and every other call on the instance throws
        /// InvalidComObjectException.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(74)]
        public virtual extern void set_VTable([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Read-only: nothing else in the class uses DispId 80, so COM offers no setter and the
        /// values can come only from the COM side. The int index and int result both span the full
        /// 32-bit range here.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(80)]
        public virtual extern int get_LineProfileRed(int lIndex);
        
        /// <summary>
        /// Read-only under DispId 81, with the same shape as get_LineProfileRed. LineProfile, the
        /// raster call that takes start and end coordinates, is the one declaration whose name
        /// matches these three readers.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(81)]
        public virtual extern int get_LineProfileGreen(int lIndex);
        
        /// <summary>
        /// Read-only under DispId 82. It is the third of the red, green and blue readers, which sit
        /// on consecutive IDs 80, 81 and 82 and take the same int index.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(82)]
        public virtual extern int get_LineProfileBlue(int lIndex);
        
        /// <summary>
        /// Reads an int at an int index under DispId 132, with set_Amplitudes on the same ID.
        /// Unlike the line profile readers, this property can be both read and written.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(132)]
        public virtual extern int get_Amplitudes([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes an int at lIndex into DispId 132. Any int passes on this side, negative values
        /// included; range checks, if any, belong to the COM object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(132)]
        public virtual extern void set_Amplitudes([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Reads a short under DispId 157 with a short index. LightLowerAvr, LightUpperAvr and
        /// LightAvr occupy consecutive IDs 157 to 159 with identical short-in, short-out shapes.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(157)]
        public virtual extern short get_LightLowerAvr([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short at iIndex into DispId 157. Both arguments are shorts, so int loop
        /// counters and values need casts; an unchecked (short)100000 becomes -31072.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(157)]
        public virtual extern void set_LightLowerAvr([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads a short from DispId 158, the middle of the three consecutive tables. Its setter
        /// below shares the ID and the short index type.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(158)]
        public virtual extern short get_LightUpperAvr([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short at iIndex under DispId 158. The [In] markers match the default for
        /// by-value shorts, which are never copied back to the caller.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(158)]
        public virtual extern void set_LightUpperAvr([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads a short from DispId 159. Because the index is 16 bits, this side can address at
        /// most 65536 index values in the table.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(159)]
        public virtual extern short get_LightAvr([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short at iIndex under DispId 159. This completes the three get and put pairs
        /// whose values go to the COM object rather than to a raster.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(159)]
        public virtual extern void set_LightAvr([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Returns an int, unlike the short that most operations here return, so a count above
        /// 32767 can come back intact. The raster argument is handed over as an IDispatch pointer
        /// to the object the caller passes.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        public virtual extern int GetColorCount([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// Takes only the raster. The outputs visible in the signature are the short result and
        /// whatever the COM side does to the object behind pRaster. A failing HRESULT is thrown,
        /// for example as a COMException.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        public virtual extern short Flip([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// crFill is an OLE_COLOR in 0x00BBGGRR layout: mid gray (128,128,128) is 0x00808080, or
        /// 8421504. Any uint compiles, so getting the byte order right is up to the caller.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        public virtual extern short Fill([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill);
        
        /// <summary>
        /// iDim is a short, so sizes above 32767 cannot be expressed on this side. Median, Mosaic,
        /// MinFilter, MaxFilter and Oilify share this raster-plus-one-short shape.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        public virtual extern short Average([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iDim);
        
        /// <summary>
        /// The raster parameter is named pRater here, but it is marshaled exactly like pRaster
        /// elsewhere, as IDispatch. Renaming it would break C# callers that pass it as a named
        /// argument.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        public virtual extern short Median([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRater, [System.Runtime.InteropServices.In()] short iDim);
        
        /// <summary>
        /// iChange is a signed short, so callers can pass negative values down to -32768. This side
        /// applies no range check before the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        public virtual extern short Contrast([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iChange);
        
        /// <summary>
        /// Raster-only call under DispId 13. What crosses is an IDispatch interface pointer to the
        /// caller's object, not a copy of its pixels.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        public virtual extern short Despeckle([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// iBitsPerPixel is a short passed unchanged. The signature does not say which bit depths
        /// the COM side accepts; if it reports a rejection through the HRESULT, the caller sees an
        /// exception.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        public virtual extern short Grayscale([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iBitsPerPixel);
        
        /// <summary>
        /// Flags is a ColorSpaceConstants value marshaled by its underlying integer. C# lets any
        /// integer be cast to an enum type, so a value outside the declared members still reaches
        /// the COM side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        public virtual extern short HistoEqualize([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] ColorSpaceConstants Flags);
        
        /// <summary>
        /// iAngle is a short, so values here stop at 32767, unlike Rotate, whose angle is an int.
        /// Larger values must be reduced before the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        public virtual extern short Hue([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iAngle);
        
        /// <summary>
        /// Same raster-plus-short shape as Contrast and Saturation, under DispId 17. A negative
        /// iChange is representable and passes through untouched.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(17)]
        public virtual extern short Intensity([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iChange);
        
        /// <summary>
        /// Raster-only call under DispId 18. The short result is the only value returned to the
        /// caller, and a failing HRESULT surfaces as an exception instead.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(18)]
        public virtual extern short Invert([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// iChange is a signed short under DispId 19. A constant int argument in the range -32768
        /// to 32767 converts to short implicitly; an int variable needs an explicit cast.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        public virtual extern short Sharpen([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iChange);
        
        /// <summary>
        /// Raster plus a signed short, DispId 20. Intensity, Sharpen and Saturation share this
        /// exact shape, so a Func&lt;object, short, short&gt; delegate can hold any of them.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        public virtual extern short Saturation([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iChange);
        
        /// <summary>
        /// Raster-only call under DispId 21. Flip, Invert and Despeckle share this signature, so
        /// all four fit in a Func&lt;object, short&gt;.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        public virtual extern short Reverse([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// iDim is a short under DispId 22. A constant argument such as 5 converts to short without
        /// a cast; a variable int needs (short).
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        public virtual extern short Mosaic([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iDim);
        
        /// <summary>
        /// sfType is a SpatialFilterConstants value. Its integer value is marshaled as is, with no
        /// validation on this side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(23)]
        public virtual extern short SpatialFilter([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] SpatialFilterConstants sfType);
        
        /// <summary>
        /// bfType is a BinaryFilterConstants value under DispId 24. Like the other enum parameters,
        /// it is passed as its integer value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(24)]
        public virtual extern short BinaryFilter([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] BinaryFilterConstants bfType);
        
        /// <summary>
        /// iLevels is a short, so counts above 32767 cannot be sent. The call returns a short, and
        /// failures are thrown as exceptions.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(25)]
        public virtual extern short Posterize([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iLevels);
        
        /// <summary>
        /// Rotate's angle is an int, unlike the short angle in FastRotate and Shear, so values past
        /// 32767 can be passed. crFill is an OLE_COLOR: white is 0x00FFFFFF, or 16777215.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(26)]
        public virtual extern short Rotate([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int iAngle, [System.Runtime.InteropServices.In()] RotateConstants Flags, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill);
        
        /// <summary>
        /// Direction is an EmbossConstants value and iDepth a short. Arguments are marshaled in
        /// declaration order, raster first.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(27)]
        public virtual extern short Emboss([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] EmbossConstants Direction, [System.Runtime.InteropServices.In()] short iDepth);
        
        /// <summary>
        /// iRange is a short and Channel a ChannelConstants value. RemapIntensity and
        /// GetBitmapStatisticsInfo use the same channel enum type.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(28)]
        public virtual extern short AddNoise([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iRange, [System.Runtime.InteropServices.In()] ChannelConstants Channel);
        
        /// <summary>
        /// Raster-only call under DispId 30. It takes no settings argument, so any input besides
        /// the raster can come only from state on the COM side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(30)]
        public virtual extern short StretchIntensity([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// iGamma is a short here. GammaCorrectExt takes an int lGamma plus GammaCorrectConstants
        /// flags, so gamma values beyond 32767 need that call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(32)]
        public virtual extern short GammaCorrect([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iGamma);
        
        /// <summary>
        /// iAngle is a short, and bHorizontal is a bool that marshals as a COM VARIANT_BOOL by
        /// default: true goes across as -1 and false as 0. crFill is an OLE_COLOR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(33)]
        public virtual extern short Shear([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iAngle, [System.Runtime.InteropServices.In()] bool bHorizontal, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill);
        
        /// <summary>
        /// Channel carries no [In] attribute, unlike most parameters here. A by-value enum still
        /// travels only into the call, so it marshals the same way either way.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(35)]
        public virtual extern short RemapIntensity([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, ChannelConstants Channel);
        
        /// <summary>
        /// lFlags is a plain int rather than an enum, so any bit combination compiles. The meaning
        /// of the bits is defined by the COM object, not here.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(36)]
        public virtual extern short GetHistogram([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Five inputs follow the raster: a short bit depth, palette and dither enums, and a short
        /// color count. ColorResList at DispId 65 takes exactly the same parameter list.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(37)]
        public virtual extern short ColorRes([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iBitsPerPixel, [System.Runtime.InteropServices.In()] ColorResPaletteConstants Palette, [System.Runtime.InteropServices.In()] ColorResDitherConstants Dither, [System.Runtime.InteropServices.In()] short iColors);
        
        /// <summary>
        /// Flags is a ColorSeparationConstants value. ColorMerge at DispId 39 takes the same enum
        /// type and is the declaration whose name pairs with this one.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(38)]
        public virtual extern short ColorSeparate([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] ColorSeparationConstants Flags);
        
        /// <summary>
        /// Shares its parameter types with ColorSeparate under DispId 39. The declarations do not
        /// say what state the raster must be in, so callers follow the COM object's rules.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(39)]
        public virtual extern short ColorMerge([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] ColorSeparationConstants Flags);
        
        /// <summary>
        /// Takes two rasters, both marshaled as IDispatch: pRaster first and pRasterSrc second.
        /// Both are typed object, so swapping them compiles, and argument order is the caller's
        /// responsibility.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(40)]
        public virtual extern short Underlay([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterSrc, [System.Runtime.InteropServices.In()] UnderlayConstants Flags);
        
        /// <summary>
        /// iChange is a short under DispId 41. It has the same shape as Contrast but a different
        /// dispatch ID and COM method.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(41)]
        public virtual extern short HistoContrast([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iChange);
        
        /// <summary>
        /// iThreshold is a short. Negative thresholds are representable on this side and are not
        /// filtered out before the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(42)]
        public virtual extern short Solarize([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iThreshold);
        
        /// <summary>
        /// Raster plus a short threshold under DispId 43, the same shape as Solarize. The two
        /// differ only in dispatch ID and in the COM method reached.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(43)]
        public virtual extern short AutoTrim([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iThreshold);
        
        /// <summary>
        /// iDim is a short under DispId 44. MinFilter and MaxFilter are declared with identical
        /// parameter types on adjacent IDs 44 and 45.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(44)]
        public virtual extern short MinFilter([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iDim);
        
        /// <summary>
        /// Counterpart to MinFilter, with the same raster-plus-short signature under DispId 45. A
        /// Func&lt;object, short, short&gt; can hold either one.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(45)]
        public virtual extern short MaxFilter([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iDim);
        
        /// <summary>
        /// iDim is a short under DispId 46. Sizes must fit in 16 bits, so a computed int size needs
        /// an explicit cast.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(46)]
        public virtual extern short Oilify([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iDim);
        
        /// <summary>
        /// iAngle is a short here, whereas Rotate takes an int angle along with flags and a fill
        /// color. Only the raster and the angle cross this call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(47)]
        public virtual extern short FastRotate([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iAngle);
        
        /// <summary>
        /// Three shorts, nThreshold, nDeltaDirection and nMaximumError, follow the raster, then a
        /// ContourFilterOptions value. The n prefix does not change marshaling; all four are passed
        /// by value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(48)]
        public virtual extern short ContourFilter([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short nThreshold, [System.Runtime.InteropServices.In()] short nDeltaDirection, [System.Runtime.InteropServices.In()] short nMaximumError, [System.Runtime.InteropServices.In()] ContourFilterOptions Option);
        
        /// <summary>
        /// pszDirectory is marshaled as a BSTR: the runtime allocates one for the call and frees it
        /// afterwards, and a null string crosses as a null BSTR. fCellWidth and fCellHeight are
        /// floats, which hold whole numbers exactly only up to 16777216.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(49)]
        public virtual extern short Picturize([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pszDirectory, [System.Runtime.InteropServices.In()] PicturizeConstants Flags, [System.Runtime.InteropServices.In()] float fCellWidth, [System.Runtime.InteropServices.In()] float fCellHeight);
        
        /// <summary>
        /// Nine arguments: the destination raster, its float rectangle, the source raster, the
        /// float source origin, then CombineConstants. Floats hold whole numbers exactly only up to
        /// 16777216, so 16777217 arrives as 16777216.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(50)]
        public virtual extern short Combine([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterDst, [System.Runtime.InteropServices.In()] float fLeft, [System.Runtime.InteropServices.In()] float fTop, [System.Runtime.InteropServices.In()] float fWidth, [System.Runtime.InteropServices.In()] float fHeight, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterSrc, [System.Runtime.InteropServices.In()] float fSrcLeft, [System.Runtime.InteropServices.In()] float fSrcTop, [System.Runtime.InteropServices.In()] CombineConstants Flags);
        
        /// <summary>
        /// Four floats give left, top, width and height, in that order. Int coordinates convert to
        /// float implicitly and stay exact for magnitudes up to 16777216.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(51)]
        public virtual extern short Trim([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] float fLeft, [System.Runtime.InteropServices.In()] float fTop, [System.Runtime.InteropServices.In()] float fWidth, [System.Runtime.InteropServices.In()] float fHeight);
        
        /// <summary>
        /// fWidth and fHeight are floats and Flags is a ResizeConstants value. 0.1f is not exactly
        /// 0.1, so fractional sizes arrive as the nearest float.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(52)]
        public virtual extern short Size([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] float fWidth, [System.Runtime.InteropServices.In()] float fHeight, [System.Runtime.InteropServices.In()] ResizeConstants Flags);
        
        /// <summary>
        /// iLength is an int despite its i prefix, and uFlags is a SmoothFlags value. The prefixes
        /// do not affect marshaling; the declared types do.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(55)]
        public virtual extern short Smooth([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int iLength, [System.Runtime.InteropServices.In()] SmoothFlags uFlags);
        
        /// <summary>
        /// Seven ints follow the raster, then a LineRemoveConstants parameter that shares the
        /// method's own name, which C# allows. Most arguments are int, so the compiler cannot catch
        /// them in the wrong order.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(59)]
        public virtual extern short LineRemove([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int iFlags, [System.Runtime.InteropServices.In()] int iMinLineLength, [System.Runtime.InteropServices.In()] int iMaxLineWidth, [System.Runtime.InteropServices.In()] int iWall, [System.Runtime.InteropServices.In()] int iWallPercent, [System.Runtime.InteropServices.In()] int iGapLength, [System.Runtime.InteropServices.In()] int iVariance, [System.Runtime.InteropServices.In()] LineRemoveConstants LineRemove);
        
        /// <summary>
        /// Flags and BorderToRemove are two different enum types, BorderRemoveFlags and
        /// BorderRemoveConstants, so the compiler catches swapping those two. It does not catch
        /// swapping the three trailing ints.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(60)]
        public virtual extern short BorderRemove([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] BorderRemoveFlags Flags, [System.Runtime.InteropServices.In()] BorderRemoveConstants BorderToRemove, [System.Runtime.InteropServices.In()] int iBorderPercent, [System.Runtime.InteropServices.In()] int iWhiteNoiseLength, [System.Runtime.InteropServices.In()] int iVariance);
        
        /// <summary>
        /// InvertedTextFlags comes first, then four ints: minimum width, minimum height and two
        /// black-percentage bounds. The percentage ints accept any value on this side, including
        /// values above 100.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(61)]
        public virtual extern short InvertedText([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] InvertedTextFlags Flags, [System.Runtime.InteropServices.In()] int iMinInvertWidth, [System.Runtime.InteropServices.In()] int iMinInvertHeight, [System.Runtime.InteropServices.In()] int iMinBlackPercent, [System.Runtime.InteropServices.In()] int iMaxBlackPercent);
        
        /// <summary>
        /// DotRemoveFlags comes first, then four int size bounds in min width, min height, max
        /// width, max height order. Nothing here checks that each minimum is below its maximum.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(62)]
        public virtual extern short DotRemove([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] DotRemoveFlags Flags, [System.Runtime.InteropServices.In()] int iMinDotWidth, [System.Runtime.InteropServices.In()] int iMinDotHeight, [System.Runtime.InteropServices.In()] int iMaxDotWidth, [System.Runtime.InteropServices.In()] int iMaxDotHeight);
        
        /// <summary>
        /// Nine arguments: the raster, HolePunchRemoveFlags, six int count and size bounds, then a
        /// HolePunchRemoveConstants location. The min and max pairs are not checked against each
        /// other on this side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(63)]
        public virtual extern short HolePunchRemove([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] HolePunchRemoveFlags Flags, [System.Runtime.InteropServices.In()] int iMinHoleCount, [System.Runtime.InteropServices.In()] int iMaxHoleCount, [System.Runtime.InteropServices.In()] int iMinHoleWidth, [System.Runtime.InteropServices.In()] int iMinHoleHeight, [System.Runtime.InteropServices.In()] int iMaxHoleWidth, [System.Runtime.InteropServices.In()] int iMaxHoleHeight, [System.Runtime.InteropServices.In()] HolePunchRemoveConstants Location);
        
        /// <summary>
        /// Raster-only call under DispId 64. Any setting it uses besides the raster can come only
        /// from state held by the COM object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(64)]
        public virtual extern short WindowLevel([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// Takes the same five inputs as ColorRes but under DispId 65 instead of 37, so the two are
        /// separate COM methods despite identical parameters.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(65)]
        public virtual extern short ColorResList([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iBitsPerPixel, [System.Runtime.InteropServices.In()] ColorResPaletteConstants Palette, [System.Runtime.InteropServices.In()] ColorResDitherConstants Dither, [System.Runtime.InteropServices.In()] short iColors);
        
        /// <summary>
        /// Raster-only call under DispId 67 that returns just a short. HistogramGrayTable at DispId
        /// 68 is the indexed property whose name matches it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(67)]
        public virtual extern short GetHistogramGray([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// crFill is an OLE_COLOR and lFlags a plain int. DeskewExt at DispId 430 adds angle range
        /// and resolution ints in front of its fill color.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(69)]
        public virtual extern short Deskew([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Four bools follow the raster, each marshaled as VARIANT_BOOL, so true crosses as -1.
        /// Their names match the MaskTable, HTable, STable and VTable properties, which are filled
        /// through the accessors above.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(70)]
        public virtual extern short RemapHue([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] bool bUseMaskTable, [System.Runtime.InteropServices.In()] bool bUseHTable, [System.Runtime.InteropServices.In()] bool bUseSTable, [System.Runtime.InteropServices.In()] bool bUseVTable);
        
        /// <summary>
        /// Takes no raster, only one OLE_COLOR, and returns a short. For pure red, 0x000000FF, the
        /// input is 255.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(75)]
        public virtual extern short HSV_HfromRGB([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint cr);
        
        /// <summary>
        /// Same input as HSV_HfromRGB, under DispId 76. A color such as yellow (255,255,0) is
        /// passed as 0x0000FFFF, or 65535.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(76)]
        public virtual extern short HSV_SfromRGB([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint cr);
        
        /// <summary>
        /// Third per-component reader, under DispId 77. The H, S and V readers take identical
        /// arguments, so getting all three values for one color takes three calls.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(77)]
        public virtual extern short HSV_VfromRGB([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint cr);
        
        /// <summary>
        /// Takes three shorts and returns a uint tagged OLE_COLOR in 0x00BBGGRR layout. A result of
        /// 0x00FF00FF unpacks to red 255, green 0, blue 255 through c &amp; 0xFF, (c &gt;&gt; 8)
        /// &amp; 0xFF and (c &gt;&gt; 16) &amp; 0xFF.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(78)]
        [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        public virtual extern uint RGBfromHSV([System.Runtime.InteropServices.In()] short nH, [System.Runtime.InteropServices.In()] short nS, [System.Runtime.InteropServices.In()] short nV);
        
        /// <summary>
        /// iRadius is a short under DispId 83. UnsharpMask at DispId 84 also takes a short iRadius,
        /// so both are bounded by 32767 on this side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(83)]
        public virtual extern short GaussianFilter([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iRadius);
        
        /// <summary>
        /// Three shorts (amount, radius, threshold) come first, then a ColorSpaceConstants value,
        /// the same enum type HistoEqualize uses for its flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(84)]
        public virtual extern short UnsharpMask([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iAmount, [System.Runtime.InteropServices.In()] short iRadius, [System.Runtime.InteropServices.In()] short iThreshold, [System.Runtime.InteropServices.In()] ColorSpaceConstants ColorType);
        
        /// <summary>
        /// Three shorts weight red, green and blue by name. Nothing here checks that they add up to
        /// any total, so the caller's weights reach the COM side as given.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(85)]
        public virtual extern short GrayscaleExt([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iRedFact, [System.Runtime.InteropServices.In()] short iGreenFact, [System.Runtime.InteropServices.In()] short iBlueFact);
        
        /// <summary>
        /// Six shorts follow the raster: three color factors, then three gray factors, all by
        /// value. With so many inputs of the same type, position is the only thing tying each value
        /// to its role.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(86)]
        public virtual extern short ConvertToColoredGray([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iRedFact, [System.Runtime.InteropServices.In()] short iGreenFact, [System.Runtime.InteropServices.In()] short iBlueFact, [System.Runtime.InteropServices.In()] short iRedGrayFact, [System.Runtime.InteropServices.In()] short iGreenGrayFact, [System.Runtime.InteropServices.In()] short iBlueGrayFact);
        
        /// <summary>
        /// Nine floats go in the order RedToRed, RedToGreen, RedToBlue, then the three Green
        /// values, then the three Blue values. A value like 0.3f is the nearest float, not exactly
        /// 0.3.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(87)]
        public virtual extern short BalanceColors([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] float fRedToRed, [System.Runtime.InteropServices.In()] float fRedToGreen, [System.Runtime.InteropServices.In()] float fRedToBlue, [System.Runtime.InteropServices.In()] float fGreenToRed, [System.Runtime.InteropServices.In()] float fGreenToGreen, [System.Runtime.InteropServices.In()] float fGreenToBlue, [System.Runtime.InteropServices.In()] float fBlueToRed, [System.Runtime.InteropServices.In()] float fBlueToGreen, [System.Runtime.InteropServices.In()] float fBlueToBlue);
        
        /// <summary>
        /// Flags is a SwapColorsConstants value and is the only setting passed. Any integer cast to
        /// the enum type compiles and reaches the COM side unchanged.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(88)]
        public virtual extern short SwapColors([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] SwapColorsConstants Flags);
        
        /// <summary>
        /// Four ints give xStart, yStart, xEnd and yEnd, in that order. The LineProfileRed, Green
        /// and Blue readers are read-only, so their values can only be filled on the COM side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(89)]
        public virtual extern short LineProfile([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int xStart, [System.Runtime.InteropServices.In()] int yStart, [System.Runtime.InteropServices.In()] int xEnd, [System.Runtime.InteropServices.In()] int yEnd);
        
        /// <summary>
        /// newVal is an enum from LTRASTERLib, not from this library, so callers need that
        /// library's types as well. The call sits on DispId 90.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(90)]
        public virtual extern short SetBitmapCompression([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] LTRASTERLib.BitmapCompressionConstants newVal);
        
        /// <summary>
        /// Flags has no [In] attribute. For a by-value enum this changes nothing, since the value
        /// only travels into the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(93)]
        public virtual extern short AddBitmaps([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, AddBitmapsConstants Flags);
        
        /// <summary>
        /// iThreshold and iDim are shorts and Filter an AntiAliasConstants value. None of the three
        /// carries [In], but all are in-only because they are passed by value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(94)]
        public virtual extern short AntiAlias([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, short iThreshold, short iDim, AntiAliasConstants Filter);
        
        /// <summary>
        /// iThreshold is a short here. EdgeDetectorExt at DispId 408 takes the same filter enum
        /// with an int threshold, for values past 32767.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(95)]
        public virtual extern short EdgeDetector([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, short iThreshold, EdgeDetectorConstants Filter);
        
        /// <summary>
        /// rcNewColor is an OLE_COLOR despite its rc prefix; dark red (128,0,0) is 0x00000080, or
        /// 128. iThreshold and iLightness are shorts.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(96)]
        public virtual extern short RemoveRedeye([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint rcNewColor, short iThreshold, short iLightness);
        
        /// <summary>
        /// Takes the destination raster and its float rectangle, the source raster and its float
        /// origin, then a short iOpacity. Only pRaster carries [In]; the rest are by value and
        /// therefore in-only anyway.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(97)]
        public virtual extern short AlphaBlend([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, float fLeft, float fTop, float fWidth, float fHeight, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterSrc, float fSrcLeft, float fSrcTop, short iOpacity);
        
        /// <summary>
        /// Two rasters come first, then four shorts, a FadedMaskConstants flag, a short iMaxGray
        /// and an OLE_COLOR. For crTransparent, black is 0 and white is 0x00FFFFFF, or 16777215.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(98)]
        public virtual extern short CreateFadedMask([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterMask, short iLength, short iFadeRate, short iStepSize, short iInflate, FadedMaskConstants Flag, short iMaxGray, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crTransparent);
        
        /// <summary>
        /// Like AlphaBlend, except a third raster, pRasterMask, takes the place of the opacity
        /// short. FeatherAlphaBlendExt at DispId 453 adds two int mask shifts after it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(99)]
        public virtual extern short FeatherAlphaBlend([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, float fLeft, float fTop, float fWidth, float fHeight, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterSrc, float fSrcLeft, float fSrcTop, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterMask);
        
        /// <summary>
        /// iDim is a short, lAngle an int, and bUnidirectional a bool that crosses as VARIANT_BOOL,
        /// -1 for true or 0 for false.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(100)]
        public virtual extern short MotionBlur([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, short iDim, int lAngle, bool bUnidirectional);
        
        /// <summary>
        /// Three shorts give cell size and lightness, then a second IDispatch object, pRasterList,
        /// comes last.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(101)]
        public virtual extern short PicturizeBitmapList([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, short iCellWidth, short iCellHeight, short iLightnessFact, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterList);
        
        /// <summary>
        /// Two rasters come first, pRaster then pRasterThumb, followed by three shorts.
        /// PicturizeBitmapList takes the same shorts in the same order but puts its second object
        /// last.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(102)]
        public virtual extern short PicturizeSingle([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterThumb, short iCellWidth, short iCellHeight, short iLightnessFact);
        
        /// <summary>
        /// Shift is a ConvertSignedToUnsignedConstants value. ConvertUnsignedToSigned at DispId 398
        /// takes the matching ConvertUnsignedToSignedConstants type.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(103)]
        public virtual extern short ConvertSignedToUnsigned([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, ConvertSignedToUnsignedConstants Shift);
        
        /// <summary>
        /// Takes no raster: two ints, a short factor and a GetLookupTableFlags value. Only a short
        /// comes back, so any table it produces can only be held by the COM object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(104)]
        public virtual extern short GetFunctionalLookupTable(int nStart, int nEnd, short nFactor, GetLookupTableFlags Flag);
        
        /// <summary>
        /// Same parameter types and order as Combine, but under DispId 105 instead of 50, so it is
        /// a separate COM method. Only pRasterDst carries [In], which does not alter by-value
        /// marshaling.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(105)]
        public virtual extern short CombineExt([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterDst, float fLeft, float fTop, float fWidth, float fHeight, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterSrc, float fSrcLeft, float fSrcTop, CombineConstants Flags);
        
        /// <summary>
        /// Eighteen arguments: the raster, four float thicknesses, three enums, a tile raster, a
        /// gradient enum, two OLE_COLORs, a short, two bools, a short shadow size, a shadow enum
        /// and a final bool. Each bool crosses as a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(106)]
        public virtual extern short AddBorder([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, float fLeftThickness, float fTopThickness, float fRightThickness, float fBottomThickness, AddBorderLocationConstants Location, AddBorderStyleConstants Style, AddBorderEffectStyleConstants EffectStyle, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterTile, AddBorderGradientStyleConstants GradientStyle, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crGradientStart, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crGradientEnd, short nCurveIntensity, bool bSoftCurve, bool bShadow, short nShadowSize, AddBorderShadowDirectionConstants ShadowDirection, bool bBumpyShadow);
        
        /// <summary>
        /// Eight arguments: the raster, a frame raster, two bools, an OLE_COLOR mask color, a short
        /// SmoothEdge, and location and quality enums. The bools cross as VARIANT_BOOL.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(107)]
        public virtual extern short AddFrame([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterFrame, bool bKeepFrameState, bool bUseMask, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crMask, short SmoothEdge, AddFrameLocationConstants Location, AddFrameQualityConstants Quality);
        
        /// <summary>
        /// Takes no arguments at all, so its only input is the COM object this instance wraps and
        /// its only return is the short. UserLUTCurveX and UserLUTCurveY are the indexed properties
        /// whose names match.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(108)]
        public virtual extern short GetUserLookupTable();
        
        /// <summary>
        /// Reads an int at an int index under DispId 110. It is paired with set_UserLUTCurveX on
        /// the same ID.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(110)]
        public virtual extern int get_UserLUTCurveX(int lIndex);
        
        /// <summary>
        /// Writes an int into DispId 110. These parameters carry no [In], unlike most setters here,
        /// which makes no difference for by-value ints.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(110)]
        public virtual extern void set_UserLUTCurveX(int lIndex, int pVal);
        
        /// <summary>
        /// Reads DispId 111, the Y counterpart to UserLUTCurveX. Both take an int index and return
        /// an int.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(111)]
        public virtual extern int get_UserLUTCurveY(int lIndex);
        
        /// <summary>
        /// Writes an int into DispId 111. The X and Y entries at one index are set by separate
        /// calls, and nothing here keeps the two tables the same length.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(111)]
        public virtual extern void set_UserLUTCurveY(int lIndex, int pVal);
        
        /// <summary>
        /// pvXArray and pvYArray are LEADRasterVariant objects from LTRASTERVARIANTLib, marshaled
        /// as interface pointers. lDstPointCount is a separate int, so keeping it consistent with
        /// the arrays is up to the caller. The source rectangle and flags are ints.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(112)]
        public virtual extern short CombineBitmapWarp([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterDst, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pvXArray, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant pvYArray, [System.Runtime.InteropServices.In()] int lDstPointCount, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterSrc, [System.Runtime.InteropServices.In()] int lXSrc, [System.Runtime.InteropServices.In()] int lYSrc, [System.Runtime.InteropServices.In()] int lSrcWidth, [System.Runtime.InteropServices.In()] int lSrcHeight, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// iFactor is a short under DispId 113. ApplyMathLogic also takes a short iFactor, paired
        /// there with an int lFlags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(113)]
        public virtual extern short Multiply([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iFactor);
        
        /// <summary>
        /// Three shorts give cell width, height and opacity, two shorts give the center, and int
        /// flags come last. Centers beyond 32767 cannot be given.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(114)]
        public virtual extern short Pixelate([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iCellWidth, [System.Runtime.InteropServices.In()] short iCellHeight, [System.Runtime.InteropServices.In()] short iOpacity, [System.Runtime.InteropServices.In()] short CenterX, [System.Runtime.InteropServices.In()] short CenterY, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// iDim and iOpacity are shorts but iAngle is an int, so angle values beyond 32767 can pass
        /// while the other two cannot.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(115)]
        public virtual extern short Wind([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iDim, [System.Runtime.InteropServices.In()] int iAngle, [System.Runtime.InteropServices.In()] short iOpacity);
        
        /// <summary>
        /// Takes two shorts, iHorzDim then iVertDim. Swapping them compiles, so order is the
        /// caller's responsibility.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(116)]
        public virtual extern short Impressionist([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iHorzDim, [System.Runtime.InteropServices.In()] short iVertDim);
        
        /// <summary>
        /// Five shorts, an OLE_COLOR fill and int flags. iAngle is a short here, while ZoomWave and
        /// RadWave, which follow, take an int lPhase.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(117)]
        public virtual extern short Wave([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iAmplitude, [System.Runtime.InteropServices.In()] short iWaveLen, [System.Runtime.InteropServices.In()] short iAngle, [System.Runtime.InteropServices.In()] short iHorzFact, [System.Runtime.InteropServices.In()] short iVertFact, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// lPhase is an int among shorts. crFill is an OLE_COLOR; cyan (0,255,255), for example, is
        /// 0x00FFFF00, or 16776960.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(118)]
        public virtual extern short ZoomWave([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iAmplitude, [System.Runtime.InteropServices.In()] short iFrequency, [System.Runtime.InteropServices.In()] int lPhase, [System.Runtime.InteropServices.In()] short iZoomFact, [System.Runtime.InteropServices.In()] short CenterX, [System.Runtime.InteropServices.In()] short CenterY, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Same family of parameters as ZoomWave, without the zoom factor. crFill has no [In] here,
        /// which does not matter for a by-value uint.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(119)]
        public virtual extern short RadWave([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iAmplitude, [System.Runtime.InteropServices.In()] short iWaveLen, [System.Runtime.InteropServices.In()] int lPhase, [System.Runtime.InteropServices.In()] short CenterX, [System.Runtime.InteropServices.In()] short CenterY, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// iScale, iWaveLen and iAngle are shorts, followed by an OLE_COLOR fill and int flags.
        /// FreeHandShear, FreePlaneBend and FreeRadBend also start with a short iScale.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(120)]
        public virtual extern short FreeHandWave([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iScale, [System.Runtime.InteropServices.In()] short iWaveLen, [System.Runtime.InteropServices.In()] short iAngle, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Nine arguments: amplitude, frequency, an int phase, attenuation, and short center X and
        /// Y, then the fill color and flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(121)]
        public virtual extern short Ripple([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iAmplitude, [System.Runtime.InteropServices.In()] short iFrequency, [System.Runtime.InteropServices.In()] int lPhase, [System.Runtime.InteropServices.In()] short iAttenuation, [System.Runtime.InteropServices.In()] short CenterX, [System.Runtime.InteropServices.In()] short CenterY, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// iValue and iStress come first, then a short center, an OLE_COLOR fill and int flags.
        /// Bending and Spherize share this tail of center, fill and flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(122)]
        public virtual extern short Punch([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iValue, [System.Runtime.InteropServices.In()] short iStress, [System.Runtime.InteropServices.In()] short CenterX, [System.Runtime.InteropServices.In()] short CenterY, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Takes iValue, short center X and Y, fill and flags. Spherize at DispId 124 has exactly
        /// the same parameter types in the same order.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(123)]
        public virtual extern short Bending([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iValue, [System.Runtime.InteropServices.In()] short CenterX, [System.Runtime.InteropServices.In()] short CenterY, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Identical signature to Bending under a different DispId, so a Func&lt;object, short,
        /// short, short, uint, int, short&gt; can hold either one and the compiler cannot tell them
        /// apart.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(124)]
        public virtual extern short Spherize([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iValue, [System.Runtime.InteropServices.In()] short CenterX, [System.Runtime.InteropServices.In()] short CenterY, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// iType is a CylindricalBitmapConstants value despite its i prefix; only iValue is a plain
        /// short.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(125)]
        public virtual extern short Cylindrical([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iValue, [System.Runtime.InteropServices.In()] CylindricalBitmapConstants iType);
        
        /// <summary>
        /// Takes a short angle plus a short center. No fill color is passed, unlike Bending and
        /// Spherize.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(126)]
        public virtual extern short Swirl([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iAngle, [System.Runtime.InteropServices.In()] short CenterX, [System.Runtime.InteropServices.In()] short CenterY);
        
        /// <summary>
        /// Only a fill color and int flags follow the raster. The OLE_COLOR for green (0,255,0) is
        /// 0x0000FF00, or 65280.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(127)]
        public virtual extern short Polar([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, int lFlags);
        
        /// <summary>
        /// iDim, iStress and a short center. ZoomBlur at DispId 129 takes the same four shorts in
        /// the same order.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(128)]
        public virtual extern short RadialBlur([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iDim, [System.Runtime.InteropServices.In()] short iStress, [System.Runtime.InteropServices.In()] short CenterX, [System.Runtime.InteropServices.In()] short CenterY);
        
        /// <summary>
        /// Same signature as RadialBlur, so the compiler cannot catch one being called in place of
        /// the other.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(129)]
        public virtual extern short ZoomBlur([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iDim, [System.Runtime.InteropServices.In()] short iStress, [System.Runtime.InteropServices.In()] short CenterX, [System.Runtime.InteropServices.In()] short CenterY);
        
        /// <summary>
        /// Takes a short scale, an OLE_COLOR fill and int flags. FreeHandWave shares the scale and
        /// fill but adds wave length and angle.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(130)]
        public virtual extern short FreeHandShear([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iScale, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Takes only int flags and no raster. Whatever it computes can come back only through the
        /// short or through COM-side state read by other members.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(131)]
        public virtual extern short GetCurvePoints([System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// lFlags is a plain int, so any bit combination compiles; only the COM object decides
        /// which bits are meaningful.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(134)]
        public virtual extern short Deinterlace([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Mixed widths: iSpace and iBrightness are shorts, lLength and lAngle ints, followed by an
        /// OLE_COLOR and flags. An int variable passed to a short slot needs a cast.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(136)]
        public virtual extern short Cubism([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iSpace, [System.Runtime.InteropServices.In()] int lLength, [System.Runtime.InteropServices.In()] short iBrightness, [System.Runtime.InteropServices.In()] int lAngle, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crColor, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Two short cell sizes come first, then int flags. A cell of 40000 cannot be expressed,
        /// since (short)40000 wraps to -25536.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(137)]
        public virtual extern short GlassEffect([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iCellWidth, [System.Runtime.InteropServices.In()] short iCellHeight, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Takes a short center and brightness, an OLE_COLOR and int flags. Orange (255,165,0) is
        /// 0x0000A5FF, or 42495.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(138)]
        public virtual extern short LensFlare([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short CenterX, [System.Runtime.InteropServices.In()] short CenterY, [System.Runtime.InteropServices.In()] short iBright, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crColor, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Three shorts: iDim, iBright and iThreshold. Every numeric input is limited to 16 bits on
        /// this side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(139)]
        public virtual extern short GlowFilter([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iDim, [System.Runtime.InteropServices.In()] short iBright, [System.Runtime.InteropServices.In()] short iThreshold);
        
        /// <summary>
        /// Raster-only call under DispId 140. It fits a Func&lt;object, short&gt; alongside Flip
        /// and Invert.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(140)]
        public virtual extern short Desaturate([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// iAmount and iThreshold are shorts. Negative values are representable and are not
        /// screened on this side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(141)]
        public virtual extern short SmoothEdges([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iAmount, [System.Runtime.InteropServices.In()] short iThreshold);
        
        /// <summary>
        /// Raster-only call with no threshold argument, unlike DynamicBinary, which takes dimension
        /// and local-contrast ints.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(142)]
        public virtual extern short AutoBinary([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// Takes short low and high bounds, two OLE_COLORs for inside and outside, and a short
        /// channel. Nothing here checks iLow &lt;= iHigh. iChannel is a short, not the
        /// ChannelConstants enum used by other calls.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(143)]
        public virtual extern short IntensityDetect([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iLow, [System.Runtime.InteropServices.In()] short iHigh, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crIn, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crOut, [System.Runtime.InteropServices.In()] short iChannel);
        
        /// <summary>
        /// iDim is a short under DispId 144, the same shape as Oilify and MinFilter.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(144)]
        public virtual extern short Dry([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iDim);
        
        /// <summary>
        /// Two shorts, then a bool bLowerTrnsp that crosses as VARIANT_BOOL, so true arrives as -1.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(145)]
        public virtual extern short Ocean([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iAmplitude, [System.Runtime.InteropServices.In()] short iFrequency, [System.Runtime.InteropServices.In()] bool bLowerTrnsp);
        
        /// <summary>
        /// Fifteen arguments: the raster, a short center X and Y, four shorts, an int lPydAngle,
        /// four more shorts, two OLE_COLORs and int flags. Every slot is positional, so a shifted
        /// argument still compiles whenever the types line up.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(146)]
        public virtual extern short Plane([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short CenterX, [System.Runtime.InteropServices.In()] short CenterY, [System.Runtime.InteropServices.In()] short iZValue, [System.Runtime.InteropServices.In()] short iDistance, [System.Runtime.InteropServices.In()] short iPlaneOffset, [System.Runtime.InteropServices.In()] short iRepeat, [System.Runtime.InteropServices.In()] int lPydAngle, [System.Runtime.InteropServices.In()] short iStretch, [System.Runtime.InteropServices.In()] short iStartBright, [System.Runtime.InteropServices.In()] short iEndBright, [System.Runtime.InteropServices.In()] short iBrightLength, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crBright, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// The sixteen-argument form of Plane: iBendFactor sits between iStretch and iStartBright,
        /// so code adapted from a Plane call must insert it there.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(147)]
        public virtual extern short PlaneBend([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short CenterX, [System.Runtime.InteropServices.In()] short CenterY, [System.Runtime.InteropServices.In()] short iZValue, [System.Runtime.InteropServices.In()] short iDistance, [System.Runtime.InteropServices.In()] short iPlaneOffset, [System.Runtime.InteropServices.In()] short iRepeat, [System.Runtime.InteropServices.In()] int lPydAngle, [System.Runtime.InteropServices.In()] short iStretch, [System.Runtime.InteropServices.In()] short iBendFactor, [System.Runtime.InteropServices.In()] short iStartBright, [System.Runtime.InteropServices.In()] short iEndBright, [System.Runtime.InteropServices.In()] short iBrightLength, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crBright, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Fifteen arguments like Plane, but the shorts iRad and iRotationOffset take the places of
        /// iPlaneOffset and the int lPydAngle. Every argument after the center is therefore a short
        /// until the two colors.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(148)]
        public virtual extern short Tunnel([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short CenterX, [System.Runtime.InteropServices.In()] short CenterY, [System.Runtime.InteropServices.In()] short iZValue, [System.Runtime.InteropServices.In()] short iDistance, [System.Runtime.InteropServices.In()] short iRad, [System.Runtime.InteropServices.In()] short iRepeat, [System.Runtime.InteropServices.In()] short iRotationOffset, [System.Runtime.InteropServices.In()] short iStretch, [System.Runtime.InteropServices.In()] short iStartBright, [System.Runtime.InteropServices.In()] short iEndBright, [System.Runtime.InteropServices.In()] short iBrightLength, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crBright, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// A short scale, an OLE_COLOR fill and int flags: the same types as FreeHandShear, in the
        /// same order.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(149)]
        public virtual extern short FreePlaneBend([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iScale, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// A short scale and a short center, then fill and flags. FreePlaneBend has the same
        /// parameters minus the center pair.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(150)]
        public virtual extern short FreeRadBend([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iScale, [System.Runtime.InteropServices.In()] short CenterX, [System.Runtime.InteropServices.In()] short CenterY, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Two OLE_COLORs, sample then target, then int flags. Both colors are uint, so the
        /// compiler cannot flag them as swapped. lFlags lacks [In], which makes no difference for a
        /// by-value int.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(151)]
        public virtual extern short SampleTarget([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crSample, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crTarget, int lFlags);
        
        /// <summary>
        /// A short dimension and threshold, then edge and background OLE_COLORs. Black edges on
        /// white would be 0 and 0x00FFFFFF.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(152)]
        public virtual extern short EdgeDetectStatistical([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iDim, [System.Runtime.InteropServices.In()] short iThreshold, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crEdge, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crBk);
        
        /// <summary>
        /// Seventeen arguments, mostly shorts, with an int lAngle in ninth place and two OLE_COLOR
        /// fills before a short opacity and int flags. Short geometry caps each size at 32767.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(154)]
        public virtual extern short DrawStar([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iCenterX, [System.Runtime.InteropServices.In()] short iCenterY, [System.Runtime.InteropServices.In()] short iSpoke, [System.Runtime.InteropServices.In()] short iStarWidth, [System.Runtime.InteropServices.In()] short iStarHeight, [System.Runtime.InteropServices.In()] short iHoleSize, [System.Runtime.InteropServices.In()] short iPhase, [System.Runtime.InteropServices.In()] int lAngle, [System.Runtime.InteropServices.In()] short iDistOpac, [System.Runtime.InteropServices.In()] short iSpokeDiv, [System.Runtime.InteropServices.In()] short iAngleOpac, [System.Runtime.InteropServices.In()] short iBorderOpac, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFillLower, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFillUpper, [System.Runtime.InteropServices.In()] short iOpacity, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Fifteen arguments: short geometry, an int lAngle, short brightness and edge, a fill
        /// color, short opacity, light number, image brightness and ambient level, then an ambient
        /// color and int flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(155)]
        public virtual extern short Light([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iCenterX, [System.Runtime.InteropServices.In()] short iCenterY, [System.Runtime.InteropServices.In()] short iWidth, [System.Runtime.InteropServices.In()] short iHeight, [System.Runtime.InteropServices.In()] int lAngle, [System.Runtime.InteropServices.In()] short iBright, [System.Runtime.InteropServices.In()] short iEdge, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] short iOpacity, [System.Runtime.InteropServices.In()] short iLightNo, [System.Runtime.InteropServices.In()] short iImageBright, [System.Runtime.InteropServices.In()] short iAmbient, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crAmbient, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Twelve shorts follow the raster in groups of four per output channel: R, G and B
        /// factors, then a constant. The red group comes first, then green, then blue.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(156)]
        public virtual extern short ChannelMix([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iRedFactorR, [System.Runtime.InteropServices.In()] short iRedFactorG, [System.Runtime.InteropServices.In()] short iRedFactorB, [System.Runtime.InteropServices.In()] short iRedFactorConstant, [System.Runtime.InteropServices.In()] short iGreenFactorR, [System.Runtime.InteropServices.In()] short iGreenFactorG, [System.Runtime.InteropServices.In()] short iGreenFactorB, [System.Runtime.InteropServices.In()] short iGreenFactorConstant, [System.Runtime.InteropServices.In()] short iBlueFactorR, [System.Runtime.InteropServices.In()] short iBlueFactorG, [System.Runtime.InteropServices.In()] short iBlueFactorB, [System.Runtime.InteropServices.In()] short iBlueFactorConstant);
        
        /// <summary>
        /// Only int flags follow the raster. LightLowerAvr, LightUpperAvr and LightAvr are the
        /// properties whose names match, but nothing in this signature refers to them.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(160)]
        public virtual extern short LightControl([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Six shorts: width, height, two extension values, a type and a smoothing value. iType is
        /// a plain short, not an enum, so any 16-bit value compiles.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(161)]
        public virtual extern short LocalHistoEqualize([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iWidth, [System.Runtime.InteropServices.In()] short iHeight, [System.Runtime.InteropServices.In()] short ixExt, [System.Runtime.InteropServices.In()] short iyExt, [System.Runtime.InteropServices.In()] short iType, [System.Runtime.InteropServices.In()] short iSmooth);
        
        /// <summary>
        /// Raster-only call under DispId 162. Any input besides the raster must already be on the
        /// COM object. ExtractMessage has the same shape under DispId 163.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(162)]
        public virtual extern short AddMessage([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// Raster-only call under DispId 163. The short result is its only direct return, so any
        /// other output must be read through other members or from the raster object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(163)]
        public virtual extern short ExtractMessage([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// iType is a short, lAngle an int and iDim a short. ColorHalfTone at DispId 421 instead
        /// takes a separate int angle for each ink.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(170)]
        public virtual extern short HalfTone([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iType, [System.Runtime.InteropServices.In()] int lAngle, [System.Runtime.InteropServices.In()] short iDim);
        
        /// <summary>
        /// Twelve arguments: destination and bump rasters, then azimuth, elevation and depth, x/y
        /// offsets, x/y destination coordinates, a bTile bool crossing as VARIANT_BOOL, brightness
        /// and intensity. Every numeric value is a short.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(171)]
        public virtual extern short BumpMap([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pDstRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pBumpRaster, [System.Runtime.InteropServices.In()] short iAzimuth, [System.Runtime.InteropServices.In()] short iElevation, [System.Runtime.InteropServices.In()] short iDepth, [System.Runtime.InteropServices.In()] short iXOffset, [System.Runtime.InteropServices.In()] short iYOffset, [System.Runtime.InteropServices.In()] short iXDst, [System.Runtime.InteropServices.In()] short iYDst, [System.Runtime.InteropServices.In()] bool bTile, [System.Runtime.InteropServices.In()] short iBright, [System.Runtime.InteropServices.In()] short iIntensity);
        
        /// <summary>
        /// Reads a short at a short index under DispId 172. It is paired with set_LightLUT.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(172)]
        public virtual extern short get_LightLUT([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short at iIndex. LUT values above 32767, such as 40000, wrap to -25536 when
        /// cast unchecked.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(172)]
        public virtual extern void set_LightLUT([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Only int flags follow the raster. Factor at DispId 174 is the indexed property whose
        /// name matches the weighting, but the link is by name alone.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(173)]
        public virtual extern short AddWeightedBitmaps([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Reads a short at an int index under DispId 174. The index may exceed 32767 but each
        /// value may not.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(174)]
        public virtual extern short get_Factor([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes a short at lIndex into DispId 174. An unchecked (short)100000 arrives as -31072.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(174)]
        public virtual extern void set_Factor([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads a short at a short index under DispId 176. It is the first of four tables on
        /// consecutive IDs 176 to 179, named cyan, magenta, yellow and black.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(176)]
        public virtual extern short get_SelectiveColorCyan([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short at iIndex into DispId 176. SelectiveColor at DispId 180 takes only a
        /// raster, and these four tables are the members whose names match it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(176)]
        public virtual extern void set_SelectiveColorCyan([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Read side of DispId 177, with the same short index and short value as the cyan table.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(177)]
        public virtual extern short get_SelectiveColorMagenta([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short into DispId 177. Negative values are representable and are not screened
        /// before the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(177)]
        public virtual extern void set_SelectiveColorMagenta([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads DispId 178 with a short index. With 16-bit indexes, the table can address at most
        /// 65536 positions from this side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(178)]
        public virtual extern short get_SelectiveColorYellow([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short into DispId 178. The [In] markers on both by-value shorts match the
        /// default behavior.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(178)]
        public virtual extern void set_SelectiveColorYellow([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads DispId 179, the last of the four selective color tables.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(179)]
        public virtual extern short get_SelectiveColorBlack([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short into DispId 179. Each of the four tables is written entry by entry, one
        /// COM call per value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(179)]
        public virtual extern void set_SelectiveColorBlack([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Raster-only call under DispId 180. Filling the four tables above takes one call per
        /// entry, so setting 10 entries in each costs 40 COM calls before this one.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(180)]
        public virtual extern short SelectiveColor([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// lThreshold is an int, so thresholds above 32767 can pass here, unlike the short
        /// thresholds taken by Solarize and AutoTrim.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(181)]
        public virtual extern short Skeleton([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lThreshold);
        
        /// <summary>
        /// Raster-only call under DispId 182. It takes no settings argument, so anything else it
        /// uses must already be on the raster object or on the COM object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(182)]
        public virtual extern short HolesRemovalBitmapRgn([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// Reads a short at a short index under DispId 183. GrayScaleRed, Green and Blue sit on
        /// consecutive IDs 183 to 185.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(183)]
        public virtual extern short get_GrayScaleRed([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short into DispId 183, one index per call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(183)]
        public virtual extern void set_GrayScaleRed([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Read side of DispId 184, with the same shape as GrayScaleRed.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(184)]
        public virtual extern short get_GrayScaleGreen([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short into DispId 184. An int value needs a cast, and 65535 wraps to -1 when
        /// cast unchecked.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(184)]
        public virtual extern void set_GrayScaleGreen([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads DispId 185, the blue member of the three.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(185)]
        public virtual extern short get_GrayScaleBlue([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short into DispId 185. GrayscaleExt, by contrast, receives its three weights
        /// directly as arguments.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(185)]
        public virtual extern void set_GrayScaleBlue([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// crColor is an OLE_COLOR, and lFlags is a ReplaceColorsConstants value despite its l
        /// prefix. GrayScaleToMultitone uses the same enum type for its Flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(186)]
        public virtual extern short GrayScaleToDuotone([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crColor, [System.Runtime.InteropServices.In()] ReplaceColorsConstants lFlags);
        
        /// <summary>
        /// Takes only int flags after the raster; the signature carries no level values of its own.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(207)]
        public virtual extern short ColorLevel([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Two int clip values, then int flags. Nothing here checks lBlackClip or lWhiteClip
        /// against any range.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(208)]
        public virtual extern short AutoColorLevel([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lBlackClip, [System.Runtime.InteropServices.In()] int lWhiteClip, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Read-only under DispId 210 with an int index. There is no setter, so its values can only
        /// be produced on the COM side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(210)]
        public virtual extern int get_CorrelationX([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Read-only under DispId 211, the Y partner of CorrelationX. The X and Y values at one
        /// index are read by two separate calls.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(211)]
        public virtual extern int get_CorrelationY([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Two rasters, then short X and Y steps and an int threshold. Larger steps must still fit
        /// in 16 bits; (short)40000 becomes -25536.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(213)]
        public virtual extern short Correlation([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pCorrelationRaster, [System.Runtime.InteropServices.In()] short iStepX, [System.Runtime.InteropServices.In()] short iStepY, [System.Runtime.InteropServices.In()] int lThreshold);
        
        /// <summary>
        /// Takes the raster, a short index, an overlay raster and int flags. The overlay is passed
        /// as an interface pointer, so the caller still holds its own reference after the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(214)]
        public virtual extern short SetOverlayBitmap([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pOverlayRaster, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Same parameters as SetOverlayBitmap. The overlay raster is [In], so the call cannot hand
        /// back a new object; any result has to arrive in the object the caller supplies.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(215)]
        public virtual extern short GetOverlayBitmap([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pOverlayRaster, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Returns a short, so a count is capped at 32767 on this side. The iIndex taken by the
        /// other overlay calls is also a short, matching this range.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(216)]
        public virtual extern short GetOverlayCount([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Takes the raster, a short overlay index and int flags, the same three-argument shape as
        /// SetOverlayAttributes and GetOverlayAttributes.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(217)]
        public virtual extern short UpdateOverlayBits([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Takes only a short index and int flags after the raster. No attribute values appear in
        /// the signature, so they must come from state already on the COM object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(220)]
        public virtual extern short SetOverlayAttributes([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Same parameters as SetOverlayAttributes. Only a short is returned, so any attributes it
        /// reads come back through COM-side state, not through arguments.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(221)]
        public virtual extern short GetOverlayAttributes([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// hDC is an int, so a device-context handle held as IntPtr must be narrowed first; in a
        /// 64-bit process, IntPtr.ToInt32 throws OverflowException for values outside the int
        /// range. The raster comes second, after the handle.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(222)]
        public virtual extern short PaintDCOverlay([System.Runtime.InteropServices.In()] int hDC, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Reads a short at a short index under DispId 243. The four GrayColor properties occupy
        /// IDs 243 to 246 and are declared in the order green, blue, threshold, red.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(243)]
        public virtual extern short get_GrayColorGreen([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short into DispId 243, one entry per call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(243)]
        public virtual extern void set_GrayColorGreen([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Read side of DispId 244: a short index in, a short value out.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(244)]
        public virtual extern short get_GrayColorBlue([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short into DispId 244. Constants within -32768 to 32767 need no cast, but
        /// variables of type int do.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(244)]
        public virtual extern void set_GrayColorBlue([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads an int under DispId 245, unlike its three short-valued neighbors, so thresholds
        /// beyond 32767 can come back.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(245)]
        public virtual extern int get_GrayColorThreshold([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes an int into DispId 245. The index stays a short, as in the other GrayColor
        /// members.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(245)]
        public virtual extern void set_GrayColorThreshold([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Reads a short from DispId 246, with the same shape as GrayColorGreen and GrayColorBlue.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(246)]
        public virtual extern short get_GrayColorRed([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short into DispId 246. Setting all four GrayColor entries for one index takes
        /// four separate COM calls.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(246)]
        public virtual extern void set_GrayColorRed([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads a short at a short index under DispId 247. ComponentMinRange and ComponentMaxRange
        /// share this shape on IDs 247 and 248.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(247)]
        public virtual extern short get_ComponentMinRange([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short into DispId 247. Nothing here checks it against the matching
        /// ComponentMaxRange entry.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(247)]
        public virtual extern void set_ComponentMinRange([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads DispId 248, the upper counterpart of ComponentMinRange.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(248)]
        public virtual extern short get_ComponentMaxRange([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes a short into DispId 248. A minimum above the maximum at the same index is
        /// accepted on this side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(248)]
        public virtual extern void set_ComponentMaxRange([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads an int under DispId 249, wider than the two range properties, so flag bits above
        /// bit 15 fit.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(249)]
        public virtual extern int get_ComponentFlags([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes an int into DispId 249. Bits are combined with | on ints; 0x1 | 0x4, for example,
        /// gives 5 as the value to pass.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(249)]
        public virtual extern void set_ComponentFlags([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Reads a short at an int index under DispId 254. The seven HSI properties run from 254 to
        /// 260 with this same shape.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(254)]
        public virtual extern short get_HSIHue([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes a short into DispId 254, one index per call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(254)]
        public virtual extern void set_HSIHue([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Read side of DispId 255: an int index in, a short value out.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(255)]
        public virtual extern short get_HSISaturation([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes a short into DispId 255. Values beyond 32767 wrap if cast unchecked.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(255)]
        public virtual extern void set_HSISaturation([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Read side of DispId 256. The index is an int here even though the values are shorts.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(256)]
        public virtual extern short get_HSIIntensity([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes a short into DispId 256. Negative values pass through as given.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(256)]
        public virtual extern void set_HSIIntensity([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads DispId 257. HSIOuterHigh and HSIOuterLow on 257 and 258 form one pair, and
        /// HSIInnerHigh and HSIInnerLow on 259 and 260 form another.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(257)]
        public virtual extern short get_HSIOuterHigh([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes a short into DispId 257. Nothing here orders it against HSIOuterLow at the same
        /// index.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(257)]
        public virtual extern void set_HSIOuterHigh([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads DispId 258, the low member of the outer pair.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(258)]
        public virtual extern short get_HSIOuterLow([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes a short into DispId 258. A low value greater than the matching high is accepted
        /// on this side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(258)]
        public virtual extern void set_HSIOuterLow([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads DispId 259, the high member of the inner pair.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(259)]
        public virtual extern short get_HSIInnerHigh([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes a short into DispId 259, with the same int index and short value as the other HSI
        /// setters.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(259)]
        public virtual extern void set_HSIInnerHigh([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads DispId 260, the last of the HSI properties.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(260)]
        public virtual extern short get_HSIInnerLow([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes a short into DispId 260. Setting all seven HSI entries for one index costs seven
        /// COM calls.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(260)]
        public virtual extern void set_HSIInnerLow([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Reads an OLE_COLOR at an int index under DispId 263. A stored magenta reads back as
        /// 0x00FF00FF, or 16711935.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(263)]
        [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        public virtual extern uint get_ReplaceColorValue([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes an OLE_COLOR into DispId 263. ColorTranslator.ToOle returns an int; cast it with
        /// (uint) in an unchecked context to keep the bit pattern.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(263)]
        public virtual extern void set_ReplaceColorValue([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")] uint pVal);
        
        /// <summary>
        /// Reads an int at an int index under DispId 264. ReplaceColorValue uses the same int index
        /// type.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(264)]
        public virtual extern int get_ReplaceColorFuzziness([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes an int into DispId 264. Nothing here ties its number of entries to
        /// ReplaceColorValue's.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(264)]
        public virtual extern void set_ReplaceColorFuzziness([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Reads an int coordinate at an int index under DispId 266. ContourX and ContourY, on 266
        /// and 267, are separate properties read point by point.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(266)]
        public virtual extern int get_ContourX([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes an int into DispId 266. Setting one point takes two calls, one here and one to
        /// set_ContourY.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(266)]
        public virtual extern void set_ContourX([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Read side of DispId 267, the Y partner of ContourX.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(267)]
        public virtual extern int get_ContourY([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes an int into DispId 267. Nothing here keeps ContourX and ContourY the same length.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(267)]
        public virtual extern void set_ContourY([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Reads an int at an int index under DispId 287. It is paired with set_UserShape.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(287)]
        public virtual extern int get_UserShape([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes an int into DispId 287, one entry per call, so a shape of N entries takes N COM
        /// calls.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(287)]
        public virtual extern void set_UserShape([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Reads an int at a short index under DispId 289. ReferencePointsX/Y and
        /// TransformedPointsX/Y use IDs 289 to 292.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(289)]
        public virtual extern int get_ReferencePointsX([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes an int into DispId 289. Indexes are shorts, so at most 65536 positions are
        /// addressable.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(289)]
        public virtual extern void set_ReferencePointsX([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Read side of DispId 290, the Y partner of ReferencePointsX.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(290)]
        public virtual extern int get_ReferencePointsY([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes an int into DispId 290. The X and Y values at one index take two calls.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(290)]
        public virtual extern void set_ReferencePointsY([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Reads an int at a short index under DispId 291, with the same shape as ReferencePointsX.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(291)]
        public virtual extern int get_TransformedPointsX([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes an int into DispId 291. Nothing here checks its count against the reference
        /// points.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(291)]
        public virtual extern void set_TransformedPointsX([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Read side of DispId 292, the Y partner of TransformedPointsX.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(292)]
        public virtual extern int get_TransformedPointsY([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes an int into DispId 292. This completes the four point tables.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(292)]
        public virtual extern void set_TransformedPointsY([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Reads an int at a short index under DispId 298. It is paired with set_MarkPointX.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(298)]
        public virtual extern int get_MarkPointX([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes an int into DispId 298, one index per call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(298)]
        public virtual extern void set_MarkPointX([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Read side of DispId 299, the Y partner of MarkPointX.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(299)]
        public virtual extern int get_MarkPointY([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes an int into DispId 299. Setting one point takes this call plus one to
        /// set_MarkPointX.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(299)]
        public virtual extern void set_MarkPointY([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Read-only under DispId 300. Nothing else here uses that ID, so the values can only be
        /// produced on the COM side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(300)]
        public virtual extern int get_MarkCMPointX([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Read-only under DispId 301, the Y partner of MarkCMPointX. GetMarksCenterMass is the
        /// raster call whose name matches.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(301)]
        public virtual extern int get_MarkCMPointY([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Reads a short addressed by two int indexes, lRow then lCol, under DispId 306. Both
        /// indexes are int, so swapping them compiles.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(306)]
        public virtual extern short get_UserFilterData([System.Runtime.InteropServices.In()] int lRow, [System.Runtime.InteropServices.In()] int lCol);
        
        /// <summary>
        /// Writes a short at (lRow, lCol). Filling a 5 by 5 grid takes 25 COM calls, one per cell.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(306)]
        public virtual extern void set_UserFilterData([System.Runtime.InteropServices.In()] int lRow, [System.Runtime.InteropServices.In()] int lCol, [System.Runtime.InteropServices.In()] short pVal);
        
        /// <summary>
        /// Returns a LEADMarkInfo marshaled as an interface, so the caller receives a runtime
        /// callable wrapper around a COM object. Marshal.ReleaseComObject can release it early
        /// instead of waiting for garbage collection.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(309)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern LEADMarkInfo get_Mark([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Three ints follow the raster: dimension, amount and flags, each with the full 32-bit
        /// range here.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(350)]
        public virtual extern short AdaptiveContrast([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lDim, [System.Runtime.InteropServices.In()] int lAmount, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Takes a short iFactor and an int lFlags. Multiply at DispId 113 also takes a short
        /// iFactor.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(351)]
        public virtual extern short ApplyMathLogic([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iFactor, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Eleven arguments: six int counts and sizes, three OLE_COLORs for scratches, dust and
        /// pits, and int flags. All three colors are uint, so only their order separates them.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(352)]
        public virtual extern short Aging([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lHScratchCount, [System.Runtime.InteropServices.In()] int lVScratchCount, [System.Runtime.InteropServices.In()] int lMaxScratchLen, [System.Runtime.InteropServices.In()] int lDustDensity, [System.Runtime.InteropServices.In()] int lPitsDensity, [System.Runtime.InteropServices.In()] int lMaxPitSize, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crScratch, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crDust, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crPits, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Three shorts give contrast, brightness and intensity, in that order. All are signed, so
        /// negative adjustments are representable.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(353)]
        public virtual extern short ContrastBrightIntensity([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iContrast, [System.Runtime.InteropServices.In()] short iBrightness, [System.Runtime.InteropServices.In()] short iIntensity);
        
        /// <summary>
        /// Three ints, an OLE_COLOR and int flags. PuzzleEffect at DispId 357 has exactly the same
        /// parameter list.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(354)]
        public virtual extern short DiceEffect([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lXBlock, [System.Runtime.InteropServices.In()] int lYBlock, [System.Runtime.InteropServices.In()] int lRandomize, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crColor, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Two ints follow the raster. AutoBinary, by contrast, takes no settings at all.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(355)]
        public virtual extern short DynamicBinary([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lDim, [System.Runtime.InteropServices.In()] int lLocalContrast);
        
        /// <summary>
        /// Two ints, then an EdgeDetectEffectConstants value, whose integer value is passed as is.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(356)]
        public virtual extern short EdgeDetectEffect([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lLevel, [System.Runtime.InteropServices.In()] int lThreshold, [System.Runtime.InteropServices.In()] EdgeDetectEffectConstants Flags);
        
        /// <summary>
        /// Same signature as DiceEffect, so a Func&lt;object, int, int, int, uint, int, short&gt;
        /// holds either one.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(357)]
        public virtual extern short PuzzleEffect([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lXBlock, [System.Runtime.InteropServices.In()] int lYBlock, [System.Runtime.InteropServices.In()] int lRandomize, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crColor, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Six ints: contrast, two edge values, two latitude values and flags. Mixing up the pairs
        /// of the same type compiles without any warning.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(358)]
        public virtual extern short MultiScaleEnhancement([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lContrast, [System.Runtime.InteropServices.In()] int lEdgeLevels, [System.Runtime.InteropServices.In()] int lEdgeCoeff, [System.Runtime.InteropServices.In()] int lLatitudeLevels, [System.Runtime.InteropServices.In()] int lLatitudeCoeff, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Nine arguments: short X and Y origin, int radius, ring count and randomize, an
        /// OLE_COLOR, a short angle and int flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(359)]
        public virtual extern short RingEffect([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iXOrigin, [System.Runtime.InteropServices.In()] short iYOrigin, [System.Runtime.InteropServices.In()] int lRadius, [System.Runtime.InteropServices.In()] int lRingCount, [System.Runtime.InteropServices.In()] int lRandomize, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crColor, [System.Runtime.InteropServices.In()] short iAngle, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// One bool follows the raster, without [In], and crosses as VARIANT_BOOL: -1 for true.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(360)]
        public virtual extern short ColorIntensityBalance([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, bool bLuminance);
        
        /// <summary>
        /// The destination raster comes first, then the source, then four ints: source low bit,
        /// source high bit, destination low bit and destination bits per pixel. Both rasters are
        /// object, so the wrong order compiles.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(361)]
        public virtual extern short ShiftData([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterDst, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterSrc, [System.Runtime.InteropServices.In()] int lSrcLowBit, [System.Runtime.InteropServices.In()] int lSrcHighBit, [System.Runtime.InteropServices.In()] int lDstLowBit, [System.Runtime.InteropServices.In()] int lDstBitsPerPixel);
        
        /// <summary>
        /// Destination and source rasters, an OLE_COLOR, source low and high bit ints, an int
        /// threshold, and a bool combine flag that crosses as VARIANT_BOOL.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(362)]
        public virtual extern short SelectData([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterDst, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterSrc, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crColor, [System.Runtime.InteropServices.In()] int lSrcLowBit, [System.Runtime.InteropServices.In()] int lSrcHighBit, [System.Runtime.InteropServices.In()] int lThreshold, [System.Runtime.InteropServices.In()] bool bCombine);
        
        /// <summary>
        /// Destination, source, then int flags without [In]. All three travel only into the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(363)]
        public virtual extern short DigitalSubtract([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterDst, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterSrc, int lFlags);
        
        /// <summary>
        /// Short X and Y translation come first, then int angle, X scale, Y scale and flags.
        /// GetTransformationParameters at DispId 388 is the call whose name mirrors it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(364)]
        public virtual extern short ApplyTransformationParameters([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iXTranslation, [System.Runtime.InteropServices.In()] short iYTranslation, [System.Runtime.InteropServices.In()] int lAngle, [System.Runtime.InteropServices.In()] int lXScale, [System.Runtime.InteropServices.In()] int lYScale, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// The destination raster comes first and the source second, with no other settings.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(365)]
        public virtual extern short ColorizeGray([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterDst, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterSrc);
        
        /// <summary>
        /// A MarkTypeConstants value, then four ints: min scale, max scale, width and height. The
        /// short result is the only direct answer.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(366)]
        public virtual extern short IsRegistrationMark([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] MarkTypeConstants Type, [System.Runtime.InteropServices.In()] int lMinScale, [System.Runtime.InteropServices.In()] int lMaxScale, [System.Runtime.InteropServices.In()] int lWidth, [System.Runtime.InteropServices.In()] int lHeight);
        
        /// <summary>
        /// Takes ShadowDirectionConstants, an int threshold without [In], and AddShadowConstants.
        /// RomanMosaic and MosaicTiles use the same direction enum type.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(367)]
        public virtual extern short AddShadow([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] ShadowDirectionConstants Direction, int lThreshold, [System.Runtime.InteropServices.In()] AddShadowConstants Flags);
        
        /// <summary>
        /// Int dimension and threshold, a short angle, then edge and background OLE_COLORs.
        /// EdgeDetectStatistical has no angle and uses shorts instead.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(368)]
        public virtual extern short DirectionEdgeStatistical([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lDim, [System.Runtime.InteropServices.In()] int lThreshold, [System.Runtime.InteropServices.In()] short iAngle, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crEdgeColor, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crBkColor);
        
        /// <summary>
        /// An int rolling-ball size, a ShrinkConstants value, an int brightness factor and int
        /// flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(369)]
        public virtual extern short SubtractBackground([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lRollingBall, [System.Runtime.InteropServices.In()] ShrinkConstants ShrinkSize, [System.Runtime.InteropServices.In()] int lBrightnessFactor, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// An int threshold and a SegmentConstants value. The enum is passed as its integer value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(370)]
        public virtual extern short Segment([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lThreshold, [System.Runtime.InteropServices.In()] SegmentConstants Flags);
        
        /// <summary>
        /// ManipulationConstants selects by value and lFactor is an int. Any integer cast to the
        /// enum type compiles.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(371)]
        public virtual extern short MathFunction([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] ManipulationConstants Type, [System.Runtime.InteropServices.In()] int lFactor);
        
        /// <summary>
        /// Two ints, line spacing then maximum height by name. Swapping them compiles.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(372)]
        public virtual extern short RevEffect([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lLineSpace, [System.Runtime.InteropServices.In()] int lMaxHeight);
        
        /// <summary>
        /// Only a ColorSpaceThresholdConstants value follows the raster. It is a different type
        /// from ColorSpaceConstants, so the two cannot be mixed without a cast.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(373)]
        public virtual extern short ColorThreshold([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] ColorSpaceThresholdConstants ColorSpace);
        
        /// <summary>
        /// Three shorts. iHue carries no [In] while the others do, which has no effect on by-value
        /// marshaling.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(374)]
        public virtual extern short HueSaturationIntensity([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, short iHue, [System.Runtime.InteropServices.In()] short iSaturation, [System.Runtime.InteropServices.In()] short iIntensity);
        
        /// <summary>
        /// Three shorts for hue, saturation and brightness. ReplaceColorValue and
        /// ReplaceColorFuzziness are the indexed properties closest in name, but nothing here
        /// references them.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(375)]
        public virtual extern short ColorReplace([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] short iHue, [System.Runtime.InteropServices.In()] short iSaturation, [System.Runtime.InteropServices.In()] short iBrightness);
        
        /// <summary>
        /// Raster-only call under DispId 376. Any weights it uses cannot come from its arguments.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(376)]
        public virtual extern short ColorReplaceWeighted([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// Raster-only call under DispId 377. It fits a Func&lt;object, short&gt; like the other
        /// raster-only calls.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(377)]
        public virtual extern short FunctionalLight([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// A ChannelConstants value, then an int start and end. Nothing here checks lStart &lt;=
        /// lEnd.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(378)]
        public virtual extern short GetBitmapStatisticsInfo([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] ChannelConstants Channel, [System.Runtime.InteropServices.In()] int lStart, [System.Runtime.InteropServices.In()] int lEnd);
        
        /// <summary>
        /// Takes no arguments, so its inputs can come only from the COM object this instance wraps.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(379)]
        public virtual extern short GetFeretsDiameter();
        
        /// <summary>
        /// Takes a bool bWeighted after the raster, crossing as VARIANT_BOOL, -1 for true.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(380)]
        public virtual extern short GetObjectInfo([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] bool bWeighted);
        
        /// <summary>
        /// Raster-only call under DispId 381. FreeFourierTransformation at DispId 382 takes no
        /// arguments, so anything it releases must be held by the COM object, not by a raster
        /// passed to it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(381)]
        public virtual extern short InitFourierTransformation([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// Takes no arguments and acts on the COM object this instance wraps. The short result is
        /// its only output.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(382)]
        public virtual extern short FreeFourierTransformation();
        
        /// <summary>
        /// Takes only the raster and int flags, under DispId 383. Any bit pattern compiles.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(383)]
        public virtual extern short FastFourierTransformation([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Four int harmonic bounds, min and max X then min and max Y, followed by int flags.
        /// FrequencyFilter takes the same four bounds without a raster.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(384)]
        public virtual extern short DiscreteFourierTransformation([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lMinHarmonicX, [System.Runtime.InteropServices.In()] int lMaxHarmonicX, [System.Runtime.InteropServices.In()] int lMinHarmonicY, [System.Runtime.InteropServices.In()] int lMaxHarmonicY, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Raster and int flags, the same shape as FastFourierTransformation, under DispId 385.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(385)]
        public virtual extern short DisplayFourierTransformation([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Takes no raster. The four harmonic bounds and flags reach only the COM object, so the
        /// data they act on must already be held there.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(386)]
        public virtual extern short FrequencyFilter([System.Runtime.InteropServices.In()] int lMinHarmonicX, [System.Runtime.InteropServices.In()] int lMaxHarmonicX, [System.Runtime.InteropServices.In()] int lMinHarmonicY, [System.Runtime.InteropServices.In()] int lMaxHarmonicY, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Takes a mask raster and a bool bOnOff, which crosses as VARIANT_BOOL. No other raster is
        /// passed.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(387)]
        public virtual extern short FrequencyFilterMask([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pMaskRaster, [System.Runtime.InteropServices.In()] bool bOnOff);
        
        /// <summary>
        /// Raster-only call under DispId 388. Any parameters it finds cannot come back through its
        /// own arguments.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(388)]
        public virtual extern short GetTransformationParameters([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// Raster-only call. The read-only MarkCMPointX and MarkCMPointY properties are the members
        /// whose names match.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(389)]
        public virtual extern short GetMarksCenterMass([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// Raster-only call. UserFilterData at DispId 306, the grid filled one entry at a time, is
        /// the member whose name matches.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(390)]
        public virtual extern short UserFilter([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// Raster-only call. ContourX and ContourY, read one point per call, are the indexed
        /// properties whose names match.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(391)]
        public virtual extern short GetRgnContourPoints([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// Raster-only call. The short return caps any value it returns directly at 32767.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(392)]
        public virtual extern short GetRgnPerimeterLength([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// Raster-only call under DispId 393. The scale and size values IsRegistrationMark takes as
        /// arguments are not part of this signature.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(393)]
        public virtual extern short SearchRegMarks([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// Thirteen arguments and four rasters: destination, source, mask and underlay, each
        /// marshaled as IDispatch and typed object, so the compiler cannot catch them swapped. All
        /// coordinates and the opacity are shorts.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(394)]
        public virtual extern short TextureAlphaBlend([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterDst, [System.Runtime.InteropServices.In()] short iXDst, [System.Runtime.InteropServices.In()] short iYDst, [System.Runtime.InteropServices.In()] short iWidth, [System.Runtime.InteropServices.In()] short iHeight, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterSrc, [System.Runtime.InteropServices.In()] short iXSrc, [System.Runtime.InteropServices.In()] short iYSrc, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterMask, [System.Runtime.InteropServices.In()] short iOpacity, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterUnderlay, [System.Runtime.InteropServices.In()] short iXOffset, [System.Runtime.InteropServices.In()] short iYOffset);
        
        /// <summary>
        /// Takes the raster and int flags under DispId 395. ApplyLinearVOILUT takes a center and
        /// width as doubles instead.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(395)]
        public virtual extern short GetLinearVOILUT([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Shift has no [In], but a by-value enum travels only into the call anyway. It pairs by
        /// name with ConvertSignedToUnsigned.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(398)]
        public virtual extern short ConvertUnsignedToSigned([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, ConvertUnsignedToSignedConstants Shift);
        
        /// <summary>
        /// Three enums: MultitoneTypeConstants, MultitoneDistTypeConstants and
        /// ReplaceColorsConstants. They are distinct types, so mixing them needs an explicit cast.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(399)]
        public virtual extern short GrayScaleToMultitone([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] MultitoneTypeConstants ToneType, [System.Runtime.InteropServices.In()] MultitoneDistTypeConstants DistType, [System.Runtime.InteropServices.In()] ReplaceColorsConstants Flags);
        
        /// <summary>
        /// Reads an OLE_COLOR at a short index under DispId 400. A stored white reads back as
        /// 0x00FFFFFF.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(400)]
        [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        public virtual extern uint get_MultitoneColors([System.Runtime.InteropServices.In()] short iIndex);
        
        /// <summary>
        /// Writes an OLE_COLOR into DispId 400, one color per call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(400)]
        public virtual extern void set_MultitoneColors([System.Runtime.InteropServices.In()] short iIndex, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")] uint pVal);
        
        /// <summary>
        /// Reads an OLE_COLOR addressed by a short row and a short column under DispId 401.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(401)]
        [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        public virtual extern uint get_MultitoneGradient([System.Runtime.InteropServices.In()] short iRow, [System.Runtime.InteropServices.In()] short iCol);
        
        /// <summary>
        /// Writes an OLE_COLOR at (iRow, iCol). A grid of R rows and C columns takes R times C
        /// calls; 4 by 16, for example, is 64.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(401)]
        public virtual extern void set_MultitoneGradient([System.Runtime.InteropServices.In()] short iRow, [System.Runtime.InteropServices.In()] short iCol, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")] uint pVal);
        
        /// <summary>
        /// Data is an object marshaled as UnmanagedType.Struct, which for object means a COM
        /// VARIANT. ApplyModalityLUT at DispId 406 takes a LEADRasterVariant interface instead.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(402)]
        public virtual extern short ApplyModalityLUT2([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Data, [System.Runtime.InteropServices.In()] int lFirstStoredPixelValueMapped, [System.Runtime.InteropServices.In()] ModalityLUTConstants Flags);
        
        /// <summary>
        /// Two doubles, intercept then slope, followed by ModalityLUTConstants. Doubles keep whole
        /// numbers exact up to 2^53.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(403)]
        public virtual extern short ApplyLinearModalityLUT([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] double dIntercept, [System.Runtime.InteropServices.In()] double dSlope, [System.Runtime.InteropServices.In()] ModalityLUTConstants Flags);
        
        /// <summary>
        /// Like ApplyModalityLUT2 but with VOILUTConstants. Data again crosses as a VARIANT.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(404)]
        public virtual extern short ApplyVOILUT2([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Data, [System.Runtime.InteropServices.In()] int lFirstStoredPixelValueMapped, [System.Runtime.InteropServices.In()] VOILUTConstants Flags);
        
        /// <summary>
        /// Center and width as doubles, then VOILUTConstants. The two doubles are positional, so
        /// swapping them compiles.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(405)]
        public virtual extern short ApplyLinearVOILUT([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] double dCenter, [System.Runtime.InteropServices.In()] double dWidth, [System.Runtime.InteropServices.In()] VOILUTConstants Flags);
        
        /// <summary>
        /// Data is a LEADRasterVariant from LTRASTERVARIANTLib, marshaled as an interface pointer.
        /// lFirstStoredPixelValueMapped is a separate int.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(406)]
        public virtual extern short ApplyModalityLUT([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant Data, [System.Runtime.InteropServices.In()] int lFirstStoredPixelValueMapped, [System.Runtime.InteropServices.In()] ModalityLUTConstants Flags);
        
        /// <summary>
        /// Mirrors ApplyModalityLUT with VOILUTConstants, under DispId 407. The two enum types
        /// differ, so the flags cannot be swapped without a cast.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(407)]
        public virtual extern short ApplyVOILUT([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] LTRASTERVARIANTLib.LEADRasterVariant Data, [System.Runtime.InteropServices.In()] int lFirstStoredPixelValueMapped, [System.Runtime.InteropServices.In()] VOILUTConstants Flags);
        
        /// <summary>
        /// An int threshold and EdgeDetectorConstants. EdgeDetector takes the same enum with a
        /// short threshold, so thresholds above 32767 need this call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(408)]
        public virtual extern short EdgeDetectorExt([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, int lThreshold, EdgeDetectorConstants Filter);
        
        /// <summary>
        /// An int maximum deskew angle, an OLE_COLOR fill, int flags and a bool bEnableSliceEvent
        /// that crosses as VARIANT_BOOL. The class's ComSourceInterfaces attribute names the event
        /// interface through which COM-side events reach managed handlers.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(409)]
        public virtual extern short Slice([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lMaxDeskewAngle, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags, [System.Runtime.InteropServices.In()] bool bEnableSliceEvent);
        
        /// <summary>
        /// Two ints, offset then opacity. Neither is range-checked on this side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(412)]
        public virtual extern short Fragment([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lOffset, [System.Runtime.InteropServices.In()] int lOpacity);
        
        /// <summary>
        /// An int gamma and GammaCorrectConstants. GammaCorrect takes only a short gamma.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(413)]
        public virtual extern short GammaCorrectExt([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lGamma, [System.Runtime.InteropServices.In()] GammaCorrectConstants Flags);
        
        /// <summary>
        /// Two int angles, A then B. Swapping them compiles.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(414)]
        public virtual extern short AdjustTint([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lAngleA, [System.Runtime.InteropServices.In()] int lAngleB);
        
        /// <summary>
        /// An int ratio, then an int dimension, both passed by value with the full 32-bit range.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(415)]
        public virtual extern short ColoredPencil([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lRatio, [System.Runtime.InteropServices.In()] int lDim);
        
        /// <summary>
        /// An int radius and opacity. GaussianFilter's radius, by contrast, is a short.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(416)]
        public virtual extern short HighPassFilter([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lRadius, [System.Runtime.InteropServices.In()] int lOpacity);
        
        /// <summary>
        /// An int size, an OLE_COLOR and int flags. Yellow (255,255,0) is 0x0000FFFF, or 65535.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(417)]
        public virtual extern short Pointillist([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lSize, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crColor, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Int horizontal and vertical shifts, a back color and OffsetConstants. Negative shifts
        /// are representable.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(418)]
        public virtual extern short Offset([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lHorizontalShift, [System.Runtime.InteropServices.In()] int lVerticalShift, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crBackColor, [System.Runtime.InteropServices.In()] OffsetConstants Flags);
        
        /// <summary>
        /// Three ints for angle, amount and depth, then MaskConvolutionConstants.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(419)]
        public virtual extern short MaskConvolution([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lAngle, [System.Runtime.InteropServices.In()] int lAmount, [System.Runtime.InteropServices.In()] int lDepth, [System.Runtime.InteropServices.In()] MaskConvolutionConstants Flags);
        
        /// <summary>
        /// Four ints, then an OLE_COLOR glow color, which comes last, after lWhiteNoise.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(420)]
        public virtual extern short DiffuseGlow([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lGlowAmount, [System.Runtime.InteropServices.In()] int lClearAmount, [System.Runtime.InteropServices.In()] int lSpreadAmount, [System.Runtime.InteropServices.In()] int lWhiteNoise, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crGlowColor);
        
        /// <summary>
        /// An int maximum radius and four int angles in cyan, magenta, yellow, black order.
        /// HalfTone takes a single int angle.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(421)]
        public virtual extern short ColorHalfTone([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lMaxRad, [System.Runtime.InteropServices.In()] int lCyanAngle, [System.Runtime.InteropServices.In()] int lMagentaAngle, [System.Runtime.InteropServices.In()] int lYellowAngle, [System.Runtime.InteropServices.In()] int lBlackAngle);
        
        /// <summary>
        /// A second raster, pDisplacementMap, then int horizontal and vertical factors, an
        /// OLE_COLOR fill and int flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(422)]
        public virtual extern short DisplaceMap([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pDisplacementMap, [System.Runtime.InteropServices.In()] int lHorzFact, [System.Runtime.InteropServices.In()] int lVertFact, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Int amplitude, attenuation, frequency and phase, an int center point, an OLE_COLOR fill
        /// and flags. XCenterPt and YCenterPt are ints here, unlike the short centers in Ripple.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(423)]
        public virtual extern short ZigZag([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lAmplitude, [System.Runtime.InteropServices.In()] int lAttenuation, [System.Runtime.InteropServices.In()] int lFrequency, [System.Runtime.InteropServices.In()] int lPhase, [System.Runtime.InteropServices.In()] int XCenterPt, [System.Runtime.InteropServices.In()] int YCenterPt, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crFill, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// A second raster, pRasterThumb, then six ints: transparency, emboss, offsets, tile offset
        /// and flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(424)]
        public virtual extern short Canvas([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterThumb, [System.Runtime.InteropServices.In()] int lTransparency, [System.Runtime.InteropServices.In()] int lEmboss, [System.Runtime.InteropServices.In()] int lXOffset, [System.Runtime.InteropServices.In()] int lYOffset, [System.Runtime.InteropServices.In()] int lTilesOffset, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Four ints, two OLE_COLORs for background then clouds, and a CloudsEffectConstants value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(425)]
        public virtual extern short Clouds([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lSeed, [System.Runtime.InteropServices.In()] int lFrequency, [System.Runtime.InteropServices.In()] int lDensity, [System.Runtime.InteropServices.In()] int lOpacity, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crBackColor, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crCloudsColor, [System.Runtime.InteropServices.In()] CloudsEffectConstants Flags);
        
        /// <summary>
        /// Int tile size and border, ShadowDirectionConstants, an int shadow threshold, an
        /// OLE_COLOR and flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(426)]
        public virtual extern short RomanMosaic([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lTileWidth, [System.Runtime.InteropServices.In()] int lTileHeight, [System.Runtime.InteropServices.In()] int lBorder, [System.Runtime.InteropServices.In()] ShadowDirectionConstants ShadowAngle, [System.Runtime.InteropServices.In()] int lShadowThresh, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crColor, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Twelve arguments: four ints, background and Perlin OLE_COLORs, then five ints ending
        /// with the flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(427)]
        public virtual extern short Perlin([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lSeed, [System.Runtime.InteropServices.In()] int lFrequency, [System.Runtime.InteropServices.In()] int lDensity, [System.Runtime.InteropServices.In()] int lOpacity, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crBackColor, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crPerlinColor, [System.Runtime.InteropServices.In()] int lxCircle, [System.Runtime.InteropServices.In()] int lyCircle, [System.Runtime.InteropServices.In()] int lFreqLayout, [System.Runtime.InteropServices.In()] int lDenLayout, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Five ints for contrast, ripple and angles, foreground and background OLE_COLORs, then a
        /// HalfTonePatterenConstants value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(428)]
        public virtual extern short HalfTonePattern([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lContrast, [System.Runtime.InteropServices.In()] int lRipple, [System.Runtime.InteropServices.In()] int lAngleContrast, [System.Runtime.InteropServices.In()] int lAngleRipple, [System.Runtime.InteropServices.In()] int lAngleOffset, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crForGround, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crBackGround, [System.Runtime.InteropServices.In()] HalfTonePatterenConstants Flags);
        
        /// <summary>
        /// Fifteen arguments: twelve ints for size, offset, width, angle and roughness values, an
        /// OLE_COLOR mortar color, and int flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(429)]
        public virtual extern short BricksTexture([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lBricksWidth, [System.Runtime.InteropServices.In()] int lBricksHeight, [System.Runtime.InteropServices.In()] int lOffsetX, [System.Runtime.InteropServices.In()] int lOffsetY, [System.Runtime.InteropServices.In()] int lEdgeWidth, [System.Runtime.InteropServices.In()] int lMortarWidth, [System.Runtime.InteropServices.In()] int lShadeAngle, [System.Runtime.InteropServices.In()] int lRowDifference, [System.Runtime.InteropServices.In()] int lMortarRoughness, [System.Runtime.InteropServices.In()] int lMortarRoughnessEevenness, [System.Runtime.InteropServices.In()] int lBricksRoughness, [System.Runtime.InteropServices.In()] int lBricksRoughnessEevenness, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crMortarColor, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// An int angle range and resolution, an OLE_COLOR back color and int flags. Deskew takes
        /// only the color and flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(430)]
        public virtual extern short DeskewExt([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lAngleRange, [System.Runtime.InteropServices.In()] int lAngleResolution, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crBack, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Ten arguments: two rasters, six ints, a bool bRemoveHoles that crosses as VARIANT_BOOL,
        /// and an LTRASTERLib region-combine enum named lCombineMode.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(431)]
        public virtual extern short SetKaufmannRgn([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pKaufmannRaster, [System.Runtime.InteropServices.In()] int lRadius, [System.Runtime.InteropServices.In()] int lMinInput, [System.Runtime.InteropServices.In()] int lMaxInput, [System.Runtime.InteropServices.In()] int lRgnThreshold, [System.Runtime.InteropServices.In()] int lXRgnStart, [System.Runtime.InteropServices.In()] int lYRgnStart, [System.Runtime.InteropServices.In()] bool bRemoveHoles, [System.Runtime.InteropServices.In()] LTRASTERLib.RgnCombineModeConstants lCombineMode);
        
        /// <summary>
        /// A background OLE_COLOR and PerspectiveConstants. PerspectivePointsX and
        /// PerspectivePointsY are the indexed properties whose names match.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(432)]
        public virtual extern short Perspective([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crBkgColor, [System.Runtime.InteropServices.In()] PerspectiveConstants Flags);
        
        /// <summary>
        /// Twelve arguments: four ints, three OLE_COLORs for highlight, background and shading,
        /// then four ints ending with the flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(433)]
        public virtual extern short ColoredBalls([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lNumBalls, [System.Runtime.InteropServices.In()] int lSize, [System.Runtime.InteropServices.In()] int lSizeVariation, [System.Runtime.InteropServices.In()] int lHighLightAng, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crHighLight, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crBkgColor, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crShadingColor, [System.Runtime.InteropServices.In()] int lAvrBallClrOpacity, [System.Runtime.InteropServices.In()] int lBallClrOpacityVariation, [System.Runtime.InteropServices.In()] int lRipple, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Int X and Y steps and an int threshold. CorrelationListX, CorrelationListY and
        /// CorrelationListIndex are the read-only properties whose names match.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(434)]
        public virtual extern short CorrelationList([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lXStep, [System.Runtime.InteropServices.In()] int lYStep, [System.Runtime.InteropServices.In()] int lThreshold);
        
        /// <summary>
        /// Int center, fading and size values, an OLE_COLOR and int flags. Every numeric input is a
        /// full int.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(435)]
        public virtual extern short Vignette([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lCenterX, [System.Runtime.InteropServices.In()] int lCenterY, [System.Runtime.InteropServices.In()] int lFading, [System.Runtime.InteropServices.In()] int lFadingRate, [System.Runtime.InteropServices.In()] int lWidth, [System.Runtime.InteropServices.In()] int lHeight, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crVigColor, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Twelve arguments, with lFlags eighth, in the middle, ahead of ShadowAngle, the threshold
        /// and two colors. Code copied from calls that end in flags must not put it last here.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(436)]
        public virtual extern short MosaicTiles([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lOpacity, [System.Runtime.InteropServices.In()] int lPenWidth, [System.Runtime.InteropServices.In()] int lTileWidth, [System.Runtime.InteropServices.In()] int lTileHeight, [System.Runtime.InteropServices.In()] int lCenterX, [System.Runtime.InteropServices.In()] int lCenterY, [System.Runtime.InteropServices.In()] int lFlags, [System.Runtime.InteropServices.In()] ShadowDirectionConstants ShadowAngle, [System.Runtime.InteropServices.In()] int lShadowThreshold, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crBorderColor, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint crTilesColor);
        
        /// <summary>
        /// Seven ints: red, green and blue frequencies, opacity, shift, size and flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(437)]
        public virtual extern short PlasmaFilter([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lRedFreq, [System.Runtime.InteropServices.In()] int lGreenFreq, [System.Runtime.InteropServices.In()] int lBlueFreq, [System.Runtime.InteropServices.In()] int lOpacity, [System.Runtime.InteropServices.In()] int lShift, [System.Runtime.InteropServices.In()] int lSize, [System.Runtime.InteropServices.In()] int lFlags);
        
        /// <summary>
        /// Raster-only call under DispId 438. Any input besides the raster must already be on the
        /// COM object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(438)]
        public virtual extern short ShiftMinimumToZero([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster);
        
        /// <summary>
        /// An int shift amount, then min and max input, then min and max output. Nothing here
        /// checks each minimum against its maximum.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(439)]
        public virtual extern short ShiftZeroToNegative([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lShiftAmount, [System.Runtime.InteropServices.In()] int lMinInput, [System.Runtime.InteropServices.In()] int lMaxInput, [System.Runtime.InteropServices.In()] int lMinOutput, [System.Runtime.InteropServices.In()] int lMaxOutput);
        
        /// <summary>
        /// The setter is declared before its getter. Both use DispId 442, so declaration order does
        /// not matter to COM. It writes an int at an int index.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(442)]
        public virtual extern void set_PerspectivePointsX([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Reads an int from DispId 442 at an int index.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(442)]
        public virtual extern int get_PerspectivePointsX([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes an int into DispId 443, the Y partner of PerspectivePointsX, again declared
        /// before its getter.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(443)]
        public virtual extern void set_PerspectivePointsY([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Reads an int from DispId 443. Reading one point takes two calls, X and Y.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(443)]
        public virtual extern int get_PerspectivePointsY([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Reads an int at an int index under DispId 445. It is paired with set_ColoredBall.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(445)]
        public virtual extern int get_ColoredBall([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Writes an int into DispId 445, one entry per call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(445)]
        public virtual extern void set_ColoredBall([System.Runtime.InteropServices.In()] int lIndex, [System.Runtime.InteropServices.In()] int pVal);
        
        /// <summary>
        /// Read-only under DispId 447. There is no setter, so the values can come only from the COM
        /// side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(447)]
        public virtual extern int get_CorrelationListX([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Read-only under DispId 448, the Y partner of CorrelationListX.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(448)]
        public virtual extern int get_CorrelationListY([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Read-only under DispId 450. It shares the int index with the X and Y readers by name
        /// only.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(450)]
        public virtual extern int get_CorrelationListIndex([System.Runtime.InteropServices.In()] int lIndex);
        
        /// <summary>
        /// Takes CorrelationList's arguments plus a trailing raster-list object marshaled as
        /// IDispatch, under DispId 452.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(452)]
        public virtual extern short CorrelationList2([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, [System.Runtime.InteropServices.In()] int lXStep, [System.Runtime.InteropServices.In()] int lYStep, [System.Runtime.InteropServices.In()] int lThreshold, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterList);
        
        /// <summary>
        /// Takes FeatherAlphaBlend's arguments plus two int mask shifts, X then Y. Only pRaster and
        /// the shifts carry [In], which does not alter by-value marshaling.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(453)]
        public virtual extern short FeatherAlphaBlendExt([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRaster, float fLeft, float fTop, float fWidth, float fHeight, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterSrc, float fSrcLeft, float fSrcTop, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pRasterMask, [System.Runtime.InteropServices.In()] int nXMaskShift, [System.Runtime.InteropServices.In()] int nYMaskShift);
    }
}
