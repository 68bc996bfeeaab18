/*
 * Assigns a fixed int to each file format and to a few non-file entries. The numbers are sparse
 * and not bit flags, so a member's value must never change, and a number lying between declared
 * values is not a member; Enum.IsDefined(typeof(RasterFileConstants), 8) is false, for example.
 * Members are listed in rising numeric order with one exception, FILE_RAS_PDF_JBIG2.
 */
namespace LTRASTERIOLib
{
    public enum RasterFileConstants
    {
        
        FILE_PCX = 1,
        
        FILE_GIF = 2,
        
        FILE_TIF = 3,
        
        FILE_TGA = 4,
        
        FILE_CMP = 5,
        
        FILE_BMP = 6,
        
        /// <summary>
        /// FROM_BUFFER takes 7 and nothing takes 8, so the sequence resumes with FILE_BITMAP at 9.
        /// </summary>
        FROM_BUFFER = 7,
        
        FILE_BITMAP = 9,
        
        FILE_JPEG = 10,
        
        FILE_TIF_JPEG = 11,
        
        FILE_BIN = 12,
        
        FILE_HANDLE = 13,
        
        FILE_OS2 = 14,
        
        FILE_WMF = 15,
        
        FILE_EPS = 16,
        
        FILE_TIFLZW = 17,
        
        /// <summary>
        /// The values 18 and 19 are unnamed; FILE_LEAD resumes the numbering at 20.
        /// </summary>
        FILE_LEAD = 20,
        
        FILE_JPEG_411 = 21,
        
        FILE_TIF_JPEG_411 = 22,
        
        FILE_JPEG_422 = 23,
        
        FILE_TIF_JPEG_422 = 24,
        
        FILE_CCITT = 25,
        
        FILE_LEAD1BIT = 26,
        
        FILE_CCITT_GROUP3_1DIM = 27,
        
        FILE_CCITT_GROUP3_2DIM = 28,
        
        FILE_CCITT_GROUP4 = 29,
        
        FILE_LEAD_NOLOSS = 30,
        
        /// <summary>
        /// The value 31 has no member. After FILE_ABC at 32 the next member is FILE_CALS at 50,
        /// which leaves 33 to 49 unnamed.
        /// </summary>
        FILE_ABC = 32,
        
        FILE_CALS = 50,
        
        FILE_MAC = 51,
        
        FILE_IMG = 52,
        
        FILE_MSP = 53,
        
        FILE_WPG = 54,
        
        FILE_RAS = 55,
        
        FILE_PCT = 56,
        
        FILE_PCD = 57,
        
        FILE_DXF = 58,
        
        FILE_AVI = 59,
        
        FILE_WAV = 60,
        
        FILE_FLI = 61,
        
        FILE_CGM = 62,
        
        FILE_EPSTIFF = 63,
        
        FILE_EPSWMF = 64,
        
        FILE_CMPNOLOSS = 65,
        
        FILE_FAX_G3_1D = 66,
        
        FILE_FAX_G3_2D = 67,
        
        FILE_FAX_G4 = 68,
        
        FILE_WFX_G3_1D = 69,
        
        FILE_WFX_G4 = 70,
        
        FILE_ICA_G3_1D = 71,
        
        FILE_ICA_G3_2D = 72,
        
        FILE_ICA_G4 = 73,
        
        FILE_OS2_2 = 74,
        
        FILE_PNG = 75,
        
        FILE_PSD = 76,
        
        FILE_RAWICA_G3_1D = 77,
        
        FILE_RAWICA_G3_2D = 78,
        
        FILE_RAWICA_G4 = 79,
        
        FILE_FPX = 80,
        
        FILE_FPX_SINGLE_COLOR = 81,
        
        FILE_FPX_JPEG = 82,
        
        FILE_FPX_JPEG_QFACTOR = 83,
        
        FILE_BMP_RLE = 84,
        
        FILE_TIF_CMYK = 85,
        
        FILE_TIFLZW_CMYK = 86,
        
        FILE_TIF_PACKBITS = 87,
        
        FILE_TIF_PACKBITS_CMYK = 88,
        
        FILE_DICOM_GRAY = 89,
        
        FILE_DICOM_COLOR = 90,
        
        FILE_WIN_ICO = 91,
        
        FILE_WIN_CUR = 92,
        
        FILE_TIF_YCC = 93,
        
        FILE_TIFLZW_YCC = 94,
        
        FILE_TIF_PACKBITS_YCC = 95,
        
        FILE_EXIF = 96,
        
        FILE_EXIF_YCC = 97,
        
        FILE_EXIF_JPEG = 98,
        
        FILE_AWD = 99,
        
