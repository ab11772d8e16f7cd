/*
 * Window fitting choices with implicit values: Normal 0, Fit 1, FitStretch 2.
 */
using System.Runtime.InteropServices;

namespace MEDIALib
{
  [Guid("190F4374-14A0-4285-8DA2-2665D1DBF0EA")]
  public enum WindowFitMode
  {
    Normal,
    Fit,
    FitStretch,
  }
}
