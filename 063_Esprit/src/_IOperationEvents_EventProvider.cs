/*
 * Bridges .NET event subscriptions to a COM connection point. Each add_ call wraps the handler in
 * a new sink helper, registers that helper with the source object through Advise, and stores it
 * with its connection cookie in one list shared by all event kinds. The connection point is looked
 * up only on the first subscription, from a container that is held only through a weak reference.
 * Each remove_ call unregisters the first helper holding an equal delegate, and when that helper
 * was the last one it releases the connection point and clears both fields. All add and remove
 * methods lock the provider instance.
 */
namespace Esprit {

	
	using System.Runtime.InteropServices;
	using System.Collections;

	internal sealed partial class _IOperationEvents_EventProvider : Esprit._IOperationEvents_Event, System.IDisposable
	{

		#region Member Variables
		/// <summary>
		/// Held weakly so the provider does not keep the event source alive. Init reads Target,
		/// which is null once the container has been collected, so subscribing needs the container
		/// to still be reachable.
		/// </summary>
		private System.WeakReference m_wkConnectionPointContainer;
		/// <summary>
		/// One list holds sink helpers for every event kind, and each helper has exactly one
		/// delegate field set. It is null until the first add and again after the last helper is
		/// removed, which is what the remove methods test before searching.
		/// </summary>
		private System.Collections.ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// Null means no connection is active; every add checks this to decide whether Init must
		/// run first.
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
		#endregion
			
		#region Constructor
		/// <summary>
		/// The cast throws InvalidCastException right away if the object does not implement
		/// IConnectionPointContainer, so a wrong argument fails here rather than at the first
		/// subscription.
		/// </summary>
		public _IOperationEvents_EventProvider (object pyConnectionPointContainer) 
		{
			// trackResurrection is false, so Target turns null as soon as the container is
			// finalized, not later.
			this.m_wkConnectionPointContainer = 
				new System.WeakReference((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) pyConnectionPointContainer, false);
		}//end of constructor
		#endregion

		#region Helper Functions
		/// <summary>
		/// Runs lazily from the add methods only while m_ConnectionPoint is null. It finds the
		/// connection point and starts a fresh helper list, so both fields are set together and
		/// cleared together.
		/// </summary>
		private void Init () 
		{
			System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;
			// The interface ID passed to FindConnectionPoint, which selects the outgoing event
			// interface whose connection point is returned.
			System.Guid tmpGuid = new System.Guid(new byte[] { 0x7d, 0xf4, 0x42, 0x91, 0xe, 0x6d, 0xf3, 0x4d, 0xa8, 0x5e, 0xe1, 0x3a, 0xcd, 0x17, 0xeb, 0x31});
			((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) m_wkConnectionPointContainer.Target).FindConnectionPoint(ref tmpGuid, out tempConnectionPoint);
			// Assigned only after FindConnectionPoint returns, so if the lookup throws, the field
			// stays null and the next add tries Init again.
			m_ConnectionPoint = tempConnectionPoint;
			// A new list is created each time Init runs. This is sound because Init only runs
			// after the remove path has nulled both fields together.
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}//end of Init
		#endregion

		#region _IOperationEvents_Event Implementation
		/// <summary>
		/// Every subscription gets its own helper and its own Advise cookie, even when the same
		/// delegate is added twice. Adding one handler twice therefore makes two connections, and
		/// it takes two removes to undo both.
		/// </summary>
		public void add_OnReorder (_IOperationEvents_OnReorderEventHandler NewSink) 
		{                        
			// The same monitor guards every add and remove, so Init, Advise and the list update
			// cannot interleave with a concurrent removal that is releasing the connection point.
			System.Threading.Monitor.Enter(this);
			try
			{   
				_IOperationEvents_SinkHelper helper;
				int cookie = 0;
				if (m_ConnectionPoint == null) 
					Init();            

				helper = new _IOperationEvents_SinkHelper();                        
				// Advise runs before the helper is stored. If the source rejects the connection,
				// the exception leaves through the finally and the list does not change.
				m_ConnectionPoint.Advise(helper, out cookie);
				// The cookie is what Unadvise needs later to disconnect exactly this helper and no
				// other.
				helper.m_dwCookie = cookie;
				// Only this one delegate field is set on the helper. That is why each remove
				// method checks its own field for null before comparing.
				helper.m_OnReorderDelegate = NewSink;
				m_aEventSinkHelpers.Add(helper);
                   
			}
			finally
			{   
				System.Threading.Monitor.Exit(this);
			}
		}//end of add_OnReorder

