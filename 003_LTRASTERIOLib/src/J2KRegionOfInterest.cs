/*
 * Names two region-of-interest options with the values 0 and 1.
 */
namespace LTRASTERIOLib
{
    public enum J2KRegionOfInterest
    {
        
        J2K_USELEAD_REGION = 0,
        
        J2K_USEOPTION_RECT = 1,
    }
}
