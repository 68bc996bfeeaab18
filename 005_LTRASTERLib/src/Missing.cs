// Declarations of LTRASTERLib that this interop folder uses but does not hold (types only; the
// enums' members are named nowhere, so they stay empty).
namespace LTRASTERLib
{
    using System.Runtime.InteropServices;

    public enum RgnCombineModeConstants { }
    public enum RgnPolygonFillModeConstants { }
    public enum RasterSupportLockConstants { }
    public enum ResizeRgnConstants { }
    public enum RasterPasteConstants { }
    public enum RasterCopyConstants { }
    public enum LUTTypeConstants { }
    public enum RasterScaleModeConstants { }

    [CoClass(typeof(LEADRasterClass))]
    [ComImport, Guid("00140702-B1BA-11CE-ABC6-F5B2E79D9E3F")]
    public interface LEADRaster : ILEADRaster { }

    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _LEADRasterEvents
    {
        void Change(int @private, int @private0, int @private1);
        void RgnChange();
    }

    public interface _LEADRasterEvents_Event { }

    public delegate void _LEADRasterEvents_ChangeEventHandler(int @private, int @private0, int @private1);
    public delegate void _LEADRasterEvents_RgnChangeEventHandler();

    internal sealed partial class _LEADRasterEvents_EventProvider
    {
        // Unadvises every sink still connected and releases the connection point.
        private void Dispose(bool disposing)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) return;
                foreach (_LEADRasterEvents_SinkHelper helper in m_aEventSinkHelpers)
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
            }
        }
    }
}
