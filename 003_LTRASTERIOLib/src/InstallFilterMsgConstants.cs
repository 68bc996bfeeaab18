/*
 * Three install-filter message codes, numbered 0, 1 and 2 in declaration order.
 */
namespace LTRASTERIOLib
{
    public enum InstallFilterMsgConstants
    {
        
        INSTALL_FILTER_MSG_START = 0,
        
        INSTALL_FILTER_MSG_END = 1,
        
        INSTALL_FILTER_MSG_INFO = 2,
    }
}
