namespace Esprit
{
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

using Esprit;
/// <summary>
///Provider class for _IDocumentEvents Event support on the connectable document.
/// </summary>
internal sealed partial class _IDocumentEvents_EventProvider : _IDocumentEvents_Event, IDisposable 
{
//------------------------------------------------------------------------------------
// Member variables.
//------------------------------------------------------------------------------------

	// Reference to the parent interface 
 	private WeakReference m_wkConnectionPointContainer; 

 	// List to keep track of EventSinks. 
 	private ArrayList m_aEventSinkHelpers; 

 	// Reference to the ConnectionPoint for this sink/source pair. 
 	private IConnectionPoint m_ConnectionPoint; 

 
//------------------------------------------------------------------------------------
// Constructor - Requires the connection point container of the source
// with which to hook up.
//------------------------------------------------------------------------------------
	public _IDocumentEvents_EventProvider (Object ConnectionPointContainer) 
	{ 
 		// Only a weak reference is kept, so this provider does not keep the source document alive.
 		// The cast throws InvalidCastException if the object is not a connection point container.
 		m_wkConnectionPointContainer = 
new WeakReference((IConnectionPointContainer)ConnectionPointContainer,false); 
	} 

 	// Helper function to connect to the connection point. 
 	private void Init() 
 	{ 
 		IConnectionPoint cp;  
 		// These bytes form the interface ID of the event interface whose connection point is
 		// requested. If the container has been collected, Target is null and the call below throws
 		// NullReferenceException.
 		Guid _Guid = new Guid(new byte[] { 
            0xec, 0x4f, 0xa0, 0x7a, 0x46, 0xda, 0x11, 0x4d, 0xbf, 0x2e, 0x7, 
            0x94, 0xa9, 0x7d, 0x76, 0x17 }); 
		((IConnectionPointContainer)m_wkConnectionPointContainer.Target).FindConnectionPoint(
ref _Guid,out cp);
		m_ConnectionPoint = cp;
 		// The sink list is created with the connection point and set back to null with it, so
 		// either both are set or neither is.
 		m_aEventSinkHelpers = new System.Collections.ArrayList(); 
 	} 


//========================================================================================
// _IDocumentEvents Implementation
//========================================================================================
	// Function to add a managed object as an event sink. 
	public void add_AfterDocumentPrint (_IDocumentEvents_AfterDocumentPrintEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
			_IDocumentEvents_SinkHelper eventSinkHelper;
			int nCookie;

			// Connect on the first subscription, or again after the last remove released the
			// connection point.
			if (null == m_ConnectionPoint) 
				Init();

			eventSinkHelper = new _IDocumentEvents_SinkHelper();
			nCookie = 0;
			// Every handler gets its own sink helper and its own Advise connection, so n
			// subscribers mean n connections on the source. Advise runs before the list add, so a
			// failing Advise leaves nothing recorded.
			m_ConnectionPoint.Advise(eventSinkHelper, out nCookie);
			// The cookie identifies this one connection and is what remove passes to Unadvise.
			eventSinkHelper.m_dwCookie = nCookie;
			eventSinkHelper.m_AfterDocumentPrintDelegate = pfn;

			m_aEventSinkHelpers.Add(eventSinkHelper);
		} 
	} 

