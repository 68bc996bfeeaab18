/*
 * Twelve value types numbered 1 to 12, with no member for 0, so default(TagTypeConstants) is not a
 * named type and ToString gives "0".
 */
namespace LTRASTERIOLib
{
    public enum TagTypeConstants
    {
        
        TAG_BYTE = 1,
        
        TAG_ASCII = 2,
        
        TAG_SHORT = 3,
        
        TAG_LONG = 4,
        
        TAG_RATIONAL = 5,
        
        TAG_SBYTE = 6,
        
        TAG_UNDEFINED = 7,
        
        TAG_SSHORT = 8,
        
        TAG_SLONG = 9,
        
        TAG_SRATIONAL = 10,
        
        TAG_FLOAT = 11,
        
        TAG_DOUBLE = 12,
    }
}
