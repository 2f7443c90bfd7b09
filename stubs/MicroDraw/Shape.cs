// Stand-in for the MicroDraw ActiveX control, which cannot be had here: one drawing object and
// the geometry the stand-in paints, picks and measures with.
using System;
using System.Collections.Generic;
using System.Drawing;

namespace AxMICRODRAWOCXLib
{
    internal struct Vertex
    {
        public double X, Y, Bulge;

        public Vertex(double x, double y, double bulge = 0)
        {
            X = x;
            Y = y;
            Bulge = bulge;
        }
    }

    /// <summary>
    /// A drawing object. Type holds the control's type code. Pts[0] is the position, centre, base
    /// point or first vertex; a line keeps its end in Pts[1], a spline its control points in Pts.
    /// Angles are radians. An ellipse keeps R2 along Rot and R1 square to it, and its Start/End are
    /// polar angles from the R2 axis (so Rot is the creation angle + 90°).
    /// </summary>
    internal sealed class Shape
    {
        public const int Point = 0, Line = 1, PointList = 2, Circle = 6, Arc = 7, Ellipse = 8, EllipseArc = 9,
            Spline = 10, Polyline = 12, Text = 13, MText = 14, Insert = 22;

        public int Type;
        public string Layer;
        public int? Color;
        public List<Vertex> Pts = new List<Vertex>();
        public List<Vertex> Fit = new List<Vertex>();
        public List<double> Knots = new List<double>();
        public Vertex StartTan, EndTan;
        public int Degree = 3;
        public double FitTol, Width, R1, R2, Rot, Start, End;
        public bool Closed;
        public string Str = "", Style = "", Font = "", BigFont = "", Block = "";
        public double Height, WidthScale = 1, Oblique, Spacing, ColumnSpace, RectWidth, Sx = 1, Sy = 1;
        public int Align = 7;

        public Shape(int type, string layer)
        {
            Type = type;
            Layer = layer;
        }

        public Shape Clone()
        {
            Shape s = (Shape)MemberwiseClone();
            s.Pts = new List<Vertex>(Pts);
            s.Fit = new List<Vertex>(Fit);
            s.Knots = new List<double>(Knots);
            return s;
        }

        /// <summary>Spline points reached by index: the fit points, or the control points when there are none.</summary>
        public List<Vertex> DefPoints
        {
            get { return Type == Spline && Fit.Count > 0 ? Fit : Pts; }
        }

        /// <summary>The object as lines in drawing units; a text gives its box.</summary>
        public List<Vertex[]> Outline(Document doc)
        {
            return Outline(doc, 0);
        }

        List<Vertex[]> Outline(Document doc, int depth)
        {
            List<Vertex[]> o = new List<Vertex[]>();
            switch (Type)
            {
                case Point:
                    o.Add(new[] { Pts[0] });
                    break;
                case Line:
                    o.Add(new[] { Pts[0], Pts[1] });
                    break;
                case PointList:
                case Polyline:
                    o.Add(PolylinePoints());
                    break;
                case Circle:
                    o.Add(ArcPoints(Pts[0], R1, 0, 2 * Math.PI));
                    break;
                case Arc:
                    o.Add(ArcPoints(Pts[0], R1, Start, Sweep(Start, End)));
                    break;
                case Ellipse:
                    o.Add(EllipsePoints(0, 2 * Math.PI));
                    break;
                case EllipseArc:
                    double s0 = EllipseParam(Start), s1 = EllipseParam(End);
                    while (s1 <= s0) s1 += 2 * Math.PI;
                    o.Add(EllipsePoints(s0, s1));
                    break;
                case Spline:
                    o.Add(SplinePoints().ToArray());
                    break;
                case Text:
                case MText:
                    o.Add(TextBox());
                    break;
                case Insert:
                    Block b = doc.FindBlock(Block);
                    if (b == null || depth > 16) break;
                    foreach (Shape m in b.Shapes)
                        foreach (Vertex[] line in m.Outline(doc, depth + 1))
                        {
                            Vertex[] t = new Vertex[line.Length];
                            for (int i = 0; i < line.Length; i++) t[i] = Place(line[i], b);
                            o.Add(t);
                        }
                    break;
            }
            return o;
        }

        /// <summary>A block point placed by this insert: scaled, turned by Rot, moved to Pts[0].</summary>
        Vertex Place(Vertex p, Block b)
        {
            double x = (p.X - b.BaseX) * Sx, y = (p.Y - b.BaseY) * Sy;
            double c = Math.Cos(Rot), s = Math.Sin(Rot);
            return new Vertex(Pts[0].X + x * c - y * s, Pts[0].Y + x * s + y * c);
        }

        public static double Sweep(double start, double end)
        {
            double s = end - start;
            while (s <= 0) s += 2 * Math.PI;
            while (s > 2 * Math.PI) s -= 2 * Math.PI;
            return s;
        }

