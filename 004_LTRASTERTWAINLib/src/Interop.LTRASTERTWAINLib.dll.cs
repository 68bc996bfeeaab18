/*
 * Turns COM connection-point callbacks from a raster TWAIN event source into .NET delegate calls,
 * and defines a set of numeric file-system message codes. The event provider wraps an
 * `IConnectionPointContainer`. The first handler added looks up a single connection point through
 * `Init`. Each add then creates a new sink helper, registers it with `Advise`, and keeps the
 * helper, its cookie and the one delegate it carries in a shared list. When the COM source raises
 * an event it calls a method on each registered sink, which forwards to its delegate only if that
 * slot is filled. Removing a handler unregisters its sink, and removing the last sink releases the
 * connection point; every add and remove is serialized by locking on the provider instance.
 */
namespace LTRASTERTWAINLib {
    using System.Runtime.InteropServices;
    /// <summary>
    /// With `ClassInterfaceType.None`, COM clients reach this object only through the event
    /// interface it implements, not through an automatically built class interface.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class _LEADRasterTwainEvents_SinkHelper : LTRASTERTWAINLib._LEADRasterTwainEvents {
        
        /// <summary>
        /// Delegate slots stay null until the provider fills exactly one of them in an add method,
        /// so each helper answers only one kind of event. The fields are public because the
        /// provider assigns them directly after creating the helper.
        /// </summary>
        public _LEADRasterTwainEvents_AcquirePageEventEventHandler m_AcquirePageEventDelegate;
        
        public _LEADRasterTwainEvents_SaveTemplateEventEventHandler m_SaveTemplateEventDelegate;
        
        public _LEADRasterTwainEvents_LoadTemplateEventEventHandler m_LoadTemplateEventDelegate;
        
        public _LEADRasterTwainEvents_FastConfigEventEventHandler m_FastConfigEventDelegate;
        
        public _LEADRasterTwainEvents_AcquireMultiEventEventHandler m_AcquireMultiEventDelegate;
        
        public _LEADRasterTwainEvents_SaveTemplateEvent2EventHandler m_SaveTemplateEvent2Delegate;
        
        public _LEADRasterTwainEvents_LoadTemplateEvent2EventHandler m_LoadTemplateEvent2Delegate;
        
        public _LEADRasterTwainEvents_SetPropertyEventEventHandler m_SetPropertyEventDelegate;
        
        /// <summary>
        /// Cookie returned by `Advise` for this sink; the matching remove method passes it to
        /// `Unadvise`. It stays 0 from the constructor until the provider stores the real value.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Called by the COM source on every registered sink, including sinks created for other
        /// events. The null check turns the call into a no-op on those sinks, so only the helper
        /// that holds an `AcquirePage` handler reacts.
        /// </summary>
        public void AcquirePageEvent(int lStatus) {
            if ((this.m_AcquirePageEventDelegate != null)) {
                this.m_AcquirePageEventDelegate(lStatus);
            }
        }
        
        /// <summary>
        /// Forwards the untyped template value unchanged; the same no-op rule applies when this
        /// helper was created for another event.
        /// </summary>
        public void SaveTemplateEvent(object pVal) {
            if ((this.m_SaveTemplateEventDelegate != null)) {
                this.m_SaveTemplateEventDelegate(pVal);
            }
        }
        
        /// <summary>
        /// Same forwarding pattern as the save case: the value arrives as `object` and is passed to
        /// the handler as is.
        /// </summary>
        public void LoadTemplateEvent(object pVal) {
            if ((this.m_LoadTemplateEventDelegate != null)) {
                this.m_LoadTemplateEventDelegate(pVal);
            }
        }
        
        /// <summary>
        /// Passes the configuration object straight to the handler; the helper neither inspects nor
        /// keeps it.
        /// </summary>
        public void FastConfigEvent(LTRASTERTWAINLib.LTFastConfig pRasCfg) {
            if ((this.m_FastConfigEventDelegate != null)) {
                this.m_FastConfigEventDelegate(pRasCfg);
            }
        }
        
