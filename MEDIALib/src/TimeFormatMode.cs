/*
 * Time units with implicit values: UnknownUnit 0, Millisecond 1, Frame 2.
 */
using System.Runtime.InteropServices;

namespace MEDIALib
{
  [Guid("7BB03921-2A2C-46BD-8DF6-19695807FE11")]
  public enum TimeFormatMode
  {
    UnknownUnit,
    Millisecond,
    Frame,
  }
}
