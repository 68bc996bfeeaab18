/*
 * Two negative sentinels, -1 and -2, plus 0; no other value has a name here.
 */
namespace LTRASTERIOLib
{
    public enum ProgressivePassesConstants
    {
        
        PROGRESSIVEPASSES_WHEN_MEANINGFUL = -1,
        
        PROGRESSIVEPASSES_ALWAYS = -2,
        
        PROGRESSIVEPASSES_ONCE = 0,
    }
}
