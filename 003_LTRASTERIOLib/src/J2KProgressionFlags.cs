/*
 * Five progression orders numbered 0 to 4; each name lists layer, resolution, component and
 * position in a different sequence, and the values are sequential rather than separate bits.
 */
namespace LTRASTERIOLib
{
    public enum J2KProgressionFlags
    {
        
        J2K_LAYER_RESOLUTION_COMPONENT_POSITION = 0,
        
        J2K_RESOLUTION_LAYER_COMPONENT_POSITION = 1,
        
        J2K_RESOLUTION_POSITION_COMPONENT_LAYER = 2,
        
        J2K_POSITION_COMPONENT_RESOLUTION_LAYER = 3,
        
        J2K_COMPONENT_POSITION_RESOLUTION_LAYER = 4,
    }
}
