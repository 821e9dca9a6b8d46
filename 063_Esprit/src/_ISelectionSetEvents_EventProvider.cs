/*
 * Connects .NET handlers for the OnRemove, OnAdd and OnAbort events to a single COM connection
 * point. The connection point is found lazily from a weakly held container. Every subscription,
 * whatever its event, gets its own sink helper advised on that point. These helpers go into one
 * shared list, and each records its cookie and one delegate. Removal unadvises the first helper
 * whose delegate for that event equals the one given. The connection point and list are dropped
 * once no helper of any event remains. The lock on the instance serializes all six accessors.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace Esprit
{
internal sealed partial class _ISelectionSetEvents_EventProvider : _ISelectionSetEvents_Event, IDisposable
{
  /// <summary>
  /// Weak reference without resurrection tracking, so the container can be collected while the
  /// provider lives.
  /// </summary>
  private WeakReference m_wkConnectionPointContainer;
  /// <summary>
  /// Null until the first add and again after the last remove; holds helpers for all three events
  /// mixed together.
  /// </summary>
  private ArrayList m_aEventSinkHelpers;
  /// <summary>
  /// Shared by every event on this provider; each helper is advised on it separately.
  /// </summary>
  private IConnectionPoint m_ConnectionPoint;

  private void Init()
  {
    IConnectionPoint pLocalInterface_IConnectionPoint = null;
    // Interface ID of the outgoing event interface passed to FindConnectionPoint.
    Guid eventsIid = new Guid(new byte[] { 196, 212, 195, 202, 114, 201, 159, 70, 159, 122, 199, 36, 95, 104, 93, 122 });
    ((IConnectionPointContainer) (this.m_wkConnectionPointContainer.Target)).FindConnectionPoint(ref eventsIid, out pLocalInterface_IConnectionPoint);
    this.m_ConnectionPoint = pLocalInterface_IConnectionPoint;
    this.m_aEventSinkHelpers = new ArrayList();
  }

  public void add_OnRemove(_ISelectionSetEvents_OnRemoveEventHandler d)
  {
    lock(this)
    {
      // Lazy lookup, repeated after a full teardown so later subscriptions work again.
      if (this.m_ConnectionPoint == null)
        this.Init();

      _ISelectionSetEvents_SinkHelper sinkHelper = new _ISelectionSetEvents_SinkHelper();

      int pdwCookie;
      // Advise happens before the helper is stored, so a failing Advise leaves the list unchanged.
      this.m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
      sinkHelper.m_dwCookie = pdwCookie;
      sinkHelper.m_OnRemoveDelegate = d;
      this.m_aEventSinkHelpers.Add(sinkHelper);
    }
  }

  public void remove_OnRemove(_ISelectionSetEvents_OnRemoveEventHandler d)
  {
    lock(this)
    {
      // A null list means nothing is advised, so removing an unknown handler does nothing.
      if (this.m_aEventSinkHelpers == null) return;

      int count = this.m_aEventSinkHelpers.Count;

      for (int i = 0; i < count; i++)
      {
        _ISelectionSetEvents_SinkHelper sinkHelper = (_ISelectionSetEvents_SinkHelper) (this.m_aEventSinkHelpers[i]);

        // Helpers added for OnAdd or OnAbort have a null OnRemove delegate and are skipped here.
        if (sinkHelper.m_OnRemoveDelegate != null && (sinkHelper.m_OnRemoveDelegate.Equals(d)))
        {
          this.m_aEventSinkHelpers.RemoveAt(i);
          this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);

          // count includes every event's helpers, e.g. with one OnAdd and one OnRemove helper it
          // is 2, so removing OnRemove keeps the connection point for OnAdd.
          if (count <= 1)
          {
            Marshal.ReleaseComObject(this.m_ConnectionPoint);
            this.m_ConnectionPoint = null;
            this.m_aEventSinkHelpers = null;
          }

          // Ends after one removal; a handler added twice keeps one advised helper until removed
          // again.
          break;
        }
      }
    }
  }

  public void add_OnAdd(_ISelectionSetEvents_OnAddEventHandler d)
  {
    lock(this)
    {
      if (this.m_ConnectionPoint == null)
        this.Init();

      _ISelectionSetEvents_SinkHelper sinkHelper = new _ISelectionSetEvents_SinkHelper();

      int pdwCookie;
      this.m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
      sinkHelper.m_dwCookie = pdwCookie;
      // Only this event's delegate field is filled on the helper.
      sinkHelper.m_OnAddDelegate = d;
      this.m_aEventSinkHelpers.Add(sinkHelper);
    }
  }

  public void remove_OnAdd(_ISelectionSetEvents_OnAddEventHandler d)
  {
    lock(this)
    {
      if (this.m_aEventSinkHelpers == null) return;

      int count = this.m_aEventSinkHelpers.Count;

      for (int i = 0; i < count; i++)
      {
        _ISelectionSetEvents_SinkHelper sinkHelper = (_ISelectionSetEvents_SinkHelper) (this.m_aEventSinkHelpers[i]);

        // Delegate.Equals compares method and target, so an equivalent delegate instance still
        // matches.
        if (sinkHelper.m_OnAddDelegate != null && (sinkHelper.m_OnAddDelegate.Equals(d)))
        {
          this.m_aEventSinkHelpers.RemoveAt(i);
          this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);

          // Uses the count read before RemoveAt, so 1 here means this was the last helper of any
          // event.
          if (count <= 1)
          {
            Marshal.ReleaseComObject(this.m_ConnectionPoint);
            this.m_ConnectionPoint = null;
            this.m_aEventSinkHelpers = null;
          }

          break;
        }
      }
    }
  }

  public void add_OnAbort(_ISelectionSetEvents_OnAbortEventHandler d)
  {
    lock(this)
    {
      if (this.m_ConnectionPoint == null)
        this.Init();

      _ISelectionSetEvents_SinkHelper sinkHelper = new _ISelectionSetEvents_SinkHelper();

      int pdwCookie;
      // The cookie from Advise is stored so remove_OnAbort can unadvise this exact sink.
      this.m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
      sinkHelper.m_dwCookie = pdwCookie;
      sinkHelper.m_OnAbortDelegate = d;
      this.m_aEventSinkHelpers.Add(sinkHelper);
    }
  }

  public void remove_OnAbort(_ISelectionSetEvents_OnAbortEventHandler d)
  {
    lock(this)
    {
      if (this.m_aEventSinkHelpers == null) return;

      int count = this.m_aEventSinkHelpers.Count;

      for (int i = 0; i < count; i++)
      {
        _ISelectionSetEvents_SinkHelper sinkHelper = (_ISelectionSetEvents_SinkHelper) (this.m_aEventSinkHelpers[i]);

        if (sinkHelper.m_OnAbortDelegate != null && (sinkHelper.m_OnAbortDelegate.Equals(d)))
        {
          this.m_aEventSinkHelpers.RemoveAt(i);
          this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);

          if (count <= 1)
          {
            // Releases the runtime callable wrapper for the connection point; a later add obtains
            // a new one through Init.
            Marshal.ReleaseComObject(this.m_ConnectionPoint);
            this.m_ConnectionPoint = null;
            this.m_aEventSinkHelpers = null;
          }

          break;
        }
      }
    }
  }
  public _ISelectionSetEvents_EventProvider(object container)
  {
    // The cast throws InvalidCastException here, at construction, if the object does not implement
    // IConnectionPointContainer.
    this.m_wkConnectionPointContainer = new WeakReference((IConnectionPointContainer) container, false);
  }
  public void Dispose()
  {
    this.Finalize();
    // Stops the runtime from finalizing the object again after Dispose.
    GC.SuppressFinalize(this);
  }
}
}