        static Vertex[] ArcPoints(Vertex c, double r, double start, double sweep)
        {
            int n = Math.Max(4, (int)Math.Ceiling(Math.Abs(sweep) / (2 * Math.PI) * 96));
            Vertex[] p = new Vertex[n + 1];
            for (int i = 0; i <= n; i++)
            {
                double a = start + sweep * i / n;
                p[i] = new Vertex(c.X + r * Math.Cos(a), c.Y + r * Math.Sin(a));
            }
            return p;
        }

        Vertex[] PolylinePoints()
        {
            List<Vertex> p = new List<Vertex>();
            int count = Pts.Count, segments = Closed ? count : count - 1;
            for (int i = 0; i < count; i++)
            {
                Vertex a = Pts[i];
                p.Add(a);
                if (i >= segments || a.Bulge == 0) continue;
                Vertex b = Pts[(i + 1) % count];
                double dx = b.X - a.X, dy = b.Y - a.Y, chord = Math.Sqrt(dx * dx + dy * dy);
                if (chord == 0) continue;
                // The centre lies left of the chord for a positive bulge, at h from its middle.
                double h = chord * (1 - a.Bulge * a.Bulge) / (4 * a.Bulge);
                Vertex c = new Vertex((a.X + b.X) / 2 - dy / chord * h, (a.Y + b.Y) / 2 + dx / chord * h);
                double r = Math.Sqrt((a.X - c.X) * (a.X - c.X) + (a.Y - c.Y) * (a.Y - c.Y));
                Vertex[] arc = ArcPoints(c, r, Math.Atan2(a.Y - c.Y, a.X - c.X), 4 * Math.Atan(a.Bulge));
                for (int j = 1; j < arc.Length - 1; j++) p.Add(arc[j]);
            }
            if (Closed && count > 1) p.Add(Pts[0]);
            return p.ToArray();
        }

        /// <summary>The parameter of the ellipse point that lies at polar angle a from the R2 axis.</summary>
        public double EllipseParam(double a)
        {
            return Math.Atan2(R2 * Math.Sin(a), R1 * Math.Cos(a));
        }

        /// <summary>The polar angle from the R2 axis of the ellipse point at parameter t.</summary>
        public double EllipseAngle(double t)
        {
            return Math.Atan2(R1 * Math.Sin(t), R2 * Math.Cos(t));
        }

        Vertex[] EllipsePoints(double s0, double s1)
        {
            int n = Math.Max(4, (int)Math.Ceiling((s1 - s0) / (2 * Math.PI) * 96));
            double c = Math.Cos(Rot), s = Math.Sin(Rot);
            Vertex[] p = new Vertex[n + 1];
            for (int i = 0; i <= n; i++)
            {
                double t = s0 + (s1 - s0) * i / n, x = R2 * Math.Cos(t), y = R1 * Math.Sin(t);
                p[i] = new Vertex(Pts[0].X + x * c - y * s, Pts[0].Y + x * s + y * c);
            }
            return p;
        }

        /// <summary>The curve as points: the B-spline of the control points, or the fit points joined.</summary>
        public List<Vertex> SplinePoints()
        {
            int n = Pts.Count, p = Degree;
            if (p < 1 || n <= p) return new List<Vertex>(n > 0 ? Pts : Fit);
            List<double> k = Knots;
            if (k.Count != n + p + 1)
            {
                k = new List<double>();
                for (int i = 0; i < n + p + 1; i++) k.Add(Math.Min(Math.Max(i - p, 0), n - p));
            }
            double u0 = k[p], u1 = k[n];
            int steps = 8 * n;
            List<Vertex> r = new List<Vertex>();
            for (int i = 0; i <= steps; i++) r.Add(DeBoor(k, p, u0 + (u1 - u0) * i / steps));
            return r;
        }

        Vertex DeBoor(List<double> k, int p, double u)
        {
            int span = p;
            while (span < Pts.Count - 1 && u >= k[span + 1]) span++;
            Vertex[] d = new Vertex[p + 1];
            for (int j = 0; j <= p; j++) d[j] = Pts[j + span - p];
            for (int r = 1; r <= p; r++)
                for (int j = p; j >= r; j--)
                {
                    double den = k[j + 1 + span - r] - k[j + span - p];
                    double a = den == 0 ? 0 : (u - k[j + span - p]) / den;
                    d[j] = new Vertex((1 - a) * d[j - 1].X + a * d[j].X, (1 - a) * d[j - 1].Y + a * d[j].Y);
                }
            return d[p];
        }

        /// <summary>The text as display lines: an mtext's \P breaks become new lines.</summary>
        public string[] TextLines()
        {
            string s = Type == MText ? Str.Replace("\\P", "\n") : Str;
            return s.Split('\n');
        }

