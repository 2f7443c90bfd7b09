// Stand-in for the MicroDraw ActiveX control, which cannot be had here: how it shows the drawing
// and takes the mouse and Esc, telling the program through the control's events.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using MICRODRAWOCXLib;

namespace AxMICRODRAWOCXLib
{
    internal sealed partial class MicroDrawBox
    {
        /// <summary>Where the control's events go: the wrapper's multicaster.</summary>
        internal _DMicroDrawOcxEvents Events;
        /// <summary>The wrapper, told of keys the program may watch with PreviewKeyDown.</summary>
        internal AxMicroDrawOcx Host;
        double scale = 1, viewX, viewY;
        Vertex cursor;
        Color activeColor = Color.Yellow;
        string waterText, waterFont;
        int waterSize, waterAlpha;

        public MicroDrawBox()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.Selectable, true);
            BackColor = Color.Black;
            Dock = DockStyle.Fill;
        }

        internal PointF ToScreen(Vertex p)
        {
            return new PointF((float)(Width / 2.0 + (p.X - viewX) * scale), (float)(Height / 2.0 - (p.Y - viewY) * scale));
        }

        internal Vertex ToDrawing(double x, double y)
        {
            return new Vertex(viewX + (x - Width / 2.0) / scale, viewY - (y - Height / 2.0) / scale);
        }

        /// <summary>Fits every object into the control, with a small margin.</summary>
        public void ZoomAll()
        {
            double minX = double.MaxValue, minY = double.MaxValue, maxX = double.MinValue, maxY = double.MinValue;
            foreach (Shape s in doc.Shapes.Values)
                foreach (Vertex[] line in s.Outline(doc))
                    foreach (Vertex p in line)
                    {
                        minX = Math.Min(minX, p.X);
                        minY = Math.Min(minY, p.Y);
                        maxX = Math.Max(maxX, p.X);
                        maxY = Math.Max(maxY, p.Y);
                    }
            if (minX > maxX) return;
            viewX = (minX + maxX) / 2;
            viewY = (minY + maxY) / 2;
            double w = Math.Max(maxX - minX, 1e-6), h = Math.Max(maxY - minY, 1e-6);
            scale = Math.Min(Math.Max(Width, 1) / w, Math.Max(Height, 1) / h) * 0.9;
            Invalidate();
        }

        public AsPt GetCurrentPoint()
        {
            return new PointNode(this, cursor.X, cursor.Y);
        }

        /// <summary>A passing line in the active colour, gone at the next repaint.</summary>
        public void DrawLine(double x1, double y1, double x2, double y2)
        {
            if (!IsHandleCreated) return;
            using (Graphics g = CreateGraphics())
            using (Pen pen = new Pen(activeColor))
                g.DrawLine(pen, ToScreen(new Vertex(x1, y1)), ToScreen(new Vertex(x2, y2)));
        }

        public void SetDefaultLong(DEFAULT_LONG_OPTION option, int value)
        {
            if (option == DEFAULT_LONG_OPTION.DL_ACTIVE_COLOR) activeColor = Colors.FromValue(value);
        }

        /// <summary>A watermark over the drawing: the text in font, value1 its size in points, value2 its opacity (0..255).</summary>
        public void SetUserWaterInfo(string text, string font, int value1, int value2)
        {
            waterText = text;
            waterFont = font;
            waterSize = value1;
            waterAlpha = value2;
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            HashSet<int> selected = new HashSet<int>(Selected());
            foreach (KeyValuePair<int, Shape> item in doc.Shapes) PaintShape(g, item.Value, selected.Contains(item.Key));
            if (string.IsNullOrEmpty(waterText)) return;
            using (Font f = new Font(string.IsNullOrEmpty(waterFont) ? FontFamily.GenericSansSerif.Name : waterFont, Math.Max(waterSize, 1)))
            using (Brush b = new SolidBrush(Color.FromArgb(Math.Max(0, Math.Min(255, waterAlpha)), Color.Silver)))
            using (StringFormat format = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center })
                g.DrawString(waterText, f, b, ClientRectangle, format);
        }

        void PaintShape(Graphics g, Shape s, bool selected)
        {
            Color c = doc.ColorOf(s);
            // Black would vanish on the black ground, so it is shown white, as CAD programs do.
            if (c.R + c.G + c.B < 60) c = Color.White;
            using (Pen pen = new Pen(c) { DashStyle = selected ? DashStyle.Dash : DashStyle.Solid })
            {
                if ((s.Type == Shape.Text || s.Type == Shape.MText) && s.Height * scale >= 2)
                {
                    PaintText(g, s, c);
                    if (!selected) return;
                }
                foreach (Vertex[] line in s.Outline(doc))
                {
                    PointF[] p = line.Select(ToScreen).ToArray();
                    if (p.Length == 1)
                    {
                        g.DrawLine(pen, p[0].X - 3, p[0].Y, p[0].X + 3, p[0].Y);
                        g.DrawLine(pen, p[0].X, p[0].Y - 3, p[0].X, p[0].Y + 3);
                    }
                    else if (p.Length > 1)
                    {
                        g.DrawLines(pen, p);
                    }
                }
            }
        }

        void PaintText(Graphics g, Shape s, Color c)
        {
            string text = string.Join("\n", s.TextLines());
            GraphicsState state = g.Save();
            PointF at = ToScreen(s.Pts[0]);
            g.TranslateTransform(at.X, at.Y);
            g.RotateTransform((float)(-s.Rot * 180 / Math.PI));
            g.ScaleTransform((float)(s.WidthScale > 0 ? s.WidthScale : 1), 1);
            using (Font f = new Font(FontFamily.GenericSansSerif, (float)(s.Height * scale), GraphicsUnit.Pixel))
            using (Brush b = new SolidBrush(c))
            {
                SizeF size = g.MeasureString(text, f);
                int a = s.Align >= 1 && s.Align <= 9 ? s.Align : 7;
                g.DrawString(text, f, b, -size.Width * ((a - 1) % 3) / 2, -size.Height * ((a - 1) / 3) / 2);
            }
            g.Restore(state);
        }

        static short Button(MouseButtons b)
        {
            return (short)((b & MouseButtons.Left) != 0 ? 1 : (b & MouseButtons.Right) != 0 ? 2 : (b & MouseButtons.Middle) != 0 ? 4 : 0);
        }

        static short Shift()
        {
            return (short)(((ModifierKeys & Keys.Shift) != 0 ? 1 : 0) | ((ModifierKeys & Keys.Control) != 0 ? 2 : 0) | ((ModifierKeys & Keys.Alt) != 0 ? 4 : 0));
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            Focus();
            if (Events != null) Events.MouseDown(Button(e.Button), Shift(), e.X, e.Y);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            cursor = ToDrawing(e.X, e.Y);
            if (Events != null) Events.MouseMove(Button(e.Button), Shift(), e.X, e.Y);
        }

        /// <summary>Tells of the button, then a left click picks the nearest object and AfterMouseUp follows.</summary>
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            short button = Button(e.Button);
            if (Events != null) Events.MouseUp(button, Shift(), e.X, e.Y);
            if (e.Button != MouseButtons.Left) return;
            Pick(e.X, e.Y);
            if (Events != null) Events.AfterMouseUp(button, e.X, e.Y, 0);
        }

        void Pick(int x, int y)
        {
            Vertex at = ToDrawing(x, y);
            double best = 5 / scale;
            int hit = 0;
            foreach (KeyValuePair<int, Shape> item in doc.Shapes)
            {
                double d = item.Value.Distance(doc, at);
                if (d > best) continue;
                best = d;
                hit = item.Key;
            }
            if (hit == 0) return;
            if (!selection.Contains(hit)) selection.Add(hit);
            Invalidate();
        }

        /// <summary>Esc clears the selection before the program hears of the key.</summary>
        protected override void OnPreviewKeyDown(PreviewKeyDownEventArgs e)
        {
            if (e.KeyCode == Keys.Escape) ClearSelectlist(0);
            base.OnPreviewKeyDown(e);
            if (Host != null) Host.RaisePreviewKeyDown(e);
        }
    }
}
