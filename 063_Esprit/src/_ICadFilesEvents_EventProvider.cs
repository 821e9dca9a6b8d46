/*
 * Connects .NET event handlers to a COM object's outgoing event interface for four before/after
 * remove and update events plus modify and create. The container is held weakly, and the
 * connection point is looked up lazily by Init on the first add. Each add creates a new sink
 * helper, advises it on the connection point, records the returned cookie and keeps the helper in
 * a list. Each remove finds the first helper holding an equal delegate, unadvises it by its
 * cookie, and tears down the connection point when that was the last helper. All access to the
 * shared fields happens while holding a Monitor lock on this instance.
 */
namespace Esprit {
    
    
    internal sealed partial class _ICadFilesEvents_EventProvider : _ICadFilesEvents_Event, System.IDisposable {
        
        /// <summary>
        /// A short weak reference (trackResurrection false) to the IConnectionPointContainer, so
        /// this provider does not keep the COM container alive; Init reads its Target.
        /// </summary>
        private System.WeakReference m_wkConnectionPointContainer;
        
        /// <summary>
        /// Sink helpers that are currently advised, one per added handler. It is null before the
        /// first add and again after the last helper is removed, and Init recreates it.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Connection point for the event interface. Null means not connected, which is what makes
        /// each add call Init first.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Looks up the connection point for the event IID on the container and starts an empty
        /// helper list. It is reached only from the add methods, under the lock, when
        /// m_ConnectionPoint is null. If the weak reference's Target is null, the cast gives null
        /// and the FindConnectionPoint call throws.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tmpConnectionPoint = null;
            System.Guid tmpIID;
            // The sixteen bytes are the IID passed to FindConnectionPoint to choose which
            // connection point of the container is used.
            tmpIID = new System.Guid(new byte[] {((byte)(167)), ((byte)(194)), ((byte)(209)), ((byte)(170)), ((byte)(58)), ((byte)(131)), ((byte)(64)), ((byte)(65)), ((byte)(171)), ((byte)(192)), ((byte)(38)), ((byte)(68)), ((byte)(121)), ((byte)(164)), ((byte)(150)), ((byte)(31))});
            ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(this.m_wkConnectionPointContainer.Target)).FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
            this.m_ConnectionPoint = tmpConnectionPoint;
            // A fresh list is created here because the last remove sets the list to null together
            // with the connection point.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Subscribes one handler. Every call creates and advises its own sink helper, so adding
        /// the same delegate twice gives two helpers and two cookies, and each needs its own
        /// remove.
        /// </summary>
        public void add_BeforeRemove(_ICadFilesEvents_BeforeRemoveEventHandler handler) {
            _ICadFilesEvents_SinkHelper tmpSinkHelper;
            int tmpCookie;
            bool fLockTaken = false;
            try {
                // The ref flag form lets the finally block call Exit only when the lock was really
                // acquired, even if Enter is interrupted by an exception.
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                // The first add, or the first add after everything was removed, connects here.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tmpSinkHelper = new _ICadFilesEvents_SinkHelper();
                tmpCookie = 0;
                // Advise runs before the delegate is stored or the helper is listed; if it throws,
                // the exception leaves the method and the list is unchanged.
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                // The cookie is what Unadvise needs later, so it is kept on the helper that owns
                // that subscription.
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_BeforeRemoveDelegate = handler;
                // Only listed helpers can be found by remove, so this add must be undone through
                // remove_BeforeRemove with an equal delegate.
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                if (fLockTaken) System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Unsubscribes the first helper whose BeforeRemove delegate equals the handler; a handler
        /// that is not found, or a call made before any add, changes nothing.
        /// </summary>
        public void remove_BeforeRemove(_ICadFilesEvents_BeforeRemoveEventHandler handler) {
            int index;
            int count;
            _ICadFilesEvents_SinkHelper sinkHelper;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                // The list is null before any add and after the last helper was removed; in both
                // cases there is nothing to unadvise.
                if ((this.m_aEventSinkHelpers != null)) {
                    // Count is read once before the loop. That is sound only because every match
                    // leaves the loop at once, right after RemoveAt shrinks the list.
                    count = this.m_aEventSinkHelpers.Count;
                    for (index = 0; (index < count); index = (index + 1)) {
                        sinkHelper = ((_ICadFilesEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // A helper carries only the one delegate its add method set, and the
                        // others are null. The null check skips helpers made for other events, and
                        // Equals matches delegates with the same target and method.
                        if (((sinkHelper.m_BeforeRemoveDelegate != null) 
                                    && sinkHelper.m_BeforeRemoveDelegate.Equals(handler))) {
                            // The helper is taken out of the list before Unadvise, so if Unadvise
                            // throws it is no longer tracked here.
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // Count was taken before RemoveAt. With 3 helpers, removing one leaves
                            // 2 and the connection stays. With count 1, the list is now empty and
                            // the code goes on to tear down.
                            if ((count > 1)) {
                                break;
                            }
                            // The last subscription is gone, so the runtime callable wrapper for
                            // the connection point is released.
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            // Both fields return to null together, the state in which the next add
                            // calls Init again.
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
        /// AfterRemove subscription: the same advise pattern as the other adds, storing the handler
        /// in the helper's AfterRemove field.
        /// </summary>
        public void add_AfterRemove(_ICadFilesEvents_AfterRemoveEventHandler handler) {
            _ICadFilesEvents_SinkHelper tmpSinkHelper;
            int tmpCookie;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tmpSinkHelper = new _ICadFilesEvents_SinkHelper();
                tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_AfterRemoveDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                if (fLockTaken) System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Only helpers whose AfterRemove delegate equals the handler are matched; helpers for
        /// other events sharing the list are left alone.
        /// </summary>
        public void remove_AfterRemove(_ICadFilesEvents_AfterRemoveEventHandler handler) {
            int index;
            int count;
            _ICadFilesEvents_SinkHelper sinkHelper;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    count = this.m_aEventSinkHelpers.Count;
                    for (index = 0; (index < count); index = (index + 1)) {
                        sinkHelper = ((_ICadFilesEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((sinkHelper.m_AfterRemoveDelegate != null) 
                                    && sinkHelper.m_AfterRemoveDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // Removing an AfterRemove handler also releases the connection point
                            // when it was the last helper of any event, because the count covers
                            // every event type.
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
        /// BeforeUpdate subscription; each call holds its own cookie on the shared connection
        /// point.
        /// </summary>
        public void add_BeforeUpdate(_ICadFilesEvents_BeforeUpdateEventHandler handler) {
            _ICadFilesEvents_SinkHelper tmpSinkHelper;
            int tmpCookie;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tmpSinkHelper = new _ICadFilesEvents_SinkHelper();
                tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_BeforeUpdateDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                if (fLockTaken) System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes only the first equal BeforeUpdate handler, so a handler added twice needs two
        /// calls.
        /// </summary>
        public void remove_BeforeUpdate(_ICadFilesEvents_BeforeUpdateEventHandler handler) {
            int index;
            int count;
            _ICadFilesEvents_SinkHelper sinkHelper;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    count = this.m_aEventSinkHelpers.Count;
                    for (index = 0; (index < count); index = (index + 1)) {
                        sinkHelper = ((_ICadFilesEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((sinkHelper.m_BeforeUpdateDelegate != null) 
                                    && sinkHelper.m_BeforeUpdateDelegate.Equals(handler))) {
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
        /// AfterUpdate subscription through a separately advised sink helper.
        /// </summary>
        public void add_AfterUpdate(_ICadFilesEvents_AfterUpdateEventHandler handler) {
            _ICadFilesEvents_SinkHelper tmpSinkHelper;
            int tmpCookie;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tmpSinkHelper = new _ICadFilesEvents_SinkHelper();
                tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_AfterUpdateDelegate = handler;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally {
                if (fLockTaken) System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Matches on the AfterUpdate delegate field, with teardown when the list had one entry.
        /// </summary>
        public void remove_AfterUpdate(_ICadFilesEvents_AfterUpdateEventHandler handler) {
            int index;
            int count;
            _ICadFilesEvents_SinkHelper sinkHelper;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    count = this.m_aEventSinkHelpers.Count;
                    for (index = 0; (index < count); index = (index + 1)) {
                        sinkHelper = ((_ICadFilesEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((sinkHelper.m_AfterUpdateDelegate != null) 
                                    && sinkHelper.m_AfterUpdateDelegate.Equals(handler))) {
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
        /// OnModify subscription; the connection point is found lazily if no handler of any event
        /// is attached yet.
        /// </summary>
        public void add_OnModify(_ICadFilesEvents_OnModifyEventHandler handler) {
            _ICadFilesEvents_SinkHelper tmpSinkHelper;
            int tmpCookie;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tmpSinkHelper = new _ICadFilesEvents_SinkHelper();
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
        /// Unsubscribes an OnModify handler with the same first-match and last-helper rules as the
        /// other removes.
        /// </summary>
        public void remove_OnModify(_ICadFilesEvents_OnModifyEventHandler handler) {
            int index;
            int count;
            _ICadFilesEvents_SinkHelper sinkHelper;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    count = this.m_aEventSinkHelpers.Count;
                    for (index = 0; (index < count); index = (index + 1)) {
                        sinkHelper = ((_ICadFilesEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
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
        /// OnCreate subscription; the helper is advised before the delegate is set on it.
        /// </summary>
        public void add_OnCreate(_ICadFilesEvents_OnCreateEventHandler handler) {
            _ICadFilesEvents_SinkHelper tmpSinkHelper;
            int tmpCookie;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tmpSinkHelper = new _ICadFilesEvents_SinkHelper();
                tmpCookie = 0;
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
        /// OnCreate removal; when nothing matches, the loop ends without unadvising anything.
        /// </summary>
        public void remove_OnCreate(_ICadFilesEvents_OnCreateEventHandler handler) {
            int index;
            int count;
            _ICadFilesEvents_SinkHelper sinkHelper;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    count = this.m_aEventSinkHelpers.Count;
                    for (index = 0; (index < count); index = (index + 1)) {
                        sinkHelper = ((_ICadFilesEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((sinkHelper.m_OnCreateDelegate != null) 
                                    && sinkHelper.m_OnCreateDelegate.Equals(handler))) {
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
        /// Casts the container to IConnectionPointContainer now, so an object without that
        /// interface fails with an InvalidCastException here and not later in Init. Nothing is
        /// connected until the first add.
        /// </summary>
        public _ICadFilesEvents_EventProvider(object container) {
            this.m_wkConnectionPointContainer = new System.WeakReference(((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container)), false);
        }
        
        /// <summary>
        /// Runs the Finalize logic directly and then suppresses finalization, so the garbage
        /// collector does not run it a second time for this instance.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
