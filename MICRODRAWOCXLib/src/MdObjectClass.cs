/*
 * Creatable COM class, per TypeLibType(2), implementing IMdObject and MdObject.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  [TypeLibType(2)]
  [Guid("00B565CD-8359-4CCB-8F54-5C13FB8739D2")]
  [ComImport]
  [ClassInterface(ClassInterfaceType.None)]
  public class MdObjectClass : IMdObject, MdObject
  {
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(2)]
    public virtual extern int GetType();
  }
}
