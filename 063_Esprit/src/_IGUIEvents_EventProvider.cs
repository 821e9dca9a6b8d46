/*
 * Connects .NET handlers for the BeforeWorkCoordinateEdit event to a COM connection point. The
 * connection point is found on first use through a weakly held container. Each add advises a new
 * sink helper and lists it, and each remove unadvises the first helper holding an equal delegate.
 * When the last helper goes, the connection point is released. Both paths lock on the provider
 * instance.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace Esprit
{
internal sealed partial class _IGUIEvents_EventProvider : _IGUIEvents_Event, IDisposable
{
  /// <summary>
  /// Held weakly so the provider alone does not keep the COM container alive; Init needs its target
  /// still reachable.
  /// </summary>
  private WeakReference m_wkConnectionPointContainer;
  private ArrayList m_aEventSinkHelpers;
  private IConnectionPoint m_ConnectionPoint;

  private void Init()
  {
    IConnectionPoint pLocalInterface_IConnectionPoint = null;
    // Interface ID of the outgoing event interface that FindConnectionPoint looks up.
    Guid eventsIid = new Guid(new byte[] { 239, 93, 215, 160, 144, 224, 11, 75, 143, 57, 125, 188, 90, 82, 2, 130 });
    ((IConnectionPointContainer) (this.m_wkConnectionPointContainer.Target)).FindConnectionPoint(ref eventsIid, out pLocalInterface_IConnectionPoint);
    this.m_ConnectionPoint = pLocalInterface_IConnectionPoint;
    this.m_aEventSinkHelpers = new ArrayList();
  }

  public void add_BeforeWorkCoordinateEdit(_IGUIEvents_BeforeWorkCoordinateEditEventHandler d)
  {
    lock(this)
    {
      // After the last remove, this is null again, so the next add looks up the connection point
      // anew and starts an empty helper list.
      if (this.m_ConnectionPoint == null)
        this.Init();

      _IGUIEvents_SinkHelper sinkHelper = new _IGUIEvents_SinkHelper();

      int pdwCookie;
      // Advise runs before the helper is listed, so if it throws nothing is recorded; the cookie
      // it returns is what Unadvise needs later.
      this.m_ConnectionPoint.Advise(sinkHelper, out pdwCookie);
      sinkHelper.m_dwCookie = pdwCookie;
      sinkHelper.m_BeforeWorkCoordinateEditDelegate = d;
      this.m_aEventSinkHelpers.Add(sinkHelper);
    }
  }

  public void remove_BeforeWorkCoordinateEdit(_IGUIEvents_BeforeWorkCoordinateEditEventHandler d)
  {
    lock(this)
    {
      if (this.m_aEventSinkHelpers == null) return;

      int count = this.m_aEventSinkHelpers.Count;

      for (int i = 0; i < count; i++)
      {
        _IGUIEvents_SinkHelper sinkHelper = (_IGUIEvents_SinkHelper) (this.m_aEventSinkHelpers[i]);

        if (sinkHelper.m_BeforeWorkCoordinateEditDelegate != null && (sinkHelper.m_BeforeWorkCoordinateEditDelegate.Equals(d)))
        {
          this.m_aEventSinkHelpers.RemoveAt(i);
          this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);

          // count was read before RemoveAt, so 1 means the list is now empty: one subscriber
          // removed releases the connection point, while with two only this helper is unadvised.
          if (count <= 1)
          {
            Marshal.ReleaseComObject(this.m_ConnectionPoint);
            this.m_ConnectionPoint = null;
            this.m_aEventSinkHelpers = null;
          }

          // Only the first match is removed, so a handler added twice must be removed twice;
          // stopping also avoids indexing past the shortened list.
          break;
        }
      }
    }
  }
  public _IGUIEvents_EventProvider(object container)
  {
    this.m_wkConnectionPointContainer = new WeakReference((IConnectionPointContainer) container, false);
  }
  public void Dispose()
  {
    this.Finalize();
    // Keeps the runtime from finalizing this object again after the explicit call.
    GC.SuppressFinalize(this);
  }
}
}
