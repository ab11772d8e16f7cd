/*
 * Delegate matching the CDVolume event signature, hidden from COM by ComVisible(false).
 */
using System.Runtime.InteropServices;

namespace MEDIALib
{
	[ComVisible(false)]
	public delegate void _DMediaEvents_CDVolumeEventHandler(int lVolume);
}
