using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  /// <summary>
  /// Coclass interface of a point; it adds the coordinates, DispIds 1 to 3, that IAsPt leaves
  /// out.
  /// </summary>
  [Guid("505F25A4-7341-4FD6-9E75-398B9020217B")]
  [ComImport]
  [InterfaceType(2)]
  public interface AsPt : IAsPt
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
