using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  /// <summary>
  /// Codes for the control's default switches set by SetDefaultBool; callers pass the code as a
  /// number.
  /// </summary>
  [Guid("4FD3E2B5-FC15-462F-A035-3AC95E012746")]
  public enum DEFAULT_BOOL_OPTION
  {
  }
}
