/*
 * Receives events from the simulation COM object on the _ISimuEvents interface and forwards each
 * one to a .NET delegate. There is one public delegate field per event, and each handler method
 * reads its field and calls it with the same two arguments only when it is non-null; otherwise the
 * event is dropped. The fields start null and are assigned from outside the class, and m_dwCookie
 * starts at 0 and is not otherwise touched here.
 */
namespace EspritSimulation
{
	using System.Runtime.InteropServices;
	
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	public sealed class _ISimuEvents_SinkHelper : _ISimuEvents
	{
		/// <summary>
		/// A null value means OnCollision has no subscriber, so incoming collision events are
		/// ignored.
		/// </summary>
		public _ISimuEvents_OnCollisionEventHandler m_OnCollisionDelegate;
		
		public _ISimuEvents_OnAxisLimitsExceededEventHandler m_OnAxisLimitsExceededDelegate;
		
		public _ISimuEvents_OnFeedSegmentEventHandler m_OnFeedSegmentDelegate;
		
		public _ISimuEvents_OnRapidSegmentEventHandler m_OnRapidSegmentDelegate;
		
		public _ISimuEvents_OnFeedArcEventHandler m_OnFeedArcDelegate;
		
		public _ISimuEvents_OnSelectToolEventHandler m_OnSelectToolDelegate;
		
		public _ISimuEvents_OnActivateToolEventHandler m_OnActivateToolDelegate;
		
		public int m_dwCookie;
		
		/// <summary>
		/// The constructor is internal, so only code in this assembly can create a sink.
		/// </summary>
		internal _ISimuEvents_SinkHelper()
		{
			this.m_dwCookie = 0;
			this.m_OnCollisionDelegate = null;
			this.m_OnAxisLimitsExceededDelegate = null;
			this.m_OnFeedSegmentDelegate = null;
			this.m_OnRapidSegmentDelegate = null;
			this.m_OnFeedArcDelegate = null;
			this.m_OnSelectToolDelegate = null;
			this.m_OnActivateToolDelegate = null;
		}
		
		public void OnCollision(object a, object b)
		{
			// Copying the field into a local before the null check means a handler removed by
			// another thread between the check and the call cannot cause a NullReferenceException.
			// Every handler below repeats this pattern.
			_ISimuEvents_OnCollisionEventHandler dlg = this.m_OnCollisionDelegate;
			if ((dlg != null))
			{
				dlg(a, b);
			}
		}
		
		public void OnAxisLimitsExceeded(ISimuAxis a, double b)
		{
			_ISimuEvents_OnAxisLimitsExceededEventHandler dlg = this.m_OnAxisLimitsExceededDelegate;
			if ((dlg != null))
			{
				dlg(a, b);
			}
		}
		
		public void OnFeedSegment(ISimuTool a, object b)
		{
			_ISimuEvents_OnFeedSegmentEventHandler dlg = this.m_OnFeedSegmentDelegate;
			if ((dlg != null))
			{
				dlg(a, b);
			}
		}
		
		public void OnRapidSegment(ISimuTool a, object b)
		{
			_ISimuEvents_OnRapidSegmentEventHandler dlg = this.m_OnRapidSegmentDelegate;
			if ((dlg != null))
			{
				dlg(a, b);
			}
		}
		
		public void OnFeedArc(ISimuTool a, object b)
		{
			_ISimuEvents_OnFeedArcEventHandler dlg = this.m_OnFeedArcDelegate;
			if ((dlg != null))
			{
				dlg(a, b);
			}
		}
		
		/// <summary>
		/// The bool argument is forwarded unchanged, and OnActivateTool has the same shape but
		/// reads its own delegate field.
		/// </summary>
		public void OnSelectTool(ISimuTool a, bool b)
		{
			_ISimuEvents_OnSelectToolEventHandler dlg = this.m_OnSelectToolDelegate;
			if ((dlg != null))
			{
				dlg(a, b);
			}
		}
		
		public void OnActivateTool(ISimuTool a, bool b)
		{
			_ISimuEvents_OnActivateToolEventHandler dlg = this.m_OnActivateToolDelegate;
			if ((dlg != null))
			{
				dlg(a, b);
			}
		}
	}
}
