/*
 * Connects .NET event subscriptions to a COM connection point. The first subscription calls Init,
 * which looks up the connection point on the container; the container is held only through a weak
 * reference. Each add creates a separate sink helper, advises it, and stores the cookie and the
 * one handler on it. Each remove finds the first helper whose slot for that event holds an equal
 * delegate, drops it from the list and unadvises its cookie. When that was the last helper, the
 * connection point is released and the state is reset, so a later add runs Init again.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
namespace Esprit
{
	[ComVisible(false)]
	internal sealed partial class _IStockAutomationEvents_EventProvider : _IStockAutomationEvents_Event,  IDisposable 
	{ 
		/// <summary>
		/// Created with trackResurrection false, so this provider does not keep the container
		/// alive. Init reads Target only at the first subscription after construction or after a
		/// full reset.
		/// </summary>
		private System.WeakReference m_wkConnectionPointContainer; 
		/// <summary>
		/// Holds one sink helper per add call that succeeded. It is null before the first add and
		/// again after the last remove.
		/// </summary>
		private ArrayList m_aEventSinkHelpers; 
		/// <summary>
		/// Null means not connected. Init sets it together with the helper list, and the remove
		/// methods clear both together.
		/// </summary>
		private IConnectionPoint m_ConnectionPoint; 
 
		/// <summary>
		/// Called only from the add methods, under the instance lock, when m_ConnectionPoint is
		/// null.
		/// </summary>
		private void Init() 
		{ 
			IConnectionPoint cpTemp; 
			// Identifies which outgoing interface's connection point is requested from the
			// container.
			Guid _uuidOfSinkInterface = new Guid(0xd560adb0, 0x28c4, 0x418e, 0xb3, 0x0b, 0xa4, 0xc0, 0x85, 0x27, 0x33, 0xbe); 
			IConnectionPointContainer cpContainer = (IConnectionPointContainer)m_wkConnectionPointContainer.Target;
			// If the container has no connection point for this id, COM reports an error, which
			// interop turns into an exception. In that case the fields are left unchanged.
			cpContainer.FindConnectionPoint(ref _uuidOfSinkInterface, out cpTemp); 
			m_ConnectionPoint = cpTemp; 
			// A new empty list replaces whatever was there, which is only ever null at this point.
			m_aEventSinkHelpers = new ArrayList(); 
		} 
 
	   	public void add_OnCalculationStart (_IStockAutomationEvents_OnCalculationStartEventHandler Handler) 
		{ 
			// Every add and remove method locks the same instance, so subscriptions and their Init
			// or teardown cannot interleave.
			lock (this) 
			{ 
				// Lazy setup: nothing is looked up until the first handler arrives.
				if (m_ConnectionPoint == null) 
					Init(); 

				_IStockAutomationEvents_SinkHelper SinkHelper = new _IStockAutomationEvents_SinkHelper(); 
				int cookie = 0; 
				// Each subscription gets its own advise. If Advise throws, the helper is never
				// stored and the handler is not recorded.
				m_ConnectionPoint.Advise(SinkHelper, out cookie); 
				// The cookie is the only key Unadvise accepts, so it is kept on the helper.
				SinkHelper.m_dwCookie = cookie; 
				// Only this event's slot is set; the others stay null, so remove calls for other
				// events never match this helper.
				SinkHelper.m_OnCalculationStartDelegate = Handler; 
				// Adding the same handler twice creates two helpers, and each remove call takes
				// out just one of them.
				m_aEventSinkHelpers.Add(SinkHelper); 
			} 
		} 
 
	   	public void remove_OnCalculationStart (_IStockAutomationEvents_OnCalculationStartEventHandler Handler) 
		{ 
			lock (this) 
			{ 
				// With no subscriptions, removing any handler is a no-op.
				if (m_aEventSinkHelpers == null) 
					return; 

				// The count is taken before removal. The loop breaks right after RemoveAt, so the
				// stale count never indexes past the shortened list.
				int count = m_aEventSinkHelpers.Count; 
                for (int i = 0; i < count; i++)
				{ 
					_IStockAutomationEvents_SinkHelper SinkHelper = (_IStockAutomationEvents_SinkHelper) m_aEventSinkHelpers[i];
                    // Delegate equality compares target and method, so an equivalent delegate
                    // instance matches. The first match in insertion order wins.
                    if ((SinkHelper.m_OnCalculationStartDelegate != null)
						&& SinkHelper.m_OnCalculationStartDelegate.Equals(Handler)) 
					{ 
						// The helper leaves the list before Unadvise runs, so if Unadvise throws,
						// it is already gone from the list.
						m_aEventSinkHelpers.RemoveAt(i); 
						m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie); 
 
						// The count is the size before removal, so this means the list is now
						// empty. Example: with one helper, count is 1; after RemoveAt the
						// connection point is released and both fields become null, so the next
						// add calls Init.
						if (count <= 1) 
						{ 
							// Releases this provider's reference to the connection point before
							// the field is cleared.
							Marshal.ReleaseComObject(m_ConnectionPoint); 
							m_ConnectionPoint = null; 
							m_aEventSinkHelpers = null; 
						} 
 
						break; 
					} 
				} 
			} 
		} 
 
	   	/// <summary>
	   	/// Same flow as add_OnCalculationStart, but the handler goes into the OnCalculationEnd
	   	/// slot.
	   	/// </summary>
	   	public void add_OnCalculationEnd (_IStockAutomationEvents_OnCalculationEndEventHandler Handler) 
		{ 
			lock (this) 
			{ 
				if (m_ConnectionPoint == null) 
					Init(); 

				_IStockAutomationEvents_SinkHelper SinkHelper = new _IStockAutomationEvents_SinkHelper(); 
				int cookie = 0; 
				m_ConnectionPoint.Advise(SinkHelper, out cookie); 
				SinkHelper.m_dwCookie = cookie; 
				SinkHelper.m_OnCalculationEndDelegate = Handler; 
				m_aEventSinkHelpers.Add(SinkHelper); 
			} 
		} 
 
	   	/// <summary>
	   	/// Matches only helpers whose OnCalculationEnd slot holds an equal delegate; teardown is as
	   	/// in remove_OnCalculationStart.
	   	/// </summary>
	   	public void remove_OnCalculationEnd (_IStockAutomationEvents_OnCalculationEndEventHandler Handler) 
		{ 
			lock (this) 
			{ 
				if (m_aEventSinkHelpers == null) 
					return; 

				int count = m_aEventSinkHelpers.Count; 
                for (int i = 0; i < count; i++)
				{ 
					_IStockAutomationEvents_SinkHelper SinkHelper = (_IStockAutomationEvents_SinkHelper) m_aEventSinkHelpers[i];
                    if ((SinkHelper.m_OnCalculationEndDelegate != null)
						&& SinkHelper.m_OnCalculationEndDelegate.Equals(Handler)) 
					{ 
						m_aEventSinkHelpers.RemoveAt(i); 
						m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie); 
 
						if (count <= 1) 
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
 
	   	/// <summary>
	   	/// Same flow as the other add methods, using the OnCalculationAbort slot.
	   	/// </summary>
	   	public void add_OnCalculationAbort (_IStockAutomationEvents_OnCalculationAbortEventHandler Handler) 
		{ 
			lock (this) 
			{ 
				if (m_ConnectionPoint == null) 
					Init(); 

				_IStockAutomationEvents_SinkHelper SinkHelper = new _IStockAutomationEvents_SinkHelper(); 
				int cookie = 0; 
				m_ConnectionPoint.Advise(SinkHelper, out cookie); 
				SinkHelper.m_dwCookie = cookie; 
				SinkHelper.m_OnCalculationAbortDelegate = Handler; 
				m_aEventSinkHelpers.Add(SinkHelper); 
			} 
		} 
 
	   	/// <summary>
	   	/// Removes the first helper carrying an equal OnCalculationAbort delegate, then tears down
	   	/// if it was the last.
	   	/// </summary>
	   	public void remove_OnCalculationAbort (_IStockAutomationEvents_OnCalculationAbortEventHandler Handler) 
		{ 
			lock (this) 
			{ 
				if (m_aEventSinkHelpers == null) 
					return; 

				int count = m_aEventSinkHelpers.Count; 
                for (int i = 0; i < count; i++)
				{ 
					_IStockAutomationEvents_SinkHelper SinkHelper = (_IStockAutomationEvents_SinkHelper) m_aEventSinkHelpers[i];
                    if ((SinkHelper.m_OnCalculationAbortDelegate != null)
						&& SinkHelper.m_OnCalculationAbortDelegate.Equals(Handler)) 
					{ 
						m_aEventSinkHelpers.RemoveAt(i); 
						m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie); 
 
						if (count <= 1) 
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
 
	   	/// <summary>
	   	/// Same flow as the other add methods, using the OnCalculationError slot.
	   	/// </summary>
	   	public void add_OnCalculationError (_IStockAutomationEvents_OnCalculationErrorEventHandler Handler) 
		{ 
			lock (this) 
			{ 
				if (m_ConnectionPoint == null) 
					Init(); 

				_IStockAutomationEvents_SinkHelper SinkHelper = new _IStockAutomationEvents_SinkHelper(); 
				int cookie = 0; 
				m_ConnectionPoint.Advise(SinkHelper, out cookie); 
				SinkHelper.m_dwCookie = cookie; 
				SinkHelper.m_OnCalculationErrorDelegate = Handler; 
				m_aEventSinkHelpers.Add(SinkHelper); 
			} 
		} 
 
	   	/// <summary>
	   	/// Removes the first helper carrying an equal OnCalculationError delegate, with the shared
	   	/// last-helper teardown.
	   	/// </summary>
	   	public void remove_OnCalculationError (_IStockAutomationEvents_OnCalculationErrorEventHandler Handler) 
		{ 
			lock (this) 
			{ 
				if (m_aEventSinkHelpers == null) 
					return; 

				int count = m_aEventSinkHelpers.Count; 
                for (int i = 0; i < count; i++)
				{ 
					_IStockAutomationEvents_SinkHelper SinkHelper = (_IStockAutomationEvents_SinkHelper) m_aEventSinkHelpers[i];
                    if ((SinkHelper.m_OnCalculationErrorDelegate != null)
						&& SinkHelper.m_OnCalculationErrorDelegate.Equals(Handler)) 
					{ 
						m_aEventSinkHelpers.RemoveAt(i); 
						m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie); 
 
						if (count <= 1) 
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
 
	   	/// <summary>
	   	/// Same flow as the other add methods, using the OnCalculationProgress slot.
	   	/// </summary>
	   	public void add_OnCalculationProgress (_IStockAutomationEvents_OnCalculationProgressEventHandler Handler) 
		{ 
			lock (this) 
			{ 
				if (m_ConnectionPoint == null) 
					Init(); 

				_IStockAutomationEvents_SinkHelper SinkHelper = new _IStockAutomationEvents_SinkHelper(); 
				int cookie = 0; 
				m_ConnectionPoint.Advise(SinkHelper, out cookie); 
				SinkHelper.m_dwCookie = cookie; 
				SinkHelper.m_OnCalculationProgressDelegate = Handler; 
				m_aEventSinkHelpers.Add(SinkHelper); 
			} 
		} 
 
	   	/// <summary>
	   	/// Removes the first helper carrying an equal OnCalculationProgress delegate, with the
	   	/// shared last-helper teardown.
	   	/// </summary>
	   	public void remove_OnCalculationProgress (_IStockAutomationEvents_OnCalculationProgressEventHandler Handler) 
		{ 
			lock (this) 
			{ 
				if (m_aEventSinkHelpers == null) 
					return; 

				int count = m_aEventSinkHelpers.Count; 
                for (int i = 0; i < count; i++)
				{ 
					_IStockAutomationEvents_SinkHelper SinkHelper = (_IStockAutomationEvents_SinkHelper) m_aEventSinkHelpers[i];
                    if ((SinkHelper.m_OnCalculationProgressDelegate != null)
						&& SinkHelper.m_OnCalculationProgressDelegate.Equals(Handler)) 
					{ 
						m_aEventSinkHelpers.RemoveAt(i); 
						m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie); 
 
						if (count <= 1) 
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
 
	   	/// <summary>
	   	/// Same flow as the other add methods, using the OnNeedsRecalculation slot.
	   	/// </summary>
	   	public void add_OnNeedsRecalculation (_IStockAutomationEvents_OnNeedsRecalculationEventHandler Handler) 
		{ 
			lock (this) 
			{ 
				if (m_ConnectionPoint == null) 
					Init(); 

				_IStockAutomationEvents_SinkHelper SinkHelper = new _IStockAutomationEvents_SinkHelper(); 
				int cookie = 0; 
				m_ConnectionPoint.Advise(SinkHelper, out cookie); 
				SinkHelper.m_dwCookie = cookie; 
				SinkHelper.m_OnNeedsRecalculationDelegate = Handler; 
				m_aEventSinkHelpers.Add(SinkHelper); 
			} 
		} 
 
	   	/// <summary>
	   	/// Removes the first helper carrying an equal OnNeedsRecalculation delegate, with the
	   	/// shared last-helper teardown.
	   	/// </summary>
	   	public void remove_OnNeedsRecalculation (_IStockAutomationEvents_OnNeedsRecalculationEventHandler Handler) 
		{ 
			lock (this) 
			{ 
				if (m_aEventSinkHelpers == null) 
					return; 

				int count = m_aEventSinkHelpers.Count; 
                for (int i = 0; i < count; i++)
				{ 
					_IStockAutomationEvents_SinkHelper SinkHelper = (_IStockAutomationEvents_SinkHelper) m_aEventSinkHelpers[i];
                    if ((SinkHelper.m_OnNeedsRecalculationDelegate != null)
						&& SinkHelper.m_OnNeedsRecalculationDelegate.Equals(Handler)) 
					{ 
						m_aEventSinkHelpers.RemoveAt(i); 
						m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie); 
 
						if (count <= 1) 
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
 
	   	/// <summary>
	   	/// Same flow as the other add methods, using the OnModeChange slot.
	   	/// </summary>
	   	public void add_OnModeChange (_IStockAutomationEvents_OnModeChangeEventHandler Handler) 
		{ 
			lock (this) 
			{ 
				if (m_ConnectionPoint == null) 
					Init(); 

				_IStockAutomationEvents_SinkHelper SinkHelper = new _IStockAutomationEvents_SinkHelper(); 
				int cookie = 0; 
				m_ConnectionPoint.Advise(SinkHelper, out cookie); 
				SinkHelper.m_dwCookie = cookie; 
				SinkHelper.m_OnModeChangeDelegate = Handler; 
				m_aEventSinkHelpers.Add(SinkHelper); 
			} 
		} 
 
	   	/// <summary>
	   	/// Removes the first helper carrying an equal OnModeChange delegate, with the shared
	   	/// last-helper teardown.
	   	/// </summary>
	   	public void remove_OnModeChange (_IStockAutomationEvents_OnModeChangeEventHandler Handler) 
		{ 
			lock (this) 
			{ 
				if (m_aEventSinkHelpers == null) 
					return; 

				int count = m_aEventSinkHelpers.Count; 
                for (int i = 0; i < count; i++)
				{ 
					_IStockAutomationEvents_SinkHelper SinkHelper = (_IStockAutomationEvents_SinkHelper) m_aEventSinkHelpers[i];
                    if ((SinkHelper.m_OnModeChangeDelegate != null)
						&& SinkHelper.m_OnModeChangeDelegate.Equals(Handler)) 
					{ 
						m_aEventSinkHelpers.RemoveAt(i); 
						m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie); 
 
						if (count <= 1) 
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
 
		/// <summary>
		/// The cast throws InvalidCastException if the object does not implement
		/// IConnectionPointContainer. No connection work happens until the first add.
		/// </summary>
		public _IStockAutomationEvents_EventProvider(Object ConnectionPointContainer) 
		{ 
			m_wkConnectionPointContainer = new System.WeakReference((IConnectionPointContainer)ConnectionPointContainer, false); 
		}

		/// <summary>
		/// Runs the class's Finalize cleanup directly, then SuppressFinalize keeps the garbage
		/// collector from running it a second time.
		/// </summary>
		public void Dispose() 
		{ 
			this.Finalize();
			System.GC.SuppressFinalize(this);
		} 
	} 
}
