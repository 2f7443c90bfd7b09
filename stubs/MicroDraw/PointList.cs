// Stand-in for the MicroDraw ActiveX control, which cannot be had here: the point and point-list
// objects its GetCurrentPoint and GetPtList hand out.
using System;
using System.Collections.Generic;
using MICRODRAWOCXLib;

namespace AxMICRODRAWOCXLib
{
    /// <summary>A point in drawing units; it serves as AsPt and as a node of a PointList.</summary>
    internal sealed class PointNode : AsPt, AsPtListNode
    {
        readonly MicroDrawBox box;
        readonly PointList list;
        readonly int index;

        public PointNode(MicroDrawBox box, double x, double y, PointList list = null, int index = 0)
        {
            this.box = box;
            this.x = x;
            this.y = y;
            this.list = list;
            this.index = index;
        }

        public double x { get; set; }

        public double y { get; set; }

        public double z { get; set; }

        public void DrawingToScreen()
        {
            System.Drawing.PointF p = box.ToScreen(new Vertex(x, y));
            x = p.X;
            y = p.Y;
        }

        public void ScreenToDrawing()
        {
            Vertex p = box.ToDrawing(x, y);
            x = p.X;
            y = p.Y;
        }

        public AsPtListNode GetNext()
        {
            return list != null && index + 1 < list.count() ? list.Points(index + 1) : null;
        }

        public AsPtListNode GetPrev()
        {
            return list != null && index > 0 ? list.Points(index - 1) : null;
        }
    }

    /// <summary>The vertices of an object, as GetPtList gives them; the program reads count and Points.</summary>
    internal sealed class PointList : AsPtList
    {
        readonly List<PointNode> nodes = new List<PointNode>();

        public PointList(MicroDrawBox box, IEnumerable<Vertex> points)
        {
            foreach (Vertex v in points) nodes.Add(new PointNode(box, v.X, v.Y, this, nodes.Count));
        }

        public int count()
        {
            return nodes.Count;
        }

        public AsPtListNode Points(int index)
        {
            return nodes[index];
        }

        public AsPtListNode GetHead()
        {
            return nodes.Count > 0 ? nodes[0] : null;
        }

        public AsPtListNode GetTail()
        {
            return nodes.Count > 0 ? nodes[nodes.Count - 1] : null;
        }

        static Exception Unused()
        {
            return new NotSupportedException("The drawing control stand-in's point list only gives its points.");
        }

        public int AddPoint(double x, double y, double z) { throw Unused(); }
        public void Rotate(double basex, double basey, double angle) { throw Unused(); }
        public void Scale(double basex, double basey, double scalex, double scaley) { throw Unused(); }
        public void Mirror(double pt0x, double pt0y, double pt1x, double pt1y) { throw Unused(); }
        public void Move(double basex, double basey, double newptx, double newpty) { throw Unused(); }
        public void Clear() { throw Unused(); }
        public void SetPoint(int index, double x, double y, double z) { throw Unused(); }
        public AsRect Rect() { throw Unused(); }
        public double GetArea() { throw Unused(); }
        public double GetLength() { throw Unused(); }
        public AsPtList IntersectPtList(AsPtList ptlist) { throw Unused(); }
        public void Append(AsPtList ptlist) { throw Unused(); }
        public void OderPoints(short flag) { throw Unused(); }
        public void FilterSamePoints(short flag) { throw Unused(); }
        public void Reverse() { throw Unused(); }
        public void Offset(double val) { throw Unused(); }
        public short RemovePoint(int index) { throw Unused(); }
        public double GetMaxX(short if_fabs) { throw Unused(); }
        public double GetMaxY(short if_fabs) { throw Unused(); }
        public double GetMinX(short if_abs) { throw Unused(); }
        public double GetMinY(short if_fabs) { throw Unused(); }
        public bool FindTheSamePoint(double pt_x, double pt_y, double pt_z) { throw Unused(); }
    }
}
