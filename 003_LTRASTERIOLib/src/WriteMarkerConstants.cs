/*
 * Three marker-write choices, 0 to 2, with WRITEMARKER_DEFAULT as zero.
 */
namespace LTRASTERIOLib
{
    public enum WriteMarkerConstants
    {
        
        WRITEMARKER_DEFAULT = 0,
        
        WRITEMARKER_IGNORE = 1,
        
        WRITEMARKER_ABORT = 2,
    }
}
