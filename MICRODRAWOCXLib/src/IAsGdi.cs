/*
 * Dispatch interface with two members, each taking an int handle plus the start and end
 * coordinates of a line.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  [Guid("353467FE-1B2B-487F-B19F-29FA5FEA8D9B")]
  [TypeLibType(4096)]
  [ComImport]
  [InterfaceType(2)]
  public interface IAsGdi
  {
    [DispId(1)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void Line(int mydc, double startX, double startY, double endx, double endy);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(2)]
    void DrawLine(int mydc, double startX, double startY, double endx, double endy);
  }
}
