using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  /// <summary>
  /// Managed view of the control's events; subscribing through it goes through the event
  /// provider, which advises one sink per handler.
  /// </summary>
  [ComEventInterface(typeof(_DMicroDrawOcxEvents), typeof(_DMicroDrawOcxEvents_EventProvider))]
  [TypeLibType(16)]
  [ComVisible(false)]
  public interface _DMicroDrawOcxEvents_Event
  {
    event _DMicroDrawOcxEvents_MouseDownEventHandler MouseDown;

    event _DMicroDrawOcxEvents_MouseMoveEventHandler MouseMove;

    event _DMicroDrawOcxEvents_MouseUpEventHandler MouseUp;

    event _DMicroDrawOcxEvents_KeyDownEventHandler KeyDown;

    event _DMicroDrawOcxEvents_KeyPressEventHandler KeyPress;

    event _DMicroDrawOcxEvents_KeyUpEventHandler KeyUp;

    event _DMicroDrawOcxEvents_DblClickEventHandler DblClick;

    event _DMicroDrawOcxEvents_DoEventOKEventHandler DoEventOK;

    event _DMicroDrawOcxEvents_OpEventEventHandler OpEvent;

    event _DMicroDrawOcxEvents_AcceleratorKeyEventHandler AcceleratorKey;

    event _DMicroDrawOcxEvents_DragEnterExEventHandler DragEnterEx;

    event _DMicroDrawOcxEvents_DragOverExEventHandler DragOverEx;

    event _DMicroDrawOcxEvents_DragLeaveExEventHandler DragLeaveEx;

    event _DMicroDrawOcxEvents_DragDropExEventHandler DragDropEx;

    event _DMicroDrawOcxEvents_BeforeSaveEventHandler BeforeSave;

    event _DMicroDrawOcxEvents_AfterSaveEventHandler AfterSave;

    event _DMicroDrawOcxEvents_GetNcDataEventHandler GetNcData;

    event _DMicroDrawOcxEvents_DeleteQuaerEventHandler DeleteQuaer;

    event _DMicroDrawOcxEvents_MenuEventEventHandler MenuEvent;

    event _DMicroDrawOcxEvents_OnPaintEventHandler OnPaint;

    event _DMicroDrawOcxEvents_AfterMouseUpEventHandler AfterMouseUp;

    event _DMicroDrawOcxEvents_AfterDrawEventHandler AfterDraw;

    event _DMicroDrawOcxEvents_PostPrintEventHandler PostPrint;

    event _DMicroDrawOcxEvents_PostPrintEmptyEventHandler PostPrintEmpty;

    event _DMicroDrawOcxEvents_MouseWheelEXEventHandler MouseWheelEX;
  }
}
