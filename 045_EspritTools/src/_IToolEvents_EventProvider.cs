/*
 * Bridges COM connection-point events to .NET delegates for four events: create, modify, delete
 * and reorder. Each add_ method lazily finds the connection point, advises a new sink helper that
 * carries one delegate, and keeps that helper in a shared list along with its cookie. Each remove_
 * method finds the first helper whose delegate for that event equals the argument, unadvises it by
 * cookie, and tears down the connection point once the list empties. All add and remove calls lock
 * on this instance, so they share one connection point and one helper list.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;

namespace EspritTools
{
    internal sealed partial class _IToolEvents_EventProvider : _IToolEvents_Event, IDisposable
    {
        /// <summary>
        /// Called under the lock by whichever add_ runs first; it runs again after a remove has
        /// emptied the list and nulled the connection point. It needs the container still alive,
        /// because the weak reference's Target is null once that object has been collected.
        /// </summary>
        private void Init()
        {
            IConnectionPoint tmp = null;
            // The fixed interface ID passed to FindConnectionPoint; it selects which outgoing
            // interface on the container this provider subscribes to.
            Guid g = new Guid(new byte[] { 0xF2, 0x43, 150, 0x60, 0x71, 100, 120, 0x4f, 180, 0xf5, 0xdf, 0x31, 0xc3, 0xa2, 0x1b, 0x27 });
            ((IConnectionPointContainer)m_wkConnectionPointContainer.Target).FindConnectionPoint(ref g, out tmp);
            m_ConnectionPoint = tmp;
            // A fresh list each time, since the last remove sets the list to null when it releases
            // the connection point.
            m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Every call advises a separate helper, so adding the same delegate twice gives two
        /// subscriptions and takes two removes.
        /// </summary>
        public void add_OnCreate(_IToolEvents_OnCreateEventHandler d)
        {
            bool lockTaken = false;
            try
            {
                // The lockTaken form lets the finally block call Exit only when the lock was
                // actually acquired.
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                int cookie = 0;
                var helper = new _IToolEvents_SinkHelper();
                // The container calls into helper from now on; the returned cookie is the only
                // handle Unadvise accepts later.
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnCreateDelegate = d;
                // Storing the helper keeps it, its cookie and its delegate reachable for the
                // remove_ methods.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Does nothing if no handler was ever added or all have been removed, because the list is
        /// then null.
        /// </summary>
        public void remove_OnCreate(_IToolEvents_OnCreateEventHandler d)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_aEventSinkHelpers != null)
                {
                    // Counts helpers for all four events, not just OnCreate, and is taken before
                    // the removal, so "size <= 1" means the list is now empty. For example, with
                    // two helpers the first remove sees size 2 and keeps the connection, and the
                    // second sees size 1 and releases it.
                    int size = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < size; index++)
                    {
                        var helper = (_IToolEvents_SinkHelper)m_aEventSinkHelpers[index];
                        var dd = helper.m_OnCreateDelegate;
                        // Delegate equality matches the same target and method. Only the first
                        // match is removed, because of the break; a delegate that was never added
                        // leaves everything unchanged.
                        if ((dd != null) && dd.Equals(d))
                        {
                            m_aEventSinkHelpers.RemoveAt(index);
                            // Unadvise runs after RemoveAt, and the helper stays in the local
                            // variable until its cookie has been read.
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (size <= 1)
                            {
                                // Releasing the COM object and nulling both fields sends the next
                                // add_ back through Init.
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same steps as add_OnCreate, but the delegate goes into the helper's OnModify slot.
        /// </summary>
        public void add_OnModify(_IToolEvents_OnModifyEventHandler d)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                int cookie = 0;
                var helper = new _IToolEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnModifyDelegate = d;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Matches only on the helper's OnModify delegate; the empty-list teardown counts helpers
        /// for every event.
        /// </summary>
        public void remove_OnModify(_IToolEvents_OnModifyEventHandler d)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_aEventSinkHelpers != null)
                {
                    int size = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < size; index++)
                    {
                        var helper = (_IToolEvents_SinkHelper)m_aEventSinkHelpers[index];
                        var dd = helper.m_OnModifyDelegate;
                        if ((dd != null) && dd.Equals(d))
                        {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (size <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same steps as add_OnCreate, with the delegate stored in the OnDelete slot.
        /// </summary>
        public void add_OnDelete(_IToolEvents_OnDeleteEventHandler d)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                int cookie = 0;
                var helper = new _IToolEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnDeleteDelegate = d;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Matches only on OnDelete delegates, removing at most one helper per call.
        /// </summary>
        public void remove_OnDelete(_IToolEvents_OnDeleteEventHandler d)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_aEventSinkHelpers != null)
                {
                    int size = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < size; index++)
                    {
                        var helper = (_IToolEvents_SinkHelper)m_aEventSinkHelpers[index];
                        var dd = helper.m_OnDeleteDelegate;
                        if ((dd != null) && dd.Equals(d))
                        {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (size <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same steps as add_OnCreate, with the delegate stored in the OnReorder slot.
        /// </summary>
        public void add_OnReorder(_IToolEvents_OnReorderEventHandler d)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                int cookie = 0;
                var helper = new _IToolEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnReorderDelegate = d;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Matches only on OnReorder delegates; removing the last helper of any kind releases the
        /// connection point.
        /// </summary>
        public void remove_OnReorder(_IToolEvents_OnReorderEventHandler d)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_aEventSinkHelpers != null)
                {
                    int size = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < size; index++)
                    {
                        var helper = (_IToolEvents_SinkHelper)m_aEventSinkHelpers[index];
                        var dd = helper.m_OnReorderDelegate;
                        if ((dd != null) && dd.Equals(d))
                        {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (size <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        #region "eventsupport"
        public _IToolEvents_EventProvider(Object pConnectionPointContainer)
        {
            // The cast makes construction throw InvalidCastException unless the object implements
            // IConnectionPointContainer. With trackResurrection false, this reference does not
            // keep the container alive.
            m_wkConnectionPointContainer = new WeakReference((IConnectionPointContainer)pConnectionPointContainer, false);
        }

        /// <summary>
        /// Read only in Init, when the connection point is looked up.
        /// </summary>
        private WeakReference m_wkConnectionPointContainer;
        /// <summary>
        /// Null until the first add and again after the last remove; it holds helpers for all four
        /// events together.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null exactly when no subscription is active; it is set by Init and cleared by the last
        /// successful remove.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;
        public void Dispose()
        {
            // Finalize runs the cleanup, then SuppressFinalize stops the runtime from running it a
            // second time through the finalizer queue.
            Finalize();
            GC.SuppressFinalize(this);
        }
        #endregion
    }
}
