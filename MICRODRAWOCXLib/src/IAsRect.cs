/*
 * Dispatch interface to a rectangle, the type returned by IAsPtList.Rect and
 * IMdObjectList.GetRect. The four corners and the centre come back as AsPt objects, the size as
 * Width and Height doubles, and IsPtInRect tests an x, y pair against it.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  [TypeLibType(4096)]
  [Guid("3041B3B4-73A1-49E0-8B36-AE81E833B0EB")]
  [ComImport]
  [InterfaceType(2)]
  public interface IAsRect
  {
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(1)]
    [return: MarshalAs(UnmanagedType.Interface)]
    AsPt LeftTop();

    [return: MarshalAs(UnmanagedType.Interface)]
    [DispId(2)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    AsPt LeftBottom();

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(3)]
    [return: MarshalAs(UnmanagedType.Interface)]
    AsPt RightTop();

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(4)]
    [return: MarshalAs(UnmanagedType.Interface)]
    AsPt RightBottom();

    [return: MarshalAs(UnmanagedType.Interface)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(5)]
    AsPt Center();

    /// <summary>
    /// Width and Height are plain doubles fetched from the server on each call, so each read costs
    /// one dispatch round trip.
    /// </summary>
    [DispId(6)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    double Width();

    [DispId(7)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    double Height();

    /// <summary>
    /// Takes only x and y as doubles, with no z, unlike the 3D points of IAsPtList.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(8)]
    bool IsPtInRect(double ptx, double pty);
  }
}
