// Stand-in for GrapeCity InputMan's Mask control (GrapeCity.Win.Input.Interop.Mask): a WinForms MaskedTextBox
// whose mask comes from the MaskFormat pattern (\D = one digit, {n} repeats the field before, others literal);
// Value is the entered characters without literals, ValueIsFull tells whether every field is filled.
using System;
using System.ComponentModel;
using System.Text;
using System.Windows.Forms;

namespace GrapeCity.Win.Input.Interop
{
    /// <summary>Masked input box.</summary>
    public class Mask : MaskedTextBox, ISupportInitialize
    {
        private MaskFormat _format;
        private string _lastValue = "";
        private AlignHorizontal _textHAlign;
        private bool _showContextMenu = true;

        public Mask()
        {
            TextMaskFormat = System.Windows.Forms.MaskFormat.IncludeLiterals;
            Format = new Interop.MaskFormat("", "", "");
        }

        /// <summary>Raised when the entered characters change.</summary>
        public event EventHandler ValueChanged;

        public HighlightText HighlightText { get; set; }
        /// <summary>
        /// Only stored in this stub, so the text is not placed vertically by it, unlike in
        /// InputMan's Mask.
        /// </summary>
        public AlignVertical TextVAlign { get; set; }

        public AlignHorizontal TextHAlign
        {
            get { return _textHAlign; }
            set
            {
                _textHAlign = value;
                TextAlign = value == AlignHorizontal.Center ? HorizontalAlignment.Center
                          : value == AlignHorizontal.Right ? HorizontalAlignment.Right : HorizontalAlignment.Left;
            }
        }

        public bool ShowContextMenu
        {
            get { return _showContextMenu; }
            set { _showContextMenu = value; ContextMenu = value ? null : new ContextMenu(); }
        }

        /// <summary>The mask pattern; changing its Pattern re-applies the mask.</summary>
        public Interop.MaskFormat Format
        {
            get { return _format; }
            set
            {
                if (_format != null) _format.Changed -= Format_Changed;
                _format = value ?? new Interop.MaskFormat("", "", "");
                _format.Changed += Format_Changed;
                ApplyPattern();
            }
        }

        private void Format_Changed(object sender, EventArgs e) { ApplyPattern(); }

        private void ApplyPattern()
        {
            string keep = Value;
            base.Mask = ToMaskedTextBoxMask(_format.Pattern);
            Value = keep;
        }

        /// <summary>Translates the InputMan pattern into a MaskedTextBox mask ("\D{3}-\D{4}" → "000-0000").</summary>
        public static string ToMaskedTextBoxMask(string pattern)
        {
            var sb = new StringBuilder();
            string last = "";
            string p = pattern ?? "";
            for (int i = 0; i < p.Length; i++)
            {
                char c = p[i];
                if (c == '\\' && i + 1 < p.Length)
                {
                    char f = p[++i];
                    last = f == 'D' ? "0" : f == 'A' || f == 'a' ? "L" : "&";
                    sb.Append(last);
                }
                else if (c == '{' && p.IndexOf('}', i) > i)
                {
                    int end = p.IndexOf('}', i);
                    int n;
                    if (int.TryParse(p.Substring(i + 1, end - i - 1), out n))
                        for (int k = 1; k < n; k++) sb.Append(last);
                    i = end;
                }
                else
                {
                    last = "0#9L?&CAa.,:/$<>|\\".IndexOf(c) >= 0 ? "\\" + c : c.ToString();
                    sb.Append(last);
                }
            }
            return sb.ToString();
        }

        /// <summary>The entered characters without literals and prompts.</summary>
        public virtual string Value
        {
            get { return base.Mask.Length == 0 ? base.Text : (MaskedTextProvider == null ? "" : MaskedTextProvider.ToString(false, false)); }
            set
            {
                if (base.Mask.Length == 0) { base.Text = value ?? ""; return; }
                var mtp = (MaskedTextProvider)MaskedTextProvider.Clone();
                mtp.Clear();
                int pos = 0;
                foreach (char c in value ?? "")
                {
                    int next = mtp.FindEditPositionFrom(pos, true);
                    if (next < 0) break;
                    if (!mtp.Replace(c, next)) break;
                    pos = next + 1;
                }
                base.Text = mtp.ToDisplayString();
            }
        }

        /// <summary>Whether every input position of the mask is filled.</summary>
        public bool ValueIsFull
        {
            get { return base.Mask.Length == 0 ? base.Text.Length > 0 : MaskCompleted && MaskedTextProvider.AssignedEditPositionCount == MaskedTextProvider.EditPositionCount; }
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            string v = Value;
            if (v != _lastValue)
            {
                _lastValue = v;
                ValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        protected override void OnEnter(EventArgs e)
        {
            base.OnEnter(e);
            if (HighlightText != HighlightText.None) SelectAll();
        }

        public virtual void BeginInit() { }
        public virtual void EndInit() { }
    }
}
