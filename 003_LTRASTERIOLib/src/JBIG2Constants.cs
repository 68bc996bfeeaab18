/*
 * Each member is a separate bit, so options combine with |; JBIG2_REMOVE_MARKER |
 * JBIG2_ENABLE_DICTIONARY gives 0x101, and without [Flags] ToString on it prints 257.
 */
namespace LTRASTERIOLib
{
    public enum JBIG2Constants
    {
        
        JBIG2_REMOVE_MARKER = 1,
        
        JBIG2_REMOVE_HEADER_SEGMENT = 2,
        
        JBIG2_REMOVE_EOP_SEGMENT = 4,
        
        JBIG2_REMOVE_EOF_SEGMENT = 8,
        
        JBIG2_IMAGE_TPON = 0x10,
        
        JBIG2_ENABLE_DICTIONARY = 0x100,
        
        JBIG2_TEXT_REMOVEUNREPEATEDSYM = 0x1000,
        
        JBIG2_TEXT_KEEPALLSYM = 0x2000,
    }
}
