/*
 * Exposes a COM type library to .NET as a bit-flag enum of inverted-text options and two COM
 * classes bound by GUID, whose extern members the runtime forwards to the underlying COM object
 * rather than running managed code.
 */
namespace LTRASTERPROCLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    // Summary:
    //     InvertedTextFlags Enum
    public enum InvertedTextFlags : int
    {
        
        /// <summary>
        /// Each value is a separate bit, so options combine with bitwise OR.
        /// </summary>
        INVERTEDTEXT_USE_DPI = 1,
        
        INVERTEDTEXT_SINGLE_REGION = 2,
        
        INVERTEDTEXT_LEAD_REGION = 4,
        
        INVERTEDTEXT_CALLBACK_REGION = 8,
        
        INVERTEDTEXT_IMAGE_UNCHANGED = 16,
        
        /// <summary>
        /// This bit sits well above the others, and 1+2+4+8+16+4096 gives the 4127 of
        /// INVERTEDTEXT_ALLFLAGS.
        /// </summary>
        INVERTEDTEXT_USE_DIAGONALS = 4096,
        
        // Summary:
        //     All flags of the InvertedTextFlags enumeration.
        INVERTEDTEXT_ALLFLAGS = 4127
    }
    
    [ComImport()]
    [Guid("00140BD8-B1BA-11ce-ABC6-F5B2E79D9E3F")]
    [ClassInterface(ClassInterfaceType.None)]
    public class LEADMarkInfoClass : ILEADMarkInfo, LEADMarkInfo
    {
        /// <summary>
        /// DispId 13 identifies this getter to the COM object, and lIndex is passed in by value.
        /// </summary>
        [DispId(13)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_DetectedMarkPointY([In()] int lIndex);
    }
    
    [ComImport()]
    [Guid("00140B84-B1BA-11ce-ABC6-F5B2E79D9E3F")]
    [ClassInterface(ClassInterfaceType.None)]
    public class LEADOverlayAttributesClass : ILEADOverlayAttributes, LEADOverlayAttributes
    {
        [DispId(19)]
        [TypeLibFunc(((short)(64)))]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern short ExtInit([In()] int pData);
    }
}
