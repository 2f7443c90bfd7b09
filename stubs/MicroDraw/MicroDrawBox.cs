// Stand-in for the MicroDraw ActiveX control, which cannot be had here: a managed control that
// answers the control's interface (_DMicroDrawOcx) from a drawing of its own. AxMicroDrawOcx
// hosts it (AxMicroDrawOcx.StandIn.cs).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using MICRODRAWOCXLib;

namespace AxMICRODRAWOCXLib
{
    internal sealed partial class MicroDrawBox : Control, _DMicroDrawOcx
    {
        Document doc = new Document();
        readonly List<int> selection = new List<int>();
        readonly Dictionary<int, List<Vertex>> ptLists = new Dictionary<int, List<Vertex>>();
        int nextPtList = 1;
        int[] walk = new int[0];
        int walkAt;

        public bool DisplayControlBar { get; set; }

        int Add(Shape s)
        {
            int id = doc.NewId();
            doc.Set(doc.Shapes, id, s);
            Invalidate();
            return id;
        }

        Shape New(int type, double x, double y)
        {
            Shape s = new Shape(type, doc.CurrentLayer);
            s.Pts.Add(new Vertex(x, y));
            return s;
        }

        Shape ShapeOf(int id)
        {
            Shape s;
            return doc.Shapes.TryGetValue(id, out s) ? s : null;
        }

        /// <summary>Changes a copy of the object and puts it in its place, so undo gets the old one back.</summary>
        void Modify(int id, Action<Shape> change)
        {
            Shape s = ShapeOf(id);
            if (s == null) return;
            s = s.Clone();
            change(s);
            doc.Set(doc.Shapes, id, s);
            Invalidate();
        }

        public int CreatePoint(double pt_x, double pt_y, double pt_z)
        {
            return Add(New(Shape.Point, pt_x, pt_y));
        }

        public int CreateLine(double x1, double y1, double x2, double y2)
        {
            Shape s = New(Shape.Line, x1, y1);
            s.Pts.Add(new Vertex(x2, y2));
            return Add(s);
        }

        public int CreateLine3d(short start_x, short start_y, short start_z, short end_x, short end_y, short end_z)
        {
            return CreateLine(start_x, start_y, end_x, end_y);
        }

        public int CreateRect(double p0x, double p0y, double p1x, double p1y)
        {
            Shape s = New(Shape.Polyline, p0x, p0y);
            s.Pts.AddRange(new[] { new Vertex(p1x, p0y), new Vertex(p1x, p1y), new Vertex(p0x, p1y) });
            s.Closed = true;
            return Add(s);
        }

        public int CreateLines(ref double pt_xarray, ref double pt_yarray, int array_size)
        {
            throw new NotSupportedException("CreateLines: the drawing control stand-in cannot read an array through one ref double.");
        }

        public int CreateSolid(ref double ptx_array, ref double pty_array, int array_size)
        {
            throw new NotSupportedException("CreateSolid: the drawing control stand-in cannot read an array through one ref double.");
        }

        public int CreateCircle(double cx, double cy, double radius)
        {
            Shape s = New(Shape.Circle, cx, cy);
            s.R1 = radius;
            return Add(s);
        }

        public int CreateArc(double cx, double cy, double radius, double start_ang, double end_ang)
        {
            Shape s = New(Shape.Arc, cx, cy);
            s.R1 = radius;
            s.Start = start_ang;
            s.End = end_ang;
            return Add(s);
        }

        public int CreateEllipse(double cx, double cy, double radius1, double radius2, double ang)
        {
            return CreateEllipseArc(cx, cy, radius1, radius2, ang, 0, 2 * Math.PI, Shape.Ellipse);
        }

        public int CreateEllipseArc(double cx, double cy, double radius1, double radius2, double ang, double start_ang, double end_ang)
        {
            return CreateEllipseArc(cx, cy, radius1, radius2, ang, start_ang, end_ang, Shape.EllipseArc);
        }

        /// <summary>radius1 lies along ang, radius2 square to it; the angles are measured from the radius2 axis.</summary>
        int CreateEllipseArc(double cx, double cy, double radius1, double radius2, double ang, double start_ang, double end_ang, int type)
        {
            Shape s = New(type, cx, cy);
            s.R1 = radius1;
            s.R2 = radius2;
            s.Rot = ang + Math.PI / 2;
            s.Start = start_ang;
            s.End = end_ang;
            return Add(s);
        }

        public int CreatePtListEx()
        {
            ptLists[nextPtList] = new List<Vertex>();
            return nextPtList++;
        }

        public void AddPtToPtlist(int ptlist, double x, double y, double bulge, double width)
        {
            ptLists[ptlist].Add(new Vertex(x, y, bulge));
        }

