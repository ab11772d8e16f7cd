/*
 * Parameterless delegate matching the Finished event, hidden from COM by ComVisible(false).
 */
using System.Runtime.InteropServices;

namespace MEDIALib
{
	[ComVisible(false)]
	public delegate void _DMediaEvents_FinishedEventHandler();
}
