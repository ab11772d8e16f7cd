/*
 * Delegate matching the Error event; its ref parameters let handlers change Description and set
 * CancelDisplay.
 */
using System.Runtime.InteropServices;

namespace MEDIALib
{
	[ComVisible(false)]
	public delegate void _DMediaEvents_ErrorEventHandler(short Number, [MarshalAs(UnmanagedType.BStr)] ref string Description, int Scode, [MarshalAs(UnmanagedType.BStr)] string Source, [MarshalAs(UnmanagedType.BStr)] string HelpFile, int HelpContext, ref bool CancelDisplay);
}
