// Stand-in for the report controls of ActiveReports (GrapeCity.ActiveReports.SectionReportModel: ARControl,
// Label, TextBox, CheckBox, Line, Shape, Picture, SubReport, LineStyle). Positions and sizes are in inches
// relative to the section; each control draws itself onto a page image (Render) when its section is printed.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using GrapeCity.ActiveReports.Document.Section;
using SDGraphics = System.Drawing.Graphics;

namespace GrapeCity.ActiveReports.SectionReportModel
{
    /// <summary>Line dash style.</summary>
    public enum LineStyle { Solid = 0, Dash = 1, Dot = 2, DashDot = 3, DashDotDot = 4, Transparent = 5 }

    /// <summary>Shape outline.</summary>
    public enum ShapeType { Rectangle = 0, Ellipse = 1, RoundRect = 2 }

    /// <summary>Base of every report control.</summary>
    public abstract class ARControl : Component, ISupportInitialize
    {
        public string Name { get; set; }
        public virtual float Left { get; set; }
        public virtual float Top { get; set; }
        public virtual float Width { get; set; }
        public virtual float Height { get; set; }
        public bool Visible { get; set; } = true;
        public object Tag { get; set; }
        public string DataField { get; set; }

        public PointF Location
        {
            get { return new PointF(Left, Top); }
            set { Left = value.X; Top = value.Y; }
        }

        public SizeF Size
        {
            get { return new SizeF(Width, Height); }
            set { Width = value.Width; Height = value.Height; }
        }

        /// <summary>Draws the control with its section's top-left at origin (in pixels of the page).</summary>
        internal abstract void Render(SDGraphics g, PointF origin, SectionReport report);

