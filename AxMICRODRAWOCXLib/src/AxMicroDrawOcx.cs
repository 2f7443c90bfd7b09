/*
 * Wraps an ActiveX drawing control for Windows Forms. AttachInterfaces stores the control's
 * dispatch interface in ocx. Each Create method forwards its arguments to that interface and
 * returns the int result, and throws InvalidActiveXStateException while ocx is still null.
 * CreateSink connects an event multicaster built around this instance to the control's event
 * interface, and DetachSink disconnects it through the stored cookie. The internal RaiseOn methods
 * hand a sender and an argument object to the matching delegate field, using the plain argument
 * classes and delegate types declared below.
 */
namespace AxMICRODRAWOCXLib
{

    public partial class AxMicroDrawOcx : System.Windows.Forms.AxHost
    {

        /// <summary>
        /// Coordinates are short, so each must lie in -32768..32767. An int such as 40000 must be
        /// cast by the caller and becomes -25536 under an unchecked conversion. The control's int
        /// result is returned unchanged.
        /// </summary>
        public virtual int CreateLine3d(short start_x, short start_y, short start_z, short end_x, short end_y, short end_z)
        {
            // ocx stays null until AttachInterfaces succeeds, and it remains null if the cast
            // there throws. A call made before the control exists, or after a failed attach,
            // therefore stops here rather than failing with a NullReferenceException.
            if ((ocx == null))
            {
                // The exception carries this method's name and marks the failure as a method
                // invocation rather than a property get or set.
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateLine3d", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreateLine3d(start_x, start_y, start_z, end_x, end_y, end_z);
            return _retVal;
        }

        /// <summary>
        /// Only one double per axis crosses this boundary by reference, together with a count.
        /// array_size is forwarded as given, and nothing here checks it against the storage behind
        /// pt_xarray or pt_yarray.
        /// </summary>
        public virtual int CreateLines(ref double pt_xarray, ref double pt_yarray, int array_size)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateLines", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Both doubles go through as ref, so any value the control writes into them is visible
            // to the caller once the call returns.
            int _retVal = ocx.CreateLines(ref pt_xarray, ref pt_yarray, array_size);
            return _retVal;
        }

        /// <summary>
        /// Unlike CreateLine3d, this takes double coordinates including z, so fractional and large
        /// positions pass without narrowing to short.
        /// </summary>
        public virtual int CreatePoint(double pt_x, double pt_y, double pt_z)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreatePoint", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreatePoint(pt_x, pt_y, pt_z);
            return _retVal;
        }

