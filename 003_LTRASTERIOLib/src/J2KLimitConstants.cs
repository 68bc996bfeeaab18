/*
 * Two limits kept as enum members, 3 components and 20 decomposition levels; cast to int before
 * using them in arithmetic.
 */
namespace LTRASTERIOLib
{
    public enum J2KLimitConstants
    {
        
        J2K_MAX_COMPONENTS_NUM = 3,
        
        J2K_MAX_DECOMP_LEVEL = 20,
    }
}
