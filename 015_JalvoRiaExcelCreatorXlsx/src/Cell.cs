/*
 * Cell exposes the cell at the parent XlsxCreator's current position by forwarding reads and
 * writes to the parent's XlsxCore. Every setter and action method then passes the core's ErrorNo
 * to the parent's SetError. Plain getters skip that step, except AttrNo. Each Cell builds one
 * CellAttr and one Drawing over the same parent, and both forward to that same core.
 * FormattedString reads the current position, its format and its value, then asks the core to
 * render the display text.
 */
namespace JalvoRia.ExcelCreator.Xlsx
{
    public class Cell
    {
        private XlsxCreator parentComponent;
        /// <summary>
        /// Built once in the constructor and handed out as-is by Attr and Drawing, so attribute and
        /// drawing settings made through them persist on these instances.
        /// </summary>
        private CellAttr cellAttr;
        private Drawing drawing;
        public Cell(XlsxCreator parent)
        {
            parentComponent = parent;
            cellAttr = new CellAttr(parentComponent);
            drawing = new Drawing(parentComponent);
        }

        public CellAttr Attr
        {
            get
            {
                return cellAttr;
            }
        }

        public Drawing Drawing
        {
            get
            {
                return drawing;
            }
        }

        /// <summary>
        /// The getter reads the core without reporting an error. The setter stores the width and
        /// then copies the core's ErrorNo to the parent.
        /// </summary>
        public double ColWidth
        {
            get
            {
                return parentComponent.XlsxCore.ColWidth;
            }
            set
            {
                parentComponent.XlsxCore.ColWidth = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public double RowHeight
        {
            get
            {
                return parentComponent.XlsxCore.RowHeight;
            }
            set
            {
                parentComponent.XlsxCore.RowHeight = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        /// <summary>
        /// The value comes back as whatever object the core holds, and reading it does not touch
        /// the parent's error state.
        /// </summary>
        public object Value
        {
            get
            {
                object ret = parentComponent.XlsxCore.Value;
                return ret;
            }
            set
            {
                parentComponent.XlsxCore.Value = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        /// <summary>
        /// Write-only: nothing here reads the flag back.
        /// </summary>
        public bool Break
        {
            set
            {
                parentComponent.XlsxCore.Break = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        /// <summary>
        /// Unlike the other getters, this one also calls SetError after reading, so merely reading
        /// AttrNo can change the parent's error state.
        /// </summary>
        public int AttrNo
        {
            get
            {
                int r = parentComponent.XlsxCore.AttrNo;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
                return r;
            }
            set
            {
                parentComponent.XlsxCore.AttrNo = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public string Str
        {
            get
            {
                return parentComponent.XlsxCore.Str;
            }
            set
            {
                parentComponent.XlsxCore.Str = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public int Long
        {
            get
            {
                return parentComponent.XlsxCore.Long;
            }
            set
            {
                parentComponent.XlsxCore.Long = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public double Double
        {
            get
            {
                return parentComponent.XlsxCore.Double;
            }
            set
            {
                parentComponent.XlsxCore.Double = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        public long Int64
        {
            get
            {
                return parentComponent.XlsxCore.Int64;
            }
            set
            {
                parentComponent.XlsxCore.Int64 = value;
                parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
            }
        }

        /// <summary>
        /// Str2, Long2, Double2 and Int642 write a value together with an attribute number in a
        /// single core call, then report the error once.
        /// </summary>
        public void Str2(string val, int attr)
        {
            parentComponent.XlsxCore.Str2(val, attr);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void Long2(int val, int attr)
        {
            parentComponent.XlsxCore.Long2(val, attr);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void Double2(double val, int attr)
        {
            parentComponent.XlsxCore.Double2(val, attr);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void Int642(long val, int attr)
        {
            parentComponent.XlsxCore.Int642(val, attr);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        /// <summary>
        /// Builds the display text for the current cell from its value and number format. It
        /// returns "" for a null value, and for a zero non-string value when zeros are not
        /// displayed.
        /// </summary>
        public string FormattedString
        {
            get
            {
                string retVal = "";
                int colorIndex = -1;
                bool colorWar = false;
                int x = 0;
                int y = 0;
                // GetCurrentPos fills x and y by reference, and both the format string and the
                // format number are looked up at that position.
                parentComponent.XlsxCore.GetCurrentPos(ref x, ref y);
                string format = parentComponent.XlsxCore.GetFormat(x, y);
                int formatNo = parentComponent.XlsxCore.GetFormatNo(x, y);
                object valo = parentComponent.XlsxCore.Value;
                if (valo == null) { return ""; }
                System.TypeCode typeCode = System.Type.GetTypeCode(valo.GetType());
                // INT_VALUE is the fallback, so any value that is not a string, double or DateTime
                // (for example int, long or decimal) is formatted through the integer path.
                int cellType = (int)CellType.INT_VALUE;
                if (typeCode == System.TypeCode.String) { cellType = (int)CellType.STR_VALUE; }
                if (typeCode == System.TypeCode.Double) { cellType = (int)CellType.NUM_VALUE; }
                if (typeCode == System.TypeCode.DateTime) { cellType = (int)CellType.DATE_VALUE; }
                // With zero display off, a non-string value that converts to 0 yields "". Integer
                // 0 and 0.0 both qualify, and so does the DateTime whose OADate is 0.
                if (parentComponent.XlsxCore.IsDspZeros == false)
                {
                    if (cellType != (int)CellType.STR_VALUE)
                    {
                        double valo1 = (cellType == (int)CellType.DATE_VALUE)
                            ? System.Convert.ToDateTime(valo).ToOADate()
                            : System.Convert.ToDouble(valo);
                        if (valo1 == 0) { return ""; }
                    }
                }
                switch (cellType)
                {
                    case (int)CellType.STR_VALUE:
                        // Strings pass their text with a dummy number of 0.0, while the numeric
                        // paths below pass "" for the text.
                        retVal = parentComponent.XlsxCore.FormatCellData(cellType, valo.ToString(),
                            0.0, format, formatNo, true, ref colorIndex, ref colorWar);
                        break;
                    case (int)CellType.NUM_VALUE:
                    case (int)CellType.INT_VALUE:
                        retVal = parentComponent.XlsxCore.FormatCellData(cellType, "",
                            System.Convert.ToDouble(valo), format, formatNo,
                                true, ref colorIndex, ref colorWar);
                        // Any U+0004 character in the formatted number is replaced with a plain
                        // space before returning.
                        retVal = retVal.Replace('\u0004', ' ');
                        break;
                    case (int)CellType.DATE_VALUE:
                        // Dates go through the integer path as their OADate serial. For example,
                        // 2000-01-01 becomes 36526.0 and is then formatted with the cell's format.
                        retVal = parentComponent.XlsxCore.FormatCellData((int)CellType.INT_VALUE, "",
                            System.Convert.ToDateTime(valo).ToOADate(), format, formatNo,
                                true, ref colorIndex, ref colorWar);
                        retVal = retVal.Replace('\u0004', ' ');
                        break;
                }
                // colorIndex and colorWar are filled by the core but discarded, and this getter
                // never calls SetError.
                return retVal;
            }
        }

        public string FormulaString
        {
            get
            {
                return parentComponent.XlsxCore.Formula;
            }
        }

        public void Func(string function, object answer)
        {
            // The public name Func forwards to the core's Func2 with the formula text and the
            // supplied answer object.
            parentComponent.XlsxCore.Func2(function, answer);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void Clear()
        {
            parentComponent.XlsxCore.Clear();
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void Clear(CellClearMode cellClearMode)
        {
            parentComponent.XlsxCore.Clear(cellClearMode);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void Copy()
        {
            // The parameterless overload passes an empty string as the cell argument.
            parentComponent.XlsxCore.Copy("");
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void Copy(string cell)
        {
            parentComponent.XlsxCore.Copy(cell);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        public void Paste()
        {
            parentComponent.XlsxCore.Paste();
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }

        /// <summary>
        /// Writes an arbitrary object plus an attribute number in one call, like the typed *2
        /// methods above.
        /// </summary>
        public void Value2(object value, int attrNo)
        {
            parentComponent.XlsxCore.Value2(value, attrNo);
            parentComponent.SetError(parentComponent.XlsxCore.ErrorNo);
        }
    }
}
