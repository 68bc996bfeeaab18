/*
 * Eighteen single-bit options running from 1 up to 0x20000, so any set of them combines with |;
 * LOADINFO_TOPLEFT | LOADINFO_ORDERRGB gives 3. The type lacks [Flags], so ToString on a combined
 * value prints the number rather than the names.
 */
namespace LTRASTERIOLib
{
    public enum LoadInfoFlagConstants
    {
        
        LOADINFO_TOPLEFT = 1,
        
        LOADINFO_ORDERRGB = 2,
        
        LOADINFO_WHITEONBLACK = 4,
        
        LOADINFO_LSB = 8,
        
        LOADINFO_TOPLEFT90 = 0x10,
        
        LOADINFO_TOPLEFT270 = 0x20,
        
        LOADINFO_REVERSE = 0x40,
        
        LOADINFO_TOPLEFT180 = 0x80,
        
        LOADINFO_BOTTOMLEFT90 = 0x100,
        
        LOADINFO_BOTTOMLEFT180 = 0x200,
        
        LOADINFO_BOTTOMLEFT270 = 0x400,
        
        LOADINFO_PAD4 = 0x800,
        
        LOADINFO_PALETTE = 0x1000,
        
        LOADINFO_BITFIELDS = 0x2000,
        
        LOADINFO_ORDERGRAY = 0x4000,
        
        LOADINFO_MOTOROLAORDER = 0x8000,
        
        LOADINFO_ORDERROMM = 0x10000,
        
        LOADINFO_SIGNED = 0x20000,
    }
}