        /// <summary>The box a text roughly covers, placed by its alignment (1..9, 7 = bottom left).</summary>
        Vertex[] TextBox()
        {
            string[] lines = TextLines();
            int longest = 0;
            foreach (string l in lines) longest = Math.Max(longest, l.Length);
            double w = Math.Max(longest, 1) * Height * 0.7 * WidthScale, h = Height * (lines.Length * 1.5 - 0.5);
            int a = Align >= 1 && Align <= 9 ? Align : 7;
            double left = -w * ((a - 1) % 3) / 2, top = h * ((a - 1) / 3) / 2;
            double c = Math.Cos(Rot), s = Math.Sin(Rot);
            Vertex[] box = new Vertex[5];
            double[,] corner = { { left, top }, { left + w, top }, { left + w, top - h }, { left, top - h }, { left, top } };
            for (int i = 0; i < 5; i++)
                box[i] = new Vertex(Pts[0].X + corner[i, 0] * c - corner[i, 1] * s, Pts[0].Y + corner[i, 0] * s + corner[i, 1] * c);
            return box;
        }

        /// <summary>How far p lies from the object's lines; 0 inside a text's box.</summary>
        public double Distance(Document doc, Vertex p)
        {
            double best = double.MaxValue;
            foreach (Vertex[] line in Outline(doc))
            {
                if ((Type == Text || Type == MText) && Inside(line, p)) return 0;
                if (line.Length == 1) best = Math.Min(best, Math.Sqrt((p.X - line[0].X) * (p.X - line[0].X) + (p.Y - line[0].Y) * (p.Y - line[0].Y)));
                for (int i = 0; i + 1 < line.Length; i++) best = Math.Min(best, SegmentDistance(p, line[i], line[i + 1]));
            }
            return best;
        }

        static double SegmentDistance(Vertex p, Vertex a, Vertex b)
        {
            double dx = b.X - a.X, dy = b.Y - a.Y, len = dx * dx + dy * dy;
            double t = len == 0 ? 0 : Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / len));
            double x = a.X + t * dx - p.X, y = a.Y + t * dy - p.Y;
            return Math.Sqrt(x * x + y * y);
        }

        static bool Inside(Vertex[] ring, Vertex p)
        {
            bool inside = false;
            for (int i = 0, j = ring.Length - 1; i < ring.Length; j = i++)
                if ((ring[i].Y > p.Y) != (ring[j].Y > p.Y) &&
                    p.X < (ring[j].X - ring[i].X) * (p.Y - ring[i].Y) / (ring[j].Y - ring[i].Y) + ring[i].X)
                    inside = !inside;
            return inside;
        }

        public static double Length(Vertex[] line)
        {
            double l = 0;
            for (int i = 0; i + 1 < line.Length; i++)
                l += Math.Sqrt((line[i + 1].X - line[i].X) * (line[i + 1].X - line[i].X) + (line[i + 1].Y - line[i].Y) * (line[i + 1].Y - line[i].Y));
            return l;
        }
    }

    /// <summary>
    /// Colours: a value with a non-zero alpha byte is ARGB (Color.ToArgb), any other a COLORREF
    /// (0x00BBGGRR); DXF files carry the AutoCAD colour index (ACI) besides the true colour.
    /// </summary>
    internal static class Colors
    {
        public static Color FromValue(int value)
        {
            return (value >> 24) != 0 ? Color.FromArgb(value) : ColorTranslator.FromWin32(value);
        }

        public static Color FromAci(int i)
        {
            Color[] basic = { Color.Black, Color.Red, Color.Yellow, Color.Lime, Color.Cyan, Color.Blue, Color.Magenta, Color.White,
                Color.FromArgb(128, 128, 128), Color.FromArgb(192, 192, 192) };
            i = Math.Abs(i);
            if (i < 10) return basic[i];
            if (i >= 250)
            {
                int g = Math.Min(255, 51 + 41 * (i - 250));
                return Color.FromArgb(g, g, g);
            }
            // 10..249: 24 hues 15° apart, each in five shades, full and half saturation.
            int hue = (i - 10) / 10, shade = (i - 10) % 10;
            double v = new[] { 1.0, 0.8, 0.6, 0.5, 0.3 }[shade / 2], sat = shade % 2 == 0 ? 1 : 0.5;
            double h = hue * 15 / 60.0, f = h - Math.Floor(h);
            double p = v * (1 - sat), q = v * (1 - sat * f), t = v * (1 - sat * (1 - f));
            double[] rgb;
            switch ((int)Math.Floor(h) % 6)
            {
                case 0: rgb = new[] { v, t, p }; break;
                case 1: rgb = new[] { q, v, p }; break;
                case 2: rgb = new[] { p, v, t }; break;
                case 3: rgb = new[] { p, q, v }; break;
                case 4: rgb = new[] { t, p, v }; break;
                default: rgb = new[] { v, p, q }; break;
            }
            return Color.FromArgb((int)Math.Round(rgb[0] * 255), (int)Math.Round(rgb[1] * 255), (int)Math.Round(rgb[2] * 255));
        }

        public static int ToAci(Color c)
        {
            int best = 7, dist = int.MaxValue;
            for (int i = 1; i < 256; i++)
            {
                Color a = FromAci(i);
                int d = (a.R - c.R) * (a.R - c.R) + (a.G - c.G) * (a.G - c.G) + (a.B - c.B) * (a.B - c.B);
                if (d < dist)
                {
                    dist = d;
                    best = i;
                }
            }
            return best;
        }
    }
}
