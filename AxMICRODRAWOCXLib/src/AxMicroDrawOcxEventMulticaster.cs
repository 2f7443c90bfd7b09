namespace AxMICRODRAWOCXLib
{

    /// <summary>
    /// Receives the control's events and raises them on the parent wrapper with an args object.
    /// Fields a handler may change for a by-reference parameter are copied back to the control.
    /// </summary>
    public class AxMicroDrawOcxEventMulticaster : MICRODRAWOCXLib._DMicroDrawOcxEvents
    {

        private AxMicroDrawOcx parent;

        public AxMicroDrawOcxEventMulticaster(AxMicroDrawOcx parent)
        {
            this.parent = parent;
        }

        public virtual void MouseDown(short button, short shift, int x, int y)
        {
            _DMicroDrawOcxEvents_MouseDownEvent mousedownEvent = new _DMicroDrawOcxEvents_MouseDownEvent(button, shift, x, y);
            this.parent.RaiseOnMouseDownEvent(this.parent, mousedownEvent);
        }

        public virtual void MouseMove(short button, short shift, int x, int y)
        {
            _DMicroDrawOcxEvents_MouseMoveEvent mousemoveEvent = new _DMicroDrawOcxEvents_MouseMoveEvent(button, shift, x, y);
            this.parent.RaiseOnMouseMoveEvent(this.parent, mousemoveEvent);
        }

        public virtual void MouseUp(short button, short shift, int x, int y)
        {
            _DMicroDrawOcxEvents_MouseUpEvent mouseupEvent = new _DMicroDrawOcxEvents_MouseUpEvent(button, shift, x, y);
            this.parent.RaiseOnMouseUpEvent(this.parent, mouseupEvent);
        }

        public virtual void KeyDown(short keyCode, short shift)
        {
            _DMicroDrawOcxEvents_KeyDownEvent keydownEvent = new _DMicroDrawOcxEvents_KeyDownEvent(keyCode, shift);
            this.parent.RaiseOnKeyDownEvent(this.parent, keydownEvent);
        }

        public virtual void KeyPress(short keyAscii)
        {
            _DMicroDrawOcxEvents_KeyPressEvent keypressEvent = new _DMicroDrawOcxEvents_KeyPressEvent(keyAscii);
            this.parent.RaiseOnKeyPressEvent(this.parent, keypressEvent);
        }

        public virtual void KeyUp(short keyCode, short shift)
        {
            _DMicroDrawOcxEvents_KeyUpEvent keyupEvent = new _DMicroDrawOcxEvents_KeyUpEvent(keyCode, shift);
            this.parent.RaiseOnKeyUpEvent(this.parent, keyupEvent);
        }

        public virtual void DblClick()
        {
            System.EventArgs dblclickEvent = new System.EventArgs();
            this.parent.RaiseOnDblClick(this.parent, dblclickEvent);
        }

        public virtual void DoEventOK(string cmd_name, string cmd_msg)
        {
            _DMicroDrawOcxEvents_DoEventOKEvent doeventokEvent = new _DMicroDrawOcxEvents_DoEventOKEvent(cmd_name, cmd_msg);
            this.parent.RaiseOnDoEventOK(this.parent, doeventokEvent);
        }

        public virtual void OpEvent(int objID, string opname, short state)
        {
            _DMicroDrawOcxEvents_OpEventEvent opeventEvent = new _DMicroDrawOcxEvents_OpEventEvent(objID, opname, state);
            this.parent.RaiseOnOpEvent(this.parent, opeventEvent);
        }

        public virtual void AcceleratorKey(string ctrlKey, int keyCode, short flag)
        {
            _DMicroDrawOcxEvents_AcceleratorKeyEvent acceleratorkeyEvent = new _DMicroDrawOcxEvents_AcceleratorKeyEvent(ctrlKey, keyCode, flag);
            this.parent.RaiseOnAcceleratorKeyEvent(this.parent, acceleratorkeyEvent);
        }

        public virtual void DragEnterEx(double ptx, double pty, int dwKeyState)
        {
            _DMicroDrawOcxEvents_DragEnterExEvent dragenterexEvent = new _DMicroDrawOcxEvents_DragEnterExEvent(ptx, pty, dwKeyState);
            this.parent.RaiseOnDragEnterEx(this.parent, dragenterexEvent);
        }

        public virtual void DragOverEx(double ptx, double pty, int dwKeyState)
        {
            _DMicroDrawOcxEvents_DragOverExEvent dragoverexEvent = new _DMicroDrawOcxEvents_DragOverExEvent(ptx, pty, dwKeyState);
            this.parent.RaiseOnDragOverEx(this.parent, dragoverexEvent);
        }

        public virtual void DragLeaveEx(double ptx, double pty, int dwKeyState)
        {
            _DMicroDrawOcxEvents_DragLeaveExEvent dragleaveexEvent = new _DMicroDrawOcxEvents_DragLeaveExEvent(ptx, pty, dwKeyState);
            this.parent.RaiseOnDragLeaveEx(this.parent, dragleaveexEvent);
        }

        public virtual void DragDropEx(double ptx, double pty)
        {
            _DMicroDrawOcxEvents_DragDropExEvent dragdropexEvent = new _DMicroDrawOcxEvents_DragDropExEvent(ptx, pty);
            this.parent.RaiseOnDragDropEx(this.parent, dragdropexEvent);
        }

        public virtual void BeforeSave(string fname, int flag)
        {
            _DMicroDrawOcxEvents_BeforeSaveEvent beforesaveEvent = new _DMicroDrawOcxEvents_BeforeSaveEvent(fname, flag);
            this.parent.RaiseOnBeforeSave(this.parent, beforesaveEvent);
        }

        public virtual void AfterSave(string fname, int flag)
        {
            _DMicroDrawOcxEvents_AfterSaveEvent aftersaveEvent = new _DMicroDrawOcxEvents_AfterSaveEvent(fname, flag);
            this.parent.RaiseOnAfterSave(this.parent, aftersaveEvent);
        }

        public virtual void GetNcData(int objID, double pt0x, double pt0y, double pt1x, double pt2x, int color, short flag)
        {
            _DMicroDrawOcxEvents_GetNcDataEvent getncdataEvent = new _DMicroDrawOcxEvents_GetNcDataEvent(objID, pt0x, pt0y, pt1x, pt2x, color, flag);
            this.parent.RaiseOnGetNcData(this.parent, getncdataEvent);
        }

        public virtual void DeleteQuaer(ref int user_answer)
        {
            _DMicroDrawOcxEvents_DeleteQuaerEvent deletequaerEvent = new _DMicroDrawOcxEvents_DeleteQuaerEvent(user_answer);
            this.parent.RaiseOnDeleteQuaer(this.parent, deletequaerEvent);
            user_answer = deletequaerEvent.user_answer;
        }

        public virtual void MenuEvent(int button_id, string text)
        {
            _DMicroDrawOcxEvents_MenuEventEvent menueventEvent = new _DMicroDrawOcxEvents_MenuEventEvent(button_id, text);
            this.parent.RaiseOnMenuEvent(this.parent, menueventEvent);
        }

        public virtual void OnPaint(int hdc)
        {
            _DMicroDrawOcxEvents_OnPaintEvent onpaintEvent = new _DMicroDrawOcxEvents_OnPaintEvent(hdc);
            this.parent.RaiseOnOnPaint(this.parent, onpaintEvent);
        }

        public virtual void AfterMouseUp(short button, int px, int py, short nflag)
        {
            _DMicroDrawOcxEvents_AfterMouseUpEvent aftermouseupEvent = new _DMicroDrawOcxEvents_AfterMouseUpEvent(button, px, py, nflag);
            this.parent.RaiseOnAfterMouseUp(this.parent, aftermouseupEvent);
        }

        public virtual void AfterDraw(int dc)
        {
            _DMicroDrawOcxEvents_AfterDrawEvent afterdrawEvent = new _DMicroDrawOcxEvents_AfterDrawEvent(dc);
            this.parent.RaiseOnAfterDraw(this.parent, afterdrawEvent);
        }

        public virtual void PostPrint(int printDC, double transScale, double transX, double transY, double transZ)
        {
            _DMicroDrawOcxEvents_PostPrintEvent postprintEvent = new _DMicroDrawOcxEvents_PostPrintEvent(printDC, transScale, transX, transY, transZ);
            this.parent.RaiseOnPostPrint(this.parent, postprintEvent);
        }

        public virtual void PostPrintEmpty(int printDC, double paperScale, int rectLeft, int rectTop, int rectWidth, int rectHeight, int printerDpiX, int printerDpiY)
        {
            _DMicroDrawOcxEvents_PostPrintEmptyEvent postprintemptyEvent = new _DMicroDrawOcxEvents_PostPrintEmptyEvent(printDC, paperScale, rectLeft, rectTop, rectWidth, rectHeight, printerDpiX, printerDpiY);
            this.parent.RaiseOnPostPrintEmpty(this.parent, postprintemptyEvent);
        }

        public virtual void MouseWheelEX(int nFlags, short zDelta, int x, int y, ref int isCancel)
        {
            _DMicroDrawOcxEvents_MouseWheelEXEvent mousewheelexEvent = new _DMicroDrawOcxEvents_MouseWheelEXEvent(nFlags, zDelta, x, y, isCancel);
            this.parent.RaiseOnMouseWheelEX(this.parent, mousewheelexEvent);
            isCancel = mousewheelexEvent.isCancel;
        }
    }
}
