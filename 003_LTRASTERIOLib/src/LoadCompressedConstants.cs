/*
 * Three sequential load modes: 0 uncompressed, 1 compressed, 2 supercompressed.
 */
namespace LTRASTERIOLib
{
    public enum LoadCompressedConstants
    {
        
        LOAD_UNCOMPRESSED = 0,
        
        LOAD_COMPRESSED = 1,
        
        LOAD_SUPERCOMPRESSED = 2,
    }
}
