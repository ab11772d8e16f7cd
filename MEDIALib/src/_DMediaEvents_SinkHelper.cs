/*
 * Receives the control's _DMediaEvents callbacks and hands each one to a managed delegate. Each
 * callback method reads its own delegate field and, when that field is non-null, calls it with the
 * same arguments, so a handler is attached by assigning that field. All fields start empty, so a
 * callback that arrives before its delegate is set does nothing.
 */
using System.Runtime.InteropServices;

namespace MEDIALib
{
  /// <summary>
  /// ClassInterface None stops COM from generating a class interface, so callers reach the object
  /// through the _DMediaEvents interface it implements.
  /// </summary>
  [ClassInterface(ClassInterfaceType.None)]
  internal sealed class _DMediaEvents_SinkHelper : _DMediaEvents
  {
    /// <summary>
    /// Starts at 0, and nothing in this class reads or changes it afterwards.
    /// </summary>
    public int m_dwCookie;
    public _DMediaEvents_CDVolumeEventHandler m_CDVolumeDelegate;
    public _DMediaEvents_CDMuteEventHandler m_CDMuteDelegate;
    public _DMediaEvents_VUPeakLevelEventHandler m_VUPeakLevelDelegate;
    public _DMediaEvents_MediaPositionEventHandler m_MediaPositionDelegate;
    public _DMediaEvents_FileLoadedEventHandler m_FileLoadedDelegate;
    public _DMediaEvents_FinishedEventHandler m_FinishedDelegate;
    public _DMediaEvents_ErrorEventHandler m_ErrorDelegate;
    public _DMediaEvents_MouseMoveEventHandler m_MouseMoveDelegate;
    public _DMediaEvents_MouseUpEventHandler m_MouseUpDelegate;
    public _DMediaEvents_DblClickEventHandler m_DblClickDelegate;
    public _DMediaEvents_ClickEventHandler m_ClickDelegate;

    public void CDVolume(int lVolume)
    {
      // The null check turns a callback with no handler into a no-op instead of a
      // NullReferenceException, and every other callback follows the same pattern.
      if (m_CDVolumeDelegate != null)
        m_CDVolumeDelegate(lVolume);
    }

    public void CDMute(bool bMuteFlag)
    {
      if (m_CDMuteDelegate != null)
        m_CDMuteDelegate(bMuteFlag);
    }

    public void VUPeakLevel(short nChannels, short leftMeter, short rightMeter)
    {
      if (m_VUPeakLevelDelegate != null)
        m_VUPeakLevelDelegate(nChannels, leftMeter, rightMeter);
    }

    public void MediaPosition(string TimeLength, int Position)
    {
      if (m_MediaPositionDelegate != null)
        m_MediaPositionDelegate(TimeLength, Position);
    }

    public void FileLoaded()
    {
      if (m_FileLoadedDelegate != null)
        m_FileLoadedDelegate();
    }

    public void Finished()
    {
      if (m_FinishedDelegate != null)
        m_FinishedDelegate();
    }

    /// <summary>
    /// Description and CancelDisplay are passed by reference, so a handler's changes flow back to
    /// the caller; with no handler both come back unchanged.
    /// </summary>
    public void Error(short Number, ref string Description, int Scode, string Source, string HelpFile, int HelpContext, ref bool CancelDisplay)
    {
      if (m_ErrorDelegate != null)
        m_ErrorDelegate(Number, ref Description, Scode, Source, HelpFile, HelpContext, ref CancelDisplay);
    }

    public void MouseMove(short Button, short Shift, int x, int y)
    {
      if (m_MouseMoveDelegate != null)
        m_MouseMoveDelegate(Button, Shift, x, y);
    }

    public void MouseUp(short Button, short Shift, int x, int y)
    {
      if (m_MouseUpDelegate != null)
        m_MouseUpDelegate(Button, Shift, x, y);
    }

    public void DblClick()
    {
      if (m_DblClickDelegate != null)
        m_DblClickDelegate();
    }

    public void Click()
    {
      if (m_ClickDelegate != null)
        m_ClickDelegate();
    }

    /// <summary>
    /// Internal, so only this assembly can create a sink; the assignments repeat the field
    /// defaults.
    /// </summary>
    internal _DMediaEvents_SinkHelper()
    {
      this.m_dwCookie = 0;
      this.m_CDVolumeDelegate = null;
      this.m_CDMuteDelegate = null;
      this.m_VUPeakLevelDelegate = null;
      this.m_MediaPositionDelegate = null;
      this.m_FileLoadedDelegate = null;
      this.m_FinishedDelegate = null;
      this.m_ErrorDelegate = null;
      this.m_MouseMoveDelegate = null;
      this.m_MouseUpDelegate = null;
      this.m_DblClickDelegate = null;
      this.m_ClickDelegate = null;
    }
  }
}
