using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace MICRODRAWOCXLib
{
  /// <summary>
  /// Dispatch interface of the drawing control; the AxHost wrapper forwards each of its members
  /// here. Object IDs are positive, and 0 stands for no object.
  /// </summary>
  [Guid("F99BC6F9-2FDD-4842-9B3B-8D27386A68AB")]
  [TypeLibType(4112)]
  [ComImport]
  [InterfaceType(2)]
  public interface _DMicroDrawOcx
  {
    /// <summary>
    /// Shows or hides the control's own tool bar.
    /// </summary>
    [DispId(1)]
    bool DisplayControlBar
    {
      [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
      [DispId(1)]
      get;
      [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
      [DispId(1)]
      set;
    }

    [DispId(2)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreateLine3d(short start_x, short start_y, short start_z, short end_x, short end_y, short end_z);

    [DispId(3)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreateLines(ref double pt_xarray, ref double pt_yarray, int array_size);

    [DispId(4)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreatePoint(double pt_x, double pt_y, double pt_z);

    [DispId(5)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreateRect(double p0x, double p0y, double p1x, double p1y);

    [DispId(6)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreateSolid(ref double ptx_array, ref double pty_array, int array_size);

    /// <summary>
    /// An empty template name starts an empty drawing.
    /// </summary>
    [DispId(7)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void NewFile([MarshalAs(UnmanagedType.BStr), In] string template);

    [DispId(8)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void OpenFile([MarshalAs(UnmanagedType.BStr), In] string filename);

    [DispId(9)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void SaveFile([MarshalAs(UnmanagedType.BStr), In] string filename);

    [DispId(10)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreateLine(double x1, double y1, double x2, double y2);

    [DispId(11)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreateCircle(double cx, double cy, double radius);

    /// <summary>
    /// Angles are in radians; the arc runs counter-clockwise from start_ang to end_ang.
    /// </summary>
    [DispId(12)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreateArc(double cx, double cy, double radius, double start_ang, double end_ang);

    [DispId(13)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreateEllipse(double cx, double cy, double radius1, double radius2, double ang);

    [DispId(14)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreateEllipseArc(double cx, double cy, double radius1, double radius2, double ang, double start_ang, double end_ang);

    /// <summary>
    /// Returns the handle of a new empty point list, to be filled by AddPtToPtlist and freed by DeletePtList.
    /// </summary>
    [DispId(15)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreatePtListEx();

    [DispId(16)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void AddPtToPtlist(int ptlist, double x, double y, double bulge, double width);

    /// <summary>
    /// closed is 1 for a closed polyline and 0 for an open one.
    /// </summary>
    [DispId(17)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreatePolylineByPtlist(int ptlist, int flag, double width, int closed);

    [DispId(18)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void DeletePtList(int ptlist);

    /// <summary>
    /// A style of the same name is replaced.
    /// </summary>
    [DispId(19)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void CreateTextStyle([MarshalAs(UnmanagedType.BStr), In] string name, [MarshalAs(UnmanagedType.BStr), In] string font, [MarshalAs(UnmanagedType.BStr), In] string bigfont, double height, double width_scale, double ang, int flag0, int flag1, int flag2);

    [DispId(20)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreateText([MarshalAs(UnmanagedType.BStr), In] string text, double x, double y, [MarshalAs(UnmanagedType.BStr), In] string style, double ang, double height, double width_scale, int align);

    [DispId(21)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreateMtext([MarshalAs(UnmanagedType.BStr), In] string text, [MarshalAs(UnmanagedType.BStr), In] string style, double height, double rect_width, double x, double y, int align, int flag);

    [DispId(22)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreateInsert([MarshalAs(UnmanagedType.BStr), In] string blockname, double x, double y, double ang, double xscale, double yscale);

    /// <summary>
    /// Builds a block definition from the objects in the select list and returns its ID.
    /// </summary>
    [DispId(23)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreateBlockBySelectObjectList([MarshalAs(UnmanagedType.BStr), In] string blockname, double basex, double basey, [MarshalAs(UnmanagedType.BStr), In] string note);

    [DispId(24)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int CreateLayer([MarshalAs(UnmanagedType.BStr), In] string name, int color, int linetype, int flag);

    /// <summary>
    /// list is an ENTITY_OPTION code, e.g. -1 for all objects or -5 for block definitions.
    /// </summary>
    [DispId(25)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int GetListCount(int list);

    [DispId(26)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int GetFirstObject(int list);

    /// <summary>
    /// Continues the list opened by the last GetFirstObject; past its end the result is 0.
    /// </summary>
    [DispId(27)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int GetNextObject(int prev_id);

    [DispId(28)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int GetObjectType(int id);

    /// <summary>
    /// code is a vertex index (0 or more) or a negative point code.
    /// </summary>
    [DispId(29)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    double GetPointX(int id, int code);

    [DispId(30)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    double GetPointY(int id, int code);

    [DispId(31)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    double GetPointXEx(int id, int index, int code);

    [DispId(32)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    double GetPointYEx(int id, int index, int code);

    [DispId(33)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    double GetReal(int id, int code);

    [DispId(34)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    double GetRealEx(int id, int index, int code);

    [DispId(35)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int GetLong(int id, LONG_OPTION code);

    /// <summary>
    /// An ID of no object gives an empty string.
    /// </summary>
    [DispId(36)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string GetString(int id, STRING_OPTION code);

    [DispId(37)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [return: MarshalAs(UnmanagedType.Interface)]
    AsPtList GetPtList(int id);

    [DispId(38)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int IsClosed(int id);

    [DispId(39)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void SetString(int id, STRING_OPTION code, [MarshalAs(UnmanagedType.BStr), In] string value);

    [DispId(40)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void SetLong(int id, LONG_OPTION code, int value);

    [DispId(41)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void SetObjectColor(int id, int color);

    /// <summary>
    /// An id of -2 (ENTLIST_SELECTED) deletes every selected object.
    /// </summary>
    [DispId(42)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void DeleteObject(int id);

    [DispId(43)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int GetSelectCount();

    [DispId(44)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int GetSelectObject(int index);

    [DispId(45)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void ClearSelectlist(int list);

    [DispId(46)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void AddObjectToSelectList(int id, int list);

    [DispId(47)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void SetCurrentLayer([MarshalAs(UnmanagedType.BStr), In] string name);

    [DispId(48)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int IsCanUndo();

    [DispId(49)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    int IsCanRedo();

    [DispId(50)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void Undo();

    [DispId(51)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void Redo();

    /// <summary>
    /// Opens an undo group that ModifyEnd closes.
    /// </summary>
    [DispId(52)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void ModifyBegin([MarshalAs(UnmanagedType.BStr), In] string caption);

    [DispId(53)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void ModifyEnd();

    [DispId(54)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void ZoomAll();

    [DispId(55)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void RedrawObject(int id);

    [DispId(56)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void SetActive();

    [DispId(57)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    [return: MarshalAs(UnmanagedType.Interface)]
    AsPt GetCurrentPoint();

    [DispId(58)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void DrawLine(double x1, double y1, double x2, double y2);

    [DispId(59)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void SetDefaultLong(DEFAULT_LONG_OPTION option, int value);

    [DispId(60)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void SetDefaultBool(DEFAULT_BOOL_OPTION option, int value);

    [DispId(61)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void DisableButton(int button_id);

    [DispId(62)]
    [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
    void SetUserWaterInfo([MarshalAs(UnmanagedType.BStr), In] string text, [MarshalAs(UnmanagedType.BStr), In] string font, int value1, int value2);
  }
}
