/*
 * Four save modes, 0 to 3; default(SaveModifyConstants) is SAVE_OVERWRITE.
 */
namespace LTRASTERIOLib
{
    public enum SaveModifyConstants
    {
        
        SAVE_OVERWRITE = 0,
        
        SAVE_APPEND = 1,
        
        SAVE_REPLACE = 2,
        
        SAVE_INSERT = 3,
    }
}
