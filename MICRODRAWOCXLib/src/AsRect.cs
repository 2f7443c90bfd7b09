using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  /// <summary>
  /// Coclass interface of a rectangle; all members come from IAsRect.
  /// </summary>
  [Guid("3041B3B4-73A1-49E0-8B36-AE81E833B0EB")]
  [ComImport]
  public interface AsRect : IAsRect
  {
  }
}
