// Stand-in for the MicroDraw ActiveX control, which cannot be had here: reads and writes its
// drawing as ASCII DXF (layers, text styles, blocks, and the object types the program reads).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;

namespace AxMICRODRAWOCXLib
{
    internal static class Dxf
    {
        const double Deg = Math.PI / 180;

        /// <summary>One DXF record: the text after a 0 group and the groups up to the next one.</summary>
        sealed class Record
        {
            public readonly string Type;
            public readonly List<KeyValuePair<int, string>> Groups = new List<KeyValuePair<int, string>>();

            public Record(string type)
            {
                Type = type;
            }

            public bool Has(int code)
            {
                return Groups.Exists(g => g.Key == code);
            }

            public string S(int code, string otherwise = "")
            {
                foreach (KeyValuePair<int, string> g in Groups)
                    if (g.Key == code) return g.Value.Trim();
                return otherwise;
            }

            public double D(int code, double otherwise = 0)
            {
                return Has(code) ? Number(S(code)) : otherwise;
            }

            public int I(int code, int otherwise = 0)
            {
                return (int)D(code, otherwise);
            }

            public Vertex P(int code)
            {
                return new Vertex(D(code), D(code + 10));
            }
        }

        static double Number(string s)
        {
            return double.Parse(s, NumberStyles.Float, CultureInfo.InvariantCulture);
        }

        public static Document Read(string path)
        {
            Document doc = new Document();
            Block block = null;
            Shape polyline = null;
            string section = "";
            foreach (Record r in Records(path))
            {
                switch (r.Type)
                {
                    case "SECTION":
                        section = r.S(2);
                        break;
                    case "ENDSEC":
                        section = "";
                        break;
                    case "LAYER":
                        if (section != "TABLES") break;
                        Layer l = doc.AddLayer(r.S(2), r.Has(420) ? Color.FromArgb(255, Color.FromArgb(r.I(420))) : Colors.FromAci(r.I(62, 7)), 0);
                        l.Flags = r.I(70);
                        break;
                    case "STYLE":
                        if (section != "TABLES") break;
                        doc.Styles[r.S(2)] = new TextStyle { Name = r.S(2), Font = r.S(3), BigFont = r.S(4), Height = r.D(40), WidthScale = r.D(41, 1), Angle = r.D(50) * Deg };
                        break;
                    case "BLOCK":
                        block = new Block { Name = r.S(2), BaseX = r.D(10), BaseY = r.D(20), Note = r.S(4) };
                        break;
                    case "ENDBLK":
                        // The layout blocks of newer files hold nothing the drawing shows.
                        string layout = block == null ? "" : block.Name.TrimStart('*', '$');
                        if (block != null && !layout.StartsWith("Model_Space", StringComparison.OrdinalIgnoreCase) && !layout.StartsWith("Paper_Space", StringComparison.OrdinalIgnoreCase))
                        {
                            block.Id = doc.NewId();
                            doc.Blocks[block.Id] = block;
                        }
                        block = null;
                        break;
                    case "VERTEX":
                        // Spline frame points (16) and polyface faces (128) are no vertices of the outline.
                        if (polyline != null && (r.I(70) & (16 | 128)) == 0) polyline.Pts.Add(new Vertex(r.D(10), r.D(20), r.D(42)));
                        break;
                    case "SEQEND":
                        if (polyline != null) Add(doc, block, polyline);
                        polyline = null;
                        break;
                    default:
                        if (section != "ENTITIES" && section != "BLOCKS") break;
                        Shape s = Parse(r, doc);
                        if (s == null) break;
                        if (r.Type == "POLYLINE")
                            polyline = s;
                        else
                            Add(doc, block, s);
                        break;
                }
            }
            return doc;
        }

        static void Add(Document doc, Block block, Shape s)
        {
            if (block != null)
                block.Shapes.Add(s);
            else
                doc.Shapes[doc.NewId()] = s;
        }

