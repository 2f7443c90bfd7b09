using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  /// <summary>
  /// Raw event delegates: each takes the parameters the control sends with its event, with no
  /// sender; DeleteQuaer and MouseWheelEX pass their answer back by reference.
  /// </summary>
  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_MouseDownEventHandler(short button, short shift, int x, int y);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_MouseMoveEventHandler(short button, short shift, int x, int y);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_MouseUpEventHandler(short button, short shift, int x, int y);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_KeyDownEventHandler(short keyCode, short shift);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_KeyPressEventHandler(short keyAscii);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_KeyUpEventHandler(short keyCode, short shift);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_DblClickEventHandler();

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_DoEventOKEventHandler(string cmd_name, string cmd_msg);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_OpEventEventHandler(int objID, string opname, short state);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_AcceleratorKeyEventHandler(string ctrlKey, int keyCode, short flag);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_DragEnterExEventHandler(double ptx, double pty, int dwKeyState);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_DragOverExEventHandler(double ptx, double pty, int dwKeyState);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_DragLeaveExEventHandler(double ptx, double pty, int dwKeyState);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_DragDropExEventHandler(double ptx, double pty);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_BeforeSaveEventHandler(string fname, int flag);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_AfterSaveEventHandler(string fname, int flag);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_GetNcDataEventHandler(int objID, double pt0x, double pt0y, double pt1x, double pt2x, int color, short flag);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_DeleteQuaerEventHandler(ref int user_answer);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_MenuEventEventHandler(int button_id, string text);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_OnPaintEventHandler(int hdc);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_AfterMouseUpEventHandler(short button, int px, int py, short nflag);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_AfterDrawEventHandler(int dc);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_PostPrintEventHandler(int printDC, double transScale, double transX, double transY, double transZ);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_PostPrintEmptyEventHandler(int printDC, double paperScale, int rectLeft, int rectTop, int rectWidth, int rectHeight, int printerDpiX, int printerDpiY);

  [ComVisible(false)]
  public delegate void _DMicroDrawOcxEvents_MouseWheelEXEventHandler(int nFlags, short zDelta, int x, int y, ref int isCancel);
}
