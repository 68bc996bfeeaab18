/*
 * Four compression modes numbered 0 to 3; they are not separate bits, since J2K_COMP_RATIO |
 * J2K_COMP_TARGETSIZE equals J2K_COMP_QFACTOR.
 */
namespace LTRASTERIOLib
{
    public enum J2KCompressionControl
    {
        
        J2K_COMP_LOSSLESS = 0,
        
        J2K_COMP_RATIO = 1,
        
        J2K_COMP_TARGETSIZE = 2,
        
        J2K_COMP_QFACTOR = 3,
    }
}