		/// <summary>
		/// Removes at most one subscription: the first helper, in add order, whose OnReorder
		/// delegate equals the argument. It does nothing if the list is null or nothing matches.
		/// </summary>
		public void remove_OnReorder (_IOperationEvents_OnReorderEventHandler ExistingSink) 
		{            
			System.Threading.Monitor.Enter(this);
			try
			{   
				if (m_aEventSinkHelpers != null) 
				{
					// Count is taken before any removal. It serves both as the loop bound and as
					// the count for the "was this the last helper" test below.
					int length = m_aEventSinkHelpers.Count;
                        
					for (int index = 0; index < length; index++) 
					{
						_IOperationEvents_SinkHelper helper = (_IOperationEvents_SinkHelper) m_aEventSinkHelpers[index];                            

						// Delegate.Equals compares target and method, so a new delegate built from
						// the same instance method matches the one that was added.
						if (helper.m_OnReorderDelegate != null && helper.m_OnReorderDelegate.Equals(ExistingSink)) 
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);

							// length is the count before RemoveAt, so length <= 1 means the list
							// is now empty. For example, with one OnReorder helper and one Rebuild
							// helper, removing OnReorder sees length 2 and keeps the connection,
							// and removing Rebuild afterwards sees length 1 and releases it.
							if (length <= 1) 
							{
								// Releases the runtime callable wrapper for the connection point.
								// The next add then finds the field null and calls Init again.
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							// Leaving the loop right after RemoveAt matters: the later items have
							// shifted down one index and length is now one too large, so going on
							// would skip an item or index past the end.
							break;                                
						}                            
					}
				}                    
			}
			finally
			{   
				System.Threading.Monitor.Exit(this);
			}
		}//end of remove_OnReorder

		/// <summary>
		/// Same pattern as add_OnReorder, but the new helper carries only the BeforeRebuild
		/// delegate.
		/// </summary>
		public void add_BeforeRebuild (_IOperationEvents_BeforeRebuildEventHandler NewSink) 
		{                        
			System.Threading.Monitor.Enter(this);
			try
			{   
				_IOperationEvents_SinkHelper helper;
				int cookie = 0;
				if (m_ConnectionPoint == null) 
					Init();            

				helper = new _IOperationEvents_SinkHelper();                        
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_BeforeRebuildDelegate = NewSink;
				m_aEventSinkHelpers.Add(helper);
                   
			}
			finally
			{   
				System.Threading.Monitor.Exit(this);
			}
		}//end of add_BeforeRebuild