        static List<Record> Records(string path)
        {
            byte[] bytes = File.ReadAllBytes(path);
            string text;
            try
            {
                text = new UTF8Encoding(false, true).GetString(bytes);
            }
            catch (DecoderFallbackException)
            {
                // Files older than DXF 2007 are in the code page their header names, e.g. ANSI_936.
                Match m = Regex.Match(Encoding.GetEncoding(28591).GetString(bytes), @"\$DWGCODEPAGE\s*\r?\n\s*3\s*\r?\n\s*ANSI_(\d+)");
                text = (m.Success ? Encoding.GetEncoding(int.Parse(m.Groups[1].Value)) : Encoding.Default).GetString(bytes);
            }
            string[] lines = text.Split(new[] { "\r\n", "\n" }, StringSplitOptions.None);
            List<Record> records = new List<Record>();
            Record current = null;
            for (int i = 0; i + 1 < lines.Length; i += 2)
            {
                int code = int.Parse(lines[i].Trim(), CultureInfo.InvariantCulture);
                string value = Regex.Replace(lines[i + 1], @"\\U\+([0-9A-Fa-f]{4})", m => ((char)Convert.ToInt32(m.Groups[1].Value, 16)).ToString());
                if (code == 0)
                {
                    current = new Record(value.Trim());
                    records.Add(current);
                    if (current.Type == "EOF") break;
                }
                else if (current != null)
                {
                    current.Groups.Add(new KeyValuePair<int, string>(code, value));
                }
            }
            return records;
        }

        static Shape Parse(Record r, Document doc)
        {
            Shape s;
            switch (r.Type)
            {
                case "POINT":
                    s = new Shape(Shape.Point, null);
                    s.Pts.Add(r.P(10));
                    break;
                case "LINE":
                    s = new Shape(Shape.Line, null);
                    s.Pts.Add(r.P(10));
                    s.Pts.Add(r.P(11));
                    break;
                case "CIRCLE":
                case "ARC":
                    s = new Shape(r.Type == "ARC" ? Shape.Arc : Shape.Circle, null);
                    s.Pts.Add(r.P(10));
                    s.R1 = r.D(40);
                    s.Start = r.D(50) * Deg;
                    s.End = r.D(51) * Deg;
                    break;
                case "ELLIPSE":
                    // DXF keeps the major axis as a vector and measures parameters from it; here R1
                    // is that axis, so the R2 axis (Rot) lies 90° before it.
                    double t0 = r.D(41), t1 = r.D(42, 2 * Math.PI), a = Math.Sqrt(r.D(11) * r.D(11) + r.D(21) * r.D(21));
                    bool full = Math.Abs(t1 - t0 - 2 * Math.PI) < 1e-9;
                    s = new Shape(full ? Shape.Ellipse : Shape.EllipseArc, null);
                    s.Pts.Add(r.P(10));
                    s.R1 = a;
                    s.R2 = a * r.D(40, 1);
                    s.Rot = Math.Atan2(r.D(21), r.D(11)) - Math.PI / 2;
                    s.Start = full ? 0 : s.EllipseAngle(t0 + Math.PI / 2);
                    s.End = full ? 2 * Math.PI : s.EllipseAngle(t1 + Math.PI / 2);
                    break;
                case "LWPOLYLINE":
                case "SPLINE":
                    s = new Shape(r.Type == "SPLINE" ? Shape.Spline : Shape.Polyline, null);
                    ReadPoints(r, s);
                    s.Closed = (r.I(70) & (r.Type == "SPLINE" ? 3 : 1)) != 0;
                    s.Width = r.D(43);
                    s.Degree = r.I(71, 3);
                    s.StartTan = r.P(12);
                    s.EndTan = r.P(13);
                    s.FitTol = r.D(44);
                    break;
                case "POLYLINE":
                    int flags = r.I(70);
                    if ((flags & (16 | 64)) != 0) return null;
                    s = new Shape((flags & 8) != 0 ? Shape.PointList : Shape.Polyline, null);
                    s.Closed = (flags & 1) != 0;
                    s.Width = r.D(40);
                    break;
                case "TEXT":
                    s = new Shape(Shape.Text, null);
                    int h = r.I(72), v = r.I(73);
                    bool aligned = h == 1 || h == 2 || h == 4 || v != 0;
                    s.Pts.Add(r.P(aligned && r.Has(11) ? 11 : 10));
                    int col = h == 1 || h == 4 ? 1 : h == 2 ? 2 : 0, row = h == 4 ? 1 : v == 3 ? 0 : v == 2 ? 1 : 2;
                    s.Align = row * 3 + col + 1;
                    s.Str = Raw(r, 1);
                    s.Height = r.D(40);
                    s.Rot = r.D(50) * Deg;
                    s.WidthScale = r.D(41, 1);
                    s.Oblique = r.D(51) * Deg;
                    break;
                case "MTEXT":
                    s = new Shape(Shape.MText, null);
                    s.Pts.Add(r.P(10));
                    s.Str = Raw(r, 3) + Raw(r, 1);
                    s.Height = r.D(40);
                    s.RectWidth = r.D(41);
                    s.Align = r.I(71, 1);
                    s.Rot = r.Has(50) ? r.D(50) * Deg : Math.Atan2(r.D(21), r.D(11, 1));
                    s.Spacing = r.D(44, 1);
                    break;
                case "INSERT":
                    s = new Shape(Shape.Insert, null);
                    s.Block = r.S(2);
                    s.Pts.Add(r.P(10));
                    s.Sx = r.D(41, 1);
                    s.Sy = r.D(42, 1);
                    s.Rot = r.D(50) * Deg;
                    break;
                default:
                    return null;
            }
            s.Layer = r.S(8, "0");
            s.Style = r.S(7, "Standard");
            TextStyle style;
            if (doc.Styles.TryGetValue(s.Style, out style))
            {
                s.Font = style.Font;
                s.BigFont = style.BigFont;
            }
            int aci = r.I(62, 256);
            if (r.Has(420))
                s.Color = Color.FromArgb(255, Color.FromArgb(r.I(420))).ToArgb();
            else if (aci > 0 && aci < 256)
                s.Color = Colors.FromAci(aci).ToArgb();
            return s;
        }

