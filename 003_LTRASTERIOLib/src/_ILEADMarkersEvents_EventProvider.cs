/*
 * Lets .NET code subscribe to a COM object's EnumerateMarkers callback through connection points.
 * The constructor keeps the object's IConnectionPointContainer. The first added handler looks up
 * the connection point, and each add creates its own sink helper and Advise cookie. Removing the
 * last handler releases the connection point, so a later add starts over. Add and remove lock on
 * the instance, so they do not interleave.
 */
namespace LTRASTERIOLib
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Threading;
    
    
    internal sealed partial class _ILEADMarkersEvents_EventProvider : _ILEADMarkersEvents_Event, IDisposable
    {
        
        // Methods
        
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint connectionPoint = null;
            Guid eventsGuid = new Guid(new byte[] { 10, 12, 20, 0, 0xba, 0xb1, 0xce, 0x11, 0xab, 0xc6, 0xf5, 0xb2, 0xe7, 0x9d, 0x9e, 0x3f });
            // Looks up the connection point for the IID built above. The helper list is created
            // here as well, so it exists only after Init has run.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref eventsGuid, out connectionPoint);
            this.m_ConnectionPoint = (System.Runtime.InteropServices.ComTypes.IConnectionPoint) connectionPoint;
            this.m_aEventSinkHelpers = new ArrayList();
        }
        
        public event _ILEADMarkersEvents_EnumerateMarkersEventHandler EnumerateMarkers
        {
            add
            {
                Monitor.Enter(this);
                try 
                {
                    // A null connection point means no handler is subscribed, either on first use
                    // or after the last removal, so Init runs again.
                    if ((this.m_ConnectionPoint == null))
                    {
                        this.Init();
                    }
                    _ILEADMarkersEvents_SinkHelper helper = new _ILEADMarkersEvents_SinkHelper();
                    int cookie = 0;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    // The delegate is set after Advise, so a callback arriving in between finds a
                    // null delegate, which the helper's null check skips.
                    helper.m_EnumerateMarkersDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }
            remove
            {
                Monitor.Enter(this);
                try 
                {
                    if ((this.m_aEventSinkHelpers != null))
                    {
                        // Only the first helper whose delegate equals value is removed; an
                        // unmatched handler, or a remove before any add, changes nothing.
                        int count = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((0 < count))
                        {
                            do 
                            {
                                _ILEADMarkersEvents_SinkHelper helper = (_ILEADMarkersEvents_SinkHelper) this.m_aEventSinkHelpers[index];
                                if (((helper.m_EnumerateMarkersDelegate != null) 
                                            && helper.m_EnumerateMarkersDelegate.Equals(value)))
                                {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                    // count was taken before RemoveAt, so 1 means the list is now
                                    // empty; with two handlers, the first remove keeps the
                                    // connection point and the second releases it.
                                    if ((count <= 1))
                                    {
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                    }
                                    break;
                                }
                                index = (index + 1);
                            }
                            while ((index < count));
                        }
                    }
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }
        }
        
        public _ILEADMarkersEvents_EventProvider(object pContainer)
        {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) pContainer);
        }
        
        /// <summary>
        /// Runs Finalize directly, then calls SuppressFinalize so the garbage collector does not
        /// run the finalizer a second time.
        /// </summary>
        public void Dispose()
        {
            this.Finalize();
            GC.SuppressFinalize(this);
        }
    }
}