		/// <summary>
		/// Because the list is shared, the release below happens only when the BeforeRebuild helper
		/// is the last helper of any event kind, not just the last BeforeRebuild one.
		/// </summary>
		public void remove_BeforeRebuild (_IOperationEvents_BeforeRebuildEventHandler ExistingSink) 
		{            
			System.Threading.Monitor.Enter(this);
			try
			{   
				if (m_aEventSinkHelpers != null) 
				{
					int length = m_aEventSinkHelpers.Count;
                        
					for (int index = 0; index < length; index++) 
					{
						_IOperationEvents_SinkHelper helper = (_IOperationEvents_SinkHelper) m_aEventSinkHelpers[index];                            

						if (helper.m_BeforeRebuildDelegate != null && helper.m_BeforeRebuildDelegate.Equals(ExistingSink)) 
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);

							if (length <= 1) 
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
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
				System.Threading.Monitor.Exit(this);
			}
		}//end of remove_BeforeRebuild

		/// <summary>
		/// Subscribes an AfterRebuild handler. If m_ConnectionPoint is null and the weak container
		/// has been collected, Init throws before any helper is created.
		/// </summary>
		public void add_AfterRebuild (_IOperationEvents_AfterRebuildEventHandler NewSink) 
		{                        
			System.Threading.Monitor.Enter(this);
			try
			{   
				_IOperationEvents_SinkHelper helper;
				int cookie = 0;
				if (m_ConnectionPoint == null) 
					Init();            

				helper = new _IOperationEvents_SinkHelper();                        
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_AfterRebuildDelegate = NewSink;
				m_aEventSinkHelpers.Add(helper);
                   
			}
			finally
			{   
				System.Threading.Monitor.Exit(this);
			}
		}//end of add_AfterRebuild

		/// <summary>
		/// A handler added several times has one helper per add, and each call removes only the
		/// earliest of them.
		/// </summary>
		public void remove_AfterRebuild (_IOperationEvents_AfterRebuildEventHandler ExistingSink) 
		{            
			System.Threading.Monitor.Enter(this);
			try
			{   
				if (m_aEventSinkHelpers != null) 
				{
					int length = m_aEventSinkHelpers.Count;
                        
					for (int index = 0; index < length; index++) 
					{
						_IOperationEvents_SinkHelper helper = (_IOperationEvents_SinkHelper) m_aEventSinkHelpers[index];                            

						if (helper.m_AfterRebuildDelegate != null && helper.m_AfterRebuildDelegate.Equals(ExistingSink)) 
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);

							if (length <= 1) 
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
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
				System.Threading.Monitor.Exit(this);
			}
		}//end of remove_AfterRebuild

		/// <summary>
		/// Adds a Rebuild handler through its own Advise connection and cookie, sharing the
		/// connection point with every other event kind.
		/// </summary>
		public void add_Rebuild (_IOperationEvents_RebuildEventHandler NewSink) 
		{                        
			System.Threading.Monitor.Enter(this);
			try
			{   
				_IOperationEvents_SinkHelper helper;
				int cookie = 0;
				if (m_ConnectionPoint == null) 
					Init();            

				helper = new _IOperationEvents_SinkHelper();                        
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_RebuildDelegate = NewSink;
				m_aEventSinkHelpers.Add(helper);
                   
			}
			finally
			{   
				System.Threading.Monitor.Exit(this);
			}
		}//end of add_Rebuild

		/// <summary>
		/// Calling this when nothing is subscribed finds a null list and returns without touching
		/// the connection point.
		/// </summary>
		public void remove_Rebuild (_IOperationEvents_RebuildEventHandler ExistingSink) 
		{            
			System.Threading.Monitor.Enter(this);
			try
			{   
				if (m_aEventSinkHelpers != null) 
				{
					int length = m_aEventSinkHelpers.Count;
                        
					for (int index = 0; index < length; index++) 
					{
						_IOperationEvents_SinkHelper helper = (_IOperationEvents_SinkHelper) m_aEventSinkHelpers[index];                            

						if (helper.m_RebuildDelegate != null && helper.m_RebuildDelegate.Equals(ExistingSink)) 
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);

							if (length <= 1) 
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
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
				System.Threading.Monitor.Exit(this);
			}
		}//end of remove_Rebuild

		/// <summary>
		/// Subscribes a BeforeReorder handler. The helper list and connection point are created on
		/// demand if no subscription is active.
		/// </summary>
		public void add_BeforeReorder (_IOperationEvents_BeforeReorderEventHandler NewSink) 
		{                        
			System.Threading.Monitor.Enter(this);
			try
			{   
				_IOperationEvents_SinkHelper helper;
				int cookie = 0;
				if (m_ConnectionPoint == null) 
					Init();            

				helper = new _IOperationEvents_SinkHelper();                        
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_BeforeReorderDelegate = NewSink;
				m_aEventSinkHelpers.Add(helper);
                   
			}
			finally
			{   
				System.Threading.Monitor.Exit(this);
			}
		}//end of add_BeforeReorder

		/// <summary>
		/// Matches only on the BeforeReorder field. A delegate that equals a handler registered for
		/// another event is not removed here.
		/// </summary>
		public void remove_BeforeReorder (_IOperationEvents_BeforeReorderEventHandler ExistingSink) 
		{            
			System.Threading.Monitor.Enter(this);
			try
			{   
				if (m_aEventSinkHelpers != null) 
				{
					int length = m_aEventSinkHelpers.Count;
                        
					for (int index = 0; index < length; index++) 
					{
						_IOperationEvents_SinkHelper helper = (_IOperationEvents_SinkHelper) m_aEventSinkHelpers[index];                            

						if (helper.m_BeforeReorderDelegate != null && helper.m_BeforeReorderDelegate.Equals(ExistingSink)) 
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);

							if (length <= 1) 
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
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
				System.Threading.Monitor.Exit(this);
			}
		}//end of remove_BeforeReorder

		/// <summary>
		/// The cookie filled in by Advise is kept on the helper so remove_AfterReorder can
		/// disconnect this subscription on its own.
		/// </summary>
		public void add_AfterReorder (_IOperationEvents_AfterReorderEventHandler NewSink) 
		{                        
			System.Threading.Monitor.Enter(this);
			try
			{   
				_IOperationEvents_SinkHelper helper;
				int cookie = 0;
				if (m_ConnectionPoint == null) 
					Init();            

				helper = new _IOperationEvents_SinkHelper();                        
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_AfterReorderDelegate = NewSink;
				m_aEventSinkHelpers.Add(helper);
                   
			}
			finally
			{   
				System.Threading.Monitor.Exit(this);
			}
		}//end of add_AfterReorder

		/// <summary>
		/// Removing the only remaining helper releases the connection point. A later add of any
		/// event kind then looks it up again from the weakly held container.
		/// </summary>
		public void remove_AfterReorder (_IOperationEvents_AfterReorderEventHandler ExistingSink) 
		{            
			System.Threading.Monitor.Enter(this);
			try
			{   
				if (m_aEventSinkHelpers != null) 
				{
					int length = m_aEventSinkHelpers.Count;
                        
					for (int index = 0; index < length; index++) 
					{
						_IOperationEvents_SinkHelper helper = (_IOperationEvents_SinkHelper) m_aEventSinkHelpers[index];                            

						if (helper.m_AfterReorderDelegate != null && helper.m_AfterReorderDelegate.Equals(ExistingSink)) 
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);

							if (length <= 1) 
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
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
				System.Threading.Monitor.Exit(this);
			}
		}//end of remove_AfterReorder

		/// <summary>
		/// Adds a ProcessRules handler the same way as the other add methods: one helper, one
		/// Advise call, one list entry.
		/// </summary>
		public void add_ProcessRules (_IOperationEvents_ProcessRulesEventHandler NewSink) 
		{                        
			System.Threading.Monitor.Enter(this);
			try
			{   
				_IOperationEvents_SinkHelper helper;
				int cookie = 0;
				if (m_ConnectionPoint == null) 
					Init();            

				helper = new _IOperationEvents_SinkHelper();                        
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ProcessRulesDelegate = NewSink;
				m_aEventSinkHelpers.Add(helper);
                   
			}
			finally
			{   
				System.Threading.Monitor.Exit(this);
			}
		}//end of add_ProcessRules

		/// <summary>
		/// Each successful removal calls Unadvise with the matched helper's cookie, so the source
		/// stops calling that helper.
		/// </summary>
		public void remove_ProcessRules (_IOperationEvents_ProcessRulesEventHandler ExistingSink) 
		{            
			System.Threading.Monitor.Enter(this);
			try
			{   
				if (m_aEventSinkHelpers != null) 
				{
					int length = m_aEventSinkHelpers.Count;
                        
					for (int index = 0; index < length; index++) 
					{
						_IOperationEvents_SinkHelper helper = (_IOperationEvents_SinkHelper) m_aEventSinkHelpers[index];                            

						if (helper.m_ProcessRulesDelegate != null && helper.m_ProcessRulesDelegate.Equals(ExistingSink)) 
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);

							if (length <= 1) 
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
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
				System.Threading.Monitor.Exit(this);
			}
		}//end of remove_ProcessRules

		/// <summary>
		/// Subscribes an OnToolPathChanged handler under the provider's monitor, running Init first
		/// when no connection point is held.
		/// </summary>
		public void add_OnToolPathChanged (_IOperationEvents_OnToolPathChangedEventHandler NewSink) 
		{                        
			System.Threading.Monitor.Enter(this);
			try
			{   
				_IOperationEvents_SinkHelper helper;
				int cookie = 0;
				if (m_ConnectionPoint == null) 
					Init();            

				helper = new _IOperationEvents_SinkHelper();                        
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OnToolPathChangedDelegate = NewSink;
				m_aEventSinkHelpers.Add(helper);
                   
			}
			finally
			{   
				System.Threading.Monitor.Exit(this);
			}
		}//end of add_OnToolPathChanged

		/// <summary>
		/// Unadvise uses the cookie of the helper removed from the list, and the release test uses
		/// the count taken before removal.
		/// </summary>
		public void remove_OnToolPathChanged (_IOperationEvents_OnToolPathChangedEventHandler ExistingSink) 
		{            
			System.Threading.Monitor.Enter(this);
			try
			{   
				if (m_aEventSinkHelpers != null) 
				{
					int length = m_aEventSinkHelpers.Count;
                        
					for (int index = 0; index < length; index++) 
					{
						_IOperationEvents_SinkHelper helper = (_IOperationEvents_SinkHelper) m_aEventSinkHelpers[index];                            

						if (helper.m_OnToolPathChangedDelegate != null && helper.m_OnToolPathChangedDelegate.Equals(ExistingSink)) 
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);

							if (length <= 1) 
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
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
				System.Threading.Monitor.Exit(this);
			}
		}//end of remove_OnToolPathChanged

		/// <summary>
		/// Adds a BeforeClfileOutput handler. Repeated adds create separate connections, not a
		/// shared one.
		/// </summary>
		public void add_BeforeClfileOutput (_IOperationEvents_BeforeClfileOutputEventHandler NewSink) 
		{                        
			System.Threading.Monitor.Enter(this);
			try
			{   
				_IOperationEvents_SinkHelper helper;
				int cookie = 0;
				if (m_ConnectionPoint == null) 
					Init();            

				helper = new _IOperationEvents_SinkHelper();                        
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_BeforeClfileOutputDelegate = NewSink;
				m_aEventSinkHelpers.Add(helper);
                   
			}
			finally
			{   
				System.Threading.Monitor.Exit(this);
			}
		}//end of add_BeforeClfileOutput

		/// <summary>
		/// Only the first matching helper is removed, and the connection point is released only
		/// when the list held that single helper.
		/// </summary>
		public void remove_BeforeClfileOutput (_IOperationEvents_BeforeClfileOutputEventHandler ExistingSink) 
		{            
			System.Threading.Monitor.Enter(this);
			try
			{   
				if (m_aEventSinkHelpers != null) 
				{
					int length = m_aEventSinkHelpers.Count;
                        
					for (int index = 0; index < length; index++) 
					{
						_IOperationEvents_SinkHelper helper = (_IOperationEvents_SinkHelper) m_aEventSinkHelpers[index];                            

						if (helper.m_BeforeClfileOutputDelegate != null && helper.m_BeforeClfileOutputDelegate.Equals(ExistingSink)) 
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);

							if (length <= 1) 
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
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
				System.Threading.Monitor.Exit(this);
			}
		}//end of remove_BeforeClfileOutput

		/// <summary>
		/// Same subscription steps as the other add methods, with the helper carrying only the
		/// AfterClfileOutput delegate.
		/// </summary>
		public void add_AfterClfileOutput (_IOperationEvents_AfterClfileOutputEventHandler NewSink) 
		{                        
			System.Threading.Monitor.Enter(this);
			try
			{   
				_IOperationEvents_SinkHelper helper;
				int cookie = 0;
				if (m_ConnectionPoint == null) 
					Init();            

				helper = new _IOperationEvents_SinkHelper();                        
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_AfterClfileOutputDelegate = NewSink;
				m_aEventSinkHelpers.Add(helper);
                   
			}
			finally
			{   
				System.Threading.Monitor.Exit(this);
			}
		}//end of add_AfterClfileOutput

		/// <summary>
		/// The last remove method that can empty the shared list and release the connection point
		/// for every event kind.
		/// </summary>
		public void remove_AfterClfileOutput (_IOperationEvents_AfterClfileOutputEventHandler ExistingSink) 
		{            
			System.Threading.Monitor.Enter(this);
			try
			{   
				if (m_aEventSinkHelpers != null) 
				{
					int length = m_aEventSinkHelpers.Count;
                        
					for (int index = 0; index < length; index++) 
					{
						_IOperationEvents_SinkHelper helper = (_IOperationEvents_SinkHelper) m_aEventSinkHelpers[index];                            

						if (helper.m_AfterClfileOutputDelegate != null && helper.m_AfterClfileOutputDelegate.Equals(ExistingSink)) 
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);

							if (length <= 1) 
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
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
				System.Threading.Monitor.Exit(this);
			}
		}//end of remove_AfterClfileOutput

		#endregion

		#region IDispose Implementation
		/// <summary>
		/// Calls Finalize and then SuppressFinalize, which tells the runtime not to call this
		/// object's finalizer afterwards.
		/// </summary>
		public void Dispose () 
		{            
			this.Finalize();
			System.GC.SuppressFinalize(this);
		}//end of Dispose
		#endregion

	}//end of _IOperationEvents_EventProvider

}//end of NameSpace
