/*
 * Dispatch interface with one member, GetType, which returns an int from the server rather than a
 * System.Type.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  [ComImport]
  [TypeLibType(4096)]
  [InterfaceType(2)]
  [Guid("626B8891-C78C-4543-B240-92E62357F9AE")]
  public interface IMdObject
  {
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(2)]
    int GetType();
  }
}
