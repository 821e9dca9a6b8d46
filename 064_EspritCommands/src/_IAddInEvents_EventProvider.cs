/*
 * Bridges COM connection-point events to .NET delegates. Each handler added for OnCommand,
 * OnCommandUI or OnContextHelp gets its own _IAddInEvents_SinkHelper, which is advised on the
 * container's connection point. The returned cookie is kept on that helper so the matching remove
 * can unadvise it. Init finds the connection point and creates the helper list on the first add,
 * and both are dropped again when the last helper is removed, so the next add runs Init anew. All
 * six add and remove methods lock on the provider instance, and the container is held through a
 * weak reference taken in the constructor.
 */
#pragma warning disable 1591

namespace EspritCommands {
    using System;
    
    
    internal sealed partial class _IAddInEvents_EventProvider : EspritCommands._IAddInEvents_Event, System.IDisposable {
        
        // Private member variables
        private System.WeakReference m_wkConnectionPointContainer;
        
        /// <summary>
        /// Holds one sink helper per added handler, of any of the three event kinds; it is null
        /// until the first add and again after the last remove.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// The connection point used by every Advise and Unadvise; null means Init must run before
        /// the next Advise.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        // Initializes _IAddInEvents event support by locating the IConnectionPoint.
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPointContainer wkConnectionPointContainer;
            System.Runtime.InteropServices.ComTypes.IConnectionPoint aCP = null;
            // FindConnectionPoint takes the interface ID by ref, so it is held in a local built
            // from its byte form.
            System.Guid g_IID_IAddInEvents = new System.Guid (new byte[] {0x96, 0x51, 0x2b, 0x4e, 0x91, 0x2a, 0xe4, 0x46, 0xbf, 0x0b, 0x57, 0xd8, 0xea, 0x27, 0x08, 0x19});;
            wkConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(m_wkConnectionPointContainer.Target));
            wkConnectionPointContainer.FindConnectionPoint(ref g_IID_IAddInEvents, out aCP);
            m_ConnectionPoint = aCP;
            // A fresh list is created on each Init, so helpers from before a full release are
            // never carried over.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        // --- IAddInEvents_Event Members Implementation 

        public void add_OnCommand(_IAddInEvents_OnCommandEventHandler value) {
            // Locking keeps the lazy Init, the Advise and the list append together, so two threads
            // cannot both see a null connection point and both run Init.
            lock(this)
            {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
            EspritCommands._IAddInEvents_SinkHelper aSinkHelper = new EspritCommands._IAddInEvents_SinkHelper();
                int cookie = 0;
                // Advise hands the sink to the COM source and returns a cookie for this one
                // subscription; Unadvise later needs that cookie, so it is stored on the helper.
                m_ConnectionPoint.Advise(aSinkHelper, out cookie);
            aSinkHelper.m_dwCookie = ((int)(cookie));
                // Only the OnCommand delegate is set, so the remove methods for the other two
                // events never match this helper.
                aSinkHelper.m_OnCommandDelegate = value;
                m_aEventSinkHelpers.Add(aSinkHelper);
            }
        }
        
