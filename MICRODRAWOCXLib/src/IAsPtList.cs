/*
 * Dispatch interface to a server-held list of 3D points. Callers add, set and remove points by
 * index. They walk the list through AsPtListNode objects from Points, GetHead and GetTail. They
 * apply void transforms (rotate, scale, mirror, move, offset) and query bounds, area and length.
 * Lists combine through Append and IntersectPtList, which take another AsPtList, so the point data
 * stays inside the server and every access is a dispatch call.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  [ComImport]
  [InterfaceType(2)]
  [TypeLibType(4096)]
  [Guid("6A334C60-0EA4-4E67-97BE-475AA6DC1D7D")]
  public interface IAsPtList
  {
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(1)]
    int AddPoint(double x, double y, double z);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(2)]
    void Rotate(double basex, double basey, double angle);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(3)]
    void Scale(double basex, double basey, double scalex, double scaley);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(4)]
    void Mirror(double pt0x, double pt0y, double pt1x, double pt1y);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(5)]
    void Move(double basex, double basey, double newptx, double newpty);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(6)]
    void Clear();

    /// <summary>
    /// Gives the number of points; indexed access through Points, SetPoint and RemovePoint uses
    /// this range, while GetHead and GetTail give node-based walking instead.
    /// </summary>
    [DispId(7)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int count();

    /// <summary>
    /// Returns a node object rather than raw coordinates, the same type as GetHead and GetTail, so
    /// it can be stepped with IAsPtListNode's GetNext and GetPrev.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(8)]
    [return: MarshalAs(UnmanagedType.Interface)]
    AsPtListNode Points(int index);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(9)]
    void SetPoint(int index, double x, double y, double z);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(10)]
    [return: MarshalAs(UnmanagedType.Interface)]
    AsPtListNode GetHead();

    [DispId(11)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [return: MarshalAs(UnmanagedType.Interface)]
    AsPtListNode GetTail();

    /// <summary>
    /// Returns the bounding rectangle as an AsRect, read through IAsRect's corners, Center, Width
    /// and Height.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(12)]
    [return: MarshalAs(UnmanagedType.Interface)]
    AsRect Rect();

    [DispId(13)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    double GetArea();

    [DispId(14)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    double GetLength();

    /// <summary>
    /// Takes another list, marked In so it is passed one way only, and returns the result as a new
    /// AsPtList reference.
    /// </summary>
    [DispId(15)]
    [return: MarshalAs(UnmanagedType.Interface)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    AsPtList IntersectPtList([MarshalAs(UnmanagedType.Interface), In] AsPtList ptlist);

    /// <summary>
    /// Takes another list and returns nothing, unlike IntersectPtList, so any result must be read
    /// back from this list.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(16)]
    void Append([MarshalAs(UnmanagedType.Interface), In] AsPtList ptlist);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(17)]
    void OderPoints(short flag);

    [DispId(18)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void FilterSamePoints(short flag);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(19)]
    void Reverse();

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(20)]
    void Offset(double val);

    /// <summary>
    /// The result is marshalled as I2, a 2-byte integer, matching the short return type.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(21)]
    [return: MarshalAs(UnmanagedType.I2)]
    short RemovePoint(int index);

    [DispId(22)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    double GetMaxX(short if_fabs);

    [DispId(23)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    double GetMaxY(short if_fabs);

    [DispId(24)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    double GetMinX(short if_abs);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(25)]
    double GetMinY(short if_fabs);

    /// <summary>
    /// Takes a full x, y, z triple; the bool result crosses the dispatch boundary as a
    /// VARIANT_BOOL.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(26)]
    bool FindTheSamePoint(double pt_x, double pt_y, double pt_z);
  }
}
