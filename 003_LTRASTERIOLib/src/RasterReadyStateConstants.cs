/*
 * Five states numbered 0 to 4 in sequence, from UNINITIALIZED through LOADING, LOADED and
 * INTERACTIVE to COMPLETE.
 */
namespace LTRASTERIOLib
{
    public enum RasterReadyStateConstants
    {
        
        RASTER_READYSTATE_UNINITIALIZED = 0,
        
        RASTER_READYSTATE_LOADING = 1,
        
        RASTER_READYSTATE_LOADED = 2,
        
        RASTER_READYSTATE_INTERACTIVE = 3,
        
        RASTER_READYSTATE_COMPLETE = 4,
    }
}
