/*
 * Delegate matching the CDMute event signature, hidden from COM by ComVisible(false).
 */
using System.Runtime.InteropServices;

namespace MEDIALib
{
	[ComVisible(false)]
	public delegate void _DMediaEvents_CDMuteEventHandler(bool bMuteFlag);
}
