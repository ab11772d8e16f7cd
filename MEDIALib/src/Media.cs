using System.Runtime.InteropServices;

namespace MEDIALib
{
	/// <summary>
	/// Coclass interface of the control: what a caller names to create a MediaClass, with the
	/// dispatch members of _DMedia and the events of _DMediaEvents_Event.
	/// </summary>
	[Guid("8AF7FBAC-88A5-4261-B5CC-805D3A48874C")]
	[CoClass(typeof(MediaClass))]
	[ComImport]
	public interface Media : _DMedia, _DMediaEvents_Event
	{
	}
}
