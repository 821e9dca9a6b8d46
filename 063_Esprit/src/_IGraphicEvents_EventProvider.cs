/*
 * Bridges .NET handlers for the create, modify, delete and programmable-event notifications of a
 * COM source to its connection point. Subscriptions share one lazily found connection point and
 * one list of sink helpers, each advised separately and identified by its cookie. The connection
 * point is released, and both shared fields are nulled, when the list's last helper is removed.
 * Every add and remove runs under a Monitor lock on the provider.
 */
namespace Esprit {
    
    
    internal sealed partial class _IGraphicEvents_EventProvider : _IGraphicEvents_Event, System.IDisposable {
        
        /// <summary>
        /// Weak, so the provider's lifetime does not extend the COM container's lifetime.
        /// </summary>
        private System.WeakReference m_wkConnectionPointContainer;
        
        /// <summary>
        /// Each entry is one advised sink helper; the list and the connection point are null
        /// together when no handler is attached.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Checked by every add to decide whether Init must connect first.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Connects to the container's connection point for this event interface's IID and resets
        /// the helper list. Callers hold the lock.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tmpConnectionPoint = null;
            System.Guid tmpIID;
            // Passed by ref to FindConnectionPoint as the identifier of the event interface
            // requested.
            tmpIID = new System.Guid(new byte[] {((byte)(81)), ((byte)(202)), ((byte)(250)), ((byte)(188)), ((byte)(48)), ((byte)(50)), ((byte)(0)), ((byte)(71)), ((byte)(166)), ((byte)(165)), ((byte)(161)), ((byte)(80)), ((byte)(17)), ((byte)(62)), ((byte)(134)), ((byte)(18))});
            ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(this.m_wkConnectionPointContainer.Target)).FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
            this.m_ConnectionPoint = tmpConnectionPoint;
            // Any earlier list was set to null on teardown, so a new one is needed before helpers
            // are added.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Every OnCreate add yields an independent advise, so N adds of one delegate mean N
        /// callbacks per event until N removes.
        /// </summary>
        public void add_OnCreate(_IGraphicEvents_OnCreateEventHandler handler) {
            _IGraphicEvents_SinkHelper tmpSinkHelper;
            int tmpCookie;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tmpSinkHelper = new _IGraphicEvents_SinkHelper();
                tmpCookie = 0;
                // If Advise fails, the exception propagates after the finally releases the lock,
                // and no helper is kept.
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_OnCreateDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                if (fLockTaken) System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Scans helpers in list order and removes just the first whose OnCreate delegate is equal
        /// to the handler.
        /// </summary>
        public void remove_OnCreate(_IGraphicEvents_OnCreateEventHandler handler) {
            int index;
            int count;
            _IGraphicEvents_SinkHelper sinkHelper;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    count = this.m_aEventSinkHelpers.Count;
                    // The loop bound is the count read before it; every matching path breaks right
                    // after RemoveAt, so no index past the shrunk list is read.
                    for (index = 0; (index < count); index = (index + 1)) {
                        sinkHelper = ((_IGraphicEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((sinkHelper.m_OnCreateDelegate != null) 
                                    && sinkHelper.m_OnCreateDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // Other helpers, for this or any other event, still use the connection
                            // point, so it is kept.
                            if ((count > 1)) {
                                break;
                            }
                            // Reached only when the removed helper was the sole entry, e.g. count
                            // 1 becoming 0.
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
            finally {
                if (fLockTaken) System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// OnModify subscription with the same lazy connect and one cookie per handler.
        /// </summary>
        public void add_OnModify(_IGraphicEvents_OnModifyEventHandler handler) {
            _IGraphicEvents_SinkHelper tmpSinkHelper;
            int tmpCookie;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tmpSinkHelper = new _IGraphicEvents_SinkHelper();
                tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_OnModifyDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                if (fLockTaken) System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// OnModify removal keyed on the helper's OnModify delegate field.
        /// </summary>
        public void remove_OnModify(_IGraphicEvents_OnModifyEventHandler handler) {
            int index;
            int count;
            _IGraphicEvents_SinkHelper sinkHelper;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    count = this.m_aEventSinkHelpers.Count;
                    for (index = 0; (index < count); index = (index + 1)) {
                        sinkHelper = ((_IGraphicEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((sinkHelper.m_OnModifyDelegate != null) 
                                    && sinkHelper.m_OnModifyDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if ((count > 1)) {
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
                if (fLockTaken) System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// OnDelete subscription using its own sink helper instance.
        /// </summary>
        public void add_OnDelete(_IGraphicEvents_OnDeleteEventHandler handler) {
            _IGraphicEvents_SinkHelper tmpSinkHelper;
            int tmpCookie;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tmpSinkHelper = new _IGraphicEvents_SinkHelper();
                tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_OnDeleteDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                if (fLockTaken) System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first matching OnDelete handler; unmatched handlers leave the list
        /// untouched.
        /// </summary>
        public void remove_OnDelete(_IGraphicEvents_OnDeleteEventHandler handler) {
            int index;
            int count;
            _IGraphicEvents_SinkHelper sinkHelper;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    count = this.m_aEventSinkHelpers.Count;
                    for (index = 0; (index < count); index = (index + 1)) {
                        sinkHelper = ((_IGraphicEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((sinkHelper.m_OnDeleteDelegate != null) 
                                    && sinkHelper.m_OnDeleteDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if ((count > 1)) {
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
                if (fLockTaken) System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes a handler for the programmable event by advising another helper on the shared
        /// connection point.
        /// </summary>
        public void add_OnFiredProgrammableEvent(_IGraphicEvents_OnFiredProgrammableEventEventHandler handler) {
            _IGraphicEvents_SinkHelper tmpSinkHelper;
            int tmpCookie;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tmpSinkHelper = new _IGraphicEvents_SinkHelper();
                tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_OnFiredProgrammableEventDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                if (fLockTaken) System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Unsubscribing the last programmable-event handler that is also the list's last helper
        /// releases the connection point.
        /// </summary>
        public void remove_OnFiredProgrammableEvent(_IGraphicEvents_OnFiredProgrammableEventEventHandler handler) {
            int index;
            int count;
            _IGraphicEvents_SinkHelper sinkHelper;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    count = this.m_aEventSinkHelpers.Count;
                    for (index = 0; (index < count); index = (index + 1)) {
                        sinkHelper = ((_IGraphicEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((sinkHelper.m_OnFiredProgrammableEventDelegate != null) 
                                    && sinkHelper.m_OnFiredProgrammableEventDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if ((count > 1)) {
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
                if (fLockTaken) System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Requires the container to implement IConnectionPointContainer; the cast fails at
        /// construction otherwise.
        /// </summary>
        public _IGraphicEvents_EventProvider(object container) {
            this.m_wkConnectionPointContainer = new System.WeakReference(((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container)), false);
        }
        
        /// <summary>
        /// Runs Finalize directly and then tells the GC to skip finalization for this instance.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