        internal RectangleF Bounds(PointF origin)
        {
            return new RectangleF(origin.X + Left * Page.Dpi, origin.Y + Top * Page.Dpi, Width * Page.Dpi, Height * Page.Dpi);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>Text drawn in a box, styled by a CSS style string.</summary>
    public class Label : ARControl
    {
        private Font _font;
        public string Text { get; set; } = "";
        public string HyperLink { get; set; }
        public string Style { get; set; } = "";
        public string ClassName { get; set; } = "Normal";
        public bool WordWrap { get; set; } = true;
        public bool MultiLine { get; set; } = true;
        /// <summary>Shrinks the font until the wrapped text fits the box's height.</summary>
        public bool ShrinkToFit { get; set; }
        public VerticalTextAlignment VerticalAlignment { get; set; }

        /// <summary>The value shown (the same as Text).</summary>
        public object Value
        {
            get { return Text; }
            set { Text = value == null ? "" : Convert.ToString(value, CultureInfo.CurrentCulture); }
        }

        /// <summary>The font; when not set, it comes from Style and the report's style sheet.</summary>
        public Font Font { get { return _font ?? StyleParser.FontOf(Style, null); } set { _font = value; } }

        /// <summary>The text colour; when empty, it comes from Style ("color").</summary>
        public Color ForeColor { get; set; }

        internal override void Render(SDGraphics g, PointF origin, SectionReport report)
        {
            var css = StyleParser.Parse(report?.StyleSheet?[ClassName]?.CssText, Style);
            Font font = _font ?? StyleParser.FontOf(Style, report?.StyleSheet?[ClassName]?.CssText);
            RectangleF r = Bounds(origin);
            string back;
            if (css.TryGetValue("background-color", out back)) using (var b = new SolidBrush(StyleParser.ColorOf(back, Color.Transparent))) g.FillRectangle(b, r);
            string align, color;
            css.TryGetValue("text-align", out align);
            css.TryGetValue("color", out color);
            using (var sf = new StringFormat())
            using (var brush = new SolidBrush(ForeColor.IsEmpty ? StyleParser.ColorOf(color, Color.Black) : ForeColor))
            {
                sf.Alignment = align == "center" ? StringAlignment.Center : align == "right" ? StringAlignment.Far : StringAlignment.Near;
                sf.LineAlignment = VerticalAlignment == VerticalTextAlignment.Middle ? StringAlignment.Center
                                 : VerticalAlignment == VerticalTextAlignment.Bottom ? StringAlignment.Far : StringAlignment.Near;
                if (!WordWrap) sf.FormatFlags |= StringFormatFlags.NoWrap;
                Font shrunk = font;
                while (ShrinkToFit && shrunk.Size > 1f && g.MeasureString(Text ?? "", shrunk, new SizeF(r.Width, 100000f), sf).Height > r.Height)
                {
                    var next = new Font(font.FontFamily, shrunk.Size - 0.25f, font.Style, font.Unit);
                    if (shrunk != font) shrunk.Dispose();
                    shrunk = next;
                }
                g.DrawString(Text ?? "", shrunk, brush, r, sf);
                if (shrunk != font) shrunk.Dispose();
            }
        }
    }

    /// <summary>A text box; with DataField set, it shows that column of the current row.</summary>
    public class TextBox : Label
    {
        public string OutputFormat { get; set; }
        /// <summary>Grows to its wrapped text and moves the controls below it down (see Section.Layout); here off unless set.</summary>
        public bool CanGrow { get; set; }

        /// <summary>Height in inches the text takes wrapped in the box's width.</summary>
        internal float TextHeight()
        {
            using (var bmp = new Bitmap(1, 1)) using (var g = SDGraphics.FromImage(bmp))
                return g.MeasureString(Text ?? "", Font, (int)(Width * Page.Dpi)).Height / Page.Dpi;
        }
    }

    /// <summary>A check box with a caption.</summary>
    public class CheckBox : Label
    {
        public bool Checked { get; set; }

        internal override void Render(SDGraphics g, PointF origin, SectionReport report)
        {
            RectangleF r = Bounds(origin);
            float box = Math.Min(r.Height, 13f);
            var b = new RectangleF(r.X, r.Y + (r.Height - box) / 2, box, box);
            g.DrawRectangle(Pens.Black, b.X, b.Y, b.Width, b.Height);
            if (Checked) { g.DrawLine(Pens.Black, b.Left, b.Top, b.Right, b.Bottom); g.DrawLine(Pens.Black, b.Right, b.Top, b.Left, b.Bottom); }
            g.DrawString(Text ?? "", Font, Brushes.Black, new RectangleF(b.Right + 3, r.Y, Math.Max(0, r.Width - box - 3), r.Height));
        }
    }

    /// <summary>A straight line from (X1,Y1) to (X2,Y2) in inches.</summary>
    public class Line : ARControl
    {
        public float X1 { get; set; }
        public float Y1 { get; set; }
        public float X2 { get; set; }
        public float Y2 { get; set; }
        public float LineWeight { get; set; } = 1f;
        public LineStyle LineStyle { get; set; }
        public Color LineColor { get; set; } = Color.Black;

        public override float Left { get { return Math.Min(X1, X2); } set { float d = value - Left; X1 += d; X2 += d; } }
        public override float Top { get { return Math.Min(Y1, Y2); } set { float d = value - Top; Y1 += d; Y2 += d; } }
        public override float Width { get { return Math.Abs(X2 - X1); } set { if (X2 >= X1) X2 = X1 + value; else X1 = X2 + value; } }
        public override float Height { get { return Math.Abs(Y2 - Y1); } set { if (Y2 >= Y1) Y2 = Y1 + value; else Y1 = Y2 + value; } }

        internal override void Render(SDGraphics g, PointF origin, SectionReport report)
        {
            if (LineStyle == LineStyle.Transparent) return;
            using (var pen = StyleParser.PenOf(LineColor, LineWeight, LineStyle))
                g.DrawLine(pen, origin.X + X1 * Page.Dpi, origin.Y + Y1 * Page.Dpi, origin.X + X2 * Page.Dpi, origin.Y + Y2 * Page.Dpi);
        }
    }

    /// <summary>A rectangle / ellipse outline, optionally filled.</summary>
    public class Shape : ARControl
    {
        public ShapeType Style { get; set; }
        public float LineWeight { get; set; } = 1f;
        public LineStyle LineStyle { get; set; }
        public Color LineColor { get; set; } = Color.Black;
        public Color BackColor { get; set; } = Color.Transparent;

        internal override void Render(SDGraphics g, PointF origin, SectionReport report)
        {
            RectangleF r = Bounds(origin);
            if (BackColor.A > 0) using (var b = new SolidBrush(BackColor))
                { if (Style == ShapeType.Ellipse) g.FillEllipse(b, r); else g.FillRectangle(b, r); }
            if (LineStyle == LineStyle.Transparent) return;
            using (var pen = StyleParser.PenOf(LineColor, LineWeight, LineStyle))
            { if (Style == ShapeType.Ellipse) g.DrawEllipse(pen, r); else g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height); }
        }
    }

