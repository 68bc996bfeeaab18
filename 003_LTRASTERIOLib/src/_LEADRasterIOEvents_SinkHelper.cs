/*
 * Receives all eight _LEADRasterIOEvents callbacks and forwards each one, with its arguments
 * unchanged, to its own delegate field. A field left null makes that callback do nothing, so one
 * helper can serve any subset of the events. m_dwCookie holds a connection cookie, in the same way
 * as in the markers sink helper. The constructor is internal, which limits creation to code that
 * has internal access.
 */
namespace LTRASTERIOLib
{
    using LTRASTERVARIANTLib;
    using System.Runtime.InteropServices;
    
    
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class _LEADRasterIOEvents_SinkHelper : _LEADRasterIOEvents
    {
        
        // Methods
        
        public void ProgressStatus(short iPercent)
        {
            // Checking for null first avoids a NullReferenceException when no progress handler is
            // set; each method below repeats this pattern.
            if (m_ProgressStatusDelegate != null)
            {
                m_ProgressStatusDelegate(iPercent);
                return;
            }
        }
        
        public void LoadInfo()
        {
            if (m_LoadInfoDelegate != null)
            {
                m_LoadInfoDelegate();
                return;
            }
        }
        
        public void FilePage()
        {
            if (m_FilePageDelegate != null)
            {
                m_FilePageDelegate();
                return;
            }
        }
        
        public void ReadyStateChange(int readyState)
        {
            if (m_ReadyStateChangeDelegate != null)
            {
                m_ReadyStateChangeDelegate(readyState);
                return;
            }
        }
        
        /// <summary>
        /// All four arguments go to the handler in the same order in which the COM call delivered
        /// them.
        /// </summary>
        public void TransformMarker(short iMarker, int lSize, LEADRasterVariant pvData, short iTransform)
        {
            if (m_TransformMarkerDelegate != null)
            {
                m_TransformMarkerDelegate(iMarker, lSize, pvData, iTransform);
                return;
            }
        }
        
        public void OnSaveBuffer(int uRequiredSize)
        {
            if (m_OnSaveBufferDelegate != null)
            {
                m_OnSaveBufferDelegate(uRequiredSize);
                return;
            }
        }
        
        public void EnumTags(int uTag, int uType, int uCount)
        {
            if (m_EnumTagsDelegate != null)
            {
                m_EnumTagsDelegate(uTag, uType, uCount);
                return;
            }
        }
        
        public void EnumGeoKeys(int uTag, int uType, int uCount)
        {
            if (m_EnumGeoKeysDelegate != null)
            {
                m_EnumGeoKeysDelegate(uTag, uType, uCount);
                return;
            }
        }
        
        /// <summary>
        /// Starts with cookie 0 and every delegate null, so each callback is a no-op until its
        /// field is assigned.
        /// </summary>
        internal _LEADRasterIOEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_ProgressStatusDelegate = null;
            m_LoadInfoDelegate = null;
            m_FilePageDelegate = null;
            m_ReadyStateChangeDelegate = null;
            m_TransformMarkerDelegate = null;
            m_OnSaveBufferDelegate = null;
            m_EnumTagsDelegate = null;
            m_EnumGeoKeysDelegate = null;
        }
        
        
        // Fields
        internal int m_dwCookie;
        /// <summary>
        /// The fields are declared in a different order from the methods; the order has no effect,
        /// since each method reads only its matching field.
        /// </summary>
        internal _LEADRasterIOEvents_LoadInfoEventHandler m_LoadInfoDelegate;
        internal _LEADRasterIOEvents_FilePageEventHandler m_FilePageDelegate;
        internal _LEADRasterIOEvents_ReadyStateChangeEventHandler m_ReadyStateChangeDelegate;
        internal _LEADRasterIOEvents_TransformMarkerEventHandler m_TransformMarkerDelegate;
        internal _LEADRasterIOEvents_OnSaveBufferEventHandler m_OnSaveBufferDelegate;
        internal _LEADRasterIOEvents_EnumTagsEventHandler m_EnumTagsDelegate;
        internal _LEADRasterIOEvents_EnumGeoKeysEventHandler m_EnumGeoKeysDelegate;
        internal _LEADRasterIOEvents_ProgressStatusEventHandler m_ProgressStatusDelegate;
    }
}
