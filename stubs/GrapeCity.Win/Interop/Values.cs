// Stand-in for the value classes of GrapeCity InputMan (GrapeCity.Win.Input.Interop) that designer code
// constructs and assigns: Margins, Line, Spin, DropDown, NumberFormat, NumberDisplayFormat, DateTimeEx,
// DateFormat, DateDisplayFormat, MaskFormat, and the drop-down calculator/calendar parts.
using System;
using System.Drawing;
using System.Globalization;

namespace GrapeCity.Win.Input.Interop
{
    /// <summary>Inner margins of the text area.</summary>
    public class Margins
    {
        public Margins(int left, int top, int right, int bottom) { Left = left; Top = top; Right = right; Bottom = bottom; }
        public int Left { get; set; }
        public int Top { get; set; }
        public int Right { get; set; }
        public int Bottom { get; set; }
    }

    /// <summary>Grid line of an edit box.</summary>
    public class Line
    {
        public Line(LineStyle style, Color color) { Style = style; Color = color; }
        public LineStyle Style { get; set; }
        public Color Color { get; set; }
    }

    /// <summary>Spin buttons / arrow-key stepping of the number box.</summary>
    public class Spin
    {
        public bool Enabled { get; set; } = true;
        public Visibility Visible { get; set; }
        public bool Wrap { get; set; }
        public decimal Increment { get; set; } = 1;
    }

    /// <summary>Drop-down button of the number box.</summary>
    public class DropDown
    {
        public DropDown(ButtonPosition position, bool enabled, Visibility visible) { Position = position; Enabled = enabled; Visible = visible; }
        public ButtonPosition Position { get; set; }
        public bool Enabled { get; set; }
        public Visibility Visible { get; set; }
    }

    /// <summary>Number pattern with the texts put before/after positive and negative values.</summary>
    public class NumberFormat
    {
        public NumberFormat(string pattern, string positivePrefix, string positiveSuffix, string negativePrefix,
                            string negativeSuffix, string zeroText, string nullText)
        {
            Pattern = pattern; PositivePrefix = positivePrefix; PositiveSuffix = positiveSuffix;
            NegativePrefix = negativePrefix; NegativeSuffix = negativeSuffix; ZeroText = zeroText; NullText = nullText;
        }
        public string Pattern { get; set; }
        public string PositivePrefix { get; set; }
        public string PositiveSuffix { get; set; }
        public string NegativePrefix { get; set; }
        public string NegativeSuffix { get; set; }
        public string ZeroText { get; set; }
        public string NullText { get; set; }

        /// <summary>The text of a value in this format ("" / NullText for no value).</summary>
        public string FormatValue(decimal? value)
        {
            if (value == null) return NullText ?? "";
            decimal v = value.Value;
            if (v == 0 && !string.IsNullOrEmpty(ZeroText)) return ZeroText;
            string body = Math.Abs(v).ToString(string.IsNullOrEmpty(Pattern) ? "0" : Pattern, CultureInfo.InvariantCulture);
            if (v < 0) return (NegativePrefix ?? "") + body + (NegativeSuffix ?? "");
            return (PositivePrefix ?? "") + body + (PositiveSuffix ?? "");
        }

        /// <summary>Reads a value back from text in this format; null when the text holds no number.</summary>
        public decimal? ParseValue(string text)
        {
            string s = (text ?? "").Trim();
            if (s.Length == 0 || (!string.IsNullOrEmpty(NullText) && s == NullText)) return null;
            if (!string.IsNullOrEmpty(ZeroText) && s == ZeroText) return 0;
            bool negative = false;
            if (!string.IsNullOrEmpty(NegativePrefix) && s.StartsWith(NegativePrefix)) { negative = true; s = s.Substring(NegativePrefix.Length); }
            else if (!string.IsNullOrEmpty(PositivePrefix) && s.StartsWith(PositivePrefix)) s = s.Substring(PositivePrefix.Length);
            if (!string.IsNullOrEmpty(NegativeSuffix) && negative && s.EndsWith(NegativeSuffix)) s = s.Substring(0, s.Length - NegativeSuffix.Length);
            else if (!string.IsNullOrEmpty(PositiveSuffix) && s.EndsWith(PositiveSuffix)) s = s.Substring(0, s.Length - PositiveSuffix.Length);
            decimal d;
            if (!decimal.TryParse(s.Replace(",", ""), NumberStyles.Number, CultureInfo.InvariantCulture, out d)) return null;
            return negative ? -d : d;
        }
    }

    /// <summary>Number format used while the box is not being edited.</summary>
    public class NumberDisplayFormat : NumberFormat
    {
        public NumberDisplayFormat(string pattern, string positivePrefix, string positiveSuffix, string negativePrefix,
                                   string negativeSuffix, string zeroText, string nullText)
            : base(pattern, positivePrefix, positiveSuffix, negativePrefix, negativeSuffix, zeroText, nullText) { }
    }

    /// <summary>The pop-up calculator's value (kept only).</summary>
    public class Calculator
    {
        public decimal Value { get; set; }
        public bool ShowOutput { get; set; } = true;
        public Size Size { get; set; }
    }

    /// <summary>A date value that may be absent (a null reference stands for "no date").</summary>
    public class DateTimeEx
    {
        public DateTimeEx(DateTime value) { Value = value; }
        public DateTime Value { get; }
        public static implicit operator DateTime(DateTimeEx d) { return d == null ? DateTime.MinValue : d.Value; }
        public static implicit operator DateTimeEx(DateTime d) { return new DateTimeEx(d); }
        public string ToString(string format) { return Value.ToString(format); }
        public override string ToString() { return Value.ToString(); }
        public override bool Equals(object obj) { var o = obj as DateTimeEx; return o != null && o.Value == Value; }
        public override int GetHashCode() { return Value.GetHashCode(); }
    }

    /// <summary>Date pattern used while editing.</summary>
    public class DateFormat
    {
        public DateFormat(string pattern, string field2, string field3) { Pattern = pattern; Field2 = field2; Field3 = field3; }
        public string Pattern { get; set; }
        public string Field2 { get; set; }
        public string Field3 { get; set; }
    }

    /// <summary>Date pattern used while the box is not being edited.</summary>
    public class DateDisplayFormat : DateFormat
    {
        public DateDisplayFormat(string pattern, string field2, string field3) : base(pattern, field2, field3) { }
    }

    /// <summary>The drop-down calendar of the date box (its settings are kept).</summary>
    public class DropDownCalendar
    {
        public DateTimeEx MinDate { get; set; }
        public DateTimeEx MaxDate { get; set; }
        public DateTimeEx FocusDate { get; set; }
        public DateTimeEx SelectedDate { get; set; }
        public Size Size { get; set; }
        public Image TodayImage { get; set; }
    }

    /// <summary>Mask pattern: \D is one digit, {n} repeats the field before it, other characters are literals.</summary>
    public class MaskFormat
    {
        private string _pattern;
        public MaskFormat(string pattern, string field2, string field3) { _pattern = pattern; Field2 = field2; Field3 = field3; }
        public string Pattern
        {
            get { return _pattern; }
            set { _pattern = value; Changed?.Invoke(this, EventArgs.Empty); }
        }
        public string Field2 { get; set; }
        public string Field3 { get; set; }
        internal event EventHandler Changed;
    }
}
