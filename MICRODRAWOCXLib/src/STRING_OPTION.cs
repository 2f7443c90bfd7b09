using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  /// <summary>
  /// Negative codes for selecting a string-valued property, in the -300 band next to the -200
  /// band of LONG_OPTION.
  /// </summary>
  [Guid("6A88D85E-C65E-46F7-8F47-44657768AB6D")]
  public enum STRING_OPTION
  {
    STRING_TEXT = -301,
    STRING_FONT = -303,
    STRING_BIGFONT = -307,
    /// <summary>
    /// Name of a block definition, or of the block an insert refers to.
    /// </summary>
    STRING_BLOCK_NAME = -309,
    STRING_LAYER = -310,
  }
}
