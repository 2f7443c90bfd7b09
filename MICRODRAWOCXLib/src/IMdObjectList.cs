/*
 * Dispatch interface to a list of objects. Items are added as IDispatch objects, by int ID, by
 * block name or as text, and read back by index or from the head or tail. The list can also be
 * cleared, shown, bounded by an AsRect, or have its objects deleted.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  [ComImport]
  [TypeLibType(4096)]
  [Guid("304EC6BF-13C7-48BD-A267-0D6EC9F0CC6F")]
  [InterfaceType(2)]
  public interface IMdObjectList
  {
    /// <summary>
    /// The @ prefix escapes the C# keyword object; the argument crosses as an IDispatch pointer,
    /// one way only.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(1)]
    void AddObject([MarshalAs(UnmanagedType.IDispatch), In] object @object);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(2)]
    void AddObjectByID(int ObjectID);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(3)]
    [return: MarshalAs(UnmanagedType.I4)]
    int AddInsertByBlkName([MarshalAs(UnmanagedType.BStr), In] string blkname);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(4)]
    [return: MarshalAs(UnmanagedType.I4)]
    int AddText([MarshalAs(UnmanagedType.BStr), In] string text, short flag);

    [DispId(5)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void Clear();

    [DispId(6)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void DeleteObjects();

    [DispId(7)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int count();

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(8)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object Head();

    [DispId(9)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    object Tail();

    /// <summary>
    /// GetObject returns the item as IDispatch, while GetObjectID returns an int of the same type
    /// that AddObjectByID takes.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(10)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object GetObject(int index);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(11)]
    [return: MarshalAs(UnmanagedType.I4)]
    int GetObjectID(int index);

    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(12)]
    void ShowObjects(short flag);

    /// <summary>
    /// Returns an AsRect, read through IAsRect's corners, Center, Width and Height.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [DispId(13)]
    [return: MarshalAs(UnmanagedType.Interface)]
    AsRect GetRect();
  }
}