    /// <summary>An image stretched into its box.</summary>
    public class Picture : ARControl
    {
        public Image Image { get; set; }

        internal override void Render(SDGraphics g, PointF origin, SectionReport report)
        {
            if (Image != null) g.DrawImage(Image, Bounds(origin));
        }
    }

    /// <summary>Another report printed inside this box (its sections stacked from the top, clipped to the box; lines drawn on its right and bottom edge are kept).</summary>
    public class SubReport : ARControl
    {
        public SectionReport Report { get; set; }
        public bool CloseBorder { get; set; }
        /// <summary>Grows to the report's content and moves the controls below it down (see Section.Layout).</summary>
        public bool CanGrow { get; set; } = true;

        internal override void Render(SDGraphics g, PointF origin, SectionReport report)
        {
            if (Report == null) return;
            RectangleF r = Bounds(origin);
            var state = g.Save();
            g.SetClip(new RectangleF(r.X, r.Y, r.Width + 1, r.Height + 1));
            Report.RenderInto(g, new PointF(r.X, r.Y));
            g.Restore(state);
            if (CloseBorder) g.DrawRectangle(Pens.Black, r.X, r.Y, r.Width, r.Height);
        }
    }

    /// <summary>Reads the CSS-like style strings of labels ("font-size: 11.25pt; text-align: center").</summary>
    internal static class StyleParser
    {
        public static Dictionary<string, string> Parse(params string[] styles)
        {
            var d = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (string style in styles)
                foreach (string part in (style ?? "").Split(';'))
                {
                    int i = part.IndexOf(':');
                    if (i > 0) d[part.Substring(0, i).Trim().ToLowerInvariant()] = part.Substring(i + 1).Trim().ToLowerInvariant() == "" ? "" : part.Substring(i + 1).Trim();
                }
            return d;
        }

        public static Font FontOf(string style, string baseCss)
        {
            var css = Parse(baseCss, style);
            string family, size, weight, fstyle, deco;
            css.TryGetValue("font-family", out family);
            float pt = 10f;
            if (css.TryGetValue("font-size", out size)) float.TryParse(size.Replace("pt", "").Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out pt);
            FontStyle fs = FontStyle.Regular;
            if (css.TryGetValue("font-weight", out weight) && weight.ToLowerInvariant() == "bold") fs |= FontStyle.Bold;
            if (css.TryGetValue("font-style", out fstyle) && fstyle.ToLowerInvariant() == "italic") fs |= FontStyle.Italic;
            if (css.TryGetValue("text-decoration", out deco) && deco.ToLowerInvariant().Contains("underline")) fs |= FontStyle.Underline;
            return Shared(string.IsNullOrEmpty(family) ? "MS UI Gothic" : family.Trim('"', '\''), pt > 0 ? pt : 10f, fs);
        }

        private static readonly Dictionary<string, Font> made = new Dictionary<string, Font>();

        /// <summary>One font per face/size/style, made once and kept (never dispose it): fonts thrown away per paint are freed by
        /// the GC finalizer thread, and under Mono that fontconfig call can clash with the UI thread's (double free).</summary>
        internal static Font Shared(string family, float pt, FontStyle fs)
        {
            string key = family + "|" + pt.ToString(CultureInfo.InvariantCulture) + "|" + (int)fs;
            lock (made)
            {
                Font f;
                if (!made.TryGetValue(key, out f)) made.Add(key, f = new Font(family, pt, fs));
                return f;
            }
        }

        public static Color ColorOf(string css, Color fallback)
        {
            if (string.IsNullOrEmpty(css)) return fallback;
            try { return ColorTranslator.FromHtml(css); } catch { return fallback; }
        }

        public static Pen PenOf(Color color, float weight, LineStyle style)
        {
            var pen = new Pen(color.IsEmpty ? Color.Black : color, Math.Max(1f, weight));
            pen.DashStyle = style == LineStyle.Dash ? DashStyle.Dash : style == LineStyle.Dot ? DashStyle.Dot
                          : style == LineStyle.DashDot ? DashStyle.DashDot : style == LineStyle.DashDotDot ? DashStyle.DashDotDot : DashStyle.Solid;
            return pen;
        }
    }
}