        /// <summary>All values of a code joined, untrimmed: text, and mtext's 250-character chunks.</summary>
        static string Raw(Record r, int code)
        {
            StringBuilder b = new StringBuilder();
            foreach (KeyValuePair<int, string> g in r.Groups)
                if (g.Key == code) b.Append(g.Value);
            return b.ToString();
        }

        /// <summary>Vertices with bulges (10/20/42), spline control points (10/20), fit points (11/21) and knots (40).</summary>
        static void ReadPoints(Record r, Shape s)
        {
            foreach (KeyValuePair<int, string> g in r.Groups)
            {
                switch (g.Key)
                {
                    case 10:
                        s.Pts.Add(new Vertex(Number(g.Value.Trim()), 0));
                        break;
                    case 20:
                        if (s.Pts.Count > 0) s.Pts[s.Pts.Count - 1] = new Vertex(s.Pts[s.Pts.Count - 1].X, Number(g.Value.Trim()));
                        break;
                    case 42:
                        if (s.Type == Shape.Polyline && s.Pts.Count > 0) s.Pts[s.Pts.Count - 1] = new Vertex(s.Pts[s.Pts.Count - 1].X, s.Pts[s.Pts.Count - 1].Y, Number(g.Value.Trim()));
                        break;
                    case 11:
                        s.Fit.Add(new Vertex(Number(g.Value.Trim()), 0));
                        break;
                    case 21:
                        if (s.Fit.Count > 0) s.Fit[s.Fit.Count - 1] = new Vertex(s.Fit[s.Fit.Count - 1].X, Number(g.Value.Trim()));
                        break;
                    case 40:
                        if (s.Type == Shape.Spline) s.Knots.Add(Number(g.Value.Trim()));
                        break;
                }
            }
        }

