/*
 * Delegate matching the VUPeakLevel event, with all three values passed as 16-bit shorts.
 */
using System.Runtime.InteropServices;

namespace MEDIALib
{
	[ComVisible(false)]
	public delegate void _DMediaEvents_VUPeakLevelEventHandler(short nChannels, short leftMeter, short rightMeter);
}
