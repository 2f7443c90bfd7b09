/*
 * Dispatch interface for one node of a point list, the type returned by IAsPtList's Points,
 * GetHead and GetTail. GetNext and GetPrev step to the neighbouring nodes, and two parameterless
 * methods convert the node between screen and drawing coordinates.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  [TypeLibType(4096)]
  [ComImport]
  [InterfaceType(2)]
  [Guid("F722DBBD-391E-4DF6-AF49-DF2B9A1C1938")]
  public interface IAsPtListNode
  {
    [DispId(4)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [return: MarshalAs(UnmanagedType.Interface)]
    AsPtListNode GetNext();

    [return: MarshalAs(UnmanagedType.Interface)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(5)]
    AsPtListNode GetPrev();

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(6)]
    void DrawingToScreen();

    [DispId(7)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void ScreenToDrawing();
  }
}