        public int CreatePolylineByPtlist(int ptlist, int flag, double width, int closed)
        {
            List<Vertex> points;
            if (!ptLists.TryGetValue(ptlist, out points) || points.Count == 0) return 0;
            Shape s = new Shape(Shape.Polyline, doc.CurrentLayer);
            s.Pts.AddRange(points);
            s.Width = width;
            s.Closed = closed != 0;
            return Add(s);
        }

        public void DeletePtList(int ptlist)
        {
            ptLists.Remove(ptlist);
        }

        public void CreateTextStyle(string name, string font, string bigfont, double height, double width_scale, double ang, int flag0, int flag1, int flag2)
        {
            doc.Styles[name] = new TextStyle { Name = name, Font = font, BigFont = bigfont, Height = height, WidthScale = width_scale, Angle = ang };
        }

        Shape NewText(int type, string text, double x, double y, string style, double height, int align)
        {
            Shape s = New(type, x, y);
            TextStyle t;
            if (doc.Styles.TryGetValue(style ?? "", out t))
            {
                s.Font = t.Font;
                s.BigFont = t.BigFont;
                s.WidthScale = t.WidthScale;
            }
            s.Str = text ?? "";
            s.Style = style ?? "";
            s.Height = height;
            s.Align = align;
            return s;
        }

        public int CreateText(string text, double x, double y, string style, double ang, double height, double width_scale, int align)
        {
            Shape s = NewText(Shape.Text, text, x, y, style, height, align);
            s.Rot = ang;
            s.WidthScale = width_scale;
            return Add(s);
        }

        public int CreateMtext(string text, string style, double height, double rect_width, double x, double y, int align, int flag)
        {
            Shape s = NewText(Shape.MText, text, x, y, style, height, align);
            s.RectWidth = rect_width;
            s.Spacing = 1;
            return Add(s);
        }

        public int CreateInsert(string blockname, double x, double y, double ang, double xscale, double yscale)
        {
            if (doc.FindBlock(blockname) == null) return 0;
            Shape s = New(Shape.Insert, x, y);
            s.Block = blockname;
            s.Rot = ang;
            s.Sx = xscale;
            s.Sy = yscale;
            return Add(s);
        }

        /// <summary>Copies the selected objects into a block definition; a block of that name is redefined.</summary>
        public int CreateBlockBySelectObjectList(string blockname, double basex, double basey, string note)
        {
            Block old = doc.FindBlock(blockname);
            Block b = new Block { Id = old != null ? old.Id : doc.NewId(), Name = blockname, BaseX = basex, BaseY = basey, Note = note ?? "" };
            foreach (int id in Selected()) b.Shapes.Add(doc.Shapes[id].Clone());
            doc.Set(doc.Blocks, b.Id, b);
            Invalidate();
            return b.Id;
        }

        public int CreateLayer(string name, int color, int linetype, int flag)
        {
            Layer l = doc.AddLayer(name, Colors.FromValue(color), linetype);
            l.Flags = flag;
            Invalidate();
            return l.Id;
        }

        /// <summary>The IDs of a list: -1 every object, -2 (or 0) the selection, -5 the block definitions.</summary>
        int[] List(int list)
        {
            switch (list)
            {
                case (int)ENTITY_OPTION.ENTLIST_ALL:
                    return doc.Shapes.Keys.ToArray();
                case (int)ENTITY_OPTION.ENTLIST_SELECTED:
                case 0:
                    return Selected().ToArray();
                case (int)ENTITY_OPTION.ENTLIST_BLOCK:
                    return doc.Blocks.Keys.ToArray();
            }
            return new int[0];
        }

        public int GetListCount(int list)
        {
            return List(list).Length;
        }

        public int GetFirstObject(int list)
        {
            walk = List(list);
            walkAt = 0;
            return walk.Length > 0 ? walk[0] : 0;
        }

        /// <summary>The ID after prev_id in the list of the last GetFirstObject, skipping deleted ones; 0 past the end.</summary>
        public int GetNextObject(int prev_id)
        {
            int i = walkAt < walk.Length && walk[walkAt] == prev_id ? walkAt : Array.IndexOf(walk, prev_id);
            if (i < 0) return 0;
            for (walkAt = i + 1; walkAt < walk.Length; walkAt++)
                if (doc.Shapes.ContainsKey(walk[walkAt]) || doc.Blocks.ContainsKey(walk[walkAt])) return walk[walkAt];
            return 0;
        }

        public int GetObjectType(int id)
        {
            Shape s = ShapeOf(id);
            return s != null ? s.Type : -1;
        }

