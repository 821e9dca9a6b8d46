/*
 * Bridges a set of .NET events to one COM connection point on a container object, with one sink
 * helper object per subscribed handler. The connection point is looked up on the first
 * subscription. Each add advises a new helper, records the cookie that Advise returns, and stores
 * the handler in the helper field for that event. Each remove finds the first helper whose field
 * for that event equals the handler and unadvises it. When that helper was the only one left,
 * remove also releases the connection point, so the next add looks it up again. Every add and
 * remove accessor locks on the instance, so they serialize use of the shared connection point and
 * helper list.
 */
using System;

namespace Esprit
{
	internal sealed partial class _ISimulationEvents_EventProvider : _ISimulationEvents_Event, IDisposable
	{
		/// <summary>
		/// Holds the container without keeping it alive. Init reads Target, so the container must
		/// still be reachable whenever an add has to connect: if it has been collected, Target is
		/// null and the FindConnectionPoint call throws.
		/// </summary>
		private System.WeakReference m_wkConnectionPointContainer;
		/// <summary>
		/// Helpers for every event share this one list, in subscription order. It is null before
		/// the first add and becomes null again after the last helper is removed, and the remove
		/// accessors rely on that to return early.
		/// </summary>
		private System.Collections.ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// A null value here means "not connected". Each add accessor tests this field, not the
		/// list, to decide whether Init must run first.
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
		/// <summary>
		/// Runs only from add accessors, inside the lock, and only while the connection point is
		/// null. At those times the list is null as well, so creating a fresh list never drops a
		/// registered helper.
		/// </summary>
		private void Init()
		{
			System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
			// These 16 bytes are the identifier of the outgoing interface that FindConnectionPoint
			// is asked for. The Guid byte-array constructor requires exactly 16 bytes.
			System.Guid guid = new System.Guid(new byte[]{20,87,217,21,17,168,229,64,158,185,169,44,30,30,2,11});
			((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) this.m_wkConnectionPointContainer.Target).FindConnectionPoint(ref guid, out pCP);
			// The field is set only after FindConnectionPoint returns. If that call throws, the
			// field stays null, the list is not created, and the next add retries the lookup.
			this.m_ConnectionPoint = pCP;
			// The list starts empty here and the calling add accessor appends its helper right
			// after.
			this.m_aEventSinkHelpers = new System.Collections.ArrayList();
		}
		/// <summary>
		/// Every event below follows the same accessor pattern. Only the helper field that receives
		/// the handler differs, here m_OnSimulateOperationDelegate.
		/// </summary>
		public event _ISimulationEvents_OnSimulateOperationEventHandler OnSimulateOperation
		{
            add
            {
				// Locking on the instance is shared by all accessors of all events, because they
				// all touch the same connection point and list.
				System.Threading.Monitor.Enter(this);
				try
				{
					// The first subscription to any event connects. Later subscriptions to any
					// event reuse the same connection point.
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					// A new helper is made for every add, even for a handler that is already
					// subscribed. Adding the same handler twice advises twice and needs two
					// removes.
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					// Advise registers the helper with the COM source. The cookie it returns is
					// the only handle Unadvise accepts later, so it is kept on the helper.
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					// Only this event's field is set on the helper. Its fields for the other
					// events stay null, and that is how the remove accessors tell helpers of
					// different events apart.
					sinkHelper.m_OnSimulateOperationDelegate = value;
					// The helper is recorded only after Advise succeeds. If Advise throws, the
					// list is left unchanged.
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					// Releasing in finally keeps the lock balanced when Init or Advise throws.
					System.Threading.Monitor.Exit(this);
				}
			}
			// Only the first matching helper is removed, so each remove undoes one add.
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					// A null list means nothing is subscribed to any event, so removing is a
					// no-op. This also covers removing a handler that was never added.
					if (this.m_aEventSinkHelpers != null)
					{
						// The count is read once. This is sound because the loop breaks
						// immediately after RemoveAt, before any index could shift.
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						// The guard skips the body for an empty list, because a do-while would
						// otherwise read index 0.
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							// The null test skips helpers that belong to other events.
							// Delegate.Equals matches on the same target and method, so an
							// equivalent new delegate instance also matches.
							if (sinkHelper.m_OnSimulateOperationDelegate != null && sinkHelper.m_OnSimulateOperationDelegate.Equals(value))
							{
								// The helper leaves the list before Unadvise is called, using the
								// cookie captured at add time.
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								// helperCount is the count before removal. For example, with 3
								// helpers it is 3, so the loop stops and the connection stays open
								// for the remaining 2. With 1 helper the list is now empty and the
								// teardown below runs.
								if (helperCount > 1)
								{
									break;
								}
								// The last helper is gone, so the connection point reference is
								// released and both fields are reset. The next add therefore calls
								// Init again.
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							// No match at this index, so the loop moves on until the snapshot
							// count is reached.
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern as above, with the handler stored in m_OnBeginDelegate. A helper made here
		/// never matches a remove for another event.
		/// </summary>
		public event _ISimulationEvents_OnBeginEventHandler OnBegin
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					// Connects if no handler of any event is currently subscribed.
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnBeginDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					// A null list means there is nothing to remove.
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							// Only helpers created by this event's add accessor have a non-null
							// m_OnBeginDelegate.
							if (sinkHelper.m_OnBeginDelegate != null && sinkHelper.m_OnBeginDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								// The teardown runs only when the removed helper was the sole
								// entry, whichever event it belonged to.
								if (helperCount > 1)
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern, with the handler stored in m_OnEndDelegate.
		/// </summary>
		public event _ISimulationEvents_OnEndEventHandler OnEnd
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					// Each Advise yields a distinct cookie that is stored for Unadvise.
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnEndDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							// Matching is by delegate equality, so the handler passed to remove
							// must equal the one passed to add.
							if (sinkHelper.m_OnEndDelegate != null && sinkHelper.m_OnEndDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								if (helperCount > 1)
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern, with the handler stored in m_OnStopDelegate.
		/// </summary>
		public event _ISimulationEvents_OnStopEventHandler OnStop
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnStopDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							// If no helper matches, the loop runs to the snapshot count and
							// nothing changes.
							if (sinkHelper.m_OnStopDelegate != null && sinkHelper.m_OnStopDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								if (helperCount > 1)
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern, with the handler stored in m_OnPauseDelegate.
		/// </summary>
		public event _ISimulationEvents_OnPauseEventHandler OnPause
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnPauseDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							if (sinkHelper.m_OnPauseDelegate != null && sinkHelper.m_OnPauseDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								// Other events' helpers still in the list keep the connection
								// alive here as well.
								if (helperCount > 1)
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern, with the handler stored in m_OnPlayDelegate.
		/// </summary>
		public event _ISimulationEvents_OnPlayEventHandler OnPlay
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnPlayDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							if (sinkHelper.m_OnPlayDelegate != null && sinkHelper.m_OnPlayDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								if (helperCount > 1)
								{
									break;
								}
								// The shared connection point is released here even though this
								// event was only one of several. That is correct only because no
								// helper of any event remains at this point.
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern, with the handler stored in m_OnStepDelegate.
		/// </summary>
		public event _ISimulationEvents_OnStepEventHandler OnStep
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnStepDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							// Helpers for other events have a null m_OnStepDelegate and are passed
							// over.
							if (sinkHelper.m_OnStepDelegate != null && sinkHelper.m_OnStepDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								if (helperCount > 1)
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern, with the handler stored in m_OnMultiStepDelegate.
		/// </summary>
		public event _ISimulationEvents_OnMultiStepEventHandler OnMultiStep
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnMultiStepDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							if (sinkHelper.m_OnMultiStepDelegate != null && sinkHelper.m_OnMultiStepDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								// A count above one before removal means at least one helper
								// remains.
								if (helperCount > 1)
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern, with the handler stored in m_OnSimulateToolDelegate.
		/// </summary>
		public event _ISimulationEvents_OnSimulateToolEventHandler OnSimulateTool
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnSimulateToolDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							// The first helper in list order that matches is the one removed.
							if (sinkHelper.m_OnSimulateToolDelegate != null && sinkHelper.m_OnSimulateToolDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								if (helperCount > 1)
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern, with the handler stored in m_AfterBeginDelegate.
		/// </summary>
		public event _ISimulationEvents_AfterBeginEventHandler AfterBegin
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_AfterBeginDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							if (sinkHelper.m_AfterBeginDelegate != null && sinkHelper.m_AfterBeginDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								if (helperCount > 1)
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								// Resetting the list to null makes later removes return at once
								// until another add runs Init.
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern, with the handler stored in m_OnCompleteDelegate.
		/// </summary>
		public event _ISimulationEvents_OnCompleteEventHandler OnComplete
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnCompleteDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							// The delegate field is tested for null before Equals is called on it.
							if (sinkHelper.m_OnCompleteDelegate != null && sinkHelper.m_OnCompleteDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								if (helperCount > 1)
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern, with the handler stored in m_OnOperationStartDelegate.
		/// </summary>
		public event _ISimulationEvents_OnOperationStartEventHandler OnOperationStart
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnOperationStartDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							if (sinkHelper.m_OnOperationStartDelegate != null && sinkHelper.m_OnOperationStartDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								if (helperCount > 1)
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern, with the handler stored in m_OnOperationEndDelegate.
		/// </summary>
		public event _ISimulationEvents_OnOperationEndEventHandler OnOperationEnd
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnOperationEndDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							if (sinkHelper.m_OnOperationEndDelegate != null && sinkHelper.m_OnOperationEndDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								if (helperCount > 1)
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern, with the handler stored in m_OnToolCancelDelegate.
		/// </summary>
		public event _ISimulationEvents_OnToolCancelEventHandler OnToolCancel
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnToolCancelDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							if (sinkHelper.m_OnToolCancelDelegate != null && sinkHelper.m_OnToolCancelDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								if (helperCount > 1)
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern, with the handler stored in m_OnStepBackDelegate.
		/// </summary>
		public event _ISimulationEvents_OnStepBackEventHandler OnStepBack
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnStepBackDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							if (sinkHelper.m_OnStepBackDelegate != null && sinkHelper.m_OnStepBackDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								if (helperCount > 1)
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern, with the handler stored in m_OnMultiStepBackDelegate.
		/// </summary>
		public event _ISimulationEvents_OnMultiStepBackEventHandler OnMultiStepBack
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnMultiStepBackDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							if (sinkHelper.m_OnMultiStepBackDelegate != null && sinkHelper.m_OnMultiStepBackDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								if (helperCount > 1)
								{
									break;
								}
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Same pattern, with the handler stored in m_OnSimulateToolPathItemDelegate.
		/// </summary>
		public event _ISimulationEvents_OnSimulateToolPathItemEventHandler OnSimulateToolPathItem
		{
            add
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					_ISimulationEvents_SinkHelper sinkHelper = new _ISimulationEvents_SinkHelper();
					int cookie = default(int);
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_OnSimulateToolPathItemDelegate = value;
					this.m_aEventSinkHelpers.Add(sinkHelper);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
            {
				System.Threading.Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int helperCount = m_aEventSinkHelpers.Count;
						int helperIndex = default(int);
						if (0 < helperCount) do
						{
							_ISimulationEvents_SinkHelper sinkHelper = (_ISimulationEvents_SinkHelper) m_aEventSinkHelpers[helperIndex];
							if (sinkHelper.m_OnSimulateToolPathItemDelegate != null && sinkHelper.m_OnSimulateToolPathItemDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(helperIndex);
								this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								if (helperCount > 1)
								{
									break;
								}
								// The lookup and release cycle can repeat: a later add calls
								// FindConnectionPoint on the container again.
								System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
								this.m_ConnectionPoint = null;
								this.m_aEventSinkHelpers = null;
								break;
							}
							helperIndex++;
						} while (helperIndex < helperCount);
					}
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		/// <summary>
		/// Construction does no COM calls. It only captures the container, and connecting is left
		/// to the first add.
		/// </summary>
		public _ISimulationEvents_EventProvider(object container)
		{
			// The cast requires the container to implement IConnectionPointContainer, and
			// otherwise throws here. The false argument gives a short weak reference that does not
			// track resurrection.
			this.m_wkConnectionPointContainer = new System.WeakReference((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) container, false);
		}
		/// <summary>
		/// Runs the instance's non-public Finalize through reflection and then suppresses
		/// finalization, so that cleanup is not run a second time by the garbage collector.
		/// </summary>
		public void Dispose()
		{
			this.GetType().GetMethod("Finalize", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(this, null);
			// This is called after the explicit Finalize call so the runtime will not queue the
			// same cleanup again.
			System.GC.SuppressFinalize(this);
		}
	}
}
