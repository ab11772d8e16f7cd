/*
 * Declares the dispatch interface of a media COM object. Its members cover file loading, playback
 * control, speed, seeking, window resizing and sound-card checks. Managed code never implements
 * it. The runtime forwards each call through IDispatch::Invoke using the member's DispId. The
 * hidden type-library flag keeps the interface out of object browsers, while the GUID is the
 * identity that COM casts and queries use.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace MEDIALib
{
	[Guid("8AF7FBAC-88A5-4261-B5CC-805D3A48874C")]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[ComImport]
	public interface _DMedia
	{
		/// <summary>
		/// Every member carries these attributes: the runtime supplies the body and dispatches by
		/// DispId. The DispIds, not declaration order, must match the COM object.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(13)]
		int MediaFile([MarshalAs(UnmanagedType.BStr)] string PlaybackFile, bool LoopMe, [Optional] bool PlayNow, bool SeekToZeroAtTheEndOfPlayback = false);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(14)]
		void PauseMedia();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(15)]
		void ResumeMedia();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(16)]
		void StopMedia();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(17)]
		int GetNumberOfSoundCardMixers();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(18)]
		bool HasASoundCardInstalled();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(19)]
		double MediaSpeed(double Speed);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(20)]
		void SeekTo(int SeekPosition);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(21)]
		int GetWindowHwnd();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(22)]
		void FastForward();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(23)]
		void Play();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(24)]
		void CloseMedia();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(25)]
		void Resize(int Width, int Height);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(26)]
		bool CheckDXVersion();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(27)]
		void Rewind();

		/// <summary>
		/// DispId -552 is the standard OLE DISPID_ABOUTBOX, so containers can invoke it without
		/// knowing this interface.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(-552)]
		void AboutBox();
	}
}
