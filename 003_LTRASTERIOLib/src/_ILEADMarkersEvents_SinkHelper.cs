/*
 * Receives the EnumerateMarkers callback from the COM source and forwards it to a single .NET
 * delegate; m_dwCookie holds the Advise cookie the event provider later uses to unadvise it.
 */
namespace LTRASTERIOLib
{
    using System.Runtime.InteropServices;
    
    
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _ILEADMarkersEvents_SinkHelper : _ILEADMarkersEvents
    {
        
        // Methods
        
        public void EnumerateMarkers(int lType, int elementCount)
        {
            // A null delegate makes the callback a no-op instead of raising a
            // NullReferenceException.
            if (m_EnumerateMarkersDelegate != null)
            {
                m_EnumerateMarkersDelegate(lType, elementCount);
                return;
            }
        }
        
        internal _ILEADMarkersEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_EnumerateMarkersDelegate = null;
        }
        
        
        // Fields
        internal int m_dwCookie;
        internal _ILEADMarkersEvents_EnumerateMarkersEventHandler m_EnumerateMarkersDelegate;
    }
}