        /// <summary>code ≥ 0: vertex or spline point; -1 position or start, -2 end, -3 centre, -5 text base, -15/-16 spline tangents.</summary>
        Vertex PointOf(int id, int code)
        {
            Shape s = ShapeOf(id);
            if (s == null) return new Vertex();
            if (code >= 0) return code < s.DefPoints.Count ? s.DefPoints[code] : new Vertex();
            switch (code)
            {
                case -1:
                case -3:
                case -5:
                    return s.Pts.Count > 0 ? s.Pts[0] : new Vertex();
                case -2:
                    return s.Pts.Count > 0 ? s.Pts[s.Pts.Count - 1] : new Vertex();
                case -15:
                    return s.StartTan;
                case -16:
                    return s.EndTan;
            }
            return new Vertex();
        }

        public double GetPointX(int id, int code)
        {
            return PointOf(id, code).X;
        }

        public double GetPointY(int id, int code)
        {
            return PointOf(id, code).Y;
        }

        /// <summary>code -19: point index of the object drawn as lines (a spline's curve).</summary>
        Vertex EdgePoint(int id, int index, int code)
        {
            Shape s = ShapeOf(id);
            if (s == null || code != -19) return new Vertex();
            Vertex[] edge = s.Outline(doc).FirstOrDefault() ?? new Vertex[0];
            return index >= 0 && index < edge.Length ? edge[index] : new Vertex();
        }

        public double GetPointXEx(int id, int index, int code)
        {
            return EdgePoint(id, index, code).X;
        }

        public double GetPointYEx(int id, int index, int code)
        {
            return EdgePoint(id, index, code).Y;
        }

        public double GetReal(int id, int code)
        {
            Shape s = ShapeOf(id);
            if (s == null) return 0;
            switch (code)
            {
                case -100:
                    return s.Outline(doc).Sum(line => Shape.Length(line));
                case -102:
                case -111:
                    return s.Rot;
                case -103:
                    return s.R1;
                case -104:
                    return s.R2;
                case -112:
                    return s.Height;
                case -113:
                    return s.WidthScale;
                case -115:
                    return s.Oblique;
                case -116:
                    return s.Spacing;
                case -120:
                    return s.Start;
                case -121:
                    return s.End;
                case -126:
                    return s.ColumnSpace;
                case -135:
                    return s.FitTol;
            }
            return 0;
        }

        /// <summary>code -132: the bulge of vertex index.</summary>
        public double GetRealEx(int id, int index, int code)
        {
            Shape s = ShapeOf(id);
            return s != null && code == -132 && index >= 0 && index < s.Pts.Count ? s.Pts[index].Bulge : 0;
        }

        public int GetLong(int id, LONG_OPTION code)
        {
            Shape s = ShapeOf(id);
            if (s == null) return 0;
            switch (code)
            {
                case LONG_OPTION.LONG_PTCOUNT:
                case LONG_OPTION.LONG_CTRL_PTCOUNT:
                    return s.Pts.Count;
                case LONG_OPTION.LONG_FIT_PTCOUNT:
                    return s.DefPoints.Count;
                case LONG_OPTION.LONG_TEXT_ALI:
                    return s.Align;
                case LONG_OPTION.LONG_COLOR_BY_LAYER:
                    return doc.ColorOf(s).ToArgb();
                case LONG_OPTION.LONG_BSPLINE_DEGREE:
                    return s.Degree;
                case LONG_OPTION.LONG_POS_EDGE_SIZE:
                    return (s.Outline(doc).FirstOrDefault() ?? new Vertex[0]).Length;
            }
            return 0;
        }

        public string GetString(int id, STRING_OPTION code)
        {
            Shape s = ShapeOf(id);
            Block b;
            if (s == null) return code == STRING_OPTION.STRING_BLOCK_NAME && doc.Blocks.TryGetValue(id, out b) ? b.Name : "";
            switch (code)
            {
                case STRING_OPTION.STRING_TEXT:
                    return s.Str;
                case STRING_OPTION.STRING_FONT:
                    return s.Font;
                case STRING_OPTION.STRING_BIGFONT:
                    return s.BigFont;
                case STRING_OPTION.STRING_BLOCK_NAME:
                    return s.Block;
                case STRING_OPTION.STRING_LAYER:
                    return s.Layer;
            }
            return "";
        }

        public AsPtList GetPtList(int id)
        {
            Shape s = ShapeOf(id);
            return new PointList(this, s == null ? new Vertex[0] : s.Pts.Count > 1 ? (IEnumerable<Vertex>)s.Pts : s.Outline(doc).FirstOrDefault() ?? new Vertex[0]);
        }

        public int IsClosed(int id)
        {
            Shape s = ShapeOf(id);
            return s != null && (s.Closed || s.Type == Shape.Circle || s.Type == Shape.Ellipse) ? 1 : 0;
        }

