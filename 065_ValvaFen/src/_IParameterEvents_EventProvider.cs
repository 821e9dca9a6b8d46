/*
 * Connects .NET event handlers to a COM connection point: each added handler gets its own sink
 * helper that is advised on the connection point, and removing that handler unadvises the helper.
 * The connection point is looked up on the first add from a container held only through a weak
 * reference. It is released once the last helper is removed, so a later add looks it up again.
 * Adds and removes lock on the provider instance, so they run one at a time.
 */
namespace ValvaFen
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Threading;

    internal sealed partial class _IParameterEvents_EventProvider : IDisposable
    {
        /// <summary>
        /// Runs only under the lock, when the connection point is null. It asks the container for
        /// the connection point of the event interface identified below and starts an empty helper
        /// list. The container is reached through the weak reference, so it must still be alive at
        /// this point.
        /// </summary>
        private void Init()
        {
            IConnectionPoint ppCP = null;
            Guid guid = new Guid(new byte[] { 
                                     0xcb, 0x18, 0xa1, 240, 0xae, 0x1b, 0x72, 0x4f, 0x9c, 0x98, 0xd4, 41, 0x15, 0xc1, 0xf1, 0xa2
                                 });
            ((IConnectionPointContainer)this.m_wkConnectionPointContainer.Target).FindConnectionPoint(ref guid, out ppCP);
            this.m_ConnectionPoint = ppCP;
            this.m_aEventSinkHelpers = new ArrayList();
        }

        public void add_OnModify(_IParameterEvents_OnModifyEventHandler handler)
        {
            _IParameterEvents_SinkHelper helper;
            int num;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new _IParameterEvents_SinkHelper();
                num = 0;
                // Each subscription advises a new helper, so adding the same handler twice yields
                // two helpers with separate cookies.
                this.m_ConnectionPoint.Advise(helper, out num);
                // The cookie is stored so that a remove call can unadvise exactly this helper.
                helper.m_dwCookie = num;
                helper.m_OnModifyDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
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
        /// Follows the same path as add_OnModify, but sets only the update delegate on the new
        /// helper.
        /// </summary>
        public void add_OnUpdate(_IParameterEvents_OnUpdateEventHandler handler)
        {
            _IParameterEvents_SinkHelper helper;
            int num;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new _IParameterEvents_SinkHelper();
                num = 0;
                this.m_ConnectionPoint.Advise(helper, out num);
                helper.m_dwCookie = num;
                helper.m_OnUpdateDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        public _IParameterEvents_EventProvider(object obj)
        {
            // The container is held weakly, so the provider alone does not keep the COM object
            // alive. No connection point is looked up until the first add.
            this.m_wkConnectionPointContainer = new WeakReference((IConnectionPointContainer) obj);
        }

        public void Dispose()
        {
            // Runs the cleanup in Finalize directly, then suppresses finalization so the runtime
            // does not run it again.
            this.Finalize();
            GC.SuppressFinalize(this);
        }

        public void remove_OnModify(_IParameterEvents_OnModifyEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                // The list is null before the first add and after the last removal, so in those
                // cases there is nothing to remove.
                if (this.m_aEventSinkHelpers != null)
                {
                    // The size is read before any removal. The loop stops at the first helper
                    // whose modify delegate equals the handler, so one call removes only one
                    // subscription even if the handler was added several times.
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            _IParameterEvents_SinkHelper helper = (_IParameterEvents_SinkHelper) this.m_aEventSinkHelpers[index];
                            if ((helper.m_OnModifyDelegate != null) && helper.m_OnModifyDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Count is the size before RemoveAt, so 1 means the list is now
                                // empty. For example, after two adds the first remove sees 2 and
                                // keeps the connection. The second sees 1 and releases the
                                // connection point and the list, so the next add calls Init again.
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                            if (index >= count)
                            {
                                break;
                            }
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
        /// Mirrors remove_OnModify but matches on the update delegate, so helpers created for
        /// modify handlers are skipped.
        /// </summary>
        public void remove_OnUpdate(_IParameterEvents_OnUpdateEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            _IParameterEvents_SinkHelper helper = (_IParameterEvents_SinkHelper) this.m_aEventSinkHelpers[index];
                            if ((helper.m_OnUpdateDelegate != null) && helper.m_OnUpdateDelegate.Equals(handler))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                            if (index >= count)
                            {
                                break;
                            }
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
    }
}
