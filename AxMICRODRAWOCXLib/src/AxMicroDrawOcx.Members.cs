namespace AxMICRODRAWOCXLib
{

    public partial class AxMicroDrawOcx : System.Windows.Forms.AxHost
    {

        private MICRODRAWOCXLib._DMicroDrawOcx ocx;

        private AxMicroDrawOcxEventMulticaster eventMulticaster;

        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;

        private _DMicroDrawOcxEvents_MouseDownEventHandler mouseDownEvent;

        private _DMicroDrawOcxEvents_MouseMoveEventHandler mouseMoveEvent;

        private _DMicroDrawOcxEvents_MouseUpEventHandler mouseUpEvent;

        private _DMicroDrawOcxEvents_KeyDownEventHandler keyDownEvent;

        private _DMicroDrawOcxEvents_KeyPressEventHandler keyPressEvent;

        private _DMicroDrawOcxEvents_KeyUpEventHandler keyUpEvent;

        private System.EventHandler dblClick;

        private _DMicroDrawOcxEvents_DoEventOKEventHandler doEventOK;

        private _DMicroDrawOcxEvents_OpEventEventHandler opEvent;

        private _DMicroDrawOcxEvents_AcceleratorKeyEventHandler acceleratorKeyEvent;

        private _DMicroDrawOcxEvents_DragEnterExEventHandler dragEnterEx;

        private _DMicroDrawOcxEvents_DragOverExEventHandler dragOverEx;

        private _DMicroDrawOcxEvents_DragLeaveExEventHandler dragLeaveEx;

        private _DMicroDrawOcxEvents_DragDropExEventHandler dragDropEx;

        private _DMicroDrawOcxEvents_BeforeSaveEventHandler beforeSave;

        private _DMicroDrawOcxEvents_AfterSaveEventHandler afterSave;

        private _DMicroDrawOcxEvents_GetNcDataEventHandler getNcData;

        private _DMicroDrawOcxEvents_DeleteQuaerEventHandler deleteQuaer;

        private _DMicroDrawOcxEvents_MenuEventEventHandler menuEvent;

        private _DMicroDrawOcxEvents_OnPaintEventHandler onPaint;

        private _DMicroDrawOcxEvents_AfterMouseUpEventHandler afterMouseUp;

        private _DMicroDrawOcxEvents_AfterDrawEventHandler afterDraw;

        private _DMicroDrawOcxEvents_PostPrintEventHandler postPrint;

        private _DMicroDrawOcxEvents_PostPrintEmptyEventHandler postPrintEmpty;

        private _DMicroDrawOcxEvents_MouseWheelEXEventHandler mouseWheelEX;

        /// <summary>
        /// The control's CLSID is not in this project; the GUID is the project's own and only
        /// names the class to AxHost.
        /// </summary>
        public AxMicroDrawOcx() :
                base("63D99B99-A8B8-4C9C-BCD8-270D4DCE86B2")
        {
        }

        public event _DMicroDrawOcxEvents_MouseDownEventHandler MouseDownEvent
        {
            add
            {
                this.mouseDownEvent += value;
            }
            remove
            {
                this.mouseDownEvent -= value;
            }
        }

        public event _DMicroDrawOcxEvents_MouseMoveEventHandler MouseMoveEvent
        {
            add
            {
                this.mouseMoveEvent += value;
            }
            remove
            {
                this.mouseMoveEvent -= value;
            }
        }

        public event _DMicroDrawOcxEvents_MouseUpEventHandler MouseUpEvent
        {
            add
            {
                this.mouseUpEvent += value;
            }
            remove
            {
                this.mouseUpEvent -= value;
            }
        }

        public event _DMicroDrawOcxEvents_KeyDownEventHandler KeyDownEvent
        {
            add
            {
                this.keyDownEvent += value;
            }
            remove
            {
                this.keyDownEvent -= value;
            }
        }

        public event _DMicroDrawOcxEvents_KeyPressEventHandler KeyPressEvent
        {
            add
            {
                this.keyPressEvent += value;
            }
            remove
            {
                this.keyPressEvent -= value;
            }
        }

        public event _DMicroDrawOcxEvents_KeyUpEventHandler KeyUpEvent
        {
            add
            {
                this.keyUpEvent += value;
            }
            remove
            {
                this.keyUpEvent -= value;
            }
        }

        public event System.EventHandler DblClick
        {
            add
            {
                this.dblClick += value;
            }
            remove
            {
                this.dblClick -= value;
            }
        }

        public event _DMicroDrawOcxEvents_DoEventOKEventHandler DoEventOK
        {
            add
            {
                this.doEventOK += value;
            }
            remove
            {
                this.doEventOK -= value;
            }
        }

        public event _DMicroDrawOcxEvents_OpEventEventHandler OpEvent
        {
            add
            {
                this.opEvent += value;
            }
            remove
            {
                this.opEvent -= value;
            }
        }

        public event _DMicroDrawOcxEvents_AcceleratorKeyEventHandler AcceleratorKeyEvent
        {
            add
            {
                this.acceleratorKeyEvent += value;
            }
            remove
            {
                this.acceleratorKeyEvent -= value;
            }
        }

        public event _DMicroDrawOcxEvents_DragEnterExEventHandler DragEnterEx
        {
            add
            {
                this.dragEnterEx += value;
            }
            remove
            {
                this.dragEnterEx -= value;
            }
        }

        public event _DMicroDrawOcxEvents_DragOverExEventHandler DragOverEx
        {
            add
            {
                this.dragOverEx += value;
            }
            remove
            {
                this.dragOverEx -= value;
            }
        }

        public event _DMicroDrawOcxEvents_DragLeaveExEventHandler DragLeaveEx
        {
            add
            {
                this.dragLeaveEx += value;
            }
            remove
            {
                this.dragLeaveEx -= value;
            }
        }

        public event _DMicroDrawOcxEvents_DragDropExEventHandler DragDropEx
        {
            add
            {
                this.dragDropEx += value;
            }
            remove
            {
                this.dragDropEx -= value;
            }
        }

        public event _DMicroDrawOcxEvents_BeforeSaveEventHandler BeforeSave
        {
            add
            {
                this.beforeSave += value;
            }
            remove
            {
                this.beforeSave -= value;
            }
        }

        public event _DMicroDrawOcxEvents_AfterSaveEventHandler AfterSave
        {
            add
            {
                this.afterSave += value;
            }
            remove
            {
                this.afterSave -= value;
            }
        }

        public event _DMicroDrawOcxEvents_GetNcDataEventHandler GetNcData
        {
            add
            {
                this.getNcData += value;
            }
            remove
            {
                this.getNcData -= value;
            }
        }

        public event _DMicroDrawOcxEvents_DeleteQuaerEventHandler DeleteQuaer
        {
            add
            {
                this.deleteQuaer += value;
            }
            remove
            {
                this.deleteQuaer -= value;
            }
        }

        public event _DMicroDrawOcxEvents_MenuEventEventHandler MenuEvent
        {
            add
            {
                this.menuEvent += value;
            }
            remove
            {
                this.menuEvent -= value;
            }
        }

        public event _DMicroDrawOcxEvents_OnPaintEventHandler OnPaint
        {
            add
            {
                this.onPaint += value;
            }
            remove
            {
                this.onPaint -= value;
            }
        }

        public event _DMicroDrawOcxEvents_AfterMouseUpEventHandler AfterMouseUp
        {
            add
            {
                this.afterMouseUp += value;
            }
            remove
            {
                this.afterMouseUp -= value;
            }
        }

        public event _DMicroDrawOcxEvents_AfterDrawEventHandler AfterDraw
        {
            add
            {
                this.afterDraw += value;
            }
            remove
            {
                this.afterDraw -= value;
            }
        }

        public event _DMicroDrawOcxEvents_PostPrintEventHandler PostPrint
        {
            add
            {
                this.postPrint += value;
            }
            remove
            {
                this.postPrint -= value;
            }
        }

        public event _DMicroDrawOcxEvents_PostPrintEmptyEventHandler PostPrintEmpty
        {
            add
            {
                this.postPrintEmpty += value;
            }
            remove
            {
                this.postPrintEmpty -= value;
            }
        }

        public event _DMicroDrawOcxEvents_MouseWheelEXEventHandler MouseWheelEX
        {
            add
            {
                this.mouseWheelEX += value;
            }
            remove
            {
                this.mouseWheelEX -= value;
            }
        }

        /// <summary>
        /// Shows or hides the control's own tool bar.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispId(1)]
        public virtual bool DisplayControlBar
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DisplayControlBar", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DisplayControlBar;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DisplayControlBar", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DisplayControlBar = value;
            }
        }

        public virtual void NewFile(string template)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("NewFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.NewFile(template);
        }

        public virtual void OpenFile(string filename)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OpenFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.OpenFile(filename);
        }

        public virtual void SaveFile(string filename)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SaveFile(filename);
        }

        public virtual int CreateLine(double x1, double y1, double x2, double y2)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateLine", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreateLine(x1, y1, x2, y2);
            return _retVal;
        }

        public virtual int CreateCircle(double cx, double cy, double radius)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateCircle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreateCircle(cx, cy, radius);
            return _retVal;
        }

        public virtual int CreateArc(double cx, double cy, double radius, double start_ang, double end_ang)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateArc", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreateArc(cx, cy, radius, start_ang, end_ang);
            return _retVal;
        }

        public virtual int CreateEllipse(double cx, double cy, double radius1, double radius2, double ang)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateEllipse", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreateEllipse(cx, cy, radius1, radius2, ang);
            return _retVal;
        }

        public virtual int CreateEllipseArc(double cx, double cy, double radius1, double radius2, double ang, double start_ang, double end_ang)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateEllipseArc", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreateEllipseArc(cx, cy, radius1, radius2, ang, start_ang, end_ang);
            return _retVal;
        }

        public virtual int CreatePtListEx()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreatePtListEx", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreatePtListEx();
            return _retVal;
        }

        public virtual void AddPtToPtlist(int ptlist, double x, double y, double bulge, double width)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddPtToPtlist", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.AddPtToPtlist(ptlist, x, y, bulge, width);
        }

        public virtual int CreatePolylineByPtlist(int ptlist, int flag, double width, int closed)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreatePolylineByPtlist", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreatePolylineByPtlist(ptlist, flag, width, closed);
            return _retVal;
        }

        public virtual void DeletePtList(int ptlist)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeletePtList", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.DeletePtList(ptlist);
        }

        public virtual void CreateTextStyle(string name, string font, string bigfont, double height, double width_scale, double ang, int flag0, int flag1, int flag2)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateTextStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.CreateTextStyle(name, font, bigfont, height, width_scale, ang, flag0, flag1, flag2);
        }

        public virtual int CreateText(string text, double x, double y, string style, double ang, double height, double width_scale, int align)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateText", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreateText(text, x, y, style, ang, height, width_scale, align);
            return _retVal;
        }

        public virtual int CreateMtext(string text, string style, double height, double rect_width, double x, double y, int align, int flag)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateMtext", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreateMtext(text, style, height, rect_width, x, y, align, flag);
            return _retVal;
        }

        public virtual int CreateInsert(string blockname, double x, double y, double ang, double xscale, double yscale)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateInsert", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreateInsert(blockname, x, y, ang, xscale, yscale);
            return _retVal;
        }

        public virtual int CreateBlockBySelectObjectList(string blockname, double basex, double basey, string note)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateBlockBySelectObjectList", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreateBlockBySelectObjectList(blockname, basex, basey, note);
            return _retVal;
        }

        public virtual int CreateLayer(string name, int color, int linetype, int flag)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateLayer", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.CreateLayer(name, color, linetype, flag);
            return _retVal;
        }

        public virtual int GetListCount(int list)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetListCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.GetListCount(list);
            return _retVal;
        }

        public virtual int GetFirstObject(int list)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetFirstObject", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.GetFirstObject(list);
            return _retVal;
        }

        public virtual int GetNextObject(int prev_id)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetNextObject", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.GetNextObject(prev_id);
            return _retVal;
        }

        public virtual int GetObjectType(int id)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetObjectType", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.GetObjectType(id);
            return _retVal;
        }

        public virtual double GetPointX(int id, int code)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetPointX", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            double _retVal = ocx.GetPointX(id, code);
            return _retVal;
        }

        public virtual double GetPointY(int id, int code)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetPointY", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            double _retVal = ocx.GetPointY(id, code);
            return _retVal;
        }

        public virtual double GetPointXEx(int id, int index, int code)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetPointXEx", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            double _retVal = ocx.GetPointXEx(id, index, code);
            return _retVal;
        }

        public virtual double GetPointYEx(int id, int index, int code)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetPointYEx", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            double _retVal = ocx.GetPointYEx(id, index, code);
            return _retVal;
        }

        public virtual double GetReal(int id, int code)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetReal", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            double _retVal = ocx.GetReal(id, code);
            return _retVal;
        }

        public virtual double GetRealEx(int id, int index, int code)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetRealEx", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            double _retVal = ocx.GetRealEx(id, index, code);
            return _retVal;
        }

        public virtual int GetLong(int id, MICRODRAWOCXLib.LONG_OPTION code)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetLong", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.GetLong(id, code);
            return _retVal;
        }

        public virtual string GetString(int id, MICRODRAWOCXLib.STRING_OPTION code)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetString", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string _retVal = ocx.GetString(id, code);
            return _retVal;
        }

        public virtual MICRODRAWOCXLib.AsPtList GetPtList(int id)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetPtList", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            MICRODRAWOCXLib.AsPtList _retVal = ocx.GetPtList(id);
            return _retVal;
        }

        public virtual int IsClosed(int id)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsClosed", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.IsClosed(id);
            return _retVal;
        }

        public virtual void SetString(int id, MICRODRAWOCXLib.STRING_OPTION code, string value)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetString", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SetString(id, code, value);
        }

        public virtual void SetLong(int id, MICRODRAWOCXLib.LONG_OPTION code, int value)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetLong", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SetLong(id, code, value);
        }

        public virtual void SetObjectColor(int id, int color)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetObjectColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SetObjectColor(id, color);
        }

        public virtual void DeleteObject(int id)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeleteObject", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.DeleteObject(id);
        }

        public virtual int GetSelectCount()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetSelectCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.GetSelectCount();
            return _retVal;
        }

        public virtual int GetSelectObject(int index)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetSelectObject", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.GetSelectObject(index);
            return _retVal;
        }

        public virtual void ClearSelectlist(int list)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ClearSelectlist", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ClearSelectlist(list);
        }

        public virtual void AddObjectToSelectList(int id, int list)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddObjectToSelectList", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.AddObjectToSelectList(id, list);
        }

        public virtual void SetCurrentLayer(string name)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetCurrentLayer", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SetCurrentLayer(name);
        }

        public virtual int IsCanUndo()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsCanUndo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.IsCanUndo();
            return _retVal;
        }

        public virtual int IsCanRedo()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsCanRedo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int _retVal = ocx.IsCanRedo();
            return _retVal;
        }

        public virtual void Undo()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Undo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.Undo();
        }

        public virtual void Redo()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Redo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.Redo();
        }

        public virtual void ModifyBegin(string caption)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ModifyBegin", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ModifyBegin(caption);
        }

        public virtual void ModifyEnd()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ModifyEnd", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ModifyEnd();
        }

        public virtual void ZoomAll()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ZoomAll", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ZoomAll();
        }

        public virtual void RedrawObject(int id)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RedrawObject", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.RedrawObject(id);
        }

        public virtual void SetActive()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetActive", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SetActive();
        }

        public virtual MICRODRAWOCXLib.AsPt GetCurrentPoint()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetCurrentPoint", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            MICRODRAWOCXLib.AsPt _retVal = ocx.GetCurrentPoint();
            return _retVal;
        }

        public virtual void DrawLine(double x1, double y1, double x2, double y2)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DrawLine", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.DrawLine(x1, y1, x2, y2);
        }

        public virtual void SetDefaultLong(MICRODRAWOCXLib.DEFAULT_LONG_OPTION option, int value)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDefaultLong", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SetDefaultLong(option, value);
        }

        public virtual void SetDefaultBool(MICRODRAWOCXLib.DEFAULT_BOOL_OPTION option, int value)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDefaultBool", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SetDefaultBool(option, value);
        }

        public virtual void DisableButton(int button_id)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DisableButton", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.DisableButton(button_id);
        }

        public virtual void SetUserWaterInfo(string text, string font, int value1, int value2)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetUserWaterInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SetUserWaterInfo(text, font, value1, value2);
        }
    }
}
