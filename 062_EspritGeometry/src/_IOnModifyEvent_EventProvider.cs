/*
 * Connects managed delegates to a COM connection point. Subscribing to OnBeforeModify or OnModify
 * runs Init on first use to find the connection point on the weakly held container, then creates
 * one sink helper per subscription, advises it and stores the returned cookie with the delegate.
 * Unsubscribing finds the first helper holding an equal delegate, unadvises it by its cookie, and
 * after the last one releases the connection point so the next subscription runs Init again. Every
 * add and remove call locks on this instance, so they do not interleave.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;

namespace EspritGeometry;

internal sealed partial class _IOnModifyEvent_EventProvider : _IOnModifyEvent_Event, IDisposable
{
	/// <summary>
	/// Held weakly so the provider does not keep the COM object alive; Init reads Target each time
	/// it runs.
	/// </summary>
	private WeakReference m_wkConnectionPointContainer;

	/// <summary>
	/// One sink helper per subscribed delegate, in subscription order; null before Init and again
	/// after the last removal.
	/// </summary>
	private ArrayList m_aEventSinkHelpers;

	/// <summary>
	/// Null means not connected, which is how the add methods decide whether Init must run first.
	/// </summary>
	private IConnectionPoint m_ConnectionPoint;

	private void Init()
	{
		IConnectionPoint ppCP = null;
		// Interface ID of the outgoing event interface whose connection point FindConnectionPoint
		// looks up.
		Guid guid = new Guid(new byte[16]
		{
			31, 210, 22, 146, 233, 211, 161, 69, 178, 107,
			30, 227, 1, 210, 143, 131
		});
		((IConnectionPointContainer)m_wkConnectionPointContainer.Target).FindConnectionPoint(ref guid, out ppCP);
		m_ConnectionPoint = ppCP;
		m_aEventSinkHelpers = new ArrayList();
	}

	public void add_OnBeforeModify(_IOnModifyEvent_OnBeforeModifyEventHandler value)
	{
		bool lockTaken = false;
		try
		{
			Monitor.Enter(this, ref lockTaken);
			if (m_ConnectionPoint == null)
			{
				Init();
			}
			_IOnModifyEvent_SinkHelper obj = new _IOnModifyEvent_SinkHelper();
			int pdwCookie = 0;
			// The cookie returned here is the only handle Unadvise accepts, so it is stored on the
			// helper.
			m_ConnectionPoint.Advise(obj, out pdwCookie);
			obj.m_dwCookie = pdwCookie;
			obj.m_OnBeforeModifyDelegate = value;
			// Keeping the helper in the list keeps it reachable and lets the remove methods find
			// it by delegate.
			m_aEventSinkHelpers.Add(obj);
		}
		finally
		{
			if (lockTaken)
			{
				Monitor.Exit(this);
			}
		}
	}

	public void remove_OnBeforeModify(_IOnModifyEvent_OnBeforeModifyEventHandler value)
	{
		bool lockTaken = false;
		try
		{
			Monitor.Enter(this, ref lockTaken);
			if (m_aEventSinkHelpers == null)
			{
				return;
			}
			int count = m_aEventSinkHelpers.Count;
			int num = 0;
			if (0 >= count)
			{
				return;
			}
			while (true)
			{
				_IOnModifyEvent_SinkHelper obj = (_IOnModifyEvent_SinkHelper)m_aEventSinkHelpers[num];
				// A helper made for OnModify has a null OnBeforeModify delegate and is skipped;
				// only the first equal delegate is removed, so a delegate added twice needs two
				// removals.
				if (obj.m_OnBeforeModifyDelegate != null && obj.m_OnBeforeModifyDelegate.Equals(value))
				{
					m_aEventSinkHelpers.RemoveAt(num);
					m_ConnectionPoint.Unadvise(obj.m_dwCookie);
					// count was read before RemoveAt, so 1 means the list is now empty: removing
					// the sole subscriber releases the connection point.
					if (count <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					return;
				}
				num++;
				if (num >= count)
				{
					return;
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

	public void add_OnModify(_IOnModifyEvent_OnModifyEventHandler value)
	{
		bool lockTaken = false;
		try
		{
			Monitor.Enter(this, ref lockTaken);
			if (m_ConnectionPoint == null)
			{
				Init();
			}
			_IOnModifyEvent_SinkHelper obj = new _IOnModifyEvent_SinkHelper();
			int pdwCookie = 0;
			m_ConnectionPoint.Advise(obj, out pdwCookie);
			obj.m_dwCookie = pdwCookie;
			obj.m_OnModifyDelegate = value;
			m_aEventSinkHelpers.Add(obj);
		}
		finally
		{
			if (lockTaken)
			{
				Monitor.Exit(this);
			}
		}
	}

	public void remove_OnModify(_IOnModifyEvent_OnModifyEventHandler value)
	{
		bool lockTaken = false;
		try
		{
			Monitor.Enter(this, ref lockTaken);
			if (m_aEventSinkHelpers == null)
			{
				return;
			}
			int count = m_aEventSinkHelpers.Count;
			int num = 0;
			if (0 >= count)
			{
				return;
			}
			while (true)
			{
				_IOnModifyEvent_SinkHelper obj = (_IOnModifyEvent_SinkHelper)m_aEventSinkHelpers[num];
				// Helpers made for OnBeforeModify have a null OnModify delegate and are skipped
				// here.
				if (obj.m_OnModifyDelegate != null && obj.m_OnModifyDelegate.Equals(value))
				{
					m_aEventSinkHelpers.RemoveAt(num);
					m_ConnectionPoint.Unadvise(obj.m_dwCookie);
					if (count <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					return;
				}
				num++;
				if (num >= count)
				{
					return;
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

	public _IOnModifyEvent_EventProvider(object RCWObject)
	{
		// The cast makes a non-container argument fail here rather than later in Init.
		m_wkConnectionPointContainer = new WeakReference((IConnectionPointContainer)RCWObject, trackResurrection: false);
	}

	public void Dispose()
	{
		Finalize();
		// Stops the runtime from also running the finalizer for this instance.
		GC.SuppressFinalize(this);
	}
}
