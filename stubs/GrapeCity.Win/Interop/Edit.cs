// Stand-in for GrapeCity InputMan's Edit control (GrapeCity.Win.Input.Interop.Edit): a TextBox that keeps
// its Value/Text, limits the length (in Shift_JIS bytes when LengthAsByte) and takes the designer settings.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace GrapeCity.Win.Input.Interop
{
    /// <summary>Text input box.</summary>
    public class Edit : TextBox, ISupportInitialize
    {
        private bool _inTrim;
        private AlignHorizontal _textHAlign;
        private bool _showContextMenu = true;

        /// <summary>
        /// Ellipsis, GridLine, TextMargins, WrapMode, TextVAlign and ScrollBarMode are only stored
        /// in this stub, and nothing draws or lays out the text by them, whereas InputMan's Edit
        /// applies them to how its text is shown.
        /// </summary>
        public EllipsisMode Ellipsis { get; set; }
        public Line GridLine { get; set; } = new Line(LineStyle.None, Color.Empty);
        public Margins TextMargins { get; set; } = new Margins(0, 0, 0, 0);
        public WrapMode WrapMode { get; set; }
        public AlignVertical TextVAlign { get; set; }
        public ScrollBarMode ScrollBarMode { get; set; }
        public bool HighlightText { get; set; }
        public bool LengthAsByte { get; set; }
        /// <summary>
        /// These colors are only stored here, so a disabled box keeps TextBox's own look, whereas
        /// InputMan's Edit paints a disabled box with them.
        /// </summary>
        public Color DisabledForeColor { get; set; } = SystemColors.GrayText;
        public Color DisabledBackColor { get; set; } = SystemColors.Control;
        public ExitOnLeftRightKey ExitOnLeftRightKey { get; set; }

        /// <summary>Horizontal alignment (mapped onto TextBox.TextAlign).</summary>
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

        /// <summary>Whether the right-click menu is offered.</summary>
        public bool ShowContextMenu
        {
            get { return _showContextMenu; }
            set { _showContextMenu = value; ContextMenu = value ? null : new ContextMenu(); }
        }

        /// <summary>The entered text.</summary>
        public virtual string Value
        {
            get { return Text; }
            set { Text = value ?? ""; }
        }

        /// <summary>Length of a text in Shift_JIS bytes (half-width characters 1, others 2).</summary>
        public static int ByteLength(string s)
        {
            int n = 0;
            foreach (char c in s ?? "") n += (c <= '\u007f' || (c >= '\uff61' && c <= '\uff9f')) ? 1 : 2;
            return n;
        }

        protected override void OnTextChanged(EventArgs e)
        {
            // LengthAsByte: MaxLength counts bytes; cut what goes beyond it.
            if (LengthAsByte && MaxLength > 0 && !_inTrim && ByteLength(Text) > MaxLength)
            {
                string s = Text;
                while (s.Length > 0 && ByteLength(s) > MaxLength) s = s.Substring(0, s.Length - 1);
                _inTrim = true;
                try { Text = s; SelectionStart = s.Length; } finally { _inTrim = false; }
                return;
            }
            base.OnTextChanged(e);
        }

        protected override void OnEnter(EventArgs e)
        {
            base.OnEnter(e);
            if (HighlightText) SelectAll();
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.Handled || e.Modifiers != Keys.None) return;
            bool left = e.KeyCode == Keys.Left && SelectionStart == 0 && SelectionLength == 0
                        && (ExitOnLeftRightKey == ExitOnLeftRightKey.Left || ExitOnLeftRightKey == ExitOnLeftRightKey.Both);
            bool right = e.KeyCode == Keys.Right && SelectionStart >= TextLength
                        && (ExitOnLeftRightKey == ExitOnLeftRightKey.Right || ExitOnLeftRightKey == ExitOnLeftRightKey.Both);
            if ((left || right) && Parent != null)
            {
                Parent.SelectNextControl(this, right, true, true, true);
                e.Handled = true;
            }
        }

        public virtual void BeginInit() { }
        public virtual void EndInit() { }
    }
}
