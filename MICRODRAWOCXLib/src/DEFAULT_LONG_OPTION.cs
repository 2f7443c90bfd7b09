using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  /// <summary>
  /// Codes for the control's default values set by SetDefaultLong.
  /// </summary>
  [Guid("6514C01E-F118-4B62-B638-6EE14578A85A")]
  public enum DEFAULT_LONG_OPTION
  {
    /// <summary>
    /// Colour of lines drawn by DrawLine, as an ARGB value.
    /// </summary>
    DL_ACTIVE_COLOR = 1,
  }
}
