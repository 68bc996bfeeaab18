/*
 * Bits 1, 2 and 4 each pick one kind; METADATA_ALL, 0xffff, covers all three.
 */
namespace LTRASTERIOLib
{
    public enum MetaDataConstants
    {
        
        METADATA_COMMENTS = 1,
        
        METADATA_TAGS = 2,
        
        METADATA_MARKERS = 4,
        
        METADATA_ALL = 0xffff,
    }
}
