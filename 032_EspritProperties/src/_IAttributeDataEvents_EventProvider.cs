/*
 * Routes the OnValueChanged event of a COM source to .NET delegates. The constructor keeps only a
 * weak reference to the source, and the first add looks up the connection point and creates the
 * sink list. Each added delegate gets its own sink helper, which is advised on the connection
 * point, and the cookie it returns is kept for unadvising. Removing the last sink releases the
 * connection point and clears the list, so a later add runs Init again. Add and remove both lock
 * on the instance.
 */
namespace EspritProperties {
    using System;
    using System.Runtime.InteropServices;
    using EspritProperties;

    internal sealed partial class _IAttributeDataEvents_EventProvider : _IAttributeDataEvents_Event, System.IDisposable {

        // State to maintain the event sinks.
        private System.WeakReference m_wkConnectionPointContainer;

        /// <summary>
        /// Holds one sink helper per subscribed delegate. It is null before the first add and again
        /// after the last remove.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Null means not yet connected, and add checks this to decide whether to call Init.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pConnectionPoint = null;
            System.Runtime.InteropServices.ComTypes.IConnectionPointContainer pCPC = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(m_wkConnectionPointContainer.Target));
            System.Guid tmp_IID;
            // Interface ID of the event interface, given as its 16 raw bytes.
            byte[] tmp_byteGUID = new byte[] { 81, 226, 250, 192, 125, 118, 178, 69, 152, 183, 191, 61, 78, 222, 100, 12 };
            tmp_IID = new System.Guid(tmp_byteGUID);
            pCPC.FindConnectionPoint(ref tmp_IID, out pConnectionPoint);
            m_ConnectionPoint = pConnectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        public void add_OnValueChanged(_IAttributeDataEvents_OnValueChangedEventHandler pDelegate) {
            _IAttributeDataEvents_SinkHelper pSink;
            System.Int32 dwCookie;
            bool lockTaken = default;
            try {
                System.Threading.Monitor.Enter(((object)(this)), ref lockTaken);
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                pSink = new _IAttributeDataEvents_SinkHelper();
                dwCookie = 0;
                // Advise registers the sink and returns the cookie that Unadvise later needs.
                m_ConnectionPoint.Advise(pSink, out dwCookie);
                pSink.m_dwCookie = dwCookie;
                pSink.m_OnValueChangedDelegate = pDelegate;
                m_aEventSinkHelpers.Add(pSink);
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(((object)(this)));
                }
            }
        }

        public void remove_OnValueChanged(_IAttributeDataEvents_OnValueChangedEventHandler pDelegate) {
            int intNumHelpers;
            int intCount;
            _IAttributeDataEvents_SinkHelper pSink;
            bool lockTaken = default;
            try {
                System.Threading.Monitor.Enter(((object)(this)), ref lockTaken);
                if ((m_aEventSinkHelpers != null)) {
                    // The loop breaks right after any removal, so this count is never used against
                    // the shortened list.
                    intNumHelpers = m_aEventSinkHelpers.Count;
                    intCount = 0;
                    if ((0 < intNumHelpers)) {
                        do {
                            pSink = ((_IAttributeDataEvents_SinkHelper)(m_aEventSinkHelpers[intCount]));
                            // Only the first sink with an equal delegate is removed, so a delegate
                            // added twice needs two removes.
                            if (((pSink.m_OnValueChangedDelegate != null) 
                                        && pSink.m_OnValueChangedDelegate.Equals(pDelegate))) {
                                m_aEventSinkHelpers.RemoveAt(intCount);
                                m_ConnectionPoint.Unadvise(pSink.m_dwCookie);
                                // Other sinks remain, so the connection point stays open.
                                if ((intNumHelpers > 1)) {
                                    break;
                                }
                                // With the last sink gone, both fields are nulled so the next add
                                // reconnects.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            intCount = (intCount + 1);
                        }
                        while ((intCount < intNumHelpers));
                    }
                }
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(((object)(this)));
                }
            }
        }

        /// <summary>
        /// A weak reference means the provider does not keep the COM source alive, and the cast
        /// throws if the object lacks IConnectionPointContainer.
        /// </summary>
        public _IAttributeDataEvents_EventProvider(object connectionPointContainerObject) {
            // Store off the ConnectionPointContainer object
            m_wkConnectionPointContainer = new System.WeakReference(((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(connectionPointContainerObject)), false);
        }
        public void Dispose() {
            this.Finalize();
            // Finalization is suppressed after the explicit call so the collector does not run it
            // again.
            System.GC.SuppressFinalize(this);
        }
    }
}
