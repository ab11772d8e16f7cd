/*
 * Exposes a creatable ActiveX media control to managed code as a COM import class. None of its
 * methods or events has a managed body. Each is extern with code supplied by the runtime, so every
 * call is handed to the COM object, which picks the member by the DispId on it. The control's
 * events come from the _DMediaEvents source interface named on the class, and each event here
 * matches one callback on that interface.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace MEDIALib
{
  /// <summary>
  /// FCanCreate and FControl mark the type as a creatable control. With ComImport, new MediaClass()
  /// asks COM for the object whose class ID is the Guid below. The source interface list is
  /// null-separated and ends in a double null.
  /// </summary>
  [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
  [Guid("81C410CF-F6B7-4B8A-88DD-BA3EE5CF8760")]
  [ClassInterface(ClassInterfaceType.None)]
  [ComSourceInterfaces("MEDIALib._DMediaEvents\0\0")]
  [ComImport]
  public class MediaClass : _DMedia, Media, _DMediaEvents_Event
  {
    /// <summary>
    /// PlayNow and SeekToZeroAtTheEndOfPlayback may be left out. The C# compiler then passes false
    /// for both, since Optional with no default value gives default(bool) and the last parameter
    /// defaults to false.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(13)]
    public virtual extern int MediaFile([MarshalAs(UnmanagedType.BStr)] string PlaybackFile, bool LoopMe, [Optional] bool PlayNow, bool SeekToZeroAtTheEndOfPlayback = false);

    [DispId(14)]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void PauseMedia();

    [DispId(15)]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void ResumeMedia();

    [DispId(16)]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void StopMedia();

    [DispId(17)]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern int GetNumberOfSoundCardMixers();

    [DispId(18)]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern bool HasASoundCardInstalled();

    [DispId(19)]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern double MediaSpeed(double Speed);

    [DispId(20)]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void SeekTo(int SeekPosition);

    [DispId(21)]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern int GetWindowHwnd();

    [DispId(22)]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void FastForward();

    [DispId(23)]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void Play();

    [DispId(24)]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void CloseMedia();

    [DispId(25)]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void Resize(int Width, int Height);

    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(26)]
    public virtual extern bool CheckDXVersion();

    [DispId(27)]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void Rewind();

    /// <summary>
    /// DispId -552 is the standard dispatch id for a control's About box.
    /// </summary>
    [DispId(-552)]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    public virtual extern void AboutBox();

    /// <summary>
    /// There are eleven events, one per _DMediaEvents callback. The add and remove accessors are
    /// extern as well, so the runtime connects and disconnects handlers.
    /// </summary>
    public virtual extern event _DMediaEvents_ClickEventHandler Click;
    public virtual extern event _DMediaEvents_DblClickEventHandler DblClick;
    public virtual extern event _DMediaEvents_MouseUpEventHandler MouseUp;
    public virtual extern event _DMediaEvents_MouseMoveEventHandler MouseMove;
    public virtual extern event _DMediaEvents_ErrorEventHandler Error;
    public virtual extern event _DMediaEvents_FinishedEventHandler Finished;
    public virtual extern event _DMediaEvents_FileLoadedEventHandler FileLoaded;
    public virtual extern event _DMediaEvents_MediaPositionEventHandler MediaPosition;
    public virtual extern event _DMediaEvents_VUPeakLevelEventHandler VUPeakLevel;
    public virtual extern event _DMediaEvents_CDMuteEventHandler CDMute;
    public virtual extern event _DMediaEvents_CDVolumeEventHandler CDVolume;
  }
}
