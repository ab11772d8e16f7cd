/*
 * Media kinds with implicit values: UnknownMedia 0, Audio 1, Video 2.
 */
using System.Runtime.InteropServices;

namespace MEDIALib
{
  [Guid("0F280ED0-C1D5-11D6-BDBC-0050BA84EC14")]
  public enum MediaTypeMode
  {
    UnknownMedia,
    Audio,
    Video,
  }
}
