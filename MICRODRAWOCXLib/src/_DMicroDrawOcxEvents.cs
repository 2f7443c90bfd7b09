using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  /// <summary>
  /// Source interface the control raises its events on. The stock mouse, key and DblClick events
  /// keep their standard negative DispIds.
  /// </summary>
  [Guid("8EF86805-5446-49FB-94B2-993CA14444D7")]
  [TypeLibType(4112)]
  [ComImport]
  [InterfaceType(2)]
  public interface _DMicroDrawOcxEvents
  {
    [DispId(-605)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void MouseDown(short button, short shift, int x, int y);

    [DispId(-606)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void MouseMove(short button, short shift, int x, int y);

    [DispId(-607)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void MouseUp(short button, short shift, int x, int y);

    [DispId(-602)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void KeyDown(short keyCode, short shift);

    [DispId(-603)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void KeyPress(short keyAscii);

    [DispId(-604)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void KeyUp(short keyCode, short shift);

    [DispId(-601)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void DblClick();

    [DispId(1)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void DoEventOK([MarshalAs(UnmanagedType.BStr), In] string cmd_name, [MarshalAs(UnmanagedType.BStr), In] string cmd_msg);

    [DispId(2)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void OpEvent(int objID, [MarshalAs(UnmanagedType.BStr), In] string opname, short state);

    [DispId(3)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void AcceleratorKey([MarshalAs(UnmanagedType.BStr), In] string ctrlKey, int keyCode, short flag);

    [DispId(4)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void DragEnterEx(double ptx, double pty, int dwKeyState);

    [DispId(5)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void DragOverEx(double ptx, double pty, int dwKeyState);

    [DispId(6)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void DragLeaveEx(double ptx, double pty, int dwKeyState);

    [DispId(7)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void DragDropEx(double ptx, double pty);

    [DispId(8)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void BeforeSave([MarshalAs(UnmanagedType.BStr), In] string fname, int flag);

    [DispId(9)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void AfterSave([MarshalAs(UnmanagedType.BStr), In] string fname, int flag);

    [DispId(10)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void GetNcData(int objID, double pt0x, double pt0y, double pt1x, double pt2x, int color, short flag);

    [DispId(11)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void DeleteQuaer(ref int user_answer);

    [DispId(12)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void MenuEvent(int button_id, [MarshalAs(UnmanagedType.BStr), In] string text);

    [DispId(13)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void OnPaint(int hdc);

    [DispId(14)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void AfterMouseUp(short button, int px, int py, short nflag);

    [DispId(15)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void AfterDraw(int dc);

    [DispId(16)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void PostPrint(int printDC, double transScale, double transX, double transY, double transZ);

    [DispId(17)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void PostPrintEmpty(int printDC, double paperScale, int rectLeft, int rectTop, int rectWidth, int rectHeight, int printerDpiX, int printerDpiY);

    [DispId(18)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void MouseWheelEX(int nFlags, short zDelta, int x, int y, ref int isCancel);
  }
}