        /// <summary>
        /// FILE_FASTEST sits at 100, between FILE_AWD at 99 and FILE_EXIF_JPEG_411 at 101, inside
        /// the ordinary sequence.
        /// </summary>
        FILE_FASTEST = 100,
        
        FILE_EXIF_JPEG_411 = 101,
        
        FILE_PBM_ASCII = 102,
        
        FILE_PBM_BINARY = 103,
        
        FILE_PGM_ASCII = 104,
        
        FILE_PGM_BINARY = 105,
        
        FILE_PPM_ASCII = 106,
        
        FILE_PPM_BINARY = 107,
        
        FILE_CUT = 108,
        
        FILE_XPM = 109,
        
        FILE_XBM = 110,
        
        FILE_IFF_ILBM = 111,
        
        FILE_IFF_CAT = 112,
        
        FILE_XWD = 113,
        
        FILE_CLP = 114,
        
        FILE_JBIG = 115,
        
        FILE_EMF = 116,
        
        FILE_ICA_IBM_MMR = 117,
        
        FILE_RAWICA_IBM_MMR = 118,
        
        FILE_ANI = 119,
        
        FILE_ANI_RLE = 120,
        
        FILE_LASERDATA = 121,
        
        FILE_INTERGRAPH_RLE = 122,
        
        FILE_INTERGRAPH_VECTOR = 123,
        
        FILE_DWG = 124,
        
        FILE_DICOM_RLE_GRAY = 125,
        
        FILE_DICOM_RLE_COLOR = 126,
        
        FILE_DICOM_JPEG_GRAY = 127,
        
        FILE_DICOM_JPEG_COLOR = 128,
        
        FILE_CALS4 = 129,
        
        FILE_CALS2 = 130,
        
        FILE_CALS3 = 131,
        
        FILE_XWD10 = 132,
        
        FILE_XWD11 = 133,
        
        FILE_FLC = 134,
        
        FILE_KDC = 135,
        
        FILE_DRW = 136,
        
        FILE_PLT = 137,
        
        FILE_TIF_CMP = 138,
        
        FILE_TIF_JBIG = 139,
        
        FILE_TIF_DXF = 140,
        
        FILE_TIF_UNKNOWN = 141,
        
        FILE_SGI = 142,
        
        FILE_SGI_RLE = 143,
        
        FILE_VECTOR_DUMP = 144,
        
        FILE_DWF = 145,
        
        FILE_RAS_PDF = 146,
        
        FILE_RAS_PDF_G3_1D = 147,
        
        FILE_RAS_PDF_G3_2D = 148,
        
        FILE_RAS_PDF_G4 = 149,
        
        FILE_RAS_PDF_JPEG = 150,
        
        FILE_RAS_PDF_JPEG_422 = 151,
        
        FILE_RAS_PDF_JPEG_411 = 152,
        
        FILE_RAW = 153,
        
        FILE_RASTER_DUMP = 154,
        
        FILE_TIFF_CUSTOM = 155,
        
        FILE_RAW_RGB = 156,
        
        FILE_RAW_RLE4 = 157,
        
        FILE_RAW_RLE8 = 158,
        
        FILE_RAW_BITFIELDS = 159,
        
        FILE_RAW_PACKBITS = 160,
        
        FILE_RAW_JPEG = 161,
        
        FILE_FAX_G3_1D_NOEOL = 162,
        
        /// <summary>
        /// FILE_RAW_CCITT is an alias: it takes the value of FILE_FAX_G3_1D_NOEOL, 162, rather than
        /// a number of its own. Both names convert to 162, a switch cannot list both as case
        /// labels, and which name ToString returns for 162 is not specified; Enum.GetNames still
        /// lists both.
        /// </summary>
        FILE_RAW_CCITT = FILE_FAX_G3_1D_NOEOL,
        
        /// <summary>
        /// Because the alias took no new number, FILE_JP2 continues at 163, directly after 162.
        /// </summary>
        FILE_JP2 = 163,
        
        FILE_J2K = 164,
        
        FILE_CMW = 165,
        
        FILE_TIF_J2K = 166,
        
        FILE_TIF_CMW = 167,
        
        FILE_MRC = 168,
        
        FILE_GERBER = 169,
        
        FILE_WBMP = 170,
        
        FILE_JPEG_LAB = 171,
        
        FILE_JPEG_LAB_411 = 172,
        
        FILE_JPEG_LAB_422 = 173,
        
        FILE_GEOTIFF = 174,
        
        FILE_TIF_LEAD1BIT = 175,
        
        /// <summary>
        /// The value 176 has no member, so FILE_TIF_MRC at 177 follows FILE_TIF_LEAD1BIT at 175.
        /// </summary>
        FILE_TIF_MRC = 177,
        
