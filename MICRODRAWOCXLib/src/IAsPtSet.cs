/*
 * Dispatch interface with one indexed getter whose result comes back as an untyped IDispatch
 * object that callers must cast.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  [Guid("06A1DC7D-49C3-4471-B9C5-E2B43862DBBE")]
  [ComImport]
  [InterfaceType(2)]
  [TypeLibType(4096)]
  public interface IAsPtSet
  {
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(2)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object Points(int index);
  }
}
