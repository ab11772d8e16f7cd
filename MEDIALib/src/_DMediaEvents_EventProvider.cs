/*
 * Turns .NET event subscriptions on the control into COM connection-point sinks. Each add finds
 * the _DMediaEvents connection point if none is held, advises a new sink helper, stores the
 * handler in one of its delegate fields and keeps the helper in a list. Each remove finds the
 * matching helper and unadvises its cookie; when the list empties, the connection point is
 * released so the next add starts over. Dispose unadvises every remaining helper at once, and all
 * three paths lock on the provider itself.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;

namespace MEDIALib
{
  /// <summary>
  /// Event provider named by _DMediaEvents_Event. Each handler added gets its own
  /// _DMediaEvents_SinkHelper, advised on the control's _DMediaEvents connection point; removing the
  /// handler unadvises that helper, and the connection point is released with the last one.
  /// </summary>
  internal sealed class _DMediaEvents_EventProvider : _DMediaEvents_Event, IDisposable
  {
    /// <summary>
    /// Set once by the constructor; Init asks it for the connection point again after each release.
    /// </summary>
    private IConnectionPointContainer m_ConnectionPointContainer;
    /// <summary>
    /// Null until the first add, and again after the last remove or Dispose, which is how Add and
    /// Dispose tell that nothing is connected.
    /// </summary>
    private IConnectionPoint m_ConnectionPoint;
    /// <summary>
    /// One helper per added handler, each with its own cookie, so adding the same handler twice
    /// makes two connections.
    /// </summary>
    private ArrayList m_aEventSinkHelpers;

    public _DMediaEvents_EventProvider(object pointContainer)
    {
      m_ConnectionPointContainer = (IConnectionPointContainer) pointContainer;
    }

    private void Init()
    {
      Guid riid = typeof(_DMediaEvents).GUID;
      IConnectionPoint ppCP;
      m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
      m_ConnectionPoint = ppCP;
      m_aEventSinkHelpers = new ArrayList();
    }

    /// <summary>
    /// Connects a new sink helper and stores the handler in it through setDelegate.
    /// </summary>
    private void Add(Action<_DMediaEvents_SinkHelper> setDelegate)
    {
      Monitor.Enter(this);
      try
      {
        if (m_ConnectionPoint == null)
          Init();
        _DMediaEvents_SinkHelper helper = new _DMediaEvents_SinkHelper();
        int cookie;
        // Advise runs before the helper joins the list, so if it throws the list is unchanged and
        // the finally block still frees the lock.
        m_ConnectionPoint.Advise(helper, out cookie);
        helper.m_dwCookie = cookie;
        setDelegate(helper);
        m_aEventSinkHelpers.Add(helper);
      }
      finally
      {
        Monitor.Exit(this);
      }
    }

    /// <summary>
    /// Disconnects the first helper whose delegate (read by getDelegate) equals value.
    /// </summary>
    private void Remove(Func<_DMediaEvents_SinkHelper, Delegate> getDelegate, Delegate value)
    {
      Monitor.Enter(this);
      try
      {
        // Null before any add and after a release, so removing a handler that was never added does
        // nothing.
        if (m_aEventSinkHelpers == null)
          return;
        foreach (_DMediaEvents_SinkHelper helper in m_aEventSinkHelpers)
        {
          Delegate stored = getDelegate(helper);
          // A helper made for another event has null in this field, so the null check skips it.
          if (stored != null && stored.Equals(value))
          {
            m_aEventSinkHelpers.Remove(helper);
            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
            if (m_aEventSinkHelpers.Count == 0)
              Release();
            // Only the first match is removed, and the loop ends before the changed list is
            // enumerated again; with handler A added twice, one remove leaves one connection.
            break;
          }
        }
      }
      finally
      {
        Monitor.Exit(this);
      }
    }

    private void Release()
    {
      System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
      m_ConnectionPoint = null;
      m_aEventSinkHelpers = null;
    }

    public event _DMediaEvents_ClickEventHandler Click
    {
      // Each accessor passes a lambda naming its own helper field, which lets one Add and one
      // Remove serve all events.
      add { Add(h => h.m_ClickDelegate = value); }
      remove { Remove(h => h.m_ClickDelegate, value); }
    }

    public event _DMediaEvents_DblClickEventHandler DblClick
    {
      add { Add(h => h.m_DblClickDelegate = value); }
      remove { Remove(h => h.m_DblClickDelegate, value); }
    }

    public event _DMediaEvents_MouseUpEventHandler MouseUp
    {
      add { Add(h => h.m_MouseUpDelegate = value); }
      remove { Remove(h => h.m_MouseUpDelegate, value); }
    }

    public event _DMediaEvents_MouseMoveEventHandler MouseMove
    {
      add { Add(h => h.m_MouseMoveDelegate = value); }
      remove { Remove(h => h.m_MouseMoveDelegate, value); }
    }

    public event _DMediaEvents_ErrorEventHandler Error
    {
      add { Add(h => h.m_ErrorDelegate = value); }
      remove { Remove(h => h.m_ErrorDelegate, value); }
    }

    public event _DMediaEvents_FinishedEventHandler Finished
    {
      add { Add(h => h.m_FinishedDelegate = value); }
      remove { Remove(h => h.m_FinishedDelegate, value); }
    }

    public event _DMediaEvents_FileLoadedEventHandler FileLoaded
    {
      add { Add(h => h.m_FileLoadedDelegate = value); }
      remove { Remove(h => h.m_FileLoadedDelegate, value); }
    }

    public event _DMediaEvents_MediaPositionEventHandler MediaPosition
    {
      add { Add(h => h.m_MediaPositionDelegate = value); }
      remove { Remove(h => h.m_MediaPositionDelegate, value); }
    }

    public event _DMediaEvents_VUPeakLevelEventHandler VUPeakLevel
    {
      add { Add(h => h.m_VUPeakLevelDelegate = value); }
      remove { Remove(h => h.m_VUPeakLevelDelegate, value); }
    }

    public event _DMediaEvents_CDMuteEventHandler CDMute
    {
      add { Add(h => h.m_CDMuteDelegate = value); }
      remove { Remove(h => h.m_CDMuteDelegate, value); }
    }

    public event _DMediaEvents_CDVolumeEventHandler CDVolume
    {
      add { Add(h => h.m_CDVolumeDelegate = value); }
      remove { Remove(h => h.m_CDVolumeDelegate, value); }
    }

    public void Dispose()
    {
      Monitor.Enter(this);
      try
      {
        if (m_ConnectionPoint == null)
          return;
        // Release then sets both fields to null, so a later add reconnects through Init.
        foreach (_DMediaEvents_SinkHelper helper in m_aEventSinkHelpers)
          m_ConnectionPoint.Unadvise(helper.m_dwCookie);
        Release();
      }
      finally
      {
        Monitor.Exit(this);
      }
    }
  }
}