        public void SetString(int id, STRING_OPTION code, string value)
        {
            if (code == STRING_OPTION.STRING_LAYER) Modify(id, s => s.Layer = value ?? "");
            if (code == STRING_OPTION.STRING_TEXT) Modify(id, s => s.Str = value ?? "");
        }

        /// <summary>Code -226 sets the object's colour (ARGB or COLORREF, see Colors).</summary>
        public void SetLong(int id, LONG_OPTION code, int value)
        {
            if (code == LONG_OPTION.LONG_COLOR_BY_LAYER || code == LONG_OPTION.lo_LayerColor) Modify(id, s => s.Color = value);
        }

        public void SetObjectColor(int id, int color)
        {
            Modify(id, s => s.Color = color);
        }

        /// <summary>Deletes an object, or a block definition with its inserts; -2 deletes every selected object as one undo step.</summary>
        public void DeleteObject(int id)
        {
            if (id == (int)ENTITY_OPTION.ENTLIST_SELECTED)
            {
                doc.Begin();
                foreach (int s in Selected()) doc.Set(doc.Shapes, s, null);
                doc.End();
                selection.Clear();
            }
            else if (doc.Shapes.ContainsKey(id))
            {
                doc.Set(doc.Shapes, id, null);
            }
            else if (doc.Blocks.ContainsKey(id))
            {
                doc.Begin();
                foreach (int s in doc.Shapes.Where(p => p.Value.Type == Shape.Insert && string.Equals(p.Value.Block, doc.Blocks[id].Name, StringComparison.OrdinalIgnoreCase)).Select(p => p.Key).ToList()) doc.Set(doc.Shapes, s, null);
                doc.Set(doc.Blocks, id, null);
                doc.End();
            }
            Invalidate();
        }

        /// <summary>The selection, without objects deleted since they were picked.</summary>
        List<int> Selected()
        {
            selection.RemoveAll(id => !doc.Shapes.ContainsKey(id));
            return selection;
        }

        public int GetSelectCount()
        {
            return Selected().Count;
        }

        public int GetSelectObject(int index)
        {
            return index >= 0 && index < Selected().Count ? selection[index] : 0;
        }

        public void ClearSelectlist(int list)
        {
            selection.Clear();
            Invalidate();
        }

        public void AddObjectToSelectList(int id, int list)
        {
            if (doc.Shapes.ContainsKey(id) && !selection.Contains(id)) selection.Add(id);
            Invalidate();
        }

        public void SetCurrentLayer(string name)
        {
            doc.CurrentLayer = name ?? "0";
        }

        public int IsCanUndo()
        {
            return doc.CanUndo ? 1 : 0;
        }

        public int IsCanRedo()
        {
            return doc.CanRedo ? 1 : 0;
        }

        public void Undo()
        {
            doc.Undo();
            Invalidate();
        }

        public void Redo()
        {
            doc.Redo();
            Invalidate();
        }

        public void ModifyBegin(string caption)
        {
            doc.Begin();
        }

        public void ModifyEnd()
        {
            doc.End();
        }

        public void RedrawObject(int id)
        {
            Invalidate();
        }

        /// <summary>The stand-in holds one drawing, which is always the active one.</summary>
        public void SetActive()
        {
        }

        /// <summary>The stand-in has no tool bar of its own, so there are no buttons to disable.</summary>
        public void DisableButton(int button_id)
        {
        }

        /// <summary>No switch of the stand-in depends on these options.</summary>
        public void SetDefaultBool(DEFAULT_BOOL_OPTION option, int value)
        {
        }

        /// <summary>A template is not read: the new drawing is always empty.</summary>
        public void NewFile(string template)
        {
            Replace(new Document());
        }

        public void OpenFile(string filename)
        {
            if (RefuseDwg(filename)) return;
            try
            {
                Replace(Dxf.Read(filename));
                ZoomAll();
            }
            catch (Exception ex)
            {
                MessageBox.Show("Cannot open " + filename + ": " + ex.Message, "DXF");
            }
        }

        public void SaveFile(string filename)
        {
            if (RefuseDwg(filename)) return;
            try
            {
                Dxf.Write(doc, filename);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Cannot save " + filename + ": " + ex.Message, "DXF");
            }
        }

        /// <summary>No reader or writer of DWG can be had, so DWG files are refused with a message.</summary>
        static bool RefuseDwg(string filename)
        {
            if (!string.Equals(Path.GetExtension(filename), ".dwg", StringComparison.OrdinalIgnoreCase)) return false;
            MessageBox.Show("DWG files cannot be opened or saved here; the drawing control reads and writes DXF only. Please use a DXF file.", "DWG");
            return true;
        }

        void Replace(Document drawing)
        {
            doc = drawing;
            selection.Clear();
            walk = new int[0];
            Invalidate();
        }
    }
}
