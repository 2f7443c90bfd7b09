/*
 * Dispatch interface for a point with two coordinate conversions between screen and drawing space;
 * neither takes arguments nor returns anything.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  [TypeLibType(4096)]
  [ComImport]
  [InterfaceType(2)]
  [Guid("505F25A4-7341-4FD6-9E75-398B9020217B")]
  public interface IAsPt
  {
    [DispId(4)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void ScreenToDrawing();

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(5)]
    void DrawingToScreen();
  }
}
