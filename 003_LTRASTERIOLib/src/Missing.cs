// Declarations of LTRASTERIOLib that this interop folder uses but does not hold.
namespace LTRASTERIOLib
{
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using LTRASTERVARIANTLib;

    /// <summary>
    /// ILEADMarkers declares no members and LEADMarkers adds none, so either can only be held,
    /// passed or cast.
    /// </summary>
    public interface ILEADMarkers { }
    public interface LEADMarkers : ILEADMarkers { }
    public interface _ILEADMarkersEvents_Event { }

    /// <summary>
    /// Each delegate fixes the argument list that a handler for the matching event must take. None
    /// of them returns a value, and the LoadInfo and FilePage handlers get no arguments.
    /// </summary>
    public delegate void _LEADRasterIOEvents_ProgressStatusEventHandler(short iPercent);
    public delegate void _LEADRasterIOEvents_LoadInfoEventHandler();
    public delegate void _LEADRasterIOEvents_FilePageEventHandler();
    public delegate void _LEADRasterIOEvents_ReadyStateChangeEventHandler(int ReadyState);
    public delegate void _LEADRasterIOEvents_TransformMarkerEventHandler(short iMarker, int lSize, LEADRasterVariant pvData, short iTransform);
    public delegate void _LEADRasterIOEvents_OnSaveBufferEventHandler(int uRequiredSize);
    public delegate void _LEADRasterIOEvents_EnumTagsEventHandler(int uTag, int uType, int uCount);
    public delegate void _LEADRasterIOEvents_EnumGeoKeysEventHandler(int uTag, int uType, int uCount);

    internal sealed partial class _ILEADMarkersEvents_EventProvider
    {
        /// <summary>
        /// Finalize treats a null connection point as already released and returns without touching
        /// the helper list.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        private IConnectionPoint m_ConnectionPoint;
        private ArrayList m_aEventSinkHelpers;

        // Unadvises every sink still connected and releases the connection point.
        private void Finalize()
        {
            // The lock makes the check, the unadvising and the nulling one step. A second caller
            // therefore waits, then finds the connection point null and returns at once.
            lock (this)
            {
                if (m_ConnectionPoint == null) return;
                // Each helper's cookie names one advise. All cookies are unadvised before the
                // connection point is released, because Unadvise needs it.
                foreach (_ILEADMarkersEvents_SinkHelper helper in m_aEventSinkHelpers)
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                Marshal.ReleaseComObject(m_ConnectionPoint);
                // Nulling both fields makes a later call return early rather than use the released
                // object.
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
            }
        }
    }
}
