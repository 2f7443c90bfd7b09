using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  /// <summary>
  /// Coclass interface of a drawing object, created as MdObjectClass.
  /// </summary>
  [Guid("626B8891-C78C-4543-B240-92E62357F9AE")]
  [CoClass(typeof(MdObjectClass))]
  [ComImport]
  public interface MdObject : IMdObject
  {
  }
}