        /// <summary>
        /// Forwards all three arguments in their original order to the handler registered for this
        /// event, if any.
        /// </summary>
        public void AcquireMultiEvent(short lReason, string strDestination, bool bCancel) {
            if ((this.m_AcquireMultiEventDelegate != null)) {
                this.m_AcquireMultiEventDelegate(lReason, strDestination, bCancel);
            }
        }
        
        /// <summary>
        /// Typed variant of the template-save callback; it uses its own delegate slot, separate
        /// from `SaveTemplateEvent`.
        /// </summary>
        public void SaveTemplateEvent2(LTRASTERTWAINLib.LEADTwainCapability pTemplate) {
            if ((this.m_SaveTemplateEvent2Delegate != null)) {
                this.m_SaveTemplateEvent2Delegate(pTemplate);
            }
        }
        
        /// <summary>
        /// Typed variant of the template-load callback with its own slot, so handlers for the two
        /// load events never see each other's calls.
        /// </summary>
        public void LoadTemplateEvent2(LTRASTERTWAINLib.LEADTwainCapability pTemplate) {
            if ((this.m_LoadTemplateEvent2Delegate != null)) {
                this.m_LoadTemplateEvent2Delegate(pTemplate);
            }
        }
        
        /// <summary>
        /// Passes the property identifier and its short value through unchanged.
        /// </summary>
        public void SetPropertyEvent(int lObjectProperty, short nValue) {
            if ((this.m_SetPropertyEventDelegate != null)) {
                this.m_SetPropertyEventDelegate(lObjectProperty, nValue);
            }
        }
        
