/*
 * CellAttr sets the formatting of the parent XlsxCreator's current cell by writing each attribute
 * into the parent's XlsxCore. After every write or border call it passes the core's ErrorNo to the
 * parent's SetError, so the error is refreshed per attribute. Most members are write-only; only
 * Locked can be read back. Border, box and colour members come in pairs: one takes the library's
 * xlColor palette type and the other takes a System.Drawing.Color. Both members of a pair reach
 * the same-named core member.
 */
namespace JalvoRia.ExcelCreator.Xlsx
{
    public class CellAttr
    {
        private XlsxCreator parentComponent;
        public CellAttr(XlsxCreator parent)
        {
            parentComponent = parent;
        }

        /// <summary>
        /// Sets the number format string that Cell.FormattedString later reads back through the
        /// core's GetFormat.
        /// </summary>
        public string Format
        {
            set
            {
                parentComponent.XlsxCore.Format = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        /// <summary>
        /// FontName, FontPoint, FontStyle and FontULine each set one font property. They can be
        /// assigned independently and in any order, each with its own error report.
        /// </summary>
        public string FontName
        {
            set
            {
                parentComponent.XlsxCore.FontName = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public double FontPoint
        {
            set
            {
                parentComponent.XlsxCore.FontPoint = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        /// <summary>
        /// FontColor takes a System.Drawing.Color, while FontColor2 takes an xlColor. Assigning
        /// either one writes the font colour through its own core property.
        /// </summary>
        public System.Drawing.Color FontColor
        {
            set
            {
                parentComponent.XlsxCore.FontColor = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public xlColor FontColor2
        {
            set
            {
                parentComponent.XlsxCore.FontColor2 = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public FontStyle FontStyle
        {
            set
            {
                parentComponent.XlsxCore.FontStyle = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public FontULine FontULine
        {
            set
            {
                parentComponent.XlsxCore.FontULine = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        /// <summary>
        /// Pattern, BackColor and ForeColor set the cell fill. The back and fore colours each come
        /// in a System.Drawing.Color form and an xlColor form, and each form has its own core
        /// property.
        /// </summary>
        public Pattern Pattern
        {
            set
            {
                parentComponent.XlsxCore.Pattern = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public System.Drawing.Color BackColor
        {
            set
            {
                parentComponent.XlsxCore.BackColor = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public xlColor BackColor2
        {
            set
            {
                parentComponent.XlsxCore.BackColor2 = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public System.Drawing.Color ForeColor
        {
            set
            {
                parentComponent.XlsxCore.ForeColor = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public xlColor ForeColor2
        {
            set
            {
                parentComponent.XlsxCore.ForeColor2 = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        /// <summary>
        /// Alignment and orientation are written as enum values straight to the core, with no range
        /// checks here.
        /// </summary>
        public HorizontalAlignment HorizontalAlignment
        {
            set
            {
                parentComponent.XlsxCore.HorizontalAlignment = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public VerticalAlignment VerticalAlignment
        {
            set
            {
                parentComponent.XlsxCore.VerticalAlignment = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public Orientation Orientation
        {
            set
            {
                parentComponent.XlsxCore.Orientation = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        /// <summary>
        /// WrapText and ShrinkToFit are independent flags. Each is forwarded as given.
        /// </summary>
        public bool WrapText
        {
            set
            {
                parentComponent.XlsxCore.WrapText = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public bool ShrinkToFit
        {
            set
            {
                parentComponent.XlsxCore.ShrinkToFit = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        /// <summary>
        /// Write-only, so the merge state cannot be read back through this class.
        /// </summary>
        public bool MergeCells
        {
            set
            {
                parentComponent.XlsxCore.MergeCells = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        /// <summary>
        /// The only readable attribute. As in Cell, the getter does not call SetError, but the
        /// setter does.
        /// </summary>
        public bool Locked
        {
            get
            {
                return parentComponent.XlsxCore.Locked;
            }
            set
            {
                parentComponent.XlsxCore.Locked = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        /// <summary>
        /// Each border side has two overloads that differ only in colour type. Both pass the style
        /// and colour to the same-named core method.
        /// </summary>
        public void LineTop(BorderStyle borderStyle, xlColor borderColor)
        {
            parentComponent.XlsxCore.LineTop(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void LineTop(BorderStyle borderStyle, System.Drawing.Color borderColor)
        {
            parentComponent.XlsxCore.LineTop(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void LineBottom(BorderStyle borderStyle, xlColor borderColor)
        {
            parentComponent.XlsxCore.LineBottom(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void LineBottom(BorderStyle borderStyle, System.Drawing.Color borderColor)
        {
            parentComponent.XlsxCore.LineBottom(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void LineLeft(BorderStyle borderStyle, xlColor borderColor)
        {
            parentComponent.XlsxCore.LineLeft(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void LineLeft(BorderStyle borderStyle, System.Drawing.Color borderColor)
        {
            parentComponent.XlsxCore.LineLeft(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void LineRight(BorderStyle borderStyle, xlColor borderColor)
        {
            parentComponent.XlsxCore.LineRight(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void LineRight(BorderStyle borderStyle, System.Drawing.Color borderColor)
        {
            parentComponent.XlsxCore.LineRight(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        /// <summary>
        /// LineLeftUp and LineRightUp follow the same two-overload pattern as the four side
        /// borders.
        /// </summary>
        public void LineLeftUp(BorderStyle borderStyle, xlColor borderColor)
        {
            parentComponent.XlsxCore.LineLeftUp(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void LineLeftUp(BorderStyle borderStyle, System.Drawing.Color borderColor)
        {
            parentComponent.XlsxCore.LineLeftUp(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void LineRightUp(BorderStyle borderStyle, xlColor borderColor)
        {
            parentComponent.XlsxCore.LineRightUp(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void LineRightUp(BorderStyle borderStyle, System.Drawing.Color borderColor)
        {
            parentComponent.XlsxCore.LineRightUp(borderStyle, borderColor);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        /// <summary>
        /// Callers give the box type first, but the core's Box expects the border style first, so
        /// the first two arguments are swapped here. Keep that swap if either signature changes.
        /// </summary>
        public void Box(BoxType boxType, BorderStyle borderStyle, xlColor borderColor)
        {
            parentComponent.XlsxCore.Box(borderStyle, boxType, borderColor);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void Box(BoxType boxType, BorderStyle borderStyle, System.Drawing.Color borderColor)
        {
            parentComponent.XlsxCore.Box(borderStyle, boxType, borderColor);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }
    }
}
