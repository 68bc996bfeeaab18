/*
 * Bridges COM connection-point events from the raster object to .NET delegates, and defines the
 * integer constant sets the library exposes. The event provider wraps a connection-point container
 * and finds the connection point only when the first handler is added. It then advises one sink
 * helper per handler and keeps each helper, with its cookie, in a list shared by both events. The
 * sink helper receives Change and RgnChange calls and forwards them to whichever delegate it
 * holds. Removing the last helper unadvises it and releases the connection point, so the next add
 * starts over through Init.
 */
namespace LTRASTERLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// One instance exists per subscribed handler, and only the delegate for the event it was added
    /// for is set, so the other callback does nothing.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class _LEADRasterEvents_SinkHelper : _LEADRasterEvents {
        
        public _LEADRasterEvents_ChangeEventHandler m_ChangeDelegate;
        
        public _LEADRasterEvents_RgnChangeEventHandler m_RgnChangeDelegate;
        
        /// <summary>
        /// Connection-point cookie returned by Advise; it is zero until Advise succeeds and is
        /// passed back to Unadvise on removal.
        /// </summary>
        public int m_dwCookie;
        
        public void Change(
                    int @private,
                    int @private0,
                    int @private1) {
            // A null delegate means this helper was advised for RgnChange only, so the call is
            // dropped.
            if ((this.m_ChangeDelegate != null)) {
                this.m_ChangeDelegate(@private, @private0, @private1);
            }
        }
        
        public void RgnChange() {
            // A null delegate means this helper was advised for Change only.
            if ((this.m_RgnChangeDelegate != null)) {
                this.m_RgnChangeDelegate();
            }
        }
        
        /// <summary>
        /// The provider fills the cookie and one delegate only after Advise succeeds.
        /// </summary>
        internal _LEADRasterEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_ChangeDelegate = null;
            this.m_RgnChangeDelegate = null;
        }
    }
    
    internal sealed partial class _LEADRasterEvents_EventProvider : _LEADRasterEvents_Event, System.IDisposable {
        
        /// <summary>
        /// Set once by the constructor; Init queries it for the connection point.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Holds every advised sink helper for both events in one list; it is null before Init and
        /// again after the last helper is removed.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Null means not connected, and the add methods test this to decide whether Init must run.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;
            // The interface ID of the outgoing event interface, given as its sixteen raw bytes.
            System.Guid tempGuid = new System.Guid(new byte[] {
                        3,
                        7,
                        20,
                        0,
                        186,
                        177,
                        206,
                        17,
                        171,
                        198,
                        245,
                        178,
                        231,
                        157,
                        158,
                        63});
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tempGuid, out tempConnectionPoint);
            this.m_ConnectionPoint = ((System.Runtime.InteropServices.ComTypes.IConnectionPoint)(tempConnectionPoint));
            // Init runs only while m_ConnectionPoint is null, so a fresh list is created on the
            // first subscription or after the last removal has set it to null.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        public void add_Change(_LEADRasterEvents_ChangeEventHandler value) {
            // Locks on the provider itself so that adds and removes for both events cannot
            // interleave over the shared list and connection point.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _LEADRasterEvents_SinkHelper helper = new _LEADRasterEvents_SinkHelper();
                int cookie = (int)(0);
                // Advise runs before the helper is stored; if it throws, nothing is added and
                // finally still releases the lock.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_ChangeDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        public void remove_Change(_LEADRasterEvents_ChangeEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int len = this.m_aEventSinkHelpers.Count;
                    // Only the first helper whose delegate equals value is removed, and breaking
                    // right after RemoveAt keeps the loop from reading shifted indexes.
                    for (int count = 0; (count < len); count = (count + 1)) {
                        _LEADRasterEvents_SinkHelper helper = ((_LEADRasterEvents_SinkHelper)(this.m_aEventSinkHelpers[count]));
                        if (((helper.m_ChangeDelegate != null) 
                                    && helper.m_ChangeDelegate.Equals(value))) {
                            this.m_aEventSinkHelpers.RemoveAt(count);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // len is the count before removal, so a len of 1 means the list is now
                            // empty. For example, with one Change and one RgnChange handler, len
                            // is 2 and the connection stays; removing the remaining one then sees
                            // len 1 and tears down.
                            if ((len > 1)) {
                                break;
                            }
                            // Releasing and nulling the connection point forces the next add to
                            // call Init again.
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        public void add_RgnChange(_LEADRasterEvents_RgnChangeEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _LEADRasterEvents_SinkHelper helper = new _LEADRasterEvents_SinkHelper();
                int cookie = (int)(0);
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_RgnChangeDelegate = value;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        public void remove_RgnChange(_LEADRasterEvents_RgnChangeEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int len = this.m_aEventSinkHelpers.Count;
                    // Same matching and teardown as remove_Change, but on the RgnChange delegate;
                    // len counts helpers of both events.
                    for (int count = 0; (count < len); count = (count + 1)) {
                        _LEADRasterEvents_SinkHelper helper = ((_LEADRasterEvents_SinkHelper)(this.m_aEventSinkHelpers[count]));
                        if (((helper.m_RgnChangeDelegate != null) 
                                    && helper.m_RgnChangeDelegate.Equals(value))) {
                            this.m_aEventSinkHelpers.RemoveAt(count);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((len > 1)) {
                                break;
                            }
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// The cast fails here if container does not expose IConnectionPointContainer; no
        /// connection point is looked up until the first handler is added.
        /// </summary>
        public _LEADRasterEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }
        
        public void Dispose() {
            // Calls the Dispose(bool) overload with true, then suppresses finalization because
            // cleanup has already run.
            Dispose(true);
            System.GC.SuppressFinalize(this);
        }
    }
    
    public enum AnimationDisposalConstants {
        
        ANIMATIONDISPOSAL_NONE = 0,
        
        ANIMATIONDISPOSAL_LEAVE = 1,
        
        ANIMATIONDISPOSAL_RESTOREBACKGROUND = 2,
        
        ANIMATIONDISPOSAL_RESTOREPREVIOUS = 3,
    }
    
    public enum BitmapCompressionConstants {
        
        COMP_NONE = 0,
        
        COMP_RLE = 1,
        
        COMP_SUPER = 2,
    }
    
    /// <summary>
    /// Apart from NONE, each value is a distinct bit (1, 2, 4, 8, 128, 256, 512, 1024), so values
    /// can be ORed together without overlapping.
    /// </summary>
    public enum BitmapMemoryTypeConstants {
        
        MEMORY_TYPE_NONE = 0,
        
        MEMORY_TYPE_CONV = 1,
        
        MEMORY_TYPE_USER = 2,
        
        MEMORY_TYPE_TILED = 4,
        
        MEMORY_TYPE_NOTILED = 8,
        
        MEMORY_TYPE_DISK = 128,
        
        MEMORY_TYPE_NODISK = 256,
        
        MEMORY_TYPE_COMPRESSED = 512,
        
        MEMORY_TYPE_SUPERCOMPRESSED = 1024,
    }
    
    public enum CurveCloseConstants {
        
        CURVE_NO_CLOSE = 0,
        
        CURVE_CLOSE = 1,
        
        CURVE_PARTIAL_CLOSE = 2,
    }
    
    public enum CurveTypeConstants {
        
        CURVE_BEZIER = 0,
        
        CURVE_STANDAR = 1,
    }
    
    public enum DIBTypeConstants {
        
        DIB_BITMAPINFOHEADER = 0,
        
        DIB_BITMAPV4HEADER = 1,
        
        DIB_BITMAPV5HEADER = 2,
    }
    
    public enum GrayscaleTypes {
        
        GRAY_NO = 0,
        
        GRAY_ORDEREDNORMAL = 1,
        
        GRAY_ORDEREDREVERSE = 2,
        
        /// <summary>
        /// Shares value 2 with GRAY_ORDEREDREVERSE, so converting 2 back to a name cannot tell the
        /// two apart.
        /// </summary>
        GRAY_ORDEREDINVERSE = 2,
        
        GRAY_NOTORDERED = 3,
    }
}
