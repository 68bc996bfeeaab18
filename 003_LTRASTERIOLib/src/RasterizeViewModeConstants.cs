/*
 * Four view modes, 0 to 3; default(RasterizeViewModeConstants) is L2D_USE_BEST.
 */
namespace LTRASTERIOLib
{
    public enum RasterizeViewModeConstants
    {
        
        L2D_USE_BEST = 0,
        
        L2D_USE_WIDTH_HEIGHT = 1,
        
        L2D_USE_WIDTH = 2,
        
        L2D_USE_HEIGHT = 3,
    }
}