        public static void Write(Document doc, string path)
        {
            using (StreamWriter w = new StreamWriter(path, false, new UTF8Encoding(false)))
            {
                Pair(w, 0, "SECTION", 2, "HEADER", 9, "$ACADVER", 1, "AC1021", 0, "ENDSEC");
                Pair(w, 0, "SECTION", 2, "TABLES");
                Dictionary<string, Layer> layers = new Dictionary<string, Layer>(doc.Layers, StringComparer.OrdinalIgnoreCase);
                foreach (Shape s in doc.Shapes.Values)
                    if (!layers.ContainsKey(s.Layer)) layers[s.Layer] = new Layer { Name = s.Layer };
                Pair(w, 0, "TABLE", 2, "LAYER", 70, layers.Count);
                foreach (Layer l in layers.Values)
                    Pair(w, 0, "LAYER", 100, "AcDbSymbolTableRecord", 100, "AcDbLayerTableRecord", 2, l.Name, 70, l.Flags,
                        62, Colors.ToAci(l.Color), 420, l.Color.ToArgb() & 0xFFFFFF, 6, "CONTINUOUS");
                Pair(w, 0, "ENDTAB", 0, "TABLE", 2, "STYLE", 70, doc.Styles.Count);
                foreach (TextStyle t in doc.Styles.Values)
                    Pair(w, 0, "STYLE", 100, "AcDbSymbolTableRecord", 100, "AcDbTextStyleTableRecord", 2, t.Name, 70, 0,
                        40, t.Height, 41, t.WidthScale, 50, t.Angle / Deg, 71, 0, 42, t.Height, 3, t.Font, 4, t.BigFont);
                Pair(w, 0, "ENDTAB", 0, "ENDSEC", 0, "SECTION", 2, "BLOCKS");
                foreach (Block b in doc.Blocks.Values)
                {
                    Pair(w, 0, "BLOCK", 100, "AcDbEntity", 8, "0", 100, "AcDbBlockBegin", 2, b.Name, 70, 0, 10, b.BaseX, 20, b.BaseY, 30, 0, 3, b.Name, 1, "");
                    if (b.Note != "") Pair(w, 4, b.Note);
                    foreach (Shape s in b.Shapes) WriteShape(w, s, doc);
                    Pair(w, 0, "ENDBLK", 100, "AcDbEntity", 8, "0", 100, "AcDbBlockEnd");
                }
                Pair(w, 0, "ENDSEC", 0, "SECTION", 2, "ENTITIES");
                foreach (Shape s in doc.Shapes.Values) WriteShape(w, s, doc);
                Pair(w, 0, "ENDSEC", 0, "EOF");
            }
        }

