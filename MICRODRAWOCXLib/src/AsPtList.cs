using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  /// <summary>
  /// Coclass interface of a point list; all members come from IAsPtList.
  /// </summary>
  [Guid("6A334C60-0EA4-4E67-97BE-475AA6DC1D7D")]
  [ComImport]
  public interface AsPtList : IAsPtList
  {
  }
}
