// Declarations of LTRASTERTWAINLib that this interop folder uses but does not hold (types only).
namespace LTRASTERTWAINLib
{
    using System.Runtime.InteropServices;

    public interface LEADTwainCapability { }
    public interface LTFastConfig { }
    public interface TwainMemoryData { }
    public interface TwainRGBElements { }
    public interface TwainJpegCompression : ITwainJpegCompression { }
    public interface LEADRasterTwain : ILEADRasterTwain { }
    public interface _LEADRasterTwainEvents_Event { }

    internal sealed partial class _LEADRasterTwainEvents_EventProvider
    {
        // Unadvises every sink still connected and releases the connection point.
        private void Finalize()
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) return;
                foreach (_LEADRasterTwainEvents_SinkHelper helper in m_aEventSinkHelpers)
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
            }
        }
    }
}
