/*
 * Connects .NET event handlers to a COM object's outgoing events through a connection point, for
 * the collision, axis-limit, feed, rapid, arc and tool events. The constructor only stores the
 * source object. The first add_ call finds the connection point, and every add_ advises one new
 * sink helper that holds the handler and its cookie. A remove_ call unadvises the first sink
 * holding an equal handler. When the last sink goes, the connection point is released and both
 * fields are cleared, so the next add_ starts over through Init.
 */
namespace EspritSimulation
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Collections;
    using System.Reflection;

    internal sealed partial class _ISimuEvents_EventProvider : _ISimuEvents_Event, IDisposable
    {
        /// <summary>
        /// Refers to the object given to the constructor without keeping it alive. Init reads
        /// Target only when a new connection point is needed.
        /// </summary>
        private WeakReference m_wkConnectionPointContainer;
        /// <summary>
        /// Holds one sink helper per subscribed handler, shared by every event kind. It is null
        /// before the first add_ and again after the last sink is removed.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// A null value is the signal that no sink is advised and Init must run before the next
        /// Advise.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Runs under the caller's lock and only while m_ConnectionPoint is null, which is true
        /// before the first add_ and after a remove_ has dropped the last sink.
        /// </summary>
        private void Init()
        {
            IConnectionPoint tmpConnectionPoint = null;
            // These fixed bytes form the interface ID asked of the container. Every event on this
            // provider uses this one ID, so all sinks share a single connection point.
            Guid tmpIID = new Guid(new byte[] { 0xf5, 0xeb, 0x0f, 0xfc, 0xec, 0xbd, 0xb6, 0x42, 0xb2, 0x38, 0x10, 0x59, 0x65, 0xe7, 0xd8, 0x54 });
            // The container must still be alive here. If the weak target was collected, the cast
            // yields null and the call below throws a NullReferenceException.
            IConnectionPointContainer tmpConnectionPointContainer = (IConnectionPointContainer)m_wkConnectionPointContainer.Target;
            tmpConnectionPointContainer.FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
            m_ConnectionPoint = tmpConnectionPoint;
            // A fresh list is created, because at both moments when Init can run the previous list
            // has already been set to null.
            m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Each call creates its own sink, so adding the same handler twice makes two sinks and two
        /// Advise connections.
        /// </summary>
        public void add_OnCollision(_ISimuEvents_OnCollisionEventHandler value)
        {
            // Locking on this instance serializes every add_ and remove_ on the provider, so Init,
            // the list and the connection point change together.
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();
                // Only the collision delegate is set on this sink. Its other delegate fields stay
                // null, which makes the remove_ methods for other events skip it.
                _ISimuEvents_SinkHelper tmp_EventSink = new _ISimuEvents_SinkHelper();
                int cookie = 0;
                // Advise returns the cookie that identifies this connection. It is kept on the
                // sink because Unadvise needs exactly that value later.
                m_ConnectionPoint.Advise(tmp_EventSink, out cookie);
                tmp_EventSink.m_dwCookie = cookie;
                tmp_EventSink.m_OnCollisionDelegate = value;
                m_aEventSinkHelpers.Add(tmp_EventSink);
            }
        }

        /// <summary>
        /// Searches the shared list for the first sink whose collision delegate equals value, then
        /// drops and unadvises that one sink.
        /// </summary>
        public void remove_OnCollision(_ISimuEvents_OnCollisionEventHandler value)
        {
            lock (this)
            {
                // A null list means nothing is subscribed, so removing any handler is a no-op.
                if (m_aEventSinkHelpers != null)
                {
                    // The count is read before any removal. Because the loop breaks right after
                    // RemoveAt, the index never passes the shortened list.
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _ISimuEvents_SinkHelper tmp_EventSink = (_ISimuEvents_SinkHelper)m_aEventSinkHelpers[i];
                        // Delegate Equals compares target and method, so a newly built delegate
                        // for the same method on the same object still matches.
                        if (tmp_EventSink.m_OnCollisionDelegate != null && tmp_EventSink.m_OnCollisionDelegate.Equals(value))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmp_EventSink.m_dwCookie);
                            // count is the size before removal, so 1 means this was the last sink
                            // of any event kind. With two sinks, removing one leaves the
                            // connection open; removing the second releases it.
                            if (count == 1)
                            {
                                // The connection point is released and both fields are nulled,
                                // which makes the next add_ call Init again.
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            // Only one sink is removed per call, so a handler added twice needs
                            // two remove_ calls.
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Follows the same steps as add_OnCollision, storing the handler in the axis-limits slot
        /// of a new sink.
        /// </summary>
        public void add_OnAxisLimitsExceeded(_ISimuEvents_OnAxisLimitsExceededEventHandler value)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();
                _ISimuEvents_SinkHelper tmp_EventSink = new _ISimuEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(tmp_EventSink, out cookie);
                tmp_EventSink.m_dwCookie = cookie;
                tmp_EventSink.m_OnAxisLimitsExceededDelegate = value;
                m_aEventSinkHelpers.Add(tmp_EventSink);
            }
        }

        /// <summary>
        /// Matches on m_OnAxisLimitsExceededDelegate. Passing a handler that was never added walks
        /// the whole list and changes nothing.
        /// </summary>
        public void remove_OnAxisLimitsExceeded(_ISimuEvents_OnAxisLimitsExceededEventHandler value)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _ISimuEvents_SinkHelper tmp_EventSink = (_ISimuEvents_SinkHelper)m_aEventSinkHelpers[i];
                        // The null check skips sinks created for other events, whose axis-limits
                        // slot was never set.
                        if (tmp_EventSink.m_OnAxisLimitsExceededDelegate != null && tmp_EventSink.m_OnAxisLimitsExceededDelegate.Equals(value))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmp_EventSink.m_dwCookie);
                            // For example, with one collision sink and one axis-limits sink,
                            // removing the axis handler sees count 2 and keeps the connection
                            // point for the collision sink.
                            if (count == 1)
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
        }

        /// <summary>
        /// Uses the same sink-per-handler scheme; the feed-segment slot is the only delegate set on
        /// the new sink.
        /// </summary>
        public void add_OnFeedSegment(_ISimuEvents_OnFeedSegmentEventHandler value)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();
                _ISimuEvents_SinkHelper tmp_EventSink = new _ISimuEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(tmp_EventSink, out cookie);
                tmp_EventSink.m_dwCookie = cookie;
                tmp_EventSink.m_OnFeedSegmentDelegate = value;
                m_aEventSinkHelpers.Add(tmp_EventSink);
            }
        }

        /// <summary>
        /// Unadvises the first sink whose feed-segment delegate equals value, using the cookie
        /// saved when that sink was advised.
        /// </summary>
        public void remove_OnFeedSegment(_ISimuEvents_OnFeedSegmentEventHandler value)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _ISimuEvents_SinkHelper tmp_EventSink = (_ISimuEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (tmp_EventSink.m_OnFeedSegmentDelegate != null && tmp_EventSink.m_OnFeedSegmentDelegate.Equals(value))
                        {
                            // The sink leaves the list before Unadvise is called, so it is gone
                            // from the list even if Unadvise throws.
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmp_EventSink.m_dwCookie);
                            if (count == 1)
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
        }

        /// <summary>
        /// Advises a new sink carrying only the rapid-segment handler. The first subscription on an
        /// empty provider also triggers Init.
        /// </summary>
        public void add_OnRapidSegment(_ISimuEvents_OnRapidSegmentEventHandler value)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();
                _ISimuEvents_SinkHelper tmp_EventSink = new _ISimuEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(tmp_EventSink, out cookie);
                tmp_EventSink.m_dwCookie = cookie;
                tmp_EventSink.m_OnRapidSegmentDelegate = value;
                m_aEventSinkHelpers.Add(tmp_EventSink);
            }
        }

        /// <summary>
        /// Matches on m_OnRapidSegmentDelegate and removes at most one sink per call.
        /// </summary>
        public void remove_OnRapidSegment(_ISimuEvents_OnRapidSegmentEventHandler value)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _ISimuEvents_SinkHelper tmp_EventSink = (_ISimuEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (tmp_EventSink.m_OnRapidSegmentDelegate != null && tmp_EventSink.m_OnRapidSegmentDelegate.Equals(value))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmp_EventSink.m_dwCookie);
                            if (count == 1)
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
        }

        /// <summary>
        /// Stores the feed-arc handler on its own advised sink. The cookie is written to the sink
        /// before the sink is added to the list.
        /// </summary>
        public void add_OnFeedArc(_ISimuEvents_OnFeedArcEventHandler value)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();
                _ISimuEvents_SinkHelper tmp_EventSink = new _ISimuEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(tmp_EventSink, out cookie);
                tmp_EventSink.m_dwCookie = cookie;
                tmp_EventSink.m_OnFeedArcDelegate = value;
                m_aEventSinkHelpers.Add(tmp_EventSink);
            }
        }

        /// <summary>
        /// Unadvises the first sink whose feed-arc delegate equals value. When that sink was the
        /// last one, the connection point is released as well.
        /// </summary>
        public void remove_OnFeedArc(_ISimuEvents_OnFeedArcEventHandler value)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _ISimuEvents_SinkHelper tmp_EventSink = (_ISimuEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (tmp_EventSink.m_OnFeedArcDelegate != null && tmp_EventSink.m_OnFeedArcDelegate.Equals(value))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmp_EventSink.m_dwCookie);
                            if (count == 1)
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
        }

        /// <summary>
        /// Creates and advises a sink that holds only the tool-selection handler.
        /// </summary>
        public void add_OnSelectTool(_ISimuEvents_OnSelectToolEventHandler value)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();
                _ISimuEvents_SinkHelper tmp_EventSink = new _ISimuEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(tmp_EventSink, out cookie);
                tmp_EventSink.m_dwCookie = cookie;
                tmp_EventSink.m_OnSelectToolDelegate = value;
                m_aEventSinkHelpers.Add(tmp_EventSink);
            }
        }

        /// <summary>
        /// Matches on m_OnSelectToolDelegate. A null list, or no equal delegate, leaves everything
        /// unchanged.
        /// </summary>
        public void remove_OnSelectTool(_ISimuEvents_OnSelectToolEventHandler value)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _ISimuEvents_SinkHelper tmp_EventSink = (_ISimuEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (tmp_EventSink.m_OnSelectToolDelegate != null && tmp_EventSink.m_OnSelectToolDelegate.Equals(value))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmp_EventSink.m_dwCookie);
                            if (count == 1)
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
        }

        /// <summary>
        /// Advises a sink that carries only the tool-activation handler, initializing the
        /// connection point first if none is held.
        /// </summary>
        public void add_OnActivateTool(_ISimuEvents_OnActivateToolEventHandler value)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();
                _ISimuEvents_SinkHelper tmp_EventSink = new _ISimuEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(tmp_EventSink, out cookie);
                tmp_EventSink.m_dwCookie = cookie;
                tmp_EventSink.m_OnActivateToolDelegate = value;
                m_aEventSinkHelpers.Add(tmp_EventSink);
            }
        }

        /// <summary>
        /// Matches on m_OnActivateToolDelegate. Removing the final sink of any kind here also
        /// releases the shared connection point.
        /// </summary>
        public void remove_OnActivateTool(_ISimuEvents_OnActivateToolEventHandler value)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _ISimuEvents_SinkHelper tmp_EventSink = (_ISimuEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (tmp_EventSink.m_OnActivateToolDelegate != null && tmp_EventSink.m_OnActivateToolDelegate.Equals(value))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmp_EventSink.m_dwCookie);
                            if (count == 1)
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
        }

        /// <summary>
        /// The cast throws InvalidCastException if bindObj does not implement
        /// IConnectionPointContainer. No connection point is looked up until the first add_ call.
        /// </summary>
        public _ISimuEvents_EventProvider(Object bindObj)
        {
            m_wkConnectionPointContainer = new WeakReference((IConnectionPointContainer)bindObj, false);
        }

        public void Dispose()
        {
            // Finds the nonpublic, parameterless instance Finalize method by reflection and
            // invokes it on this object, so that cleanup runs now instead of at collection.
            typeof(_ISimuEvents_EventProvider).GetMethod("Finalize", BindingFlags.NonPublic | BindingFlags.Instance, null, Type.EmptyTypes, null).Invoke(this, null);
            // Because the finalization work has just run, this keeps the garbage collector from
            // running it a second time.
            GC.SuppressFinalize(this);
        }
    }
}
