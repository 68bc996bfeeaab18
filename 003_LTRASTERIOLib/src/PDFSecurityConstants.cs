/*
 * Eight single-bit security options, declared out of numeric order, that combine with |;
 * PRINTDOCUMENT | EXTRACTTEXT gives 0x14. Bits 1, 2, 0x40 and 0x80 have no member.
 */
namespace LTRASTERIOLib
{
    public enum PDFSecurityConstants
    {
        
        PDF_SECURITY_REV2_PRINTDOCUMENT = 4,
        
        PDF_SECURITY_REV3_PRINTFAITHFUL = 0x800,
        
        PDF_SECURITY_REV2_MODIFYDOCUMENT = 8,
        
        PDF_SECURITY_REV2_EXTRACTTEXT = 0x10,
        
        PDF_SECURITY_REV3_EXTRACTTEXTGRAPHICS = 0x200,
        
        PDF_SECURITY_REV2_MODIFYANNOTATION = 0x20,
        
        PDF_SECURITY_REV3_FILLFORM = 0x100,
        
        PDF_SECURITY_REV3_ASSEMBLEDOCUMENT = 0x400,
    }
}
