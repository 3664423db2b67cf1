// Stands in for FarPoint Spread (FarPoint.Win.Spread.CellType: text, number, combo box, check box, button and image cells),
// which can't be had here. Each type turns a cell value into display text and typed text back into a value;
// FpSpread uses them to paint and to edit in place.
using System;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

namespace FarPoint.Win.Spread.CellType
{
    public enum EditorFocusCursorPosition { Inherit, FirstInputPosition, LastInputPosition, SelectAll, End, MouseCursor }
    public enum EditorValue { String, Index, ItemData }
    public enum ScrollBars { None, Horizontal, Vertical, Both }

    public interface ICellType
    {
        /// <summary>Display text of a value.</summary>
        string Format(object value);
        /// <summary>Value of a typed text.</summary>
        object Parse(string text);
    }

    public abstract class BaseCellType : ICellType
    {
        public virtual string Format(object value) { return value == null || value is DBNull ? "" : Convert.ToString(value); }
        public virtual object Parse(string text) { return string.IsNullOrEmpty(text) ? null : text; }
        /// <summary>The control used to edit a cell in place (a text box unless overridden).</summary>
        public virtual Control CreateEditor() { return new TextBox { BorderStyle = BorderStyle.None }; }
        public bool ReadOnly { get; set; }
        public TextOrientation TextOrientation { get; set; }
        public bool WordWrap { get; set; }
        public bool Multiline { get; set; }
        /// <summary>Paints the content of a cell of a type that draws itself (FarPoint's renderer); FpSpread paints the plain types itself and calls this where a type overrides it.</summary>
        public virtual void PaintCell(Graphics g, Rectangle r, Appearance appearance, object value, bool isSelected, bool isLocked, float zoomFactor) { }
        internal bool PaintsItself { get { return GetType().GetMethod("PaintCell").DeclaringType != typeof(BaseCellType); } }
    }

    public class GeneralCellType : BaseCellType
    {
    }

    public class TextCellType : BaseCellType
    {
        public TextCellType() { MaxLength = 255; }
        public int MaxLength { get; set; }
        public EditorFocusCursorPosition FocusPosition { get; set; }
        public ScrollBars ScrollBars { get; set; }
        public char PasswordChar { get; set; }
        public override object Parse(string text) { return text ?? ""; }
        public override Control CreateEditor()
        {
            return new TextBox { BorderStyle = BorderStyle.None, MaxLength = MaxLength > 0 ? MaxLength : 32767, Multiline = Multiline, WordWrap = WordWrap, ReadOnly = ReadOnly };
        }
    }

    public class NumberCellType : BaseCellType
    {
        public NumberCellType() { DecimalPlaces = 2; MaximumValue = 99999999999999; MinimumValue = -99999999999999; }
        public int DecimalPlaces { get; set; }
        public double MaximumValue { get; set; }
        public double MinimumValue { get; set; }
        public override string Format(object value)
        {
            if (value == null || value is DBNull || Convert.ToString(value) == "") return "";
            double d;
            if (!double.TryParse(Convert.ToString(value), NumberStyles.Float, CultureInfo.CurrentCulture, out d)) return Convert.ToString(value);
            return d.ToString("F" + Math.Max(0, DecimalPlaces), CultureInfo.CurrentCulture);
        }
        /// <summary>A number inside the limits, else null.</summary>
        public override object Parse(string text)
        {
            double d;
            if (string.IsNullOrEmpty(text) || !double.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, out d)) return null;
            if (d > MaximumValue || d < MinimumValue) return null;
            return Math.Round(d, Math.Max(0, Math.Min(15, DecimalPlaces)));
        }
    }

    public class ComboBoxCellType : BaseCellType
    {
        public ComboBoxCellType() { Items = new string[0]; MaxDrop = 8; }
        public string[] Items { get; set; }
        public string[] ItemData { get; set; }
        public EditorValue EditorValue { get; set; }
        public bool Editable { get; set; }
        public ButtonAlign ButtonAlign { get; set; }
        public int MaxDrop { get; set; }
        public int ListWidth { get; set; }
        /// <summary>Index of the item a value stands for (by EditorValue), or -1.</summary>
        public int IndexOf(object value)
        {
            if (value == null) return -1;
            string s = Convert.ToString(value);
            if (EditorValue == EditorValue.Index) { int i; return int.TryParse(s, out i) && i >= 0 && i < Items.Length ? i : -1; }
            string[] list = EditorValue == EditorValue.ItemData && ItemData != null ? ItemData : Items;
            return Array.IndexOf(list, s);
        }
        /// <summary>The value stored for item i.</summary>
        public object ValueOf(int i)
        {
            if (i < 0 || i >= Items.Length) return null;
            if (EditorValue == EditorValue.Index) return i;
            if (EditorValue == EditorValue.ItemData && ItemData != null && i < ItemData.Length) return ItemData[i];
            return Items[i];
        }
        public override string Format(object value)
        {
            int i = IndexOf(value);
            return i >= 0 ? Items[i] : (EditorValue == EditorValue.String ? base.Format(value) : "");
        }
        public override object Parse(string text)
        {
            int i = Array.IndexOf(Items, text ?? "");
            return i >= 0 ? ValueOf(i) : (Editable ? text : null);
        }
        public override Control CreateEditor()
        {
            var cb = new ComboBox { DropDownStyle = Editable ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList, MaxDropDownItems = Math.Max(1, MaxDrop) };
            cb.Items.AddRange(Items);
            if (ListWidth > 0) cb.DropDownWidth = ListWidth;
            return cb;
        }
    }

    public class CheckBoxCellType : BaseCellType
    {
        public string Caption { get; set; }
        public Picture BackgroundImage { get; set; }
        /// <summary>
        /// This stub adds no PaintCell, so a check box cell is shown as the text True or False;
        /// FarPoint's CheckBoxCellType draws a check box with its Caption.
        /// </summary>
        public override string Format(object value) { return IsChecked(value) ? "True" : "False"; }
        public override object Parse(string text) { return IsChecked(text); }
        internal static bool IsChecked(object value)
        {
            if (value == null || value is DBNull) return false;
            if (value is bool) return (bool)value;
            string s = Convert.ToString(value);
            double d;
            if (double.TryParse(s, out d)) return d != 0;
            return string.Equals(s, "True", StringComparison.OrdinalIgnoreCase);
        }
    }

    public class ButtonCellType : BaseCellType
    {
        public string Text { get; set; }
        /// <summary>
        /// With no PaintCell here, a button cell is shown only as plain text (Text or the value);
        /// FarPoint's ButtonCellType draws a push button.
        /// </summary>
        public override string Format(object value) { return Text ?? base.Format(value); }
    }

    public class ImageCellType : BaseCellType
    {
        public RenderStyle Style { get; set; }
        /// <summary>
        /// This stub formats every value as empty text and adds no PaintCell, so an image cell
        /// shows nothing; FarPoint's ImageCellType draws the image held in the cell.
        /// </summary>
        public override string Format(object value) { return ""; }
        public override object Parse(string text) { return null; }
    }
}
