/*
 * Eight distinct values (0 to 5, 7 and 8), most of them carrying two names; TOP_RIGHT and
 * BOTTOM_LEFT180 are both 1, so either name converts to the same number.
 */
namespace LTRASTERIOLib
{
    public enum ViewPerspectiveConstants
    {
        
        TOP_LEFT = 0,
        
        BOTTOM_LEFT = 2,
        
        TOP_RIGHT = 1,
        
        BOTTOM_LEFT180 = 1,
        
        BOTTOM_RIGHT = 3,
        
        TOP_LEFT180 = 3,
        
        RIGHT_TOP = 4,
        
        TOP_LEFT90 = 4,
        
        LEFT_BOTTOM = 8,
        
        TOP_LEFT270 = 8,
        
        LEFT_TOP = 5,
        
        BOTTOM_LEFT90 = 5,
        
        RIGHT_BOTTOM = 7,
        
        BOTTOM_LEFT270 = 7,
    }
}
