/*
 * Connects .NET handlers for the OnExecute and OnCreateNCOutput events to one COM connection
 * point. Both events share the same connection point and the same helper list. Each added handler
 * gets its own advised sink helper, which carries only that event's delegate. The connection point
 * is looked up on the first add through a weakly held container. It is released only when the last
 * helper of either event is removed. All add and remove calls lock on the provider instance.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace Esprit
{
internal sealed partial class _INCCodeEvents_EventProvider : _INCCodeEvents_Event, IDisposable
{
  /// <summary>
  /// Weak so the provider does not by itself keep the container alive; the target must still exist
  /// when Init runs.
  /// </summary>
  private WeakReference m_wkConnectionPointContainer;
  /// <summary>
  /// Shared by both events, so its Count covers OnExecute and OnCreateNCOutput helpers together.
  /// </summary>
  private ArrayList m_aEventSinkHelpers;
  private IConnectionPoint m_ConnectionPoint;

  private void Init()
  {
    IConnectionPoint pLocalInterface_IConnectionPoint = null;
    // Interface ID of the outgoing event interface requested from the container.
    Guid eventsIid = new Guid(new byte[] { 69, 189, 118, 0, 45, 91, 63, 74, 170, 142, 7, 137, 217, 16, 249, 85 });
    ((IConnectionPointContainer) (this.m_wkConnectionPointContainer.Target)).FindConnectionPoint(ref eventsIid, out pLocalInterface_IConnectionPoint);
    this.m_ConnectionPoint = pLocalInterface_IConnectionPoint;
    this.m_aEventSinkHelpers = new ArrayList();
  }

  public void add_OnExecute(_INCCodeEvents_OnExecuteEventHandler d)
  {
    lock(this)
    {
      // Null both before the first add and after the last remove, so subscription can restart
      // after a full teardown.
      if (this.m_ConnectionPoint == null)
        this.Init();

      _INCCodeEvents_SinkHelper sinkHelper = new _INCCodeEvents_SinkHelper();

      int pdwCookie;
      // The helper is listed only after Advise succeeds, and it keeps the cookie so remove can
      // unadvise exactly this sink.
      this.m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
      sinkHelper.m_dwCookie = pdwCookie;
      sinkHelper.m_OnExecuteDelegate = d;
      this.m_aEventSinkHelpers.Add(sinkHelper);
    }
  }

  public void remove_OnExecute(_INCCodeEvents_OnExecuteEventHandler d)
  {
    lock(this)
    {
      if (this.m_aEventSinkHelpers == null) return;

      int count = this.m_aEventSinkHelpers.Count;

      for (int i = 0; i < count; i++)
      {
        _INCCodeEvents_SinkHelper sinkHelper = (_INCCodeEvents_SinkHelper) (this.m_aEventSinkHelpers[i]);

        // Delegate.Equals matches the same method on the same target, so a new delegate built from
        // the same handler still finds its helper.
        if (sinkHelper.m_OnExecuteDelegate != null && (sinkHelper.m_OnExecuteDelegate.Equals(d)))
        {
          this.m_aEventSinkHelpers.RemoveAt(i);
          this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);

          // Count spans both events, e.g. one OnExecute and one OnCreateNCOutput helper give 2, so
          // removing either keeps the connection point open for the other.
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

  public void add_OnCreateNCOutput(_INCCodeEvents_OnCreateNCOutputEventHandler d)
  {
    lock(this)
    {
      if (this.m_ConnectionPoint == null)
        this.Init();

      _INCCodeEvents_SinkHelper sinkHelper = new _INCCodeEvents_SinkHelper();

      int pdwCookie;
      this.m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
      sinkHelper.m_dwCookie = pdwCookie;
      // Only this event's field is set; the other stays null, which the null check in
      // remove_OnExecute relies on to skip this helper.
      sinkHelper.m_OnCreateNCOutputDelegate = d;
      this.m_aEventSinkHelpers.Add(sinkHelper);
    }
  }

  public void remove_OnCreateNCOutput(_INCCodeEvents_OnCreateNCOutputEventHandler d)
  {
    lock(this)
    {
      if (this.m_aEventSinkHelpers == null) return;

      int count = this.m_aEventSinkHelpers.Count;

      for (int i = 0; i < count; i++)
      {
        _INCCodeEvents_SinkHelper sinkHelper = (_INCCodeEvents_SinkHelper) (this.m_aEventSinkHelpers[i]);

        if (sinkHelper.m_OnCreateNCOutputDelegate != null && (sinkHelper.m_OnCreateNCOutputDelegate.Equals(d)))
        {
          this.m_aEventSinkHelpers.RemoveAt(i);
          this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);

          if (count <= 1)
          {
            Marshal.ReleaseComObject(this.m_ConnectionPoint);
            this.m_ConnectionPoint = null;
            this.m_aEventSinkHelpers = null;
          }

          // Leaving after the first match keeps duplicate subscriptions advised until they are
          // removed one by one.
          break;
        }
      }
    }
  }
  public _INCCodeEvents_EventProvider(object container)
  {
    this.m_wkConnectionPointContainer = new WeakReference((IConnectionPointContainer) container, false);
  }
  public void Dispose()
  {
    this.Finalize();
    // Prevents a second finalization once the object has been disposed explicitly.
    GC.SuppressFinalize(this);
  }
}
}