        static void WriteShape(TextWriter w, Shape s, Document doc)
        {
            // An insert of a block that is gone has nothing to refer to in a file.
            if (s.Type == Shape.Insert && doc.FindBlock(s.Block) == null) return;
            string[] names = { "POINT", "LINE", "POLYLINE", "", "", "", "CIRCLE", "ARC", "ELLIPSE", "ELLIPSE", "SPLINE", "", "LWPOLYLINE", "TEXT", "MTEXT" };
            Pair(w, 0, s.Type == Shape.Insert ? "INSERT" : names[s.Type], 100, "AcDbEntity", 8, s.Layer);
            if (s.Color.HasValue)
            {
                Color c = Colors.FromValue(s.Color.Value);
                Pair(w, 62, Colors.ToAci(c), 420, c.ToArgb() & 0xFFFFFF);
            }
            switch (s.Type)
            {
                case Shape.Point:
                    Pair(w, 100, "AcDbPoint", 10, s.Pts[0].X, 20, s.Pts[0].Y, 30, 0);
                    break;
                case Shape.Line:
                    Pair(w, 100, "AcDbLine", 10, s.Pts[0].X, 20, s.Pts[0].Y, 30, 0, 11, s.Pts[1].X, 21, s.Pts[1].Y, 31, 0);
                    break;
                case Shape.Circle:
                case Shape.Arc:
                    Pair(w, 100, "AcDbCircle", 10, s.Pts[0].X, 20, s.Pts[0].Y, 30, 0, 40, s.R1);
                    if (s.Type == Shape.Arc) Pair(w, 100, "AcDbArc", 50, s.Start / Deg, 51, s.End / Deg);
                    break;
                case Shape.Ellipse:
                case Shape.EllipseArc:
                    // The longer radius becomes the major axis; DXF parameters are measured from it.
                    bool r1Major = s.R1 >= s.R2;
                    double major = r1Major ? s.R1 : s.R2, axis = r1Major ? s.Rot + Math.PI / 2 : s.Rot, shift = r1Major ? Math.PI / 2 : 0;
                    double t0 = 0, t1 = 2 * Math.PI;
                    if (s.Type == Shape.EllipseArc)
                    {
                        t0 = s.EllipseParam(s.Start) - shift;
                        t1 = s.EllipseParam(s.End) - shift;
                        while (t0 < 0) t0 += 2 * Math.PI;
                        while (t1 <= t0) t1 += 2 * Math.PI;
                    }
                    Pair(w, 100, "AcDbEllipse", 10, s.Pts[0].X, 20, s.Pts[0].Y, 30, 0, 11, major * Math.Cos(axis), 21, major * Math.Sin(axis), 31, 0,
                        40, (r1Major ? s.R2 : s.R1) / major, 41, t0, 42, t1);
                    break;
                case Shape.Polyline:
                    Pair(w, 100, "AcDbPolyline", 90, s.Pts.Count, 70, s.Closed ? 1 : 0, 43, s.Width);
                    foreach (Vertex v in s.Pts)
                    {
                        Pair(w, 10, v.X, 20, v.Y);
                        if (v.Bulge != 0) Pair(w, 42, v.Bulge);
                    }
                    break;
                case Shape.PointList:
                    Pair(w, 100, "AcDb3dPolyline", 66, 1, 10, 0, 20, 0, 30, 0, 70, s.Closed ? 9 : 8);
                    foreach (Vertex v in s.Pts)
                        Pair(w, 0, "VERTEX", 100, "AcDbEntity", 8, s.Layer, 100, "AcDbVertex", 100, "AcDb3dPolylineVertex", 10, v.X, 20, v.Y, 30, 0, 70, 32);
                    Pair(w, 0, "SEQEND", 100, "AcDbEntity", 8, s.Layer);
                    break;
                case Shape.Spline:
                    Pair(w, 100, "AcDbSpline", 210, 0, 220, 0, 230, 1, 70, 8 | (s.Closed ? 1 : 0), 71, s.Degree, 72, s.Knots.Count, 73, s.Pts.Count, 74, s.Fit.Count, 44, s.FitTol);
                    if (s.StartTan.X != 0 || s.StartTan.Y != 0) Pair(w, 12, s.StartTan.X, 22, s.StartTan.Y, 32, 0);
                    if (s.EndTan.X != 0 || s.EndTan.Y != 0) Pair(w, 13, s.EndTan.X, 23, s.EndTan.Y, 33, 0);
                    foreach (double k in s.Knots) Pair(w, 40, k);
                    foreach (Vertex v in s.Pts) Pair(w, 10, v.X, 20, v.Y, 30, 0);
                    foreach (Vertex v in s.Fit) Pair(w, 11, v.X, 21, v.Y, 31, 0);
                    break;
                case Shape.Text:
                    int a = s.Align >= 1 && s.Align <= 9 ? s.Align : 7;
                    // Bottom left is written as DXF's default, left on the baseline.
                    int h = a == 7 ? 0 : (a - 1) % 3, v73 = a == 7 ? 0 : 3 - (a - 1) / 3;
                    Pair(w, 100, "AcDbText", 10, s.Pts[0].X, 20, s.Pts[0].Y, 30, 0, 40, s.Height, 1, s.Str, 50, s.Rot / Deg, 41, s.WidthScale,
                        51, s.Oblique / Deg, 7, s.Style, 72, h, 11, s.Pts[0].X, 21, s.Pts[0].Y, 31, 0, 100, "AcDbText", 73, v73);
                    break;
                case Shape.MText:
                    Pair(w, 100, "AcDbMText", 10, s.Pts[0].X, 20, s.Pts[0].Y, 30, 0, 40, s.Height, 41, s.RectWidth, 71, s.Align, 72, 1);
                    string rest = s.Str;
                    for (; rest.Length > 250; rest = rest.Substring(250)) Pair(w, 3, rest.Substring(0, 250));
                    Pair(w, 1, rest, 7, s.Style, 50, s.Rot / Deg, 44, s.Spacing > 0 ? s.Spacing : 1);
                    break;
                case Shape.Insert:
                    Pair(w, 100, "AcDbBlockReference", 2, s.Block, 10, s.Pts[0].X, 20, s.Pts[0].Y, 30, 0, 41, s.Sx, 42, s.Sy, 43, 1, 50, s.Rot / Deg);
                    break;
            }
        }

        /// <summary>Writes code/value pairs given one after the other.</summary>
        static void Pair(TextWriter w, params object[] items)
        {
            for (int i = 0; i + 1 < items.Length; i += 2)
            {
                w.WriteLine(((int)items[i]).ToString(CultureInfo.InvariantCulture).PadLeft(3));
                object v = items[i + 1];
                w.WriteLine(v is double ? ((double)v).ToString("R", CultureInfo.InvariantCulture) : Convert.ToString(v, CultureInfo.InvariantCulture));
            }
        }
    }
}
