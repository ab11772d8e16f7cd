/*
 * Delegate matching the MediaPosition event; TimeLength arrives marshalled from a BSTR.
 */
using System.Runtime.InteropServices;

namespace MEDIALib
{
	[ComVisible(false)]
	public delegate void _DMediaEvents_MediaPositionEventHandler([MarshalAs(UnmanagedType.BStr)] string TimeLength, int Position);
}
