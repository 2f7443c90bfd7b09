using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  /// <summary>
  /// Coclass interface of a point-list node; it adds the coordinates, DispIds 1 to 3, before the
  /// node methods of IAsPtListNode.
  /// </summary>
  [Guid("F722DBBD-391E-4DF6-AF49-DF2B9A1C1938")]
  [ComImport]
  [InterfaceType(2)]
  public interface AsPtListNode : IAsPtListNode
  {
    [DispId(1)]
    double x
    {
      [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
      [DispId(1)]
      get;
      [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
      [DispId(1)]
      set;
    }

    [DispId(2)]
    double y
    {
      [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
      [DispId(2)]
      get;
      [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
      [DispId(2)]
      set;
    }

    [DispId(3)]
    double z
    {
      [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
      [DispId(3)]
      get;
      [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
      [DispId(3)]
      set;
    }
  }
}