	// Function to remove a managed object as an event sink. 
	public void remove_AfterDocumentPrint (_IDocumentEvents_AfterDocumentPrintEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
 			// Null means no handler is registered since the last release, so removing an unknown
 			// handler returns without doing anything.
 			if (null == m_aEventSinkHelpers) 
				return; 

			int numSinks = m_aEventSinkHelpers.Count;
			for (int i = 0; i < numSinks; i++)
			{
				_IDocumentEvents_SinkHelper sink
 					= (_IDocumentEvents_SinkHelper)m_aEventSinkHelpers[i];
				// Delegate equality compares target and method, so a separately created delegate
				// for the same method on the same object matches. Sinks registered for other
				// events leave this field null and are skipped.
				if (null != sink.m_AfterDocumentPrintDelegate 
 					&& sink.m_AfterDocumentPrintDelegate.Equals(pfn))
				{
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);

					// numSinks was read before RemoveAt, so a value of 1 means this handler was
					// the last one. The connection point is then released and both fields reset,
					// and the next add calls Init again to reconnect.
					if (numSinks <= 1)
					{ 
						// Release the connection point. 
						Marshal.ReleaseComObject(m_ConnectionPoint); 
						m_ConnectionPoint = null; 
						m_aEventSinkHelpers = null; 
					}
					// Only the first matching sink is removed, so a handler added twice needs two
					// removes. Leaving the loop here also keeps the stale numSinks from indexing
					// past the shortened list.
					break;
				}
			}
		} 
	} 

	// Function to add a managed object as an event sink. 
	public void add_AfterDocumentSave (_IDocumentEvents_AfterDocumentSaveEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
			_IDocumentEvents_SinkHelper eventSinkHelper;
			int nCookie;

			if (null == m_ConnectionPoint) 
				Init();

			eventSinkHelper = new _IDocumentEvents_SinkHelper();
			nCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out nCookie);
			eventSinkHelper.m_dwCookie = nCookie;
			// One helper and connection per handler, and only this event's delegate field is set.
			eventSinkHelper.m_AfterDocumentSaveDelegate = pfn;

			m_aEventSinkHelpers.Add(eventSinkHelper);
		} 
	} 

	// Function to remove a managed object as an event sink. 
	public void remove_AfterDocumentSave (_IDocumentEvents_AfterDocumentSaveEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
 			if (null == m_aEventSinkHelpers) 
				return; 

			int numSinks = m_aEventSinkHelpers.Count;
			for (int i = 0; i < numSinks; i++)
			{
				_IDocumentEvents_SinkHelper sink
 					= (_IDocumentEvents_SinkHelper)m_aEventSinkHelpers[i];
				if (null != sink.m_AfterDocumentSaveDelegate 
 					&& sink.m_AfterDocumentSaveDelegate.Equals(pfn))
				{
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);

					// numSinks was read before RemoveAt, so 1 means this was the last handler.
					if (numSinks <= 1)
					{ 
						// Release the connection point. 
						Marshal.ReleaseComObject(m_ConnectionPoint); 
						m_ConnectionPoint = null; 
						m_aEventSinkHelpers = null; 
					}
					break;
				}
			}
		} 
	} 

	// Function to add a managed object as an event sink. 
	public void add_BeforeDocumentClose (_IDocumentEvents_BeforeDocumentCloseEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
			_IDocumentEvents_SinkHelper eventSinkHelper;
			int nCookie;

			if (null == m_ConnectionPoint) 
				Init();

			eventSinkHelper = new _IDocumentEvents_SinkHelper();
			nCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out nCookie);
			eventSinkHelper.m_dwCookie = nCookie;
			// One helper and connection per handler, and only this event's delegate field is set.
			eventSinkHelper.m_BeforeDocumentCloseDelegate = pfn;

			m_aEventSinkHelpers.Add(eventSinkHelper);
		} 
	} 

	// Function to remove a managed object as an event sink. 
	public void remove_BeforeDocumentClose (_IDocumentEvents_BeforeDocumentCloseEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
 			if (null == m_aEventSinkHelpers) 
				return; 

			int numSinks = m_aEventSinkHelpers.Count;
			for (int i = 0; i < numSinks; i++)
			{
				_IDocumentEvents_SinkHelper sink
 					= (_IDocumentEvents_SinkHelper)m_aEventSinkHelpers[i];
				if (null != sink.m_BeforeDocumentCloseDelegate 
 					&& sink.m_BeforeDocumentCloseDelegate.Equals(pfn))
				{
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);

					// numSinks was read before RemoveAt, so 1 means this was the last handler.
					if (numSinks <= 1)
					{ 
						// Release the connection point. 
						Marshal.ReleaseComObject(m_ConnectionPoint); 
						m_ConnectionPoint = null; 
						m_aEventSinkHelpers = null; 
					}
					break;
				}
			}
		} 
	} 

	// Function to add a managed object as an event sink. 
	public void add_BeforeDocumentPrint (_IDocumentEvents_BeforeDocumentPrintEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
			_IDocumentEvents_SinkHelper eventSinkHelper;
			int nCookie;

			if (null == m_ConnectionPoint) 
				Init();

			eventSinkHelper = new _IDocumentEvents_SinkHelper();
			nCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out nCookie);
			eventSinkHelper.m_dwCookie = nCookie;
			// One helper and connection per handler, and only this event's delegate field is set.
			eventSinkHelper.m_BeforeDocumentPrintDelegate = pfn;

			m_aEventSinkHelpers.Add(eventSinkHelper);
		} 
	} 

	// Function to remove a managed object as an event sink. 
	public void remove_BeforeDocumentPrint (_IDocumentEvents_BeforeDocumentPrintEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
 			if (null == m_aEventSinkHelpers) 
				return; 

			int numSinks = m_aEventSinkHelpers.Count;
			for (int i = 0; i < numSinks; i++)
			{
				_IDocumentEvents_SinkHelper sink
 					= (_IDocumentEvents_SinkHelper)m_aEventSinkHelpers[i];
				if (null != sink.m_BeforeDocumentPrintDelegate 
 					&& sink.m_BeforeDocumentPrintDelegate.Equals(pfn))
				{
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);

					// numSinks was read before RemoveAt, so 1 means this was the last handler.
					if (numSinks <= 1)
					{ 
						// Release the connection point. 
						Marshal.ReleaseComObject(m_ConnectionPoint); 
						m_ConnectionPoint = null; 
						m_aEventSinkHelpers = null; 
					}
					break;
				}
			}
		} 
	} 

	// Function to add a managed object as an event sink. 
	public void add_BeforeDocumentSave (_IDocumentEvents_BeforeDocumentSaveEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
			_IDocumentEvents_SinkHelper eventSinkHelper;
			int nCookie;

			if (null == m_ConnectionPoint) 
				Init();

			eventSinkHelper = new _IDocumentEvents_SinkHelper();
			nCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out nCookie);
			eventSinkHelper.m_dwCookie = nCookie;
			// One helper and connection per handler, and only this event's delegate field is set.
			eventSinkHelper.m_BeforeDocumentSaveDelegate = pfn;

			m_aEventSinkHelpers.Add(eventSinkHelper);
		} 
	} 

	// Function to remove a managed object as an event sink. 
	public void remove_BeforeDocumentSave (_IDocumentEvents_BeforeDocumentSaveEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
 			if (null == m_aEventSinkHelpers) 
				return; 

			int numSinks = m_aEventSinkHelpers.Count;
			for (int i = 0; i < numSinks; i++)
			{
				_IDocumentEvents_SinkHelper sink
 					= (_IDocumentEvents_SinkHelper)m_aEventSinkHelpers[i];
				if (null != sink.m_BeforeDocumentSaveDelegate 
 					&& sink.m_BeforeDocumentSaveDelegate.Equals(pfn))
				{
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);

					// numSinks was read before RemoveAt, so 1 means this was the last handler.
					if (numSinks <= 1)
					{ 
						// Release the connection point. 
						Marshal.ReleaseComObject(m_ConnectionPoint); 
						m_ConnectionPoint = null; 
						m_aEventSinkHelpers = null; 
					}
					break;
				}
			}
		} 
	} 

	// Function to add a managed object as an event sink. 
	public void add_OnLeftMouseClick (_IDocumentEvents_OnLeftMouseClickEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
			_IDocumentEvents_SinkHelper eventSinkHelper;
			int nCookie;

			if (null == m_ConnectionPoint) 
				Init();

			eventSinkHelper = new _IDocumentEvents_SinkHelper();
			nCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out nCookie);
			eventSinkHelper.m_dwCookie = nCookie;
			// One helper and connection per handler, and only this event's delegate field is set.
			eventSinkHelper.m_OnLeftMouseClickDelegate = pfn;

			m_aEventSinkHelpers.Add(eventSinkHelper);
		} 
	} 

	// Function to remove a managed object as an event sink. 
	public void remove_OnLeftMouseClick (_IDocumentEvents_OnLeftMouseClickEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
 			if (null == m_aEventSinkHelpers) 
				return; 

			int numSinks = m_aEventSinkHelpers.Count;
			for (int i = 0; i < numSinks; i++)
			{
				_IDocumentEvents_SinkHelper sink
 					= (_IDocumentEvents_SinkHelper)m_aEventSinkHelpers[i];
				if (null != sink.m_OnLeftMouseClickDelegate 
 					&& sink.m_OnLeftMouseClickDelegate.Equals(pfn))
				{
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);

					// numSinks was read before RemoveAt, so 1 means this was the last handler.
					if (numSinks <= 1)
					{ 
						// Release the connection point. 
						Marshal.ReleaseComObject(m_ConnectionPoint); 
						m_ConnectionPoint = null; 
						m_aEventSinkHelpers = null; 
					}
					break;
				}
			}
		} 
	} 

	// Function to add a managed object as an event sink. 
	public void add_OnDocumentMerge (_IDocumentEvents_OnDocumentMergeEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
			_IDocumentEvents_SinkHelper eventSinkHelper;
			int nCookie;

			if (null == m_ConnectionPoint) 
				Init();

			eventSinkHelper = new _IDocumentEvents_SinkHelper();
			nCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out nCookie);
			eventSinkHelper.m_dwCookie = nCookie;
			// One helper and connection per handler, and only this event's delegate field is set.
			eventSinkHelper.m_OnDocumentMergeDelegate = pfn;

			m_aEventSinkHelpers.Add(eventSinkHelper);
		} 
	} 

	// Function to remove a managed object as an event sink. 
	public void remove_OnDocumentMerge (_IDocumentEvents_OnDocumentMergeEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
 			if (null == m_aEventSinkHelpers) 
				return; 

			int numSinks = m_aEventSinkHelpers.Count;
			for (int i = 0; i < numSinks; i++)
			{
				_IDocumentEvents_SinkHelper sink
 					= (_IDocumentEvents_SinkHelper)m_aEventSinkHelpers[i];
				if (null != sink.m_OnDocumentMergeDelegate 
 					&& sink.m_OnDocumentMergeDelegate.Equals(pfn))
				{
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);

					// numSinks was read before RemoveAt, so 1 means this was the last handler.
					if (numSinks <= 1)
					{ 
						// Release the connection point. 
						Marshal.ReleaseComObject(m_ConnectionPoint); 
						m_ConnectionPoint = null; 
						m_aEventSinkHelpers = null; 
					}
					break;
				}
			}
		} 
	} 

	// Function to add a managed object as an event sink. 
	public void add_OnMachineModeChange (_IDocumentEvents_OnMachineModeChangeEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
			_IDocumentEvents_SinkHelper eventSinkHelper;
			int nCookie;

			if (null == m_ConnectionPoint) 
				Init();

			eventSinkHelper = new _IDocumentEvents_SinkHelper();
			nCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out nCookie);
			eventSinkHelper.m_dwCookie = nCookie;
			// One helper and connection per handler, and only this event's delegate field is set.
			eventSinkHelper.m_OnMachineModeChangeDelegate = pfn;

			m_aEventSinkHelpers.Add(eventSinkHelper);
		} 
	} 

	// Function to remove a managed object as an event sink. 
	public void remove_OnMachineModeChange (_IDocumentEvents_OnMachineModeChangeEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
 			if (null == m_aEventSinkHelpers) 
				return; 

			int numSinks = m_aEventSinkHelpers.Count;
			for (int i = 0; i < numSinks; i++)
			{
				_IDocumentEvents_SinkHelper sink
 					= (_IDocumentEvents_SinkHelper)m_aEventSinkHelpers[i];
				if (null != sink.m_OnMachineModeChangeDelegate 
 					&& sink.m_OnMachineModeChangeDelegate.Equals(pfn))
				{
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);

					// numSinks was read before RemoveAt, so 1 means this was the last handler.
					if (numSinks <= 1)
					{ 
						// Release the connection point. 
						Marshal.ReleaseComObject(m_ConnectionPoint); 
						m_ConnectionPoint = null; 
						m_aEventSinkHelpers = null; 
					}
					break;
				}
			}
		} 
	} 

	// Function to add a managed object as an event sink. 
	public void add_OnActiveWorkCoordinateChanged (_IDocumentEvents_OnActiveWorkCoordinateChangedEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
			_IDocumentEvents_SinkHelper eventSinkHelper;
			int nCookie;

			if (null == m_ConnectionPoint) 
				Init();

			eventSinkHelper = new _IDocumentEvents_SinkHelper();
			nCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out nCookie);
			eventSinkHelper.m_dwCookie = nCookie;
			// One helper and connection per handler, and only this event's delegate field is set.
			eventSinkHelper.m_OnActiveWorkCoordinateChangedDelegate = pfn;

			m_aEventSinkHelpers.Add(eventSinkHelper);
		} 
	} 

	// Function to remove a managed object as an event sink. 
	public void remove_OnActiveWorkCoordinateChanged (_IDocumentEvents_OnActiveWorkCoordinateChangedEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
 			if (null == m_aEventSinkHelpers) 
				return; 

			int numSinks = m_aEventSinkHelpers.Count;
			for (int i = 0; i < numSinks; i++)
			{
				_IDocumentEvents_SinkHelper sink
 					= (_IDocumentEvents_SinkHelper)m_aEventSinkHelpers[i];
				if (null != sink.m_OnActiveWorkCoordinateChangedDelegate 
 					&& sink.m_OnActiveWorkCoordinateChangedDelegate.Equals(pfn))
				{
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);

					// numSinks was read before RemoveAt, so 1 means this was the last handler.
					if (numSinks <= 1)
					{ 
						// Release the connection point. 
						Marshal.ReleaseComObject(m_ConnectionPoint); 
						m_ConnectionPoint = null; 
						m_aEventSinkHelpers = null; 
					}
					break;
				}
			}
		} 
	} 

	// Function to add a managed object as an event sink. 
	public void add_OnRefresh (_IDocumentEvents_OnRefreshEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
			_IDocumentEvents_SinkHelper eventSinkHelper;
			int nCookie;

			if (null == m_ConnectionPoint) 
				Init();

			eventSinkHelper = new _IDocumentEvents_SinkHelper();
			nCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out nCookie);
			eventSinkHelper.m_dwCookie = nCookie;
			// One helper and connection per handler, and only this event's delegate field is set.
			eventSinkHelper.m_OnRefreshDelegate = pfn;

			m_aEventSinkHelpers.Add(eventSinkHelper);
		} 
	} 

	// Function to remove a managed object as an event sink. 
	public void remove_OnRefresh (_IDocumentEvents_OnRefreshEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
 			if (null == m_aEventSinkHelpers) 
				return; 

			int numSinks = m_aEventSinkHelpers.Count;
			for (int i = 0; i < numSinks; i++)
			{
				_IDocumentEvents_SinkHelper sink
 					= (_IDocumentEvents_SinkHelper)m_aEventSinkHelpers[i];
				if (null != sink.m_OnRefreshDelegate 
 					&& sink.m_OnRefreshDelegate.Equals(pfn))
				{
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);

					// numSinks was read before RemoveAt, so 1 means this was the last handler.
					if (numSinks <= 1)
					{ 
						// Release the connection point. 
						Marshal.ReleaseComObject(m_ConnectionPoint); 
						m_ConnectionPoint = null; 
						m_aEventSinkHelpers = null; 
					}
					break;
				}
			}
		} 
	} 

	// Function to add a managed object as an event sink. 
	public void add_OnDigitize (_IDocumentEvents_OnDigitizeEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
			_IDocumentEvents_SinkHelper eventSinkHelper;
			int nCookie;

			if (null == m_ConnectionPoint) 
				Init();

			eventSinkHelper = new _IDocumentEvents_SinkHelper();
			nCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out nCookie);
			eventSinkHelper.m_dwCookie = nCookie;
			// One helper and connection per handler, and only this event's delegate field is set.
			eventSinkHelper.m_OnDigitizeDelegate = pfn;

			m_aEventSinkHelpers.Add(eventSinkHelper);
		} 
	} 

	// Function to remove a managed object as an event sink. 
	public void remove_OnDigitize (_IDocumentEvents_OnDigitizeEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
 			if (null == m_aEventSinkHelpers) 
				return; 

			int numSinks = m_aEventSinkHelpers.Count;
			for (int i = 0; i < numSinks; i++)
			{
				_IDocumentEvents_SinkHelper sink
 					= (_IDocumentEvents_SinkHelper)m_aEventSinkHelpers[i];
				if (null != sink.m_OnDigitizeDelegate 
 					&& sink.m_OnDigitizeDelegate.Equals(pfn))
				{
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);

					// numSinks was read before RemoveAt, so 1 means this was the last handler.
					if (numSinks <= 1)
					{ 
						// Release the connection point. 
						Marshal.ReleaseComObject(m_ConnectionPoint); 
						m_ConnectionPoint = null; 
						m_aEventSinkHelpers = null; 
					}
					break;
				}
			}
		} 
	} 

	// Function to add a managed object as an event sink. 
	public void add_OnDigitizeAbort (_IDocumentEvents_OnDigitizeAbortEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
			_IDocumentEvents_SinkHelper eventSinkHelper;
			int nCookie;

			if (null == m_ConnectionPoint) 
				Init();

			eventSinkHelper = new _IDocumentEvents_SinkHelper();
			nCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out nCookie);
			eventSinkHelper.m_dwCookie = nCookie;
			// One helper and connection per handler, and only this event's delegate field is set.
			eventSinkHelper.m_OnDigitizeAbortDelegate = pfn;

			m_aEventSinkHelpers.Add(eventSinkHelper);
		} 
	} 

	// Function to remove a managed object as an event sink. 
	public void remove_OnDigitizeAbort (_IDocumentEvents_OnDigitizeAbortEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
 			if (null == m_aEventSinkHelpers) 
				return; 

			int numSinks = m_aEventSinkHelpers.Count;
			for (int i = 0; i < numSinks; i++)
			{
				_IDocumentEvents_SinkHelper sink
 					= (_IDocumentEvents_SinkHelper)m_aEventSinkHelpers[i];
				if (null != sink.m_OnDigitizeAbortDelegate 
 					&& sink.m_OnDigitizeAbortDelegate.Equals(pfn))
				{
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);

					// numSinks was read before RemoveAt, so 1 means this was the last handler.
					if (numSinks <= 1)
					{ 
						// Release the connection point. 
						Marshal.ReleaseComObject(m_ConnectionPoint); 
						m_ConnectionPoint = null; 
						m_aEventSinkHelpers = null; 
					}
					break;
				}
			}
		} 
	} 

	// Function to add a managed object as an event sink. 
	public void add_OnActiveSelectionSetChanged (_IDocumentEvents_OnActiveSelectionSetChangedEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
			_IDocumentEvents_SinkHelper eventSinkHelper;
			int nCookie;

			if (null == m_ConnectionPoint) 
				Init();

			eventSinkHelper = new _IDocumentEvents_SinkHelper();
			nCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out nCookie);
			eventSinkHelper.m_dwCookie = nCookie;
			// One helper and connection per handler, and only this event's delegate field is set.
			eventSinkHelper.m_OnActiveSelectionSetChangedDelegate = pfn;

			m_aEventSinkHelpers.Add(eventSinkHelper);
		} 
	} 

	// Function to remove a managed object as an event sink. 
	public void remove_OnActiveSelectionSetChanged (_IDocumentEvents_OnActiveSelectionSetChangedEventHandler pfn) 
	{ 
		// Lock the object to avoid any synchronization issues. 
		lock (this) 
		{ 
 			if (null == m_aEventSinkHelpers) 
				return; 

			int numSinks = m_aEventSinkHelpers.Count;
			for (int i = 0; i < numSinks; i++)
			{
				_IDocumentEvents_SinkHelper sink
 					= (_IDocumentEvents_SinkHelper)m_aEventSinkHelpers[i];
				if (null != sink.m_OnActiveSelectionSetChangedDelegate 
 					&& sink.m_OnActiveSelectionSetChangedDelegate.Equals(pfn))
				{
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);

					// numSinks was read before RemoveAt, so 1 means this was the last handler.
					if (numSinks <= 1)
					{ 
						// Release the connection point. 
						Marshal.ReleaseComObject(m_ConnectionPoint); 
						m_ConnectionPoint = null; 
						m_aEventSinkHelpers = null; 
					}
					break;
				}
			}
		} 
	} 

	public void Dispose()
	{
		Finalize();
		// Finalize has already run here, so the collector is told not to run it a second time.
		System.GC.SuppressFinalize(this);
	}
}
}