        FILE_RAW_LZW = 178,
        
        FILE_RAS_PDF_LZW = 179,
        
        /// <summary>
        /// This member is declared out of order: it is 188 yet sits between 179 and 180.
        /// Declaration order does not affect values, but Enum.GetValues sorts by value, so it
        /// appears after FILE_TIF_JBIG2 at 187 rather than here.
        /// </summary>
        FILE_RAS_PDF_JBIG2 = 188,
        
        FILE_TIF_ABC = 180,
        
        /// <summary>
        /// The value 181 is unnamed, between FILE_TIF_ABC at 180 and FILE_JPEG_RGB at 182.
        /// </summary>
        FILE_JPEG_RGB = 182,
        
        FILE_JBIG2 = 183,
        
        FILE_ICA_ABIC = 184,
        
        FILE_ABIC = 185,
        
        FILE_TIF_ABIC = 186,
        
        FILE_TIF_JBIG2 = 187,
        
        /// <summary>
        /// After 188 the numbering jumps to 247, leaving 189 to 246 without members.
        /// </summary>
        FILE_SVG = 247,
        
        FILE_NITF = 248,
        
        FILE_PTOCA = 249,
        
        FILE_SCT = 250,
        
        FILE_PCL = 251,
        
        FILE_AFP = 252,
        
        FILE_ICA_UNCOMPRESSED = 253,
        
        FILE_RAWICA_UNCOMPRESSED = 254,
        
        FILE_SHP = 255,
        
        /// <summary>
        /// FILE_SMP at 256 is the first value that does not fit in a byte; an unchecked (byte) cast
        /// of it yields 0, so these values must be kept in an int or a wider type.
        /// </summary>
        FILE_SMP = 256,
        
        FILE_SMP_G3_1D = 257,
        
        FILE_SMP_G3_2D = 258,
        
        FILE_SMP_G4 = 259,
        
        FILE_VWPG = 260,
        
        FILE_CMX = 261,
        
        FILE_TGA_RLE = 262,
        
        FILE_KDC_120 = 263,
        
        FILE_KDC_40 = 264,
        
        FILE_KDC_50 = 265,
        
        FILE_DCS = 266,
        
        FILE_PSP = 267,
        
        FILE_PSP_RLE = 268,
        
        FILE_TIFX_JBIG = 269,
        
        FILE_TIFX_JBIG_T43 = 270,
        
        FILE_TIFX_JBIG_T43_ITULAB = 271,
        
        FILE_TIFX_JBIG_T43_GS = 272,
        
        FILE_TIFX_FAX_G4 = 273,
        
        FILE_TIFX_FAX_G3_1D = 274,
        
        FILE_TIFX_FAX_G3_2D = 275,
        
        FILE_TIFX_JPEG = 276,
        
        FILE_ECW = 277,
        
        /// <summary>
        /// The values 278 to 287 have no members; FILE_RAS_RLE resumes at 288 after FILE_ECW at
        /// 277.
        /// </summary>
        FILE_RAS_RLE = 288,
        
        FILE_SVG_EMBED_IMAGES = 289,
        
        FILE_DXF_R13 = 290,
        
        FILE_CLP_RLE = 291,
        
        FILE_DCR = 292,
        
        FILE_DICOM_J2K_GRAY = 293,

        FILE_DICOM_J2K_COLOR = 294,

        FILE_FIT = 295,

        FILE_CRW = 296,

        FILE_DWF_TEXT_AS_POLYLINE = 297,

        FILE_CIN = 298,

        FILE_PCL_TEXT_AS_POLYLINE = 299,

        FILE_EPSPOSTSCRIPT = 300,

        FILE_INTERGRAPH_CCITT_G4 = 301,

        FILE_SFF = 302,

        FILE_IFF_ILBM_UNCOMPRESSED = 303,
        
        FILE_IFF_CAT_UNCOMPRESSED = 304,
        
        FILE_RTF_RASTER = 305,
        
        FILE_SID = 306,
        
        FILE_WMZ = 307,
        
        FILE_DJVU = 308,

        FILE_AFPICA_G3_1D = 309,

        FILE_AFPICA_G3_2D = 310,

        FILE_AFPICA_G4 = 311,

        FILE_AFPICA_UNCOMPRESSED = 312,

        FILE_AFPICA_IBM_MMR = 313,

        FILE_LEAD_MRC = 314,

        FILE_TIF_LEAD_MRC = 315,

        FILE_TXT = 316,

        /// <summary>
        /// FILE_PDF_LEAD_MRC at 317 is the highest value. A new member needs a number not already
        /// used, or it silently becomes another alias like FILE_RAW_CCITT.
        /// </summary>
        FILE_PDF_LEAD_MRC = 317,
    }
}
