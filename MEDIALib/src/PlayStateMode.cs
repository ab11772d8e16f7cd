/*
 * Playback states with implicit values: Stopped 0, Playing 1, Paused 2.
 */
using System.Runtime.InteropServices;

namespace MEDIALib
{
  [Guid("0E3E055D-BC12-43B9-AAC7-B11BB308994B")]
  public enum PlayStateMode
  {
    Stopped,
    Playing,
    Paused,
  }
}
