// Stands in for FarPoint Spread (FarPoint.Win: borders, pictures, text orientation), which can't be had here.
// Plain value holders with only the members the program calls.
using System.Drawing;

namespace FarPoint.Win
{
    public enum TextOrientation { TextHorizontal, Horizontal, TextVertical, TextTopDown, TextTopDownRTL, TextRotateCustom, Custom, Auto }
    public enum ComplexBorderSideStyle { None, ThinLine, Thin, MediumLine, ThickLine, Double2, DoubleLine }
    public enum LineStyle { None, Thin }
    public enum ButtonAlign { Right, Left }
    public enum RenderStyle { Normal, Stretch, Tile, Center }

    /// <summary>A cell border; painted by FpSpread.</summary>
    public abstract class Border
    {
        /// <summary>Returns the pen of one side (0 left, 1 top, 2 right, 3 bottom) or null.</summary>
        internal abstract Pen SidePen(int side);
    }

    public class LineBorder : Border
    {
        public LineBorder(Color color) : this(color, 1) { }
        public LineBorder(Color color, int thickness) : this(color, thickness, true, true, true, true) { }
        public LineBorder(Color color, int thickness, bool left, bool top, bool right, bool bottom)
        { Color = color; Thickness = thickness; Left = left; Top = top; Right = right; Bottom = bottom; }
        public Color Color { get; set; }
        public int Thickness { get; set; }
        public bool Left { get; set; }
        public bool Top { get; set; }
        public bool Right { get; set; }
        public bool Bottom { get; set; }
        public LineStyle LineStyle { get; set; }
        internal override Pen SidePen(int side)
        {
            bool on = side == 0 ? Left : side == 1 ? Top : side == 2 ? Right : Bottom;
            return on && Thickness > 0 ? new Pen(Color, Thickness) : null;
        }
    }

    public class ComplexBorderSide
    {
        public ComplexBorderSide(ComplexBorderSideStyle style) : this(style, Color.Black, 1) { }
        public ComplexBorderSide(Color color) : this(ComplexBorderSideStyle.ThinLine, color, 1) { }
        public ComplexBorderSide(Color color, int width) : this(ComplexBorderSideStyle.ThinLine, color, width) { }
        public ComplexBorderSide(ComplexBorderSideStyle style, Color color) : this(style, color, 1) { }
        public ComplexBorderSide(ComplexBorderSideStyle style, Color color, int width) { Style = style; Color = color; Width = width; }
        public ComplexBorderSideStyle Style { get; set; }
        public Color Color { get; set; }
        public int Width { get; set; }
    }

    public class ComplexBorder : Border
    {
        public ComplexBorder(ComplexBorderSide side) : this(side, side, side, side) { }
        public ComplexBorder(ComplexBorderSide left, ComplexBorderSide top, ComplexBorderSide right, ComplexBorderSide bottom)
        { Left = left; Top = top; Right = right; Bottom = bottom; }
        public ComplexBorder(ComplexBorderSide left, ComplexBorderSide top, ComplexBorderSide right, ComplexBorderSide bottom, ComplexBorderSide inside)
            : this(left, top, right, bottom) { }
        public ComplexBorderSide Left { get; set; }
        public ComplexBorderSide Top { get; set; }
        public ComplexBorderSide Right { get; set; }
        public ComplexBorderSide Bottom { get; set; }
        internal override Pen SidePen(int side)
        {
            ComplexBorderSide s = side == 0 ? Left : side == 1 ? Top : side == 2 ? Right : Bottom;
            if (s == null || s.Style == ComplexBorderSideStyle.None) return null;
            // Sides of style Double2 or DoubleLine are painted here as a single solid line of the
            // side's width, whereas Spread draws them as two parallel lines; ThickLine and
            // MediumLine are fixed at 3 and 2 pixels regardless of Width.
            int w = s.Style == ComplexBorderSideStyle.ThickLine ? 3 : s.Style == ComplexBorderSideStyle.MediumLine ? 2 : System.Math.Max(1, s.Width);
            return new Pen(s.Color, w);
        }
    }

    /// <summary>An image with a render style (check box background).</summary>
    public class Picture
    {
        public Picture(Image image, RenderStyle style) { Image = image; Style = style; }
        public Image Image { get; set; }
        public RenderStyle Style { get; set; }
    }
}