        // Removes event handler
        public void remove_OnCommand(_IAddInEvents_OnCommandEventHandler value) {
            lock(this)
            {
                // A null list means nothing is subscribed, so the remove does nothing; a value
                // that matches no helper also leaves everything unchanged.
                if ((m_aEventSinkHelpers != null)) {
                    int count;
                    int num;
                    count = m_aEventSinkHelpers.Count;
                    num = 0;
                    // count is read once, and the loop breaks right after its single removal, so
                    // the shrinking list is never indexed past its end.
                    for (
                    ; (num < count); 
                    num = (num + 1)) {
                        EspritCommands._IAddInEvents_SinkHelper aSinkHelper;
                        aSinkHelper = ((EspritCommands._IAddInEvents_SinkHelper)(m_aEventSinkHelpers[num]));
                        // The first helper whose OnCommand delegate equals value is removed;
                        // helpers for other events have a null OnCommand delegate and are skipped.
                        if ((((aSinkHelper.m_OnCommandDelegate != null) 
                                    && aSinkHelper.m_OnCommandDelegate.Equals(value)) 
                                    == true)) {
                            m_aEventSinkHelpers.RemoveAt(num);
                            m_ConnectionPoint.Unadvise(aSinkHelper.m_dwCookie);
                            // count covers helpers of all three kinds, so the connection point is
                            // kept while others remain. Example: after two adds, count is 2, so
                            // removing one breaks here; removing the second sees count 1 and falls
                            // through.
                            if ((count > 1)) {
                                break;
                            }
                            // With the last helper gone, the connection point's COM reference is
                            // released and both fields are nulled, so the next add finds it again
                            // through Init.
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Follows add_OnCommand step for step, but the new helper carries only the OnCommandUI
        /// delegate.
        /// </summary>
        public void add_OnCommandUI(_IAddInEvents_OnCommandUIEventHandler value) {
            lock(this)
            {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
            EspritCommands._IAddInEvents_SinkHelper aSinkHelper = new EspritCommands._IAddInEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(aSinkHelper, out cookie);
            aSinkHelper.m_dwCookie = ((int)(cookie));
                aSinkHelper.m_OnCommandUIDelegate = value;
                m_aEventSinkHelpers.Add(aSinkHelper);
            }
        }
        
        // Removes event handler
        public void remove_OnCommandUI(_IAddInEvents_OnCommandUIEventHandler value) {
            // Mirrors remove_OnCommand, matching on the OnCommandUI delegate; removing the last
            // helper of any kind releases the shared connection point.
            lock(this)
            {
                if ((m_aEventSinkHelpers != null)) {
                    int count;
                    int num;
                    count = m_aEventSinkHelpers.Count;
                    num = 0;
                    for (
                    ; (num < count); 
                    num = (num + 1)) {
                        EspritCommands._IAddInEvents_SinkHelper aSinkHelper;
                        aSinkHelper = ((EspritCommands._IAddInEvents_SinkHelper)(m_aEventSinkHelpers[num]));
                        if ((((aSinkHelper.m_OnCommandUIDelegate != null) 
                                    && aSinkHelper.m_OnCommandUIDelegate.Equals(value)) 
                                    == true)) {
                            m_aEventSinkHelpers.RemoveAt(num);
                            m_ConnectionPoint.Unadvise(aSinkHelper.m_dwCookie);
                            if ((count > 1)) {
                                break;
                            }
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Follows add_OnCommand step for step, but the new helper carries only the OnContextHelp
        /// delegate.
        /// </summary>
        public void add_OnContextHelp(_IAddInEvents_OnContextHelpEventHandler value) {
            lock(this)
            {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
            EspritCommands._IAddInEvents_SinkHelper aSinkHelper = new EspritCommands._IAddInEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(aSinkHelper, out cookie);
            aSinkHelper.m_dwCookie = ((int)(cookie));
                aSinkHelper.m_OnContextHelpDelegate = value;
                m_aEventSinkHelpers.Add(aSinkHelper);
            }
        }
        
        // Removes event handler
        public void remove_OnContextHelp(_IAddInEvents_OnContextHelpEventHandler value) {
            // Mirrors remove_OnCommand, matching on the OnContextHelp delegate; removing the last
            // helper of any kind releases the shared connection point.
            lock(this)
            {
                if ((m_aEventSinkHelpers != null)) {
                    int count;
                    int num;
                    count = m_aEventSinkHelpers.Count;
                    num = 0;
                    for (
                    ; (num < count); 
                    num = (num + 1)) {
                        EspritCommands._IAddInEvents_SinkHelper aSinkHelper;
                        aSinkHelper = ((EspritCommands._IAddInEvents_SinkHelper)(m_aEventSinkHelpers[num]));
                        if ((((aSinkHelper.m_OnContextHelpDelegate != null) 
                                    && aSinkHelper.m_OnContextHelpDelegate.Equals(value)) 
                                    == true)) {
                            m_aEventSinkHelpers.RemoveAt(num);
                            m_ConnectionPoint.Unadvise(aSinkHelper.m_dwCookie);
                            if ((count > 1)) {
                                break;
                            }
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        
        // --- Constructor and Destructor for _IAddInEvents_EventProvider 
        public _IAddInEvents_EventProvider(object pValue) {
            // The cast throws InvalidCastException if pValue does not implement
            // IConnectionPointContainer, and the weak reference does not keep the container alive.
            m_wkConnectionPointContainer = new System.WeakReference(((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(pValue)), false);
        }
        
        // --- IDisposable 
        
        public void Dispose() {
            // Dispose only suppresses finalization; subscriptions end only through the remove
            // methods.
            System.GC.SuppressFinalize(this);
        }
    }
}
