/*
 * Dispatch interface with two indexed getters: vals returns an int for an index, and Points
 * returns an untyped IDispatch object that the caller must cast.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  [Guid("BE31855E-C94F-4DC3-B388-A421D38779DF")]
  [TypeLibType(4096)]
  [ComImport]
  [InterfaceType(2)]
  public interface IAsPtSets
  {
    [DispId(2)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int vals(int index);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(3)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object Points(int index);
  }
}
