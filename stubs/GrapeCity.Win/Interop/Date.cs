// Stand-in for GrapeCity InputMan's Date control (GrapeCity.Win.Input.Interop.Date): a TextBox holding a date
// (or none) kept within MinDate..MaxDate, shown with DisplayFormat and read back with Format.
using System;
using System.ComponentModel;
using System.Globalization;
using System.Windows.Forms;

namespace GrapeCity.Win.Input.Interop
{
    /// <summary>Date input box.</summary>
    public class Date : TextBox, ISupportInitialize
    {
        private DateTime? _value;
        private DateFormat _format = new DateFormat("yyyy/MM/dd", "", "");
        private DateDisplayFormat _displayFormat = new DateDisplayFormat("yyyy/MM/dd", "", "");
        private DateTimeEx _minDate = new DateTimeEx(new DateTime(1, 1, 1));
        private DateTimeEx _maxDate = new DateTimeEx(new DateTime(9999, 12, 31));
        private bool _settingText;
        private bool _editing;
        private bool _showContextMenu = true;

        public event EventHandler ValueChanged;

        /// <summary>
        /// The calendar settings are only kept here, and this stub drops down no calendar, unlike
        /// InputMan's Date, which can open one for picking a date.
        /// </summary>
        public DropDownCalendar DropDownCalendar { get; } = new DropDownCalendar();
        public AlignVertical TextVAlign { get; set; }
        public bool HighlightText { get; set; }

        public bool ShowContextMenu
        {
            get { return _showContextMenu; }
            set { _showContextMenu = value; ContextMenu = value ? null : new ContextMenu(); }
        }

        public DateFormat Format { get { return _format; } set { _format = value ?? _format; RefreshText(); } }
        public DateDisplayFormat DisplayFormat { get { return _displayFormat; } set { _displayFormat = value ?? _displayFormat; RefreshText(); } }
        public DateTimeEx MinDate { get { return _minDate; } set { _minDate = value ?? _minDate; SetValue(_value); } }
        public DateTimeEx MaxDate { get { return _maxDate; } set { _maxDate = value ?? _maxDate; SetValue(_value); } }

        /// <summary>The date, or null when the box is empty.</summary>
        public virtual DateTimeEx Value
        {
            get { return _value.HasValue ? new DateTimeEx(_value.Value) : null; }
            set { SetValue(value == null ? (DateTime?)null : value.Value); }
        }

        /// <summary>The text; setting it reads the date back into Value.</summary>
        public override string Text
        {
            get { return base.Text; }
            set
            {
                if (_settingText) { base.Text = value; return; }
                SetValue(Parse(value));
            }
        }

        /// <summary>Reads a date from text in the edit or display pattern (null when there is none).</summary>
        protected DateTime? Parse(string text)
        {
            string s = (text ?? "").Trim();
            if (s.Length == 0) return null;
            DateTime d;
            foreach (string p in new[] { (_format.Pattern ?? "").Trim(), (_displayFormat.Pattern ?? "").Trim() })
                if (p.Length > 0 && DateTime.TryParseExact(s, p, CultureInfo.InvariantCulture, DateTimeStyles.None, out d)) return d;
            if (DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out d)) return d;
            return null;
        }

        private void SetValue(DateTime? v)
        {
            if (v.HasValue)
            {
                if (v.Value < _minDate.Value) v = _minDate.Value;
                if (v.Value > _maxDate.Value) v = _maxDate.Value;
            }
            bool changed = v != _value;
            _value = v;
            RefreshText();
            if (changed) ValueChanged?.Invoke(this, EventArgs.Empty);
        }

        private void RefreshText()
        {
            string p = ((_editing ? _format.Pattern : _displayFormat.Pattern) ?? "").Trim();
            _settingText = true;
            try { base.Text = _value.HasValue ? _value.Value.ToString(p.Length > 0 ? p : "yyyy/MM/dd", CultureInfo.InvariantCulture) : ""; }
            finally { _settingText = false; }
        }

        private void Commit()
        {
            DateTime? d = Parse(base.Text);
            // Text that is no date leaves the previous value in place.
            if (d.HasValue || base.Text.Trim().Length == 0) SetValue(d); else RefreshText();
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

        public virtual void BeginInit() { }
        public virtual void EndInit() { RefreshText(); }
    }
}
