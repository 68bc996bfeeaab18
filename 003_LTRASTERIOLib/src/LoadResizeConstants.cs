/*
 * LOAD_RESIZE_NORMAL is 0 and the others are bits 1, 2 and 4; no member has the value 3.
 */
namespace LTRASTERIOLib
{
    public enum LoadResizeConstants
    {
        
        LOAD_RESIZE_NORMAL = 0,
        
        LOAD_RESIZE_FAVORBLACK = 1,
        
        LOAD_RESIZE_RESAMPLE = 2,
        
        LOAD_RESIZE_BICUBIC = 4,
    }
}
