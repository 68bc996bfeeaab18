/*
 * Six sizes numbered 0 to 5, ordered from PCDRES_BASE_OVER_64 up to PCDRES_16BASE, with
 * PCDRES_BASE at 3.
 */
namespace LTRASTERIOLib
{
    public enum PCDResConstants
    {
        
        PCDRES_BASE_OVER_64 = 0,
        
        PCDRES_BASE_OVER_16 = 1,
        
        PCDRES_BASE_OVER_4 = 2,
        
        PCDRES_BASE = 3,
        
        PCDRES_4BASE = 4,
        
        PCDRES_16BASE = 5,
    }
}
