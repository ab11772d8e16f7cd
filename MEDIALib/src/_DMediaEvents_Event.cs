using System.Runtime.InteropServices;

namespace MEDIALib
{
	/// <summary>
	/// The control's events as .NET events. Adding a handler goes through
	/// _DMediaEvents_EventProvider, which connects a sink for the _DMediaEvents source interface.
	/// </summary>
	[ComEventInterface(typeof(_DMediaEvents), typeof(_DMediaEvents_EventProvider))]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ComVisible(false)]
	public interface _DMediaEvents_Event
	{
		event _DMediaEvents_ClickEventHandler Click;
		event _DMediaEvents_DblClickEventHandler DblClick;
		event _DMediaEvents_MouseUpEventHandler MouseUp;
		event _DMediaEvents_MouseMoveEventHandler MouseMove;
		event _DMediaEvents_ErrorEventHandler Error;
		event _DMediaEvents_FinishedEventHandler Finished;
		event _DMediaEvents_FileLoadedEventHandler FileLoaded;
		event _DMediaEvents_MediaPositionEventHandler MediaPosition;
		event _DMediaEvents_VUPeakLevelEventHandler VUPeakLevel;
		event _DMediaEvents_CDMuteEventHandler CDMute;
		event _DMediaEvents_CDVolumeEventHandler CDVolume;
	}
}
