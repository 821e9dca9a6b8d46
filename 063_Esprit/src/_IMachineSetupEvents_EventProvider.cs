/*
 * Attaches .NET handlers for a single modify event to a COM connection point, found lazily on the
 * first add and released after the last remove. Each handler gets its own advised sink helper and
 * cookie, tracked in a list guarded by a lock on the provider.
 */
namespace Esprit {
    
    
    internal sealed partial class _IMachineSetupEvents_EventProvider : _IMachineSetupEvents_Event, System.IDisposable {
        
        private System.WeakReference m_wkConnectionPointContainer;
        
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Fetches the connection point for this interface's IID from the weakly held container and
        /// starts an empty helper list.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tmpConnectionPoint = null;
            System.Guid tmpIID;
            tmpIID = new System.Guid(new byte[] {((byte)(170)), ((byte)(206)), ((byte)(129)), ((byte)(188)), ((byte)(16)), ((byte)(204)), ((byte)(232)), ((byte)(68)), ((byte)(174)), ((byte)(139)), ((byte)(7)), ((byte)(188)), ((byte)(211)), ((byte)(86)), ((byte)(56)), ((byte)(81))});
            ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(this.m_wkConnectionPointContainer.Target)).FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
            this.m_ConnectionPoint = tmpConnectionPoint;
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Every call advises a separate helper, so duplicate adds produce duplicate callbacks.
        /// </summary>
        public void add_OnModify(_IMachineSetupEvents_OnModifyEventHandler handler) {
            _IMachineSetupEvents_SinkHelper tmpSinkHelper;
            int tmpCookie;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tmpSinkHelper = new _IMachineSetupEvents_SinkHelper();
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
        /// Finds the first helper with an equal OnModify delegate, unadvises it, and tears the
        /// connection down when it was the only one.
        /// </summary>
        public void remove_OnModify(_IMachineSetupEvents_OnModifyEventHandler handler) {
            int index;
            int count;
            _IMachineSetupEvents_SinkHelper sinkHelper;
            bool fLockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref fLockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    count = this.m_aEventSinkHelpers.Count;
                    for (index = 0; (index < count); index = (index + 1)) {
                        sinkHelper = ((_IMachineSetupEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((sinkHelper.m_OnModifyDelegate != null) 
                                    && sinkHelper.m_OnModifyDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // With one event type, count above 1 means other OnModify handlers are
                            // still attached.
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
        /// The cast rejects containers without IConnectionPointContainer; the weak reference does
        /// not keep the container alive.
        /// </summary>
        public _IMachineSetupEvents_EventProvider(object container) {
            this.m_wkConnectionPointContainer = new System.WeakReference(((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container)), false);
        }
        
        /// <summary>
        /// Invokes Finalize and then suppresses the finalizer for this instance.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
