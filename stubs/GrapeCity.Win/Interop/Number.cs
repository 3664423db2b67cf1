// Stand-in for GrapeCity InputMan's Number control (GrapeCity.Win.Input.Interop.Number): a TextBox holding a
// decimal value (or none), clamped to MinValue..MaxValue and to its ValueSign, shown with DisplayFormat and
// edited with Format; the arrow keys step it when Spin is enabled (raising SpinUp/SpinDown).
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace GrapeCity.Win.Input.Interop
{
    /// <summary>Number input box.</summary>
    public class Number : TextBox, ISupportInitialize
    {
        private decimal? _value;
        private decimal _minValue = decimal.MinValue;
        private decimal _maxValue = decimal.MaxValue;
        private NumberFormat _format = new NumberFormat("", "", "", "-", "", "", "");
        private NumberDisplayFormat _displayFormat = new NumberDisplayFormat("", "", "", "-", "", "", "");
        private bool _settingText;
        private bool _editing;
        private AlignHorizontal _textHAlign;
        private bool _showContextMenu = true;

        public Number()
        {
            RefreshText();
        }

        public event EventHandler ValueChanged;
        public event EventHandler SpinUp;
        public event EventHandler SpinDown;

        /// <summary>
        /// In this stub only the Up and Down keys step the value (see OnKeyDown), and no spin
        /// buttons are drawn, unlike InputMan's Number, whose spin buttons can also step it.
        /// </summary>
        public Spin Spin { get; set; } = new Spin();
        public DropDown DropDown { get; set; } = new DropDown(ButtonPosition.Right, false, Visibility.Never);
        /// <summary>
        /// Both calculator settings are only kept here, and this stub opens no calculator, unlike
        /// InputMan's Number, which can pop one up or drop one down.
        /// </summary>
        public Calculator PopUpCalculator { get; } = new Calculator();
        public Calculator DropDownCalculator { get; } = new Calculator();
        public AlignVertical TextVAlign { get; set; }
        public bool HighlightText { get; set; }
        public ClearAction ClearAction { get; set; }
        public char Separator { get; set; }

        public AlignHorizontal TextHAlign
        {
            get { return _textHAlign; }
            set
            {
                _textHAlign = value;
                TextAlign = value == AlignHorizontal.Center ? HorizontalAlignment.Center
                          : value == AlignHorizontal.Left || value == AlignHorizontal.Default ? HorizontalAlignment.Left : HorizontalAlignment.Right;
            }
        }

        public bool ShowContextMenu
        {
            get { return _showContextMenu; }
            set { _showContextMenu = value; ContextMenu = value ? null : new ContextMenu(); }
        }

        private ValueSign _valueSign;
        /// <summary>Which signs are accepted (Plus/Positive: negative values lose their sign).</summary>
        public ValueSign ValueSign { get { return _valueSign; } set { _valueSign = value; SetValue(_value); } }

        public decimal MinValue { get { return _minValue; } set { _minValue = value; SetValue(_value); } }
        public decimal MaxValue { get { return _maxValue; } set { _maxValue = value; SetValue(_value); } }

        /// <summary>Pattern used while editing.</summary>
        public NumberFormat Format { get { return _format; } set { _format = value ?? _format; RefreshText(); } }

        /// <summary>Pattern used for showing the value.</summary>
        public NumberDisplayFormat DisplayFormat { get { return _displayFormat; } set { _displayFormat = value ?? _displayFormat; RefreshText(); } }

        /// <summary>The value: a decimal, or null when the box is empty.</summary>
        public virtual object Value
        {
            get { return _value.HasValue ? (object)_value.Value : null; }
            set { SetValue(ToDecimal(value)); }
        }

        /// <summary>The text; setting it reads the number back into Value.</summary>
        public override string Text
        {
            get { return base.Text; }
            set
            {
                if (_settingText) { base.Text = value; return; }
                SetValue(_format.ParseValue(value) ?? _displayFormat.ParseValue(value));
            }
        }

        private static decimal? ToDecimal(object v)
        {
            if (v == null || v is DBNull) return null;
            if (v is string s) { s = s.Trim(); if (s.Length == 0) return null; return decimal.Parse(s); }
            return Convert.ToDecimal(v);
        }

        /// <summary>The value after the sign rule and the Min/Max range.</summary>
        protected decimal? Clamp(decimal? v)
        {
            if (v == null) return null;
            decimal d = v.Value;
            if (d < 0 && _valueSign == ValueSign.Plus) d = -d;
            if (d > 0 && _valueSign == ValueSign.Minus) d = -d;
            if (d < _minValue) d = _minValue;
            if (d > _maxValue) d = _maxValue;
            return d;
        }

        private void SetValue(decimal? v)
        {
            v = Clamp(v);
            bool changed = v != _value;
            _value = v;
            RefreshText();
            if (changed) OnValueChanged(EventArgs.Empty);
        }

        protected virtual void OnValueChanged(EventArgs e) { ValueChanged?.Invoke(this, e); }

        private void RefreshText()
        {
            _settingText = true;
            try { base.Text = _editing ? _format.FormatValue(_value) : _displayFormat.FormatValue(_value); }
            finally { _settingText = false; }
        }

        /// <summary>Takes the typed text as the value (clamped) and shows it formatted.</summary>
        private void Commit()
        {
            SetValue(_format.ParseValue(base.Text) ?? _displayFormat.ParseValue(base.Text));
        }

        protected override void OnEnter(EventArgs e)
        {
            _editing = true;
            RefreshText();
            base.OnEnter(e);
            if (HighlightText) SelectAll();
        }

        protected override void OnValidating(CancelEventArgs e)
        {
            Commit();
            base.OnValidating(e);
        }

        protected override void OnLeave(EventArgs e)
        {
            _editing = false;
            Commit();
            base.OnLeave(e);
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            char c = e.KeyChar;
            if (!char.IsControl(c) && !char.IsDigit(c) && c != '-' && c != '.' && c != Separator) e.Handled = true;
            base.OnKeyPress(e);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.Handled || Spin == null || !Spin.Enabled || ReadOnly) return;
            if (e.KeyCode == Keys.Up || e.KeyCode == Keys.Down)
            {
                bool up = e.KeyCode == Keys.Up;
                decimal cur = _format.ParseValue(base.Text) ?? 0;
                SetValue(up ? cur + Spin.Increment : cur - Spin.Increment);
                if (up) SpinUp?.Invoke(this, EventArgs.Empty); else SpinDown?.Invoke(this, EventArgs.Empty);
                e.Handled = true;
            }
        }

        public virtual void BeginInit() { }
        public virtual void EndInit() { RefreshText(); }
    }
}