        /// <summary>
        /// The rectangle is given by two corner points, (p0x, p0y) and (p1x, p1y). No ordering of
        /// the corners is enforced here, so swapped corners reach the control exactly as passed.
        /// </summary>
        public virtual int CreateRect(double p0x, double p0y, double p1x, double p1y)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreateRect(p0x, p0y, p1x, p1y);
            return _retVal;
        }

        /// <summary>
        /// Has the same shape as CreateLines: one x and one y double by reference, plus a count
        /// forwarded unchecked. The returned int comes from the control as is.
        /// </summary>
        public virtual int CreateSolid(ref double ptx_array, ref double pty_array, int array_size)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateSolid", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreateSolid(ref ptx_array, ref pty_array, array_size);
            return _retVal;
        }

        /// <summary>
        /// AxHost calls this to hook up events. Any exception is swallowed, which leaves the
        /// control raising nothing into the delegate fields and can leave cookie unassigned if the
        /// failure happens before it is set.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                // The multicaster is built before the cookie because the cookie registers this
                // exact object as the sink, and it is given this instance.
                this.eventMulticaster = new AxMicroDrawOcxEventMulticaster(this);
                // The cookie is kept in a field because it is the only handle DetachSink has for
                // disconnecting the sink later.
                cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(MICRODRAWOCXLib._DMicroDrawOcxEvents));
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// Disconnects the sink registered in CreateSink. If cookie was never assigned, or
        /// Disconnect throws, the exception is caught and ignored, so detaching never raises from
        /// here.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                cookie.Disconnect();
            }
            catch (System.Exception)
            {
            }
        }

        protected override void AttachInterfaces()
        {
            try
            {

                // GetOcx returns the control as object, and the cast throws if the dispatch
                // interface is not implemented. The empty catch then leaves ocx unassigned, so
                // every Create method throws InvalidActiveXStateException afterwards.
                ocx = ((MICRODRAWOCXLib._DMicroDrawOcx)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }

        }

        /// <summary>
        /// Every RaiseOn method works the same way. A null delegate field means no handler is
        /// attached and the event is dropped; otherwise each handler in the list runs in order with
        /// the same sender and argument object. The methods are internal, so only code in this
        /// assembly can fire them.
        /// </summary>
        internal void RaiseOnMouseDownEvent(object sender, _DMicroDrawOcxEvents_MouseDownEvent e)
        {
            if ((this.mouseDownEvent != null))
            {
                // All handlers receive one shared argument instance, so a change one handler makes
                // to a public field is seen by the handlers that run after it.
                this.mouseDownEvent(sender, e);
            }
        }

        internal void RaiseOnMouseMoveEvent(object sender, _DMicroDrawOcxEvents_MouseMoveEvent e)
        {
            if ((this.mouseMoveEvent != null))
            {
                this.mouseMoveEvent(sender, e);
            }
        }

        internal void RaiseOnMouseUpEvent(object sender, _DMicroDrawOcxEvents_MouseUpEvent e)
        {
            if ((this.mouseUpEvent != null))
            {
                this.mouseUpEvent(sender, e);
            }
        }

        internal void RaiseOnKeyDownEvent(object sender, _DMicroDrawOcxEvents_KeyDownEvent e)
        {
            if ((this.keyDownEvent != null))
            {
                this.keyDownEvent(sender, e);
            }
        }

        internal void RaiseOnKeyPressEvent(object sender, _DMicroDrawOcxEvents_KeyPressEvent e)
        {
            if ((this.keyPressEvent != null))
            {
                this.keyPressEvent(sender, e);
            }
        }

        internal void RaiseOnKeyUpEvent(object sender, _DMicroDrawOcxEvents_KeyUpEvent e)
        {
            if ((this.keyUpEvent != null))
            {
                this.keyUpEvent(sender, e);
            }
        }

        /// <summary>
        /// Double-click carries no values, so plain EventArgs passes through instead of a dedicated
        /// argument class.
        /// </summary>
        internal void RaiseOnDblClick(object sender, System.EventArgs e)
        {
            if ((this.dblClick != null))
            {
                this.dblClick(sender, e);
            }
        }

        internal void RaiseOnDoEventOK(object sender, _DMicroDrawOcxEvents_DoEventOKEvent e)
        {
            if ((this.doEventOK != null))
            {
                this.doEventOK(sender, e);
            }
        }

        internal void RaiseOnOpEvent(object sender, _DMicroDrawOcxEvents_OpEventEvent e)
        {
            if ((this.opEvent != null))
            {
                this.opEvent(sender, e);
            }
        }

        internal void RaiseOnAcceleratorKeyEvent(object sender, _DMicroDrawOcxEvents_AcceleratorKeyEvent e)
        {
            if ((this.acceleratorKeyEvent != null))
            {
                this.acceleratorKeyEvent(sender, e);
            }
        }

        internal void RaiseOnDragEnterEx(object sender, _DMicroDrawOcxEvents_DragEnterExEvent e)
        {
            if ((this.dragEnterEx != null))
            {
                this.dragEnterEx(sender, e);
            }
        }

        internal void RaiseOnDragOverEx(object sender, _DMicroDrawOcxEvents_DragOverExEvent e)
        {
            if ((this.dragOverEx != null))
            {
                this.dragOverEx(sender, e);
            }
        }

        internal void RaiseOnDragLeaveEx(object sender, _DMicroDrawOcxEvents_DragLeaveExEvent e)
        {
            if ((this.dragLeaveEx != null))
            {
                this.dragLeaveEx(sender, e);
            }
        }

        internal void RaiseOnDragDropEx(object sender, _DMicroDrawOcxEvents_DragDropExEvent e)
        {
            if ((this.dragDropEx != null))
            {
                this.dragDropEx(sender, e);
            }
        }

        /// <summary>
        /// The before-save and after-save notifications carry the same two fields, fname and flag,
        /// but use separate classes so their handlers are typed apart.
        /// </summary>
        internal void RaiseOnBeforeSave(object sender, _DMicroDrawOcxEvents_BeforeSaveEvent e)
        {
            if ((this.beforeSave != null))
            {
                this.beforeSave(sender, e);
            }
        }

        internal void RaiseOnAfterSave(object sender, _DMicroDrawOcxEvents_AfterSaveEvent e)
        {
            if ((this.afterSave != null))
            {
                this.afterSave(sender, e);
            }
        }

        internal void RaiseOnGetNcData(object sender, _DMicroDrawOcxEvents_GetNcDataEvent e)
        {
            if ((this.getNcData != null))
            {
                this.getNcData(sender, e);
            }
        }

        internal void RaiseOnDeleteQuaer(object sender, _DMicroDrawOcxEvents_DeleteQuaerEvent e)
        {
            if ((this.deleteQuaer != null))
            {
                this.deleteQuaer(sender, e);
            }
        }

        internal void RaiseOnMenuEvent(object sender, _DMicroDrawOcxEvents_MenuEventEvent e)
        {
            if ((this.menuEvent != null))
            {
                this.menuEvent(sender, e);
            }
        }

        /// <summary>
        /// The event's own name already begins with On, which gives this method its doubled prefix.
        /// </summary>
        internal void RaiseOnOnPaint(object sender, _DMicroDrawOcxEvents_OnPaintEvent e)
        {
            if ((this.onPaint != null))
            {
                this.onPaint(sender, e);
            }
        }

        internal void RaiseOnAfterMouseUp(object sender, _DMicroDrawOcxEvents_AfterMouseUpEvent e)
        {
            if ((this.afterMouseUp != null))
            {
                this.afterMouseUp(sender, e);
            }
        }

        internal void RaiseOnAfterDraw(object sender, _DMicroDrawOcxEvents_AfterDrawEvent e)
        {
            if ((this.afterDraw != null))
            {
                this.afterDraw(sender, e);
            }
        }

        internal void RaiseOnPostPrint(object sender, _DMicroDrawOcxEvents_PostPrintEvent e)
        {
            if ((this.postPrint != null))
            {
                this.postPrint(sender, e);
            }
        }

        internal void RaiseOnPostPrintEmpty(object sender, _DMicroDrawOcxEvents_PostPrintEmptyEvent e)
        {
            if ((this.postPrintEmpty != null))
            {
                this.postPrintEmpty(sender, e);
            }
        }

        /// <summary>
        /// isCancel reaches handlers as an ordinary writable int field of the argument object.
        /// </summary>
        internal void RaiseOnMouseWheelEX(object sender, _DMicroDrawOcxEvents_MouseWheelEXEvent e)
        {
            if ((this.mouseWheelEX != null))
            {
                this.mouseWheelEX(sender, e);
            }
        }
    }

    /// <summary>
    /// Holds a mouse-down notification: button and shift as 16-bit values, and the position as x
    /// and y ints. The fields are public and mutable, and the constructor copies its four arguments
    /// in declaration order.
    /// </summary>
    public class _DMicroDrawOcxEvents_MouseDownEvent
    {

        public short button;

        public short shift;

        public int x;

        public int y;

        public _DMicroDrawOcxEvents_MouseDownEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    /// <summary>
    /// Has the same four fields as the mouse-down class but is a separate type, so the move event
    /// keeps its own handler signature.
    /// </summary>
    public class _DMicroDrawOcxEvents_MouseMoveEvent
    {

        public short button;

        public short shift;

        public int x;

        public int y;

        public _DMicroDrawOcxEvents_MouseMoveEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    /// <summary>
    /// Mirrors the mouse-down and mouse-move classes field for field, for the button-release event.
    /// </summary>
    public class _DMicroDrawOcxEvents_MouseUpEvent
    {

        public short button;

        public short shift;

        public int x;

        public int y;

        public _DMicroDrawOcxEvents_MouseUpEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    /// <summary>
    /// Holds keyCode and shift, both as 16-bit values.
    /// </summary>
    public class _DMicroDrawOcxEvents_KeyDownEvent
    {

        public short keyCode;

        public short shift;

        public _DMicroDrawOcxEvents_KeyDownEvent(short keyCode, short shift)
        {
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }

    /// <summary>
    /// Carries a single 16-bit keyAscii value and nothing else.
    /// </summary>
    public class _DMicroDrawOcxEvents_KeyPressEvent
    {

        public short keyAscii;

        public _DMicroDrawOcxEvents_KeyPressEvent(short keyAscii)
        {
            this.keyAscii = keyAscii;
        }
    }

    public class _DMicroDrawOcxEvents_KeyUpEvent
    {

        public short keyCode;

        public short shift;

        public _DMicroDrawOcxEvents_KeyUpEvent(short keyCode, short shift)
        {
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }

    /// <summary>
    /// Holds two strings, cmd_name and cmd_msg, stored as given. Nothing checks them, so null is
    /// accepted.
    /// </summary>
    public class _DMicroDrawOcxEvents_DoEventOKEvent
    {

        public string cmd_name;

        public string cmd_msg;

        public _DMicroDrawOcxEvents_DoEventOKEvent(string cmd_name, string cmd_msg)
        {
            this.cmd_name = cmd_name;
            this.cmd_msg = cmd_msg;
        }
    }

    /// <summary>
    /// Pairs an int objID with the string opname and a 16-bit state.
    /// </summary>
    public class _DMicroDrawOcxEvents_OpEventEvent
    {

        public int objID;

        public string opname;

        public short state;

        public _DMicroDrawOcxEvents_OpEventEvent(int objID, string opname, short state)
        {
            this.objID = objID;
            this.opname = opname;
            this.state = state;
        }
    }

    /// <summary>
    /// Unlike the key-down class, keyCode here is an int, the control key arrives as the string
    /// ctrlKey, and there is an extra short flag.
    /// </summary>
    public class _DMicroDrawOcxEvents_AcceleratorKeyEvent
    {

        public string ctrlKey;

        public int keyCode;

        public short flag;

        public _DMicroDrawOcxEvents_AcceleratorKeyEvent(string ctrlKey, int keyCode, short flag)
        {
            this.ctrlKey = ctrlKey;
            this.keyCode = keyCode;
            this.flag = flag;
        }
    }

    /// <summary>
    /// Drag positions are doubles, not the int positions of the mouse classes, and the key state
    /// arrives as the int dwKeyState.
    /// </summary>
    public class _DMicroDrawOcxEvents_DragEnterExEvent
    {

        public double ptx;

        public double pty;

        public int dwKeyState;

        public _DMicroDrawOcxEvents_DragEnterExEvent(double ptx, double pty, int dwKeyState)
        {
            this.ptx = ptx;
            this.pty = pty;
            this.dwKeyState = dwKeyState;
        }
    }

    /// <summary>
    /// Has the same fields as the drag-enter class, filled by its own constructor in the same
    /// order.
    /// </summary>
    public class _DMicroDrawOcxEvents_DragOverExEvent
    {

        public double ptx;

        public double pty;

        public int dwKeyState;

        public _DMicroDrawOcxEvents_DragOverExEvent(double ptx, double pty, int dwKeyState)
        {
            this.ptx = ptx;
            this.pty = pty;
            this.dwKeyState = dwKeyState;
        }
    }

    /// <summary>
    /// Again holds ptx, pty and dwKeyState, kept in a distinct class for the leave event.
    /// </summary>
    public class _DMicroDrawOcxEvents_DragLeaveExEvent
    {

        public double ptx;

        public double pty;

        public int dwKeyState;

        public _DMicroDrawOcxEvents_DragLeaveExEvent(double ptx, double pty, int dwKeyState)
        {
            this.ptx = ptx;
            this.pty = pty;
            this.dwKeyState = dwKeyState;
        }
    }

    /// <summary>
    /// The drop event carries only a position, with no key state field.
    /// </summary>
    public class _DMicroDrawOcxEvents_DragDropExEvent
    {

        public double ptx;

        public double pty;

        public _DMicroDrawOcxEvents_DragDropExEvent(double ptx, double pty)
        {
            this.ptx = ptx;
            this.pty = pty;
        }
    }

    public class _DMicroDrawOcxEvents_BeforeSaveEvent
    {

        public string fname;

        public int flag;

        public _DMicroDrawOcxEvents_BeforeSaveEvent(string fname, int flag)
        {
            this.fname = fname;
            this.flag = flag;
        }
    }

    public class _DMicroDrawOcxEvents_AfterSaveEvent
    {

        public string fname;

        public int flag;

        public _DMicroDrawOcxEvents_AfterSaveEvent(string fname, int flag)
        {
            this.fname = fname;
            this.flag = flag;
        }
    }

    /// <summary>
    /// Stores seven values in constructor order: objID; four doubles named pt0x, pt0y, pt1x and
    /// pt2x; an int color; and a short flag.
    /// </summary>
    public class _DMicroDrawOcxEvents_GetNcDataEvent
    {

        public int objID;

        public double pt0x;

        public double pt0y;

        public double pt1x;

        public double pt2x;

        public int color;

        public short flag;

        public _DMicroDrawOcxEvents_GetNcDataEvent(int objID, double pt0x, double pt0y, double pt1x, double pt2x, int color, short flag)
        {
            this.objID = objID;
            this.pt0x = pt0x;
            this.pt0y = pt0y;
            this.pt1x = pt1x;
            this.pt2x = pt2x;
            this.color = color;
            this.flag = flag;
        }
    }

    /// <summary>
    /// Holds a single int user_answer. As a public field it can be overwritten by any handler.
    /// </summary>
    public class _DMicroDrawOcxEvents_DeleteQuaerEvent
    {

        public int user_answer;

        public _DMicroDrawOcxEvents_DeleteQuaerEvent(int user_answer)
        {
            this.user_answer = user_answer;
        }
    }

    /// <summary>
    /// Pairs an int button_id with the string text, both copied unchanged.
    /// </summary>
    public class _DMicroDrawOcxEvents_MenuEventEvent
    {

        public int button_id;

        public string text;

        public _DMicroDrawOcxEvents_MenuEventEvent(int button_id, string text)
        {
            this.button_id = button_id;
            this.text = text;
        }
    }

    /// <summary>
    /// hdc is held as a 32-bit int rather than IntPtr, so it is only the number the control
    /// reported.
    /// </summary>
    public class _DMicroDrawOcxEvents_OnPaintEvent
    {

        public int hdc;

        public _DMicroDrawOcxEvents_OnPaintEvent(int hdc)
        {
            this.hdc = hdc;
        }
    }

    /// <summary>
    /// Unlike the mouse-up class, the position is named px and py, and an nflag short takes the
    /// place of shift.
    /// </summary>
    public class _DMicroDrawOcxEvents_AfterMouseUpEvent
    {

        public short button;

        public int px;

        public int py;

        public short nflag;

        public _DMicroDrawOcxEvents_AfterMouseUpEvent(short button, int px, int py, short nflag)
        {
            this.button = button;
            this.px = px;
            this.py = py;
            this.nflag = nflag;
        }
    }

    /// <summary>
    /// Like the paint class, it carries one int dc and nothing else.
    /// </summary>
    public class _DMicroDrawOcxEvents_AfterDrawEvent
    {

        public int dc;

        public _DMicroDrawOcxEvents_AfterDrawEvent(int dc)
        {
            this.dc = dc;
        }
    }

    /// <summary>
    /// Carries an int printDC together with a double scale and x, y and z translations.
    /// </summary>
    public class _DMicroDrawOcxEvents_PostPrintEvent
    {

        public int printDC;

        public double transScale;

        public double transX;

        public double transY;

        public double transZ;

        public _DMicroDrawOcxEvents_PostPrintEvent(int printDC, double transScale, double transX, double transY, double transZ)
        {
            this.printDC = printDC;
            this.transScale = transScale;
            this.transX = transX;
            this.transY = transY;
            this.transZ = transZ;
        }
    }

    /// <summary>
    /// Describes a print target by printDC, a double paperScale, an int rectangle given as left,
    /// top, width and height, and separate horizontal and vertical DPI values.
    /// </summary>
    public class _DMicroDrawOcxEvents_PostPrintEmptyEvent
    {

        public int printDC;

        public double paperScale;

        public int rectLeft;

        public int rectTop;

        public int rectWidth;

        public int rectHeight;

        public int printerDpiX;

        public int printerDpiY;

        public _DMicroDrawOcxEvents_PostPrintEmptyEvent(int printDC, double paperScale, int rectLeft, int rectTop, int rectWidth, int rectHeight, int printerDpiX, int printerDpiY)
        {
            this.printDC = printDC;
            this.paperScale = paperScale;
            this.rectLeft = rectLeft;
            this.rectTop = rectTop;
            this.rectWidth = rectWidth;
            this.rectHeight = rectHeight;
            this.printerDpiX = printerDpiX;
            this.printerDpiY = printerDpiY;
        }
    }

    /// <summary>
    /// zDelta is a short, while nFlags, x, y and isCancel are ints.
    /// </summary>
    public class _DMicroDrawOcxEvents_MouseWheelEXEvent
    {

        public int nFlags;

        public short zDelta;

        public int x;

        public int y;

        public int isCancel;

        public _DMicroDrawOcxEvents_MouseWheelEXEvent(int nFlags, short zDelta, int x, int y, int isCancel)
        {
            this.nFlags = nFlags;
            this.zDelta = zDelta;
            this.x = x;
            this.y = y;
            this.isCancel = isCancel;
        }
    }

    /// <summary>
    /// One delegate type exists per event. Each takes an object sender and the argument class that
    /// the matching RaiseOn method passes along.
    /// </summary>
    public delegate void _DMicroDrawOcxEvents_AcceleratorKeyEventHandler(object sender, _DMicroDrawOcxEvents_AcceleratorKeyEvent e);

    public delegate void _DMicroDrawOcxEvents_AfterDrawEventHandler(object sender, _DMicroDrawOcxEvents_AfterDrawEvent e);

    public delegate void _DMicroDrawOcxEvents_AfterMouseUpEventHandler(object sender, _DMicroDrawOcxEvents_AfterMouseUpEvent e);

    public delegate void _DMicroDrawOcxEvents_AfterSaveEventHandler(object sender, _DMicroDrawOcxEvents_AfterSaveEvent e);

    public delegate void _DMicroDrawOcxEvents_BeforeSaveEventHandler(object sender, _DMicroDrawOcxEvents_BeforeSaveEvent e);

    public delegate void _DMicroDrawOcxEvents_DeleteQuaerEventHandler(object sender, _DMicroDrawOcxEvents_DeleteQuaerEvent e);

    public delegate void _DMicroDrawOcxEvents_DoEventOKEventHandler(object sender, _DMicroDrawOcxEvents_DoEventOKEvent e);

    public delegate void _DMicroDrawOcxEvents_DragDropExEventHandler(object sender, _DMicroDrawOcxEvents_DragDropExEvent e);

    public delegate void _DMicroDrawOcxEvents_DragEnterExEventHandler(object sender, _DMicroDrawOcxEvents_DragEnterExEvent e);

    public delegate void _DMicroDrawOcxEvents_DragLeaveExEventHandler(object sender, _DMicroDrawOcxEvents_DragLeaveExEvent e);

    public delegate void _DMicroDrawOcxEvents_DragOverExEventHandler(object sender, _DMicroDrawOcxEvents_DragOverExEvent e);

    public delegate void _DMicroDrawOcxEvents_GetNcDataEventHandler(object sender, _DMicroDrawOcxEvents_GetNcDataEvent e);

    public delegate void _DMicroDrawOcxEvents_KeyDownEventHandler(object sender, _DMicroDrawOcxEvents_KeyDownEvent e);

    public delegate void _DMicroDrawOcxEvents_KeyPressEventHandler(object sender, _DMicroDrawOcxEvents_KeyPressEvent e);

    public delegate void _DMicroDrawOcxEvents_KeyUpEventHandler(object sender, _DMicroDrawOcxEvents_KeyUpEvent e);

    public delegate void _DMicroDrawOcxEvents_MenuEventEventHandler(object sender, _DMicroDrawOcxEvents_MenuEventEvent e);

    public delegate void _DMicroDrawOcxEvents_MouseDownEventHandler(object sender, _DMicroDrawOcxEvents_MouseDownEvent e);

    public delegate void _DMicroDrawOcxEvents_MouseMoveEventHandler(object sender, _DMicroDrawOcxEvents_MouseMoveEvent e);

    public delegate void _DMicroDrawOcxEvents_MouseUpEventHandler(object sender, _DMicroDrawOcxEvents_MouseUpEvent e);

    public delegate void _DMicroDrawOcxEvents_MouseWheelEXEventHandler(object sender, _DMicroDrawOcxEvents_MouseWheelEXEvent e);

    public delegate void _DMicroDrawOcxEvents_OnPaintEventHandler(object sender, _DMicroDrawOcxEvents_OnPaintEvent e);

    public delegate void _DMicroDrawOcxEvents_OpEventEventHandler(object sender, _DMicroDrawOcxEvents_OpEventEvent e);

    public delegate void _DMicroDrawOcxEvents_PostPrintEmptyEventHandler(object sender, _DMicroDrawOcxEvents_PostPrintEmptyEvent e);

    public delegate void _DMicroDrawOcxEvents_PostPrintEventHandler(object sender, _DMicroDrawOcxEvents_PostPrintEvent e);
}
