/*
 * Two event providers connect .NET delegates to events raised by a COM object through its
 * connection points, one for the group events and one for the sync events. The constructor keeps
 * only a weak reference to the COM container. The first add_ call runs Init, which asks the
 * container for one connection point and creates the shared list of sink helpers. Every add_ call
 * wraps its delegate in a new sink helper, advises it on that connection point and stores the
 * returned cookie. The matching remove_ call finds the helper by delegate equality, unadvises it,
 * and releases the connection point once the last helper is gone. All add_ and remove_ calls lock
 * on the provider instance, because they share the connection point and the list.
 */
#pragma warning disable 1591

namespace Esprit {
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The _IGroupEvents_EventProvider class controls the _IGroupEvents_Event interface.
    /// </summary>
    internal sealed partial class _IGroupEvents_EventProvider : _IGroupEvents_Event, IDisposable {
        
        /// <summary>
        /// Held weakly, so this provider does not keep the COM container alive; Init reads its
        /// Target and casts it to IConnectionPointContainer.
        /// </summary>
        private System.WeakReference m_wkConnectionPointContainer;
        
        /// <summary>
        /// Holds one sink helper per subscription across all five group events, so its Count is the
        /// total number of live subscriptions of any kind. It is null before Init runs and again
        /// after the last remove_.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Null until Init succeeds and again after the last subscription is removed; the add_
        /// methods test it to decide whether Init must run.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Called only from add_ methods while they hold the lock on this instance, and only when
        /// m_ConnectionPoint is null. It builds the source interface GUID from a fixed 16-byte
        /// array and asks the container for the matching connection point.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;
            System.Guid CorrespondingType;
            byte[] bytes = new byte[16];
            bytes[0] = ((byte)(229));
            bytes[1] = ((byte)(76));
            bytes[2] = ((byte)(231));
            bytes[3] = ((byte)(87));
            bytes[4] = ((byte)(208));
            bytes[5] = ((byte)(164));
            bytes[6] = ((byte)(21));
            bytes[7] = ((byte)(76));
            bytes[8] = ((byte)(169));
            bytes[9] = ((byte)(131));
            bytes[10] = ((byte)(119));
            bytes[11] = ((byte)(188));
            bytes[12] = ((byte)(19));
            bytes[13] = ((byte)(66));
            bytes[14] = ((byte)(211));
            bytes[15] = ((byte)(142));
            // The Guid(byte[]) constructor needs exactly 16 bytes, which is why the array has that
            // length.
            CorrespondingType = new System.Guid(bytes);
            ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(m_wkConnectionPointContainer.Target)).FindConnectionPoint(ref CorrespondingType, out tempConnectionPoint);
            // If the container's Target was collected, the cast yields null and the call above
            // throws; if FindConnectionPoint fails, its error propagates. In both cases this
            // assignment is skipped, m_ConnectionPoint stays null, and the next add_ call tries
            // Init again.
            m_ConnectionPoint = tempConnectionPoint;
            // A fresh list is made here because the last remove_ sets the list to null together
            // with the connection point, so Init pairs each new connection point with an empty
            // list.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Registers a BeforeDelete handler. Each call advises a separate sink helper, so adding
        /// the same delegate twice yields two connections with two cookies and two list entries,
        /// each needing its own remove_ call.
        /// </summary>
        public void add_BeforeDelete(_IGroupEvents_BeforeDeleteEventHandler EventSink) {
            _IGroupEvents_SinkHelper eventSinkHelper;
            int tempCookie;
            // The lock on this serializes every add_ and remove_ on this provider, because they
            // read and replace the shared connection point and list.
            System.Threading.Monitor.Enter(this);
            try {
                // Lazy setup: the connection point is found on the first subscription, or on the
                // first one after all earlier subscriptions were removed.
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                eventSinkHelper = new _IGroupEvents_SinkHelper();
                tempCookie = 0;
                // Advise gives the connection point the helper to call and returns a cookie that
                // identifies this connection, which Unadvise needs later. If Advise throws, the
                // helper is never added to the list and the finally block still releases the lock.
                m_ConnectionPoint.Advise(eventSinkHelper, out tempCookie);
                eventSinkHelper.m_dwCookie = tempCookie;
                eventSinkHelper.m_BeforeDeleteDelegate = EventSink;
                // The helper is listed only after Advise returns, so every entry in the list
                // carries a cookie from a completed Advise.
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Unsubscribes a BeforeDelete handler by scanning the shared list for the first helper
        /// whose BeforeDelete delegate equals EventSink. Only that first match is removed, so a
        /// delegate added twice needs two calls. If nothing matches, or nothing was ever added, the
        /// call changes nothing.
        /// </summary>
        public void remove_BeforeDelete(_IGroupEvents_BeforeDeleteEventHandler EventSink) {
            int eventCount;
            int index;
            _IGroupEvents_SinkHelper eventSinkHelper;
            System.Threading.Monitor.Enter(this);
            try {
                // Null means Init has not run or the last subscription was already removed, so
                // there is nothing to unadvise.
                if ((m_aEventSinkHelpers != null)) {
                    // eventCount is read before any removal and counts helpers of every event
                    // kind; below, it decides whether this removal empties the list.
                    eventCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    if ((0 < eventCount)) {
                        do {
                            eventSinkHelper = ((_IGroupEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            // The null check skips helpers with no delegate in this slot, since
                            // each add_ method fills only its own slot on a fresh helper.
                            // Delegate.Equals compares target and method, so an equal but
                            // separately created delegate also matches.
                            if (((eventSinkHelper.m_BeforeDeleteDelegate != null) 
                                        && (((System.Delegate)(eventSinkHelper.m_BeforeDeleteDelegate)).Equals(((System.Delegate)(EventSink))) == true))) {
                                // The loop exits right after this removal, so shifting the later
                                // entries down one index does not disturb the scan.
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // Example: with one BeforeDelete and one OnChanged subscription,
                                // eventCount is 2, so removing the BeforeDelete one stops here and
                                // keeps the connection point for the other.
                                if ((eventCount > 1)) {
                                    break;
                                }
                                // Reached only when the list held exactly one helper, which has
                                // just been removed. The connection point's COM reference is
                                // released and both fields are nulled, so the next add_ call runs
                                // Init again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < eventCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Same pattern as add_BeforeDelete, but the handler goes into the AfterDelete slot of a
        /// new helper, which joins the same list and the same connection point.
        /// </summary>
        public void add_AfterDelete(_IGroupEvents_AfterDeleteEventHandler EventSink) {
            _IGroupEvents_SinkHelper eventSinkHelper;
            int tempCookie;
            System.Threading.Monitor.Enter(this);
            try {
                // If any group event was already subscribed, Init has run and this call reuses
                // that connection point.
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                eventSinkHelper = new _IGroupEvents_SinkHelper();
                tempCookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out tempCookie);
                eventSinkHelper.m_dwCookie = tempCookie;
                eventSinkHelper.m_AfterDeleteDelegate = EventSink;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Mirrors remove_BeforeDelete for the AfterDelete slot; helpers for other events stay in
        /// the list untouched.
        /// </summary>
        public void remove_AfterDelete(_IGroupEvents_AfterDeleteEventHandler EventSink) {
            int eventCount;
            int index;
            _IGroupEvents_SinkHelper eventSinkHelper;
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_aEventSinkHelpers != null)) {
                    eventCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    if ((0 < eventCount)) {
                        do {
                            eventSinkHelper = ((_IGroupEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_AfterDeleteDelegate != null) 
                                        && (((System.Delegate)(eventSinkHelper.m_AfterDeleteDelegate)).Equals(((System.Delegate)(EventSink))) == true))) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // A count above one means other subscriptions remain after this
                                // removal, whatever event they belong to, so the connection point
                                // stays open.
                                if ((eventCount > 1)) {
                                    break;
                                }
                                // The last subscription is gone: release the connection point and
                                // clear both fields so the provider returns to its uninitialized
                                // state.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < eventCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Adds an OnChanged handler with its own helper and cookie; subscribing never replaces an
        /// earlier handler.
        /// </summary>
        public void add_OnChanged(_IGroupEvents_OnChangedEventHandler EventSink) {
            _IGroupEvents_SinkHelper eventSinkHelper;
            int tempCookie;
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                eventSinkHelper = new _IGroupEvents_SinkHelper();
                tempCookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out tempCookie);
                eventSinkHelper.m_dwCookie = tempCookie;
                eventSinkHelper.m_OnChangedDelegate = EventSink;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes only the first helper whose OnChanged delegate matches, so a later duplicate
        /// stays advised.
        /// </summary>
        public void remove_OnChanged(_IGroupEvents_OnChangedEventHandler EventSink) {
            int eventCount;
            int index;
            _IGroupEvents_SinkHelper eventSinkHelper;
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_aEventSinkHelpers != null)) {
                    eventCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    if ((0 < eventCount)) {
                        do {
                            eventSinkHelper = ((_IGroupEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_OnChangedDelegate != null) 
                                        && (((System.Delegate)(eventSinkHelper.m_OnChangedDelegate)).Equals(((System.Delegate)(EventSink))) == true))) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                if ((eventCount > 1)) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < eventCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// OnRemove handlers follow the same per-subscription Advise as the other group events.
        /// </summary>
        public void add_OnRemove(_IGroupEvents_OnRemoveEventHandler EventSink) {
            _IGroupEvents_SinkHelper eventSinkHelper;
            int tempCookie;
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                eventSinkHelper = new _IGroupEvents_SinkHelper();
                tempCookie = 0;
                // The connection point is non-null here, because it either existed already or Init
                // just set it; a failed Init throws before this line is reached.
                m_ConnectionPoint.Advise(eventSinkHelper, out tempCookie);
                eventSinkHelper.m_dwCookie = tempCookie;
                eventSinkHelper.m_OnRemoveDelegate = EventSink;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removing an OnRemove handler that was never added leaves the list and the connection
        /// point as they were.
        /// </summary>
        public void remove_OnRemove(_IGroupEvents_OnRemoveEventHandler EventSink) {
            int eventCount;
            int index;
            _IGroupEvents_SinkHelper eventSinkHelper;
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_aEventSinkHelpers != null)) {
                    eventCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    if ((0 < eventCount)) {
                        do {
                            eventSinkHelper = ((_IGroupEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_OnRemoveDelegate != null) 
                                        && (((System.Delegate)(eventSinkHelper.m_OnRemoveDelegate)).Equals(((System.Delegate)(EventSink))) == true))) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                if ((eventCount > 1)) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < eventCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// OnAdd handlers are added the same way, with the cookie stored on the helper before the
        /// helper is listed.
        /// </summary>
        public void add_OnAdd(_IGroupEvents_OnAddEventHandler EventSink) {
            _IGroupEvents_SinkHelper eventSinkHelper;
            int tempCookie;
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                eventSinkHelper = new _IGroupEvents_SinkHelper();
                tempCookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out tempCookie);
                eventSinkHelper.m_dwCookie = tempCookie;
                eventSinkHelper.m_OnAddDelegate = EventSink;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Matches on the OnAdd slot only, so passing a delegate that was registered for another
        /// event removes nothing here.
        /// </summary>
        public void remove_OnAdd(_IGroupEvents_OnAddEventHandler EventSink) {
            int eventCount;
            int index;
            _IGroupEvents_SinkHelper eventSinkHelper;
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_aEventSinkHelpers != null)) {
                    eventCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    if ((0 < eventCount)) {
                        do {
                            eventSinkHelper = ((_IGroupEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_OnAddDelegate != null) 
                                        && (((System.Delegate)(eventSinkHelper.m_OnAddDelegate)).Equals(((System.Delegate)(EventSink))) == true))) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                if ((eventCount > 1)) {
                                    break;
                                }
                                // With eventCount 1 the list is now empty, so the COM connection
                                // point is released here and not left referenced.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < eventCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// The cast here means a container without IConnectionPointContainer fails at construction
        /// with InvalidCastException, not at the first subscription. The false argument means the
        /// weak reference does not track the object through finalization.
        /// </summary>
        public _IGroupEvents_EventProvider(object container) {
            m_wkConnectionPointContainer = new System.WeakReference(((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container)), false);
        }
        
        /// <summary>
        /// Runs Finalize directly, then SuppressFinalize stops the garbage collector from calling
        /// the finalizer for this object later.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
    
    /// <summary>
    /// The _ISyncsEvents_EventProvider class controls the _ISyncsEvents_Event interface.
    /// </summary>
    internal sealed partial class _ISyncsEvents_EventProvider : _ISyncsEvents_Event, IDisposable {
        
        /// <summary>
        /// Like the group provider, the sync provider holds the container weakly and resolves its
        /// own connection point from it.
        /// </summary>
        private System.WeakReference m_wkConnectionPointContainer;
        
        /// <summary>
        /// One helper per OnReorder, OnCreate, OnDelete or OnModify subscription, shared by the
        /// four events, so its Count drives teardown for all of them.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Separate from the group provider's connection point; each provider finds its own through
        /// the GUID built in its Init.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Same lazy setup as the group provider's Init, but with a different 16-byte GUID, so it
        /// asks the container for a different source interface.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;
            System.Guid CorrespondingType;
            byte[] bytes = new byte[16];
            bytes[0] = ((byte)(144));
            bytes[1] = ((byte)(187));
            bytes[2] = ((byte)(75));
            bytes[3] = ((byte)(123));
            bytes[4] = ((byte)(195));
            bytes[5] = ((byte)(28));
            bytes[6] = ((byte)(214));
            bytes[7] = ((byte)(17));
            bytes[8] = ((byte)(131));
            bytes[9] = ((byte)(48));
            bytes[10] = ((byte)(0));
            bytes[11] = ((byte)(144));
            bytes[12] = ((byte)(39));
            bytes[13] = ((byte)(92));
            bytes[14] = ((byte)(139));
            bytes[15] = ((byte)(236));
            CorrespondingType = new System.Guid(bytes);
            ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(m_wkConnectionPointContainer.Target)).FindConnectionPoint(ref CorrespondingType, out tempConnectionPoint);
            // A failure in the call above skips this line and leaves m_ConnectionPoint null, so
            // the next add_ call retries Init.
            m_ConnectionPoint = tempConnectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Subscribes an OnReorder handler; the first subscription on this provider triggers Init
        /// under the lock.
        /// </summary>
        public void add_OnReorder(_ISyncsEvents_OnReorderEventHandler EventSink) {
            _ISyncsEvents_SinkHelper eventSinkHelper;
            int tempCookie;
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                eventSinkHelper = new _ISyncsEvents_SinkHelper();
                tempCookie = 0;
                // The cookie from Advise is saved on the helper so that remove_OnReorder can
                // Unadvise exactly this connection.
                m_ConnectionPoint.Advise(eventSinkHelper, out tempCookie);
                eventSinkHelper.m_dwCookie = tempCookie;
                eventSinkHelper.m_OnReorderDelegate = EventSink;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Unsubscribe scan for OnReorder: it removes the first matching helper only, then tears
        /// the connection down if that helper was the last one of any sync event.
        /// </summary>
        public void remove_OnReorder(_ISyncsEvents_OnReorderEventHandler EventSink) {
            int eventCount;
            int index;
            _ISyncsEvents_SinkHelper eventSinkHelper;
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_aEventSinkHelpers != null)) {
                    eventCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    if ((0 < eventCount)) {
                        do {
                            eventSinkHelper = ((_ISyncsEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_OnReorderDelegate != null) 
                                        && (((System.Delegate)(eventSinkHelper.m_OnReorderDelegate)).Equals(((System.Delegate)(EventSink))) == true))) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // Other sync subscriptions remain, so the connection point and
                                // list are kept.
                                if ((eventCount > 1)) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < eventCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// OnCreate subscriptions share the helper list with the other sync events, so they count
        /// toward the teardown check in every remove_.
        /// </summary>
        public void add_OnCreate(_ISyncsEvents_OnCreateEventHandler EventSink) {
            _ISyncsEvents_SinkHelper eventSinkHelper;
            int tempCookie;
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                eventSinkHelper = new _ISyncsEvents_SinkHelper();
                tempCookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out tempCookie);
                eventSinkHelper.m_dwCookie = tempCookie;
                eventSinkHelper.m_OnCreateDelegate = EventSink;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Finds the first helper whose OnCreate delegate equals EventSink; the loop ends after
        /// that match or after eventCount helpers.
        /// </summary>
        public void remove_OnCreate(_ISyncsEvents_OnCreateEventHandler EventSink) {
            int eventCount;
            int index;
            _ISyncsEvents_SinkHelper eventSinkHelper;
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_aEventSinkHelpers != null)) {
                    eventCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    if ((0 < eventCount)) {
                        do {
                            eventSinkHelper = ((_ISyncsEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_OnCreateDelegate != null) 
                                        && (((System.Delegate)(eventSinkHelper.m_OnCreateDelegate)).Equals(((System.Delegate)(EventSink))) == true))) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                if ((eventCount > 1)) {
                                    break;
                                }
                                // Only the single remaining helper was removed, so the connection
                                // point is released and Init will run again on the next
                                // subscription.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < eventCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Adds an OnDelete handler; as with the other events, each call opens its own connection
        /// through a new helper.
        /// </summary>
        public void add_OnDelete(_ISyncsEvents_OnDeleteEventHandler EventSink) {
            _ISyncsEvents_SinkHelper eventSinkHelper;
            int tempCookie;
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                eventSinkHelper = new _ISyncsEvents_SinkHelper();
                tempCookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out tempCookie);
                eventSinkHelper.m_dwCookie = tempCookie;
                eventSinkHelper.m_OnDeleteDelegate = EventSink;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removing an OnDelete handler that is not registered finds no match and changes nothing.
        /// </summary>
        public void remove_OnDelete(_ISyncsEvents_OnDeleteEventHandler EventSink) {
            int eventCount;
            int index;
            _ISyncsEvents_SinkHelper eventSinkHelper;
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_aEventSinkHelpers != null)) {
                    eventCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    if ((0 < eventCount)) {
                        do {
                            eventSinkHelper = ((_ISyncsEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_OnDeleteDelegate != null) 
                                        && (((System.Delegate)(eventSinkHelper.m_OnDeleteDelegate)).Equals(((System.Delegate)(EventSink))) == true))) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // Example: after two OnDelete subscriptions, eventCount is 2 on
                                // the first removal, so only that helper is unadvised here.
                                if ((eventCount > 1)) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < eventCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// OnModify is the last sync event and uses the same lazy Init, Advise and list steps.
        /// </summary>
        public void add_OnModify(_ISyncsEvents_OnModifyEventHandler EventSink) {
            _ISyncsEvents_SinkHelper eventSinkHelper;
            int tempCookie;
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                eventSinkHelper = new _ISyncsEvents_SinkHelper();
                tempCookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out tempCookie);
                eventSinkHelper.m_dwCookie = tempCookie;
                eventSinkHelper.m_OnModifyDelegate = EventSink;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Scans for the OnModify slot only; helpers registered for the other three sync events are
        /// skipped by the null check.
        /// </summary>
        public void remove_OnModify(_ISyncsEvents_OnModifyEventHandler EventSink) {
            int eventCount;
            int index;
            _ISyncsEvents_SinkHelper eventSinkHelper;
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_aEventSinkHelpers != null)) {
                    eventCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    if ((0 < eventCount)) {
                        do {
                            eventSinkHelper = ((_ISyncsEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_OnModifyDelegate != null) 
                                        && (((System.Delegate)(eventSinkHelper.m_OnModifyDelegate)).Equals(((System.Delegate)(EventSink))) == true))) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                if ((eventCount > 1)) {
                                    break;
                                }
                                // Releases the COM connection point after the last sync
                                // subscription, leaving both fields null until the next add_.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < eventCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Keeps a weak reference only, so this provider does not extend the container's lifetime;
        /// the container must still be alive when the first add_ runs.
        /// </summary>
        public _ISyncsEvents_EventProvider(object container) {
            m_wkConnectionPointContainer = new System.WeakReference(((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container)), false);
        }
        
        /// <summary>
        /// Same disposal as the group provider: Finalize runs now and the pending finalizer call is
        /// suppressed.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
#pragma warning restore 1591