        /// <summary>
        /// Internal, so only code in this assembly creates sinks. The provider's add methods create
        /// one per handler. Setting every slot to null and the cookie to 0 leaves a fresh helper
        /// that ignores all callbacks until one slot is assigned.
        /// </summary>
        internal _LEADRasterTwainEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_AcquirePageEventDelegate = null;
            this.m_SaveTemplateEventDelegate = null;
            this.m_LoadTemplateEventDelegate = null;
            this.m_FastConfigEventDelegate = null;
            this.m_AcquireMultiEventDelegate = null;
            this.m_SaveTemplateEvent2Delegate = null;
            this.m_LoadTemplateEvent2Delegate = null;
            this.m_SetPropertyEventDelegate = null;
        }
    }
    
    internal sealed partial class _LEADRasterTwainEvents_EventProvider : LTRASTERTWAINLib._LEADRasterTwainEvents_Event, System.IDisposable {
        
        /// <summary>
        /// Container cast from the object given to the constructor; it is used only by `Init` to
        /// locate the connection point.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Every live sink helper, one per successful add, across all event kinds. It is null
        /// before the first add and again after the last helper is removed; remove methods treat
        /// null as "nothing registered".
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Null means either not yet looked up or already released. Add methods test this field,
        /// not the list, to decide whether `Init` must run.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Looks up the event connection point and starts an empty helper list; callers hold the
        /// lock.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;
            // Interface identifier passed to `FindConnectionPoint`. These bytes select which event
            // interface is requested, so they must match what the source exposes.
            System.Guid tempGuid = new System.Guid(new byte[] { 85, 7, 20, 0, 186, 177, 206, 17, 171, 198, 245, 178, 231, 157, 158, 63 });
            // The `ComTypes` declaration turns a failing result into an exception. In that case
            // `m_ConnectionPoint` stays null, the exception leaves the add method through its
            // `finally`, and the next add tries `Init` again.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tempGuid, out tempConnectionPoint);
            this.m_ConnectionPoint = tempConnectionPoint;
            // A new list replaces any earlier one. This happens only when the connection point is
            // null, and the last remove nulls both fields together, so no live helpers are lost.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Registers one handler by giving it a dedicated sink. Adding the same handler twice
        /// creates two sinks and two `Advise` registrations, so it is called twice per event until
        /// it is removed twice.
        /// </summary>
        public void add_AcquirePageEvent(LTRASTERTWAINLib._LEADRasterTwainEvents_AcquirePageEventEventHandler handler) {
            // Locking on the provider keeps `Init` from running twice and keeps the list from
            // changing while a remove method is scanning it.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = new LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper();
                int tempCookie = 0;
                // If `Advise` throws, the helper never reaches the list, and the lock is still
                // released by the `finally` block.
                this.m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
                // The cookie is stored before the helper is listed, so any later remove can hand
                // the right value to `Unadvise`.
                tempSinkHelper.m_dwCookie = tempCookie;
                tempSinkHelper.m_AcquirePageEventDelegate = handler;
                // Listing the helper also keeps it referenced from managed code while the COM
                // source holds it.
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Scans the list from the front and drops only the first sink whose `AcquirePage` slot
        /// equals the handler. Delegate equality compares target and method, so a separately
        /// created delegate for the same method on the same object also matches. An unknown
        /// handler, or a null list, leaves everything unchanged.
        /// </summary>
        public void remove_AcquirePageEvent(LTRASTERTWAINLib._LEADRasterTwainEvents_AcquirePageEventEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int Index = 0;
                    // Count is read once before the loop. Every path that removes an item breaks
                    // out at once, so the stale count is never used to index past the shortened
                    // list.
                    int Count = this.m_aEventSinkHelpers.Count;
                    for (
                    ; (Index < Count); Index = (Index + 1)) {
                        LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = ((LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper)(this.m_aEventSinkHelpers[Index]));
                        if (((tempSinkHelper.m_AcquirePageEventDelegate != null) 
                                    && handler.Equals(tempSinkHelper.m_AcquirePageEventDelegate))) {
                            this.m_aEventSinkHelpers.RemoveAt(Index);
                            // Unregisters using the cookie saved at add time; after this the
                            // source no longer calls the sink.
                            this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                            // Count covers sinks for all events, not just this one. With an
                            // `AcquirePage` sink and a `SetProperty` sink, Count is 2 here, so
                            // removing one keeps the shared connection point alive for the other.
                            if ((Count > 1)) {
                                break;
                            }
                            // Reached only when Count was 1, meaning the list is now empty. The
                            // connection point's runtime wrapper is released, and both fields are
                            // nulled so the next add starts over through `Init`.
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
        /// Same add sequence as for `AcquirePage`, but only the `SaveTemplate` slot is filled, so
        /// this sink ignores every other callback.
        /// </summary>
        public void add_SaveTemplateEvent(LTRASTERTWAINLib._LEADRasterTwainEvents_SaveTemplateEventEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = new LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper();
                int tempCookie = 0;
                this.m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
                tempSinkHelper.m_dwCookie = tempCookie;
                // The delegate is assigned after `Advise` has returned the cookie, following the
                // same order as every add method.
                tempSinkHelper.m_SaveTemplateEventDelegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Matches only against the `SaveTemplate` slot. A handler added through another event is
        /// never removed here, even if it is the same delegate.
        /// </summary>
        public void remove_SaveTemplateEvent(LTRASTERTWAINLib._LEADRasterTwainEvents_SaveTemplateEventEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int Index = 0;
                    int Count = this.m_aEventSinkHelpers.Count;
                    for (
                    ; (Index < Count); Index = (Index + 1)) {
                        LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = ((LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper)(this.m_aEventSinkHelpers[Index]));
                        if (((tempSinkHelper.m_SaveTemplateEventDelegate != null) 
                                    && handler.Equals(tempSinkHelper.m_SaveTemplateEventDelegate))) {
                            this.m_aEventSinkHelpers.RemoveAt(Index);
                            this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                            // Other sinks remain, whatever their event, so the shared connection
                            // point is kept.
                            if ((Count > 1)) {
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
        /// Registers a `LoadTemplate` handler in a new sink with its own cookie, lazily creating
        /// the connection point first if none is held.
        /// </summary>
        public void add_LoadTemplateEvent(LTRASTERTWAINLib._LEADRasterTwainEvents_LoadTemplateEventEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = new LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper();
                int tempCookie = 0;
                this.m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
                tempSinkHelper.m_dwCookie = tempCookie;
                tempSinkHelper.m_LoadTemplateEventDelegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// First match wins: if this handler was added twice, one call removes only the earlier
        /// sink, and the later one keeps firing.
        /// </summary>
        public void remove_LoadTemplateEvent(LTRASTERTWAINLib._LEADRasterTwainEvents_LoadTemplateEventEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int Index = 0;
                    int Count = this.m_aEventSinkHelpers.Count;
                    for (
                    ; (Index < Count); Index = (Index + 1)) {
                        LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = ((LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper)(this.m_aEventSinkHelpers[Index]));
                        if (((tempSinkHelper.m_LoadTemplateEventDelegate != null) 
                                    && handler.Equals(tempSinkHelper.m_LoadTemplateEventDelegate))) {
                            this.m_aEventSinkHelpers.RemoveAt(Index);
                            this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                            if ((Count > 1)) {
                                break;
                            }
                            // Last sink gone: releasing here means a later add must find the
                            // connection point again through the container.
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
        /// Adds a `FastConfig` handler. The lock spans `Init`, `Advise` and the list insert, so a
        /// concurrent remove cannot see a half-registered sink.
        /// </summary>
        public void add_FastConfigEvent(LTRASTERTWAINLib._LEADRasterTwainEvents_FastConfigEventEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = new LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper();
                int tempCookie = 0;
                this.m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
                tempSinkHelper.m_dwCookie = tempCookie;
                tempSinkHelper.m_FastConfigEventDelegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one `FastConfig` sink. When the list is null, because nothing was added or
        /// everything was removed, the call does nothing.
        /// </summary>
        public void remove_FastConfigEvent(LTRASTERTWAINLib._LEADRasterTwainEvents_FastConfigEventEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int Index = 0;
                    int Count = this.m_aEventSinkHelpers.Count;
                    for (
                    ; (Index < Count); Index = (Index + 1)) {
                        LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = ((LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper)(this.m_aEventSinkHelpers[Index]));
                        if (((tempSinkHelper.m_FastConfigEventDelegate != null) 
                                    && handler.Equals(tempSinkHelper.m_FastConfigEventDelegate))) {
                            this.m_aEventSinkHelpers.RemoveAt(Index);
                            this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                            if ((Count > 1)) {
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
        /// Same per-handler sink registration, filling only the slot for the three-argument
        /// multi-acquire callback.
        /// </summary>
        public void add_AcquireMultiEvent(LTRASTERTWAINLib._LEADRasterTwainEvents_AcquireMultiEventEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = new LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper();
                int tempCookie = 0;
                this.m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
                tempSinkHelper.m_dwCookie = tempCookie;
                tempSinkHelper.m_AcquireMultiEventDelegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Unregisters the first sink whose multi-acquire slot equals the handler. The list and
        /// connection point are torn down only if that sink was the last of any kind.
        /// </summary>
        public void remove_AcquireMultiEvent(LTRASTERTWAINLib._LEADRasterTwainEvents_AcquireMultiEventEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int Index = 0;
                    int Count = this.m_aEventSinkHelpers.Count;
                    for (
                    ; (Index < Count); Index = (Index + 1)) {
                        LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = ((LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper)(this.m_aEventSinkHelpers[Index]));
                        if (((tempSinkHelper.m_AcquireMultiEventDelegate != null) 
                                    && handler.Equals(tempSinkHelper.m_AcquireMultiEventDelegate))) {
                            this.m_aEventSinkHelpers.RemoveAt(Index);
                            this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                            if ((Count > 1)) {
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
        /// Registers a handler for the typed template-save event; it shares the single connection
        /// point and list with all other events.
        /// </summary>
        public void add_SaveTemplateEvent2(LTRASTERTWAINLib._LEADRasterTwainEvents_SaveTemplateEvent2EventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = new LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper();
                int tempCookie = 0;
                this.m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
                tempSinkHelper.m_dwCookie = tempCookie;
                tempSinkHelper.m_SaveTemplateEvent2Delegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Searches only the typed template-save slot, which is separate from the untyped
        /// `SaveTemplate` slot.
        /// </summary>
        public void remove_SaveTemplateEvent2(LTRASTERTWAINLib._LEADRasterTwainEvents_SaveTemplateEvent2EventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int Index = 0;
                    int Count = this.m_aEventSinkHelpers.Count;
                    for (
                    ; (Index < Count); Index = (Index + 1)) {
                        LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = ((LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper)(this.m_aEventSinkHelpers[Index]));
                        if (((tempSinkHelper.m_SaveTemplateEvent2Delegate != null) 
                                    && handler.Equals(tempSinkHelper.m_SaveTemplateEvent2Delegate))) {
                            this.m_aEventSinkHelpers.RemoveAt(Index);
                            this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                            if ((Count > 1)) {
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
        /// Registers a typed template-load handler. A failing `Init` or `Advise` leaves the list as
        /// it was.
        /// </summary>
        public void add_LoadTemplateEvent2(LTRASTERTWAINLib._LEADRasterTwainEvents_LoadTemplateEvent2EventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = new LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper();
                int tempCookie = 0;
                this.m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
                tempSinkHelper.m_dwCookie = tempCookie;
                tempSinkHelper.m_LoadTemplateEvent2Delegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one typed template-load sink. The `Count &gt; 1` test below decides whether the
        /// shared connection point survives.
        /// </summary>
        public void remove_LoadTemplateEvent2(LTRASTERTWAINLib._LEADRasterTwainEvents_LoadTemplateEvent2EventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int Index = 0;
                    int Count = this.m_aEventSinkHelpers.Count;
                    for (
                    ; (Index < Count); Index = (Index + 1)) {
                        LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = ((LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper)(this.m_aEventSinkHelpers[Index]));
                        if (((tempSinkHelper.m_LoadTemplateEvent2Delegate != null) 
                                    && handler.Equals(tempSinkHelper.m_LoadTemplateEvent2Delegate))) {
                            this.m_aEventSinkHelpers.RemoveAt(Index);
                            this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                            if ((Count > 1)) {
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
        /// Adds a `SetProperty` handler by the same create, advise, store-cookie, assign and list
        /// sequence.
        /// </summary>
        public void add_SetPropertyEvent(LTRASTERTWAINLib._LEADRasterTwainEvents_SetPropertyEventEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = new LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper();
                int tempCookie = 0;
                this.m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
                tempSinkHelper.m_dwCookie = tempCookie;
                tempSinkHelper.m_SetPropertyEventDelegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one `SetProperty` sink. A list of exactly one entry means this was the final
        /// registration, so the connection point is released and both fields are reset to null.
        /// </summary>
        public void remove_SetPropertyEvent(LTRASTERTWAINLib._LEADRasterTwainEvents_SetPropertyEventEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int Index = 0;
                    int Count = this.m_aEventSinkHelpers.Count;
                    for (
                    ; (Index < Count); Index = (Index + 1)) {
                        LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper tempSinkHelper = ((LTRASTERTWAINLib._LEADRasterTwainEvents_SinkHelper)(this.m_aEventSinkHelpers[Index]));
                        if (((tempSinkHelper.m_SetPropertyEventDelegate != null) 
                                    && handler.Equals(tempSinkHelper.m_SetPropertyEventDelegate))) {
                            this.m_aEventSinkHelpers.RemoveAt(Index);
                            this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                            if ((Count > 1)) {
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
        /// The cast throws if the object does not implement `IConnectionPointContainer`. No
        /// connection is made here; that waits until the first add.
        /// </summary>
        public _LEADRasterTwainEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }
        
        /// <summary>
        /// Calls `Finalize` directly, then tells the garbage collector not to call it again for
        /// this instance.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
namespace LTRASTERTWAINLib {
    
    
    /// <summary>
    /// Each member has an explicit value, and the values run consecutively from 2049 through 2059.
    /// Member order therefore does not affect the numbers, but any integer conversion yields
    /// exactly these values, so they must stay unchanged.
    /// </summary>
    public enum FILESYSTEM_MSG {
        
        FILESYSTEM_MSG_CHANGEDIRECTORY = 2049,
        
        FILESYSTEM_MSG_CREATEDIRECTORY = 2050,
        
        FILESYSTEM_MSG_DELETE = 2051,
        
        FILESYSTEM_MSG_FORMATMEDIA = 2052,
        
        FILESYSTEM_MSG_GETCLOSE = 2053,
        
        FILESYSTEM_MSG_GETFIRSTFILE = 2054,
        
        FILESYSTEM_MSG_GETINFO = 2055,
        
        FILESYSTEM_MSG_GETNEXTFILE = 2056,
        
        FILESYSTEM_MSG_RENAME = 2057,
        
        FILESYSTEM_MSG_COPY = 2058,
        
        FILESYSTEM_MSG_AUTOMATICCAPTUREDIRECTORY = 2059,
    }
}
