/*
 * Bridges a COM connection point to .NET-style add and remove methods, one pair for each event of
 * the container's outgoing event interface. Each add call creates a new
 * _ITechnologyUtilityEvents_SinkHelper, advises it on the connection point, stores the returned
 * cookie and the caller's delegate in it, and appends it to a list that all events share. Each
 * remove call scans that list for the first helper whose field for that event equals the handler,
 * unadvises it by its cookie, and releases the connection point once the last helper of any event
 * is gone. Init looks up the connection point lazily, on the first add and again after any full
 * teardown. The container is held only through a weak reference, and every add and remove method
 * locks on the instance, so they run one at a time.
 */
namespace ValvaFen
{
    using System.Runtime.InteropServices;
    using System;
    using System.Runtime.InteropServices.ComTypes;
    using System.Collections;
    using System.Threading;

    internal sealed partial class _ITechnologyUtilityEvents_EventProvider : System.IDisposable
    {
        /// <summary>
        /// Looks up the connection point for the event interface on the container and starts an
        /// empty helper list. It is called only from the add methods, under the instance lock, and
        /// only when m_ConnectionPoint is null. It needs the container behind the weak reference to
        /// still be alive, because its Target is cast and used directly.
        /// </summary>
        private void Init ()
        {
            // Receives the connection point from FindConnectionPoint. It is copied into the field
            // only after the lookup returns, so a lookup that throws leaves m_ConnectionPoint null
            // and the next add call tries again.
            IConnectionPoint tmp;
            // Interface ID of the outgoing event interface, built from a fixed 16-byte array. It
            // is passed by ref because FindConnectionPoint declares the parameter that way.
            Guid riid = new Guid (new byte[] { 104, 57, 80, 87, 113, 185, 5, 76, 180, 78, 249, 99, 78, 171, 14, 120});
            ((IConnectionPointContainer) (m_wkConnectionPointContainer.Target)).FindConnectionPoint (ref riid, out tmp);
            m_ConnectionPoint = tmp;
            // In the paths shown, the connection point and the list are set together here and
            // cleared together on teardown. Replacing the list therefore discards no helpers that
            // are still advised.
            m_aEventSinkHelpers = new ArrayList ();
        }
        /// <summary>
        /// Registers an OnGetTools handler. It makes sure a connection point exists, advises a new
        /// sink helper on it, and records the cookie and delegate so remove_OnGetTools can find and
        /// unadvise that helper later. Adding the same handler twice advises two helpers, and each
        /// one needs its own remove call.
        /// </summary>
        public void add_OnGetTools (_ITechnologyUtilityEvents_OnGetToolsEventHandler handler)
        {
            // Records whether Monitor.Enter actually took the lock, so the finally block releases
            // it only in that case, even if Enter itself is interrupted by an exception.
            bool bMonitorTaken = false;
            try
            {
                // Locks on the provider instance itself. Every add and remove method uses this
                // same monitor, so registrations for different events are serialized against each
                // other and against any outside code that locks the same object.
                Monitor.Enter (this, ref bMonitorTaken);
                // Lazy setup: the first registration, or the first one after the last helper was
                // removed, looks up the connection point and creates the list.
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                // One helper per registration. Helpers are never shared between handlers or
                // events, which lets each one be unadvised by its own cookie.
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                // Advise hands the helper to the COM source and returns the cookie that identifies
                // this subscription. If it throws, the helper is not added to the list and the
                // finally block still releases the lock, but a connection point that Init created
                // just before stays in place.
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                // Kept on the helper because Unadvise in the matching remove method needs exactly
                // this cookie.
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnGetToolsDelegate = handler;
                // The shared list holds helpers for all events, so its Count covers every live
                // subscription on this connection point, not just the OnGetTools ones.
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Unregisters one OnGetTools handler. It finds the first helper whose OnGetTools delegate
        /// equals the handler, drops it from the list, unadvises its cookie, and releases the
        /// connection point if that helper was the last one of any event. A handler that was never
        /// added, or a null handler, matches nothing, and the call changes nothing.
        /// </summary>
        public void remove_OnGetTools (_ITechnologyUtilityEvents_OnGetToolsEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                // No list means nothing is registered, either before the first add or after a
                // teardown. There is nothing to unadvise, and m_ConnectionPoint must not be
                // touched.
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                // Size snapshot taken before any removal. The loop breaks right after RemoveAt, so
                // this stale value is never used to index the shrunken list; it also drives the
                // teardown test below.
                int count = m_aEventSinkHelpers.Count;
                // Linear scan from the front, so when duplicates exist the earliest-added matching
                // helper is removed first.
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    // In the add methods here only one delegate field of each helper is assigned,
                    // so helpers registered for other events fail the null check and are skipped.
                    // Delegate Equals compares by target and method rather than by reference, so a
                    // different delegate instance wrapping the same method on the same object
                    // still matches.
                    if (sinkHelper.m_OnGetToolsDelegate != null && sinkHelper.m_OnGetToolsDelegate.Equals (handler))
                    {
                        // The helper leaves the list before Unadvise is called. If Unadvise
                        // throws, the helper is already out of the list, and the exception passes
                        // through the finally block with the lock released.
                        m_aEventSinkHelpers.RemoveAt (index);
                        // The cookie stored by add_OnGetTools tells the source which of its
                        // advised helpers to stop calling.
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        // count is the size before removal, so this test holds exactly when the
                        // removed helper was the only one. Example: with 3 helpers and a match at
                        // index 1, count is 3, RemoveAt leaves 2 and the connection point stays;
                        // with 1 helper, count is 1 and teardown follows.
                        if (count <= 1)
                        {
                            // Decrements the runtime callable wrapper's reference count for the
                            // connection point now, instead of waiting for garbage collection.
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            // Setting both fields to null returns the provider to its unconnected
                            // state. The next add call then runs Init again, and later remove
                            // calls return at the null-list check.
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        // Only one helper is removed per call, matching the one helper created per
                        // add call.
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnGetMaterials handler along the same path: Init if no connection point
        /// exists, one advised helper per call, cookie and delegate stored, helper appended. Only
        /// m_OnGetMaterialsDelegate is set on the new helper, so only remove_OnGetMaterials can
        /// match and unadvise it.
        /// </summary>
        public void add_OnGetMaterials (_ITechnologyUtilityEvents_OnGetMaterialsEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnGetMaterialsDelegate = handler;
                // From here on the helper counts toward the last-helper check in every remove
                // method, including those for other events.
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Undoes one add_OnGetMaterials registration. Because the helper list is shared, removing
        /// the last OnGetMaterials handler tears down the connection point only if no handler of
        /// any other event is still registered.
        /// </summary>
        public void remove_OnGetMaterials (_ITechnologyUtilityEvents_OnGetMaterialsEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnGetMaterialsDelegate != null && sinkHelper.m_OnGetMaterialsDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        // Example: one OnGetMaterials helper plus one OnShutdown helper gives
                        // count 2, so removing the OnGetMaterials one keeps the connection point
                        // for OnShutdown.
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnGetTurrets handler. A null handler is not rejected: a helper is still
        /// advised and listed with a null m_OnGetTurretsDelegate, and remove_OnGetTurrets skips
        /// null fields, so that helper is not matched by it.
        /// </summary>
        public void add_OnGetTurrets (_ITechnologyUtilityEvents_OnGetTurretsEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                // Only a null connection point triggers Init; an existing list is reused as it is.
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnGetTurretsDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes the first helper whose turret delegate equals the handler. Calling it a second
        /// time for a handler that was added once finds no match and returns without touching the
        /// COM source.
        /// </summary>
        public void remove_OnGetTurrets (_ITechnologyUtilityEvents_OnGetTurretsEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnGetTurretsDelegate != null && sinkHelper.m_OnGetTurretsDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnGetStations handler. The whole sequence runs under the instance lock, so
        /// two threads adding at once cannot both see a null connection point and run Init twice,
        /// and the list is never appended to concurrently.
        /// </summary>
        public void add_OnGetStations (_ITechnologyUtilityEvents_OnGetStationsEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnGetStationsDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnGetStations registration. The lookup, the list change, the Unadvise and
        /// any teardown all happen inside one lock, so a concurrent add cannot insert a helper
        /// between the last-helper check and the release of the connection point.
        /// </summary>
        public void remove_OnGetStations (_ITechnologyUtilityEvents_OnGetStationsEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnGetStationsDelegate != null && sinkHelper.m_OnGetStationsDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnGetSpindles handler on the shared connection point. A registration after
        /// a full teardown gets a new connection point and a new list from Init, because teardown
        /// set the old list to null.
        /// </summary>
        public void add_OnGetSpindles (_ITechnologyUtilityEvents_OnGetSpindlesEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnGetSpindlesDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnGetSpindles registration by delegate equality, not by cookie. Callers
        /// never see the cookie, which stays inside the helper.
        /// </summary>
        public void remove_OnGetSpindles (_ITechnologyUtilityEvents_OnGetSpindlesEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnGetSpindlesDelegate != null && sinkHelper.m_OnGetSpindlesDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnGetNumberOfHead handler. The initial 0 is overwritten by Advise, which
        /// sets it as an out argument, before it is stored on the helper.
        /// </summary>
        public void add_OnGetNumberOfHead (_ITechnologyUtilityEvents_OnGetNumberOfHeadEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnGetNumberOfHeadDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnGetNumberOfHead registration. The cast to
        /// _ITechnologyUtilityEvents_SinkHelper relies on the list holding only helpers, and the
        /// only appends shown here are those helpers, made in the add methods.
        /// </summary>
        public void remove_OnGetNumberOfHead (_ITechnologyUtilityEvents_OnGetNumberOfHeadEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnGetNumberOfHeadDelegate != null && sinkHelper.m_OnGetNumberOfHeadDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnPageMenu handler. Each call makes its own Advise call on the COM source,
        /// so a handler added n times holds n separate subscriptions and n list entries.
        /// </summary>
        public void add_OnPageMenu (_ITechnologyUtilityEvents_OnPageMenuEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnPageMenuDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnPageMenu registration. Example: with helpers [A for OnPageMenu, B for
        /// OnEdit, C for OnPageMenu] and C's delegate passed in, index 0 fails Equals, index 1
        /// fails the null check, index 2 matches, RemoveAt(2) leaves [A, B], and since count was 3
        /// the connection point stays.
        /// </summary>
        public void remove_OnPageMenu (_ITechnologyUtilityEvents_OnPageMenuEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnPageMenuDelegate != null && sinkHelper.m_OnPageMenuDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnGetUnit handler. Init can run here after handlers of other events were
        /// registered earlier, but only if all of them were removed in between, because only the
        /// last removal clears the connection point.
        /// </summary>
        public void add_OnGetUnit (_ITechnologyUtilityEvents_OnGetUnitEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnGetUnitDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnGetUnit registration. Exceptions from Unadvise or ReleaseComObject reach
        /// the caller after the finally block has exited the monitor.
        /// </summary>
        public void remove_OnGetUnit (_ITechnologyUtilityEvents_OnGetUnitEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnGetUnitDelegate != null && sinkHelper.m_OnGetUnitDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnItemMenu handler. The helper joins the list only after Advise returns, so
        /// every listed helper carries a cookie from the current connection point.
        /// </summary>
        public void add_OnItemMenu (_ITechnologyUtilityEvents_OnItemMenuEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnItemMenuDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnItemMenu registration. It needs m_ConnectionPoint to be the connection
        /// point that issued the cookie, which holds because the list and the connection point are
        /// only replaced together.
        /// </summary>
        public void remove_OnItemMenu (_ITechnologyUtilityEvents_OnItemMenuEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnItemMenuDelegate != null && sinkHelper.m_OnItemMenuDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnGetTypeOfCuts handler, exactly like the other add methods except for
        /// which delegate field of the helper is filled in.
        /// </summary>
        public void add_OnGetTypeOfCuts (_ITechnologyUtilityEvents_OnGetTypeOfCutsEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnGetTypeOfCutsDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnGetTypeOfCuts registration. If the list exists but is empty, as after an
        /// add call whose Advise threw right after Init, the loop body never runs and the
        /// connection point stays held.
        /// </summary>
        public void remove_OnGetTypeOfCuts (_ITechnologyUtilityEvents_OnGetTypeOfCutsEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnGetTypeOfCutsDelegate != null && sinkHelper.m_OnGetTypeOfCutsDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnGetDefaults handler. When no connection point exists yet, Init must query
        /// the weakly held container, so a first registration works only while that container
        /// object is still alive.
        /// </summary>
        public void add_OnGetDefaults (_ITechnologyUtilityEvents_OnGetDefaultsEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnGetDefaultsDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnGetDefaults registration. Teardown releases only the connection point; the
        /// container is never released here, since this class holds it only through the weak
        /// reference.
        /// </summary>
        public void remove_OnGetDefaults (_ITechnologyUtilityEvents_OnGetDefaultsEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnGetDefaultsDelegate != null && sinkHelper.m_OnGetDefaultsDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnGetDefaults handler and keeps the helper reachable from the list, which
        /// keeps that managed object alive for as long as the subscription lasts.
        /// </summary>
        public void add_OnEdit (_ITechnologyUtilityEvents_OnEditEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnEditDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnEdit registration. After RemoveAt the helper is referenced in this class
        /// only by the local variable, so once the method returns nothing here keeps it alive.
        /// </summary>
        public void remove_OnEdit (_ITechnologyUtilityEvents_OnEditEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnEditDelegate != null && sinkHelper.m_OnEditDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnShutdown handler. Like every add method, it blocks while another thread
        /// holds the instance lock in any add or remove method.
        /// </summary>
        public void add_OnShutdown (_ITechnologyUtilityEvents_OnShutdownEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnShutdownDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnShutdown registration. Monitor locks are reentrant, so a thread already
        /// inside another add or remove method of this instance can call this one without
        /// deadlocking.
        /// </summary>
        public void remove_OnShutdown (_ITechnologyUtilityEvents_OnShutdownEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnShutdownDelegate != null && sinkHelper.m_OnShutdownDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnConfig handler. Failures from Init, such as a container that does not
        /// expose this connection point, surface here as exceptions and leave m_ConnectionPoint
        /// null.
        /// </summary>
        public void add_OnConfig (_ITechnologyUtilityEvents_OnConfigEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnConfigDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnConfig registration. The count test uses the whole list, so one OnConfig
        /// handler plus two OnEdit handlers give count 3 and no teardown.
        /// </summary>
        public void remove_OnConfig (_ITechnologyUtilityEvents_OnConfigEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnConfigDelegate != null && sinkHelper.m_OnConfigDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnExpressionBuilder handler. The parameter type is specific to this event,
        /// so the compiler prevents a handler of another event type from landing in this field.
        /// </summary>
        public void add_OnExpressionBuilder (_ITechnologyUtilityEvents_OnExpressionBuilderEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnExpressionBuilderDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnExpressionBuilder registration. Matching calls Equals on the stored
        /// delegate with the handler as argument, so a multicast handler matches only a stored
        /// delegate with the same invocation list.
        /// </summary>
        public void remove_OnExpressionBuilder (_ITechnologyUtilityEvents_OnExpressionBuilderEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnExpressionBuilderDelegate != null && sinkHelper.m_OnExpressionBuilderDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnFileDirectory handler. The new helper goes to the end of the list, so
        /// list order follows registration order across all events.
        /// </summary>
        public void add_OnFileDirectory (_ITechnologyUtilityEvents_OnFileDirectoryEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnFileDirectoryDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnFileDirectory registration. A teardown triggered here can leave no other
        /// event's handlers behind, because it happens only when this removal emptied the list.
        /// </summary>
        public void remove_OnFileDirectory (_ITechnologyUtilityEvents_OnFileDirectoryEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnFileDirectoryDelegate != null && sinkHelper.m_OnFileDirectoryDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnExpressionDebug handler. The delegate is stored after Advise returns, in
        /// the same locked block as the list append.
        /// </summary>
        public void add_OnExpressionDebug (_ITechnologyUtilityEvents_OnExpressionDebugEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnExpressionDebugDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnExpressionDebug registration. The scan grows with the number of registered
        /// helpers of all events, because helpers of other events are visited and then skipped.
        /// </summary>
        public void remove_OnExpressionDebug (_ITechnologyUtilityEvents_OnExpressionDebugEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnExpressionDebugDelegate != null && sinkHelper.m_OnExpressionDebugDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an AfterOpenTechnologyFile handler. Its event name lacks the On prefix, but
        /// the registration path is the same as for the other events.
        /// </summary>
        public void add_AfterOpenTechnologyFile (_ITechnologyUtilityEvents_AfterOpenTechnologyFileEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_AfterOpenTechnologyFileDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one AfterOpenTechnologyFile registration, matched only through
        /// m_AfterOpenTechnologyFileDelegate.
        /// </summary>
        public void remove_AfterOpenTechnologyFile (_ITechnologyUtilityEvents_AfterOpenTechnologyFileEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_AfterOpenTechnologyFileDelegate != null && sinkHelper.m_AfterOpenTechnologyFileDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnGetSteadyRests handler. Nothing bounds the list: each add call grows it
        /// by one entry until a matching remove call takes that entry out.
        /// </summary>
        public void add_OnGetSteadyRests (_ITechnologyUtilityEvents_OnGetSteadyRestsEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnGetSteadyRestsDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnGetSteadyRests registration. The break after a match also skips the rest
        /// of the list, so later helpers holding the same handler remain advised.
        /// </summary>
        public void remove_OnGetSteadyRests (_ITechnologyUtilityEvents_OnGetSteadyRestsEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnGetSteadyRestsDelegate != null && sinkHelper.m_OnGetSteadyRestsDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnGetDefaultCaptions handler. The cookie means something only to the
        /// connection point that issued it, and Init and teardown accordingly replace the list
        /// together with the connection point.
        /// </summary>
        public void add_OnGetDefaultCaptions (_ITechnologyUtilityEvents_OnGetDefaultCaptionsEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnGetDefaultCaptionsDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnGetDefaultCaptions registration. After a teardown here, m_ConnectionPoint
        /// is null, and any later remove call for any event returns at the null-list check.
        /// </summary>
        public void remove_OnGetDefaultCaptions (_ITechnologyUtilityEvents_OnGetDefaultCaptionsEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnGetDefaultCaptionsDelegate != null && sinkHelper.m_OnGetDefaultCaptionsDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnGetMachineMode handler. The lock flag and the finally block make
        /// Monitor.Exit run once for each successful Enter, even when Init or Advise throws.
        /// </summary>
        public void add_OnGetMachineMode (_ITechnologyUtilityEvents_OnGetMachineModeEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnGetMachineModeDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnGetMachineMode registration. Example: if the helper for this handler is
        /// the only one in the list, count is 1, so after Unadvise the connection point is released
        /// and both fields are cleared.
        /// </summary>
        public void remove_OnGetMachineMode (_ITechnologyUtilityEvents_OnGetMachineModeEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnGetMachineModeDelegate != null && sinkHelper.m_OnGetMachineModeDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnBeforeRebuild handler. Adding it leaves existing subscriptions as they
        /// are, apart from appending one more helper to the shared list.
        /// </summary>
        public void add_OnBeforeRebuild (_ITechnologyUtilityEvents_OnBeforeRebuildEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnBeforeRebuildDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnBeforeRebuild registration. A handler registered for a different event is
        /// never removed here, even if it wraps the same method, because only this event's field is
        /// compared.
        /// </summary>
        public void remove_OnBeforeRebuild (_ITechnologyUtilityEvents_OnBeforeRebuildEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnBeforeRebuildDelegate != null && sinkHelper.m_OnBeforeRebuildDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnFeedSpeed handler. One provider instance serves every event, so this call
        /// may reuse a connection point that a registration for an unrelated event set up first.
        /// </summary>
        public void add_OnFeedSpeed (_ITechnologyUtilityEvents_OnFeedSpeedEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnFeedSpeedDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnFeedSpeed registration. If no helper matches, count only bounds the loop,
        /// and neither the list nor the connection point changes.
        /// </summary>
        public void remove_OnFeedSpeed (_ITechnologyUtilityEvents_OnFeedSpeedEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnFeedSpeedDelegate != null && sinkHelper.m_OnFeedSpeedDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnFormatValue handler. The delegate is stored in the helper by reference,
        /// so remove_OnFormatValue can later compare a caller's handler against it.
        /// </summary>
        public void add_OnFormatValue (_ITechnologyUtilityEvents_OnFormatValueEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnFormatValueDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnFormatValue registration. Unadvise comes before the teardown test, so the
        /// last subscription is cancelled before the connection point itself is released.
        /// </summary>
        public void remove_OnFormatValue (_ITechnologyUtilityEvents_OnFormatValueEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnFormatValueDelegate != null && sinkHelper.m_OnFormatValueDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Registers an OnInitializeComplete handler. The method returns nothing, so the caller
        /// cancels this subscription by passing an equal delegate to remove_OnInitializeComplete.
        /// </summary>
        public void add_OnInitializeComplete (_ITechnologyUtilityEvents_OnInitializeCompleteEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_ConnectionPoint == null)
                {
                    Init ();
                }
                _ITechnologyUtilityEvents_SinkHelper sinkHelper = new _ITechnologyUtilityEvents_SinkHelper ();
                int dwCookie = 0;
                m_ConnectionPoint.Advise (sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_OnInitializeCompleteDelegate = handler;
                m_aEventSinkHelpers.Add (sinkHelper);
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Removes one OnInitializeComplete registration. Like every remove method, it reads
        /// m_aEventSinkHelpers only under the lock, because another thread's teardown may set it to
        /// null.
        /// </summary>
        public void remove_OnInitializeComplete (_ITechnologyUtilityEvents_OnInitializeCompleteEventHandler handler)
        {
            bool bMonitorTaken = false;
            try
            {
                Monitor.Enter (this, ref bMonitorTaken);
                if (m_aEventSinkHelpers == null)
                {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _ITechnologyUtilityEvents_SinkHelper sinkHelper = (_ITechnologyUtilityEvents_SinkHelper) (m_aEventSinkHelpers [index]);
                    if (sinkHelper.m_OnInitializeCompleteDelegate != null && sinkHelper.m_OnInitializeCompleteDelegate.Equals (handler))
                    {
                        m_aEventSinkHelpers.RemoveAt (index);
                        m_ConnectionPoint.Unadvise (sinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            Marshal.ReleaseComObject (m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                if (bMonitorTaken)
                {
                    Monitor.Exit (this);
                }
            }
        }
        /// <summary>
        /// Stores the container and does no COM work; the connection point is looked up later, on
        /// the first add call. The cast throws InvalidCastException if the object does not
        /// implement IConnectionPointContainer.
        /// </summary>
        public _ITechnologyUtilityEvents_EventProvider (object container)
        {
            // false makes this a short weak reference: it does not keep the container alive, and
            // its Target reads null once the container becomes unreachable, without tracking it
            // through finalization.
            m_wkConnectionPointContainer = new WeakReference ((IConnectionPointContainer) (container), false);
        }
        /// <summary>
        /// Runs the finalization logic on demand and then tells the garbage collector not to
        /// finalize this instance, so that logic is not run a second time at collection.
        /// </summary>
        public void Dispose ()
        {
            Finalize ();
            // Placed after Finalize, so if Finalize throws, the instance stays registered for
            // finalization and the collector still runs it later.
            System.GC.SuppressFinalize (this);
        }
    }
}
