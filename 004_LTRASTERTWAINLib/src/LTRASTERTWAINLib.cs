/*
 * Declares the managed COM view of a TWAIN scanning component: named integer constants for TWAIN
 * capabilities and session options, one creatable coclass for JPEG compression tables, and the
 * dispatch event interface with one delegate type per event. No managed logic runs here. Each
 * class member is an extern call that the runtime forwards to the COM object, and events come in
 * through IDispatch by dispatch ID. Values cross the COM boundary as raw numbers, so enum values,
 * GUIDs and dispatch IDs have to stay exactly as declared. Several enums give two names to one
 * value, and the flag enums use distinct bits so their values can be OR-ed.
 */
namespace LTRASTERTWAINLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The only member is 1, so default(LTwainInitSessionFlags), which is 0, matches no named
    /// value.
    /// </summary>
    public enum LTwainInitSessionFlags
    {
        L_LTWAIN_INIT_MULTI_THREADED = 1
    }

    /// <summary>
    /// Values run implicitly from 0 to 14 in declaration order, so inserting or moving a member
    /// shifts every later value. LTwainNumericTypesConstants has the same positions; value 13 is
    /// L_TWTY_STR102 here and L_TWAINNUMERICTYPE_TW_STR1024 there.
    /// </summary>
    public enum LTwainItemTypeConstants
    {
        L_TWTY_INT8,
        L_TWTY_INT16,
        L_TWTY_INT32,
        L_TWTY_UINT8,
        L_TWTY_UINT16,
        L_TWTY_UINT32,
        L_TWTY_BOOL,
        L_TWTY_FIX32,
        L_TWTY_FRAME,
        L_TWTY_STR32,
        L_TWTY_STR64,
        L_TWTY_STR128,
        L_TWTY_STR255,
        L_TWTY_STR102,
        L_TWTY_UNI512
    }

    /// <summary>
    /// Five positional values from 0 to 4, with L_TWJC_NONE at 0, which is also the default of an
    /// unset field of this type.
    /// </summary>
    public enum LTwainJobControlConstants
    {
        L_TWJC_NONE,
        L_TWJC_JSIC,
        L_TWJC_JSIS,
        L_TWJC_JSXC,
        L_TWJC_JSXS
    }

    /// <summary>
    /// Every member is negative, from -4 to -1, so none of them equals 0, the value of an unset
    /// field of this type.
    /// </summary>
    public enum LTwainJpegQualityConstants
    {
        L_TWJQ_UNKNOWN = -4,
        L_TWJQ_LOW = -3,
        L_TWJQ_MEDIUM = -2,
        L_TWJQ_HIGH = -1
    }

    /// <summary>
    /// The first fourteen members take 0 to 13 implicitly. Every member after them has an explicit
    /// value, so numbering does not continue from L_TWLG_USERLOCALE at -1.
    /// </summary>
    public enum LTwainLanguageConstants
    {
        L_TWLG_DAN,
        L_TWLG_DUT,
        L_TWLG_ENG,
        L_TWLG_FCF,
        L_TWLG_FIN,
        L_TWLG_FRN,
        L_TWLG_GER,
        L_TWLG_ICE,
        L_TWLG_ITN,
        L_TWLG_NOR,
        L_TWLG_POR,
        L_TWLG_SPA,
        L_TWLG_SWE,
        L_TWLG_USA,
        /// <summary>
        /// -1 lies outside the range 0 to 0x71 that every other member uses.
        /// </summary>
        L_TWLG_USERLOCALE = -1,
        /// <summary>
        /// Numbering picks up at 14, right after L_TWLG_USA at 13. The literals mix decimal and hex
        /// in one run, e.g. 0x13 is 19 and the next member is 20.
        /// </summary>
        L_TWLG_AFRIKAANS = 14,
        L_TWLG_ALBANIA = 15,
        L_TWLG_ARABIC = 0x10,
        L_TWLG_ARABIC_ALGERIA = 0x11,
        L_TWLG_ARABIC_BAHRAIN = 0x12,
        L_TWLG_ARABIC_EGYPT = 0x13,
        L_TWLG_ARABIC_IRAQ = 20,
        L_TWLG_ARABIC_JORDAN = 0x15,
        L_TWLG_ARABIC_KUWAIT = 0x16,
        L_TWLG_ARABIC_LEBANON = 0x17,
        L_TWLG_ARABIC_LIBYA = 0x18,
        L_TWLG_ARABIC_MOROCCO = 0x19,
        L_TWLG_ARABIC_OMAN = 0x1a,
        L_TWLG_ARABIC_QATAR = 0x1b,
        L_TWLG_ARABIC_SAUDIARABIA = 0x1c,
        L_TWLG_ARABIC_SYRIA = 0x1d,
        L_TWLG_ARABIC_TUNISIA = 30,
        L_TWLG_ARABIC_UAE = 0x1f,
        L_TWLG_ARABIC_YEMEN = 0x20,
        L_TWLG_BASQUE = 0x21,
        L_TWLG_BYELORUSSIAN = 0x22,
        L_TWLG_BULGARIAN = 0x23,
        L_TWLG_CATALAN = 0x24,
        L_TWLG_CHINESE = 0x25,
        L_TWLG_CHINESE_HONGKONG = 0x26,
        L_TWLG_CHINESE_PRC = 0x27,
        L_TWLG_CHINESE_SINGAPORE = 40,
        L_TWLG_CHINESE_SIMPLIFIED = 0x29,
        L_TWLG_CHINESE_TAIWAN = 0x2a,
        L_TWLG_CHINESE_TRADITIONAL = 0x2b,
        L_TWLG_CROATIA = 0x2c,
        L_TWLG_CZECH = 0x2d,
        /// <summary>
        /// The long names reuse the short ones' numbers: DANISH is 0 like DAN, DUTCH is 1 like DUT,
        /// ENGLISH is 2 like ENG. ToString on such a value can return either name.
        /// </summary>
        L_TWLG_DANISH = 0,
        L_TWLG_DUTCH = 1,
        L_TWLG_DUTCH_BELGIAN = 0x2e,
        L_TWLG_ENGLISH = 2,
        L_TWLG_ENGLISH_AUSTRALIAN = 0x2f,
        L_TWLG_ENGLISH_CANADIAN = 0x30,
        L_TWLG_ENGLISH_IRELAND = 0x31,
        L_TWLG_ENGLISH_NEWZEALAND = 50,
        L_TWLG_ENGLISH_SOUTHAFRICA = 0x33,
        L_TWLG_ENGLISH_UK = 0x34,
        /// <summary>
        /// 13 is also L_TWLG_USA.
        /// </summary>
        L_TWLG_ENGLISH_USA = 13,
        L_TWLG_ESTONIAN = 0x35,
        L_TWLG_FAEROESE = 0x36,
        L_TWLG_FARSI = 0x37,
        L_TWLG_FINNISH = 4,
        L_TWLG_FRENCH = 5,
        L_TWLG_FRENCH_BELGIAN = 0x38,
        /// <summary>
        /// 3 is also L_TWLG_FCF, so the alias falls among the short codes and not in the 14-and-up
        /// range.
        /// </summary>
        L_TWLG_FRENCH_CANADIAN = 3,
        L_TWLG_FRENCH_LUXEMBOURG = 0x39,
        L_TWLG_FRENCH_SWISS = 0x3a,
        L_TWLG_GERMAN = 6,
        L_TWLG_GERMAN_AUSTRIAN = 0x3b,
        L_TWLG_GERMAN_LUXEMBOURG = 60,
        L_TWLG_GERMAN_LIECHTENSTEIN = 0x3d,
        L_TWLG_GERMAN_SWISS = 0x3e,
        L_TWLG_GREEK = 0x3f,
        L_TWLG_HEBREW = 0x40,
        L_TWLG_HUNGARIAN = 0x41,
        L_TWLG_ICELANDIC = 7,
        L_TWLG_INDONESIAN = 0x42,
        L_TWLG_ITALIAN = 8,
        L_TWLG_ITALIAN_SWISS = 0x43,
        L_TWLG_JAPANESE = 0x44,
        L_TWLG_KOREAN = 0x45,
        L_TWLG_KOREAN_JOHAB = 70,
        L_TWLG_LATVIAN = 0x47,
        L_TWLG_LITHUANIAN = 0x48,
        L_TWLG_NORWEGIAN = 9,
        L_TWLG_NORWEGIAN_BOKMAL = 0x49,
        L_TWLG_NORWEGIAN_NYNORSK = 0x4a,
        L_TWLG_POLISH = 0x4b,
        L_TWLG_PORTUGUESE = 10,
        L_TWLG_PORTUGUESE_BRAZIL = 0x4c,
        L_TWLG_ROMANIAN = 0x4d,
        L_TWLG_RUSSIAN = 0x4e,
        L_TWLG_SERBIAN_LATIN = 0x4f,
        L_TWLG_SLOVAK = 80,
        L_TWLG_SLOVENIAN = 0x51,
        L_TWLG_SPANISH = 11,
        L_TWLG_SPANISH_MEXICAN = 0x52,
        L_TWLG_SPANISH_MODERN = 0x53,
        L_TWLG_SWEDISH = 12,
        L_TWLG_THAI = 0x54,
        L_TWLG_TURKISH = 0x55,
        L_TWLG_UKRANIAN = 0x56,
        L_TWLG_ASSAMESE = 0x57,
        L_TWLG_BENGALI = 0x58,
        L_TWLG_BIHARI = 0x59,
        L_TWLG_BODO = 90,
        L_TWLG_DOGRI = 0x5b,
        L_TWLG_GUJARATI = 0x5c,
        L_TWLG_HARYANVI = 0x5d,
        L_TWLG_HINDI = 0x5e,
        L_TWLG_KANNADA = 0x5f,
        L_TWLG_KASHMIRI = 0x60,
        L_TWLG_MALAYALAM = 0x61,
        L_TWLG_MARATHI = 0x62,
        L_TWLG_MARWARI = 0x63,
        L_TWLG_MEGHALAYAN = 100,
        L_TWLG_MIZO = 0x65,
        L_TWLG_NAGA = 0x66,
        L_TWLG_ORISSI = 0x67,
        L_TWLG_PUNJABI = 0x68,
        L_TWLG_PUSHTU = 0x69,
        L_TWLG_SERBIAN_CYRILLIC = 0x6a,
        L_TWLG_SIKKIMI = 0x6b,
        L_TWLG_SWEDISH_FINLAND = 0x6c,
        L_TWLG_TAMIL = 0x6d,
        L_TWLG_TELUGU = 110,
        L_TWLG_TRIPURI = 0x6f,
        L_TWLG_URDU = 0x70,
        L_TWLG_VIETNAMESE = 0x71
    }

    public enum LTwainLightPathConstants
    {
        L_TWLP_REFLECTIVE,
        L_TWLP_TRANSMISSIVE
    }

    /// <summary>
    /// L_TWLS_NONE is 3 and sits between the colour sources, not at 0; a zeroed value here means
    /// L_TWLS_RED.
    /// </summary>
    public enum LTwainLightSourceConstants
    {
        L_TWLS_RED,
        L_TWLS_GREEN,
        L_TWLS_BLUE,
        L_TWLS_NONE,
        L_TWLS_WHITE,
        L_TWLS_UV,
        L_TWLS_IR
    }

    public enum LTwainNoiseFilterConstants
    {
        L_TWNF_NONE,
        L_TWNF_AUTO,
        L_TWNF_LONEPIXEL,
        L_TWNF_MAJORITYRULE
    }

    /// <summary>
    /// Same 0 to 14 positions as LTwainItemTypeConstants, so casting between the two keeps the
    /// position but not always the member name.
    /// </summary>
    public enum LTwainNumericTypesConstants
    {
        L_TWAINNUMERICTYPE_TW_INT8,
        L_TWAINNUMERICTYPE_TW_INT16,
        L_TWAINNUMERICTYPE_TW_INT32,
        L_TWAINNUMERICTYPE_TW_UINT8,
        L_TWAINNUMERICTYPE_TW_UINT16,
        L_TWAINNUMERICTYPE_TW_UINT32,
        L_TWAINNUMERICTYPE_TW_BOOL,
        L_TWAINNUMERICTYPE_TW_FIX32,
        L_TWAINNUMERICTYPE_TW_FRAME,
        L_TWAINNUMERICTYPE_TW_STR32,
        L_TWAINNUMERICTYPE_TW_STR64,
        L_TWAINNUMERICTYPE_TW_STR128,
        L_TWAINNUMERICTYPE_TW_STR255,
        L_TWAINNUMERICTYPE_TW_STR1024,
        L_TWAINNUMERICTYPE_TW_UNI512
    }

    /// <summary>
    /// PORTRAIT equals ROT0 (0) and LANDSCAPE equals ROT270 (3). A switch cannot list both names of
    /// a pair as separate cases, because they share a value.
    /// </summary>
    public enum LTwainOrientationConstants
    {
        L_TWOR_ROT0,
        L_TWOR_ROT90,
        L_TWOR_ROT180,
        L_TWOR_ROT270,
        L_TWOR_PORTRAIT = 0,
        L_TWOR_LANDSCAPE = 3
    }

    public enum LTwainOverScanConstants
    {
        L_TWOV_NONE,
        L_TWOV_AUTO,
        L_TWOV_TOPBOTTOM,
        L_TWOV_LEFTRIGHT,
        L_TWOV_ALL
    }

    /// <summary>
    /// GET is pinned to 1, so SET becomes 2 and no member is 0.
    /// </summary>
    public enum LTwainPassThruConstants
    {
        L_TWDR_GET = 1,
        L_TWDR_SET
    }

    /// <summary>
    /// Values are positional, so L_TWPCH_PATCH6 is 4 and L_TWPCH_PATCHT is 5; the numbers in the
    /// names are not the values.
    /// </summary>
    public enum LTwainPatchCodeConstants
    {
        L_TWPCH_PATCH1,
        L_TWPCH_PATCH2,
        L_TWPCH_PATCH3,
        L_TWPCH_PATCH4,
        L_TWPCH_PATCH6,
        L_TWPCH_PATCHT
    }

    public enum LTwainPixelFlavorConstants
    {
        L_TWPF_CHOCOLATE,
        L_TWPF_VANILLA
    }

    public enum LTwainPixelTypeConstants
    {
        L_TWPT_BW,
        L_TWPT_GRAY,
        L_TWPT_RGB,
        L_TWPT_PALETTE,
        L_TWPT_CMY,
        L_TWPT_CMYK,
        L_TWPT_YUV,
        L_TWPT_YUVK,
        L_TWPT_CIEXYZ
    }

    public enum LTwainPlanarChunkyConstants
    {
        L_TWPC_CHUNKY,
        L_TWPC_PLANAR
    }

    public enum LTwainPowerSupplyConstants
    {
        L_TWPS_EXTERNAL,
        L_TWPS_BATTERY
    }

    /// <summary>
    /// Eight positional values from 0 to 7: the imprinters come first (top before, top after,
    /// bottom before, bottom after), then the endorsers in the same order.
    /// </summary>
    public enum LTwainPrinterConstants
    {
        L_TWPR_IMPRINTERTOPBEFORE,
        L_TWPR_IMPRINTERTOPAFTER,
        L_TWPR_IMPRINTERBOTTOMBEFORE,
        L_TWPR_IMPRINTERBOTTOMAFTER,
        L_TWPR_ENDORSERTOPBEFORE,
        L_TWPR_ENDORSERTOPAFTER,
        L_TWPR_ENDORSERBOTTOMBEFORE,
        L_TWPR_ENDORSERBOTTOMAFTER
    }

    public enum LTwainPrinterModeConstants
    {
        L_TWPM_SINGLESTRING,
        L_TWPM_MULTISTRING,
        L_TWPM_COMPOUNDSTRING
    }

    /// <summary>
    /// GETCURRENT is 3 and GETDEFAULT follows as 4, so these four get/set operations never share a
    /// number with SET (1) and RESET (2) in LTwainPropertiesSetConstants.
    /// </summary>
    public enum LTwainPropertiesGetConstants
    {
        L_LTWAIN_PROPERTIES_GETCURRENT = 3,
        L_LTWAIN_PROPERTIES_GETDEFAULT
    }

    public enum LTwainPropertiesSetConstants
    {
        L_LTWAIN_PROPERTIES_SET = 1,
        L_LTWAIN_PROPERTIES_RESET
    }

    public enum LTwainSourceConstants
    {
        L_LTWAIN_SOURCE_ENUMERATE_ALL,
        L_LTWAIN_SOURCE_ENUMERATE_DEFAULT
    }

    /// <summary>
    /// NONE through B6 take 0 to 7 by position. USLEDGER is pinned to 9, so no member has the value
    /// 8.
    /// </summary>
    public enum LTwainSupportedSizesConstants
    {
        L_TWSS_NONE,
        L_TWSS_A4LETTER,
        L_TWSS_B5LETTER,
        L_TWSS_USLETTER,
        L_TWSS_USLEGAL,
        L_TWSS_A5,
        L_TWSS_B4,
        L_TWSS_B6,
        L_TWSS_USLEDGER = 9,
        L_TWSS_USEXECUTIVE = 10,
        L_TWSS_A3 = 11,
        L_TWSS_B3 = 12,
        L_TWSS_A6 = 13,
        L_TWSS_C4 = 14,
        L_TWSS_C5 = 15,
        L_TWSS_C6 = 0x10,
        L_TWSS_4A0 = 0x11,
        L_TWSS_2A0 = 0x12,
        L_TWSS_A0 = 0x13,
        L_TWSS_A1 = 20,
        L_TWSS_A2 = 0x15,
        /// <summary>
        /// A4 reuses 1 from L_TWSS_A4LETTER. ISOB3 (12), ISOB4 (6), ISOB6 (7) and JISB5 (2)
        /// likewise repeat B3, B4, B6 and B5LETTER, so each of those numbers has two names.
        /// </summary>
        L_TWSS_A4 = 1,
        L_TWSS_A7 = 0x16,
        L_TWSS_A8 = 0x17,
        L_TWSS_A9 = 0x18,
        L_TWSS_A10 = 0x19,
        L_TWSS_ISOB0 = 0x1a,
        L_TWSS_ISOB1 = 0x1b,
        L_TWSS_ISOB2 = 0x1c,
        L_TWSS_ISOB3 = 12,
        L_TWSS_ISOB4 = 6,
        L_TWSS_ISOB5 = 0x1d,
        L_TWSS_ISOB6 = 7,
        L_TWSS_ISOB7 = 30,
        L_TWSS_ISOB8 = 0x1f,
        L_TWSS_ISOB9 = 0x20,
        L_TWSS_ISOB10 = 0x21,
        L_TWSS_JISB0 = 0x22,
        L_TWSS_JISB1 = 0x23,
        L_TWSS_JISB2 = 0x24,
        L_TWSS_JISB3 = 0x25,
        L_TWSS_JISB4 = 0x26,
        L_TWSS_JISB5 = 2,
        L_TWSS_JISB6 = 0x27,
        L_TWSS_JISB7 = 40,
        L_TWSS_JISB8 = 0x29,
        L_TWSS_JISB9 = 0x2a,
        L_TWSS_JISB10 = 0x2b,
        L_TWSS_C0 = 0x2c,
        L_TWSS_C1 = 0x2d,
        L_TWSS_C2 = 0x2e,
        L_TWSS_C3 = 0x2f,
        L_TWSS_C7 = 0x30,
        L_TWSS_C8 = 0x31,
        L_TWSS_C9 = 50,
        L_TWSS_C10 = 0x33,
        L_TWSS_USSTATEMENT = 0x34,
        L_TWSS_BUSINESSCARD = 0x35
    }

    public enum LTwainTemplateConstants
    {
        L_LTWAIN_TEMPLATE_OPEN_READ,
        L_LTWAIN_TEMPLATE_OPEN_WRITE
    }

    /// <summary>
    /// Distinct bits 1, 2 and 4, so modes can be combined, e.g. FILE | NATIVE is 5.
    /// TWAINTRANSFERMODES uses the same three values.
    /// </summary>
    public enum LTwainTransferModeConstants
    {
        L_LTWAIN_FILE_MODE = 1,
        L_LTWAIN_BUFFER_MODE = 2,
        L_LTWAIN_NATIVE_MODE = 4
    }

    public enum LTwainUnitsConstants
    {
        L_TWUN_INCHES,
        L_TWUN_CENTIMETERS,
        L_TWUN_PICAS,
        L_TWUN_POINTS,
        L_TWUN_TWIPS,
        L_TWUN_PIXELS
    }

    /// <summary>
    /// Bits 1, 2, 8, 0x10, 0x20 and 0x40, with 4 unused. For example, SHOW | MODAL is 3, and adding
    /// KEEPOPEN gives 0x23.
    /// </summary>
    public enum LTwainUserInterfaceConstants
    {
        L_LTWAIN_SHOW_USER_INTERFACE = 1,
        L_LTWAIN_MODAL_USER_INTERFACE = 2,
        L_LTWAIN_USE_THREAD_MODE = 8,
        L_LTWAIN_CHECK_ALL_DEFAULT_BPP = 0x10,
        L_LTWAIN_KEEPOPEN = 0x20,
        L_LTWAIN_MEMORY_CHECK_IMAGEINFO = 0x40
    }

    /// <summary>
    /// These are positional values from 0 to 3, not bits. NATIVE is 0 here but 4 in
    /// LTwainTransferModeConstants, so a value cannot be cast between the two enums and keep its
    /// meaning.
    /// </summary>
    public enum LTwainXferMechConstants
    {
        L_TWSX_NATIVE,
        L_TWSX_FILE,
        L_TWSX_MEMORY,
        L_TWSX_FILE2
    }

    /// <summary>
    /// Bits 0x10, 0x20 and 0x40, with the low four bits unused, e.g. BRIGHTNESS | CONTRAST is 0x30.
    /// </summary>
    public enum TWAINIMAGEEFFECTS
    {
        L_TWAIN_NEGOTIATE_BRIGHTNESS = 0x10,
        L_TWAIN_NEGOTIATE_CONTRAST = 0x20,
        L_TWAIN_NEGOTIATE_HIGHLIGHT = 0x40
    }

    /// <summary>
    /// Five single bits from 1 to 0x10, so any mix of them OR-s into a distinct number, e.g.
    /// APPOWNS | POINTER is 9.
    /// </summary>
    public enum TWAINMEMORYFLAGS
    {
        L_TWMF_APPOWNS = 1,
        L_TWMF_DSMOWNS = 2,
        L_TWMF_DSOWNS = 4,
        L_TWMF_POINTER = 8,
        L_TWMF_HANDLE = 0x10
    }

    /// <summary>
    /// SET and RESET are separate bits, 1 and 2.
    /// </summary>
    public enum TWAINRGBRESPONSEFLAGS
    {
        L_TWAIN_RGB_RESPONSE_SET = 1,
        L_TWAIN_RGB_RESPONSE_RESET = 2
    }

    public enum TWAINTRANSFERMODES
    {
        L_TWAIN_TRANSFER_FILE = 1,
        L_TWAIN_TRANSFER_MEMORY = 2,
        L_TWAIN_TRANSFER_NATIVE = 4
    }

    /// <summary>
    /// Because of ComImport with this Guid, new TwainJpegCompressionClass() creates the COM object
    /// registered under that CLSID. FCanCreate marks the coclass as creatable, and
    /// ClassInterfaceType.None means no class interface is generated for it.
    /// </summary>
    [ComImport, Guid("00140CE7-B1BA-11CE-ABC6-F5B2E79D9E3F"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class TwainJpegCompressionClass : TwainJpegCompression, ITwainJpegCompression
    {
        /// <summary>
        /// An extern InternalCall has no managed body; the runtime routes it to the COM object by
        /// dispatch ID. iIndex picks the table, and the result comes back as an interface wrapped
        /// as TwainMemoryData.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6), SpecialName][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern TwainMemoryData get_QuantTable(short iIndex);
        /// <summary>
        /// The getter and setter share DispId 7, so they form one indexed property that is read and
        /// written with the same iIndex.
        /// </summary>
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern short get_HuffmanMap(short iIndex);
        /// <summary>
        /// The index comes first and the new value pVal second, following the COM convention for
        /// indexed property setters.
        /// </summary>
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_HuffmanMap(short iIndex, [In] short pVal);
        /// <summary>
        /// DispIds 8 and 9, like 6, are indexed getters only; no setter is declared for them.
        /// </summary>
        [DispId(8), MethodImpl(MethodImplOptions.InternalCall), SpecialName][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern TwainMemoryData get_HuffmanDC(short iIndex);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(9)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern TwainMemoryData get_HuffmanAC(short iIndex);
    }
    /// <summary>
    /// Each delegate has ComVisible(false), so it stays out of the COM type view. Each one matches
    /// one method of the event interface below; this one mirrors AcquireMultiEvent, DispId 5.
    /// </summary>
    [ComVisible(false)]
    public delegate void _LEADRasterTwainEvents_AcquireMultiEventEventHandler(short nPage, [MarshalAs(UnmanagedType.BStr)] string bstrFileName, bool bFinishScan);

    /// <summary>
    /// The page arrives as the 32-bit int pBitmap, not as an object.
    /// </summary>
    [ComVisible(false)]
    public delegate void _LEADRasterTwainEvents_AcquirePageEventEventHandler(int pBitmap);

    [ComVisible(false)]
    public delegate void _LEADRasterTwainEvents_FastConfigEventEventHandler([MarshalAs(UnmanagedType.Interface)] LTFastConfig pltResConfig);

    [ComVisible(false)]
    public delegate void _LEADRasterTwainEvents_LoadTemplateEvent2EventHandler([MarshalAs(UnmanagedType.Interface)] LEADTwainCapability pCapability);

    /// <summary>
    /// Template events come in two forms: this one gets the capability as a raw IUnknown object,
    /// while the "2" variants get a typed LEADTwainCapability.
    /// </summary>
    [ComVisible(false)]
    public delegate void _LEADRasterTwainEvents_LoadTemplateEventEventHandler([MarshalAs(UnmanagedType.IUnknown)] object pCapability);

    [ComVisible(false)]
    public delegate void _LEADRasterTwainEvents_SaveTemplateEvent2EventHandler([MarshalAs(UnmanagedType.Interface)] LEADTwainCapability pCapability);

    [ComVisible(false)]
    public delegate void _LEADRasterTwainEvents_SaveTemplateEventEventHandler([MarshalAs(UnmanagedType.IUnknown)] object pCapability);

    /// <summary>
    /// Carries two numbers, the capability id lCapability and the short result nRetValue, mirroring
    /// DispId 8.
    /// </summary>
    [ComVisible(false)]
    public delegate void _LEADRasterTwainEvents_SetPropertyEventEventHandler(int lCapability, short nRetValue);

    /// <summary>
    /// An IDispatch source interface: the component calls the sink by DispIds 1 to 8, so those
    /// numbers, not the method order, must match the component. PreserveSig keeps each method as a
    /// plain void call, with no HRESULT mapped to an exception.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("00140755-B1BA-11CE-ABC6-F5B2E79D9E3F"), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface _LEADRasterTwainEvents
    {
        [MethodImpl(MethodImplOptions.InternalCall), PreserveSig, DispId(1)]
        void AcquirePageEvent(int pBitmap);
        [MethodImpl(MethodImplOptions.InternalCall), PreserveSig, DispId(2)]
        void SaveTemplateEvent([MarshalAs(UnmanagedType.IUnknown)] object pCapability);
        [MethodImpl(MethodImplOptions.InternalCall), PreserveSig, DispId(3)]
        void LoadTemplateEvent([MarshalAs(UnmanagedType.IUnknown)] object pCapability);
        [MethodImpl(MethodImplOptions.InternalCall), PreserveSig, DispId(4)]
        void FastConfigEvent([MarshalAs(UnmanagedType.Interface)] LTFastConfig pltResConfig);
        /// <summary>
        /// bstrFileName is marshaled as a BSTR, the page number as a short, and bFinishScan as a
        /// bool.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), PreserveSig, DispId(5)]
        void AcquireMultiEvent(short nPage, [MarshalAs(UnmanagedType.BStr)] string bstrFileName, bool bFinishScan);
        [MethodImpl(MethodImplOptions.InternalCall), PreserveSig, DispId(6)]
        void SaveTemplateEvent2([MarshalAs(UnmanagedType.Interface)] LEADTwainCapability pCapability);
        [MethodImpl(MethodImplOptions.InternalCall), PreserveSig, DispId(7)]
        void LoadTemplateEvent2([MarshalAs(UnmanagedType.Interface)] LEADTwainCapability pCapability);
        /// <summary>
        /// The last event, DispId 8, matches the SetPropertyEvent delegate signature (int, short).
        /// </summary>
        [PreserveSig, DispId(8), MethodImpl(MethodImplOptions.InternalCall)]
        void SetPropertyEvent(int lCapability, short nRetValue);
    }
}
