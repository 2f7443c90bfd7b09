using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  /// <summary>
  /// Sink the event provider advises on the control. Each instance serves one handler: only the
  /// delegate field of that event is set, and the other events pass through it unhandled.
  /// </summary>
  [TypeLibType(16)]
  [ClassInterface(ClassInterfaceType.None)]
  internal sealed class _DMicroDrawOcxEvents_SinkHelper : _DMicroDrawOcxEvents
  {
    /// <summary>
    /// Cookie from IConnectionPoint.Advise; Unadvise needs it to detach this sink.
    /// </summary>
    public int m_dwCookie;

    public _DMicroDrawOcxEvents_MouseDownEventHandler m_MouseDownDelegate;

    public _DMicroDrawOcxEvents_MouseMoveEventHandler m_MouseMoveDelegate;

    public _DMicroDrawOcxEvents_MouseUpEventHandler m_MouseUpDelegate;

    public _DMicroDrawOcxEvents_KeyDownEventHandler m_KeyDownDelegate;

    public _DMicroDrawOcxEvents_KeyPressEventHandler m_KeyPressDelegate;

    public _DMicroDrawOcxEvents_KeyUpEventHandler m_KeyUpDelegate;

    public _DMicroDrawOcxEvents_DblClickEventHandler m_DblClickDelegate;

    public _DMicroDrawOcxEvents_DoEventOKEventHandler m_DoEventOKDelegate;

    public _DMicroDrawOcxEvents_OpEventEventHandler m_OpEventDelegate;

    public _DMicroDrawOcxEvents_AcceleratorKeyEventHandler m_AcceleratorKeyDelegate;

    public _DMicroDrawOcxEvents_DragEnterExEventHandler m_DragEnterExDelegate;

    public _DMicroDrawOcxEvents_DragOverExEventHandler m_DragOverExDelegate;

    public _DMicroDrawOcxEvents_DragLeaveExEventHandler m_DragLeaveExDelegate;

    public _DMicroDrawOcxEvents_DragDropExEventHandler m_DragDropExDelegate;

    public _DMicroDrawOcxEvents_BeforeSaveEventHandler m_BeforeSaveDelegate;

    public _DMicroDrawOcxEvents_AfterSaveEventHandler m_AfterSaveDelegate;

    public _DMicroDrawOcxEvents_GetNcDataEventHandler m_GetNcDataDelegate;

    public _DMicroDrawOcxEvents_DeleteQuaerEventHandler m_DeleteQuaerDelegate;

    public _DMicroDrawOcxEvents_MenuEventEventHandler m_MenuEventDelegate;

    public _DMicroDrawOcxEvents_OnPaintEventHandler m_OnPaintDelegate;

    public _DMicroDrawOcxEvents_AfterMouseUpEventHandler m_AfterMouseUpDelegate;

    public _DMicroDrawOcxEvents_AfterDrawEventHandler m_AfterDrawDelegate;

    public _DMicroDrawOcxEvents_PostPrintEventHandler m_PostPrintDelegate;

    public _DMicroDrawOcxEvents_PostPrintEmptyEventHandler m_PostPrintEmptyDelegate;

    public _DMicroDrawOcxEvents_MouseWheelEXEventHandler m_MouseWheelEXDelegate;

    public void MouseDown(short button, short shift, int x, int y)
    {
      if (this.m_MouseDownDelegate != null)
      {
        this.m_MouseDownDelegate(button, shift, x, y);
      }
    }

    public void MouseMove(short button, short shift, int x, int y)
    {
      if (this.m_MouseMoveDelegate != null)
      {
        this.m_MouseMoveDelegate(button, shift, x, y);
      }
    }

    public void MouseUp(short button, short shift, int x, int y)
    {
      if (this.m_MouseUpDelegate != null)
      {
        this.m_MouseUpDelegate(button, shift, x, y);
      }
    }

    public void KeyDown(short keyCode, short shift)
    {
      if (this.m_KeyDownDelegate != null)
      {
        this.m_KeyDownDelegate(keyCode, shift);
      }
    }

    public void KeyPress(short keyAscii)
    {
      if (this.m_KeyPressDelegate != null)
      {
        this.m_KeyPressDelegate(keyAscii);
      }
    }

    public void KeyUp(short keyCode, short shift)
    {
      if (this.m_KeyUpDelegate != null)
      {
        this.m_KeyUpDelegate(keyCode, shift);
      }
    }

    public void DblClick()
    {
      if (this.m_DblClickDelegate != null)
      {
        this.m_DblClickDelegate();
      }
    }

    public void DoEventOK(string cmd_name, string cmd_msg)
    {
      if (this.m_DoEventOKDelegate != null)
      {
        this.m_DoEventOKDelegate(cmd_name, cmd_msg);
      }
    }

    public void OpEvent(int objID, string opname, short state)
    {
      if (this.m_OpEventDelegate != null)
      {
        this.m_OpEventDelegate(objID, opname, state);
      }
    }

    public void AcceleratorKey(string ctrlKey, int keyCode, short flag)
    {
      if (this.m_AcceleratorKeyDelegate != null)
      {
        this.m_AcceleratorKeyDelegate(ctrlKey, keyCode, flag);
      }
    }

    public void DragEnterEx(double ptx, double pty, int dwKeyState)
    {
      if (this.m_DragEnterExDelegate != null)
      {
        this.m_DragEnterExDelegate(ptx, pty, dwKeyState);
      }
    }

    public void DragOverEx(double ptx, double pty, int dwKeyState)
    {
      if (this.m_DragOverExDelegate != null)
      {
        this.m_DragOverExDelegate(ptx, pty, dwKeyState);
      }
    }

    public void DragLeaveEx(double ptx, double pty, int dwKeyState)
    {
      if (this.m_DragLeaveExDelegate != null)
      {
        this.m_DragLeaveExDelegate(ptx, pty, dwKeyState);
      }
    }

    public void DragDropEx(double ptx, double pty)
    {
      if (this.m_DragDropExDelegate != null)
      {
        this.m_DragDropExDelegate(ptx, pty);
      }
    }

    public void BeforeSave(string fname, int flag)
    {
      if (this.m_BeforeSaveDelegate != null)
      {
        this.m_BeforeSaveDelegate(fname, flag);
      }
    }

    public void AfterSave(string fname, int flag)
    {
      if (this.m_AfterSaveDelegate != null)
      {
        this.m_AfterSaveDelegate(fname, flag);
      }
    }

    public void GetNcData(int objID, double pt0x, double pt0y, double pt1x, double pt2x, int color, short flag)
    {
      if (this.m_GetNcDataDelegate != null)
      {
        this.m_GetNcDataDelegate(objID, pt0x, pt0y, pt1x, pt2x, color, flag);
      }
    }

    public void DeleteQuaer(ref int user_answer)
    {
      if (this.m_DeleteQuaerDelegate != null)
      {
        this.m_DeleteQuaerDelegate(ref user_answer);
      }
    }

    public void MenuEvent(int button_id, string text)
    {
      if (this.m_MenuEventDelegate != null)
      {
        this.m_MenuEventDelegate(button_id, text);
      }
    }

    public void OnPaint(int hdc)
    {
      if (this.m_OnPaintDelegate != null)
      {
        this.m_OnPaintDelegate(hdc);
      }
    }

    public void AfterMouseUp(short button, int px, int py, short nflag)
    {
      if (this.m_AfterMouseUpDelegate != null)
      {
        this.m_AfterMouseUpDelegate(button, px, py, nflag);
      }
    }

    public void AfterDraw(int dc)
    {
      if (this.m_AfterDrawDelegate != null)
      {
        this.m_AfterDrawDelegate(dc);
      }
    }

    public void PostPrint(int printDC, double transScale, double transX, double transY, double transZ)
    {
      if (this.m_PostPrintDelegate != null)
      {
        this.m_PostPrintDelegate(printDC, transScale, transX, transY, transZ);
      }
    }

    public void PostPrintEmpty(int printDC, double paperScale, int rectLeft, int rectTop, int rectWidth, int rectHeight, int printerDpiX, int printerDpiY)
    {
      if (this.m_PostPrintEmptyDelegate != null)
      {
        this.m_PostPrintEmptyDelegate(printDC, paperScale, rectLeft, rectTop, rectWidth, rectHeight, printerDpiX, printerDpiY);
      }
    }

    public void MouseWheelEX(int nFlags, short zDelta, int x, int y, ref int isCancel)
    {
      if (this.m_MouseWheelEXDelegate != null)
      {
        this.m_MouseWheelEXDelegate(nFlags, zDelta, x, y, ref isCancel);
      }
    }
  }
}
