// Stands in for FarPoint Spread (FarPoint.Win.Spread.SheetView with its cells, rows, columns, headers, spans and
// selections), which can't be had here. Holds the sheet's data and styles; FpSpread paints and edits it.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using FarPoint.Win.Spread.Model;
using FarPoint.Win.Spread.CellType;

namespace FarPoint.Win.Spread
{
    /// <summary>Inner margins of a cell (Cell.CellPadding; the callers set its sides).</summary>
    public class CellPadding { public int Left { get; set; } public int Top { get; set; } public int Right { get; set; } public int Bottom { get; set; } }

    internal class CellData
    {
        public object Value; public object Tag; public StyleInfo Style = new StyleInfo();
        public int RowSpan = 1, ColumnSpan = 1; public bool? CanFocus; public string ParseFormatString; public object ParseFormatInfo;
        public Font FontOrNull { get { return Style.font; } }
    }

    internal class AxisData
    {
        public int Size = -1; public bool Visible = true; public bool Resizable = true; public object Tag; public StyleInfo Style = new StyleInfo();
        public bool? CanFocus; public bool PageBreak;
    }

    public class SheetView : ISupportInitialize
    {
        internal FpSpread Owner;
        internal readonly Dictionary<long, CellData> cells = new Dictionary<long, CellData>();
        internal readonly Dictionary<int, AxisData> rows = new Dictionary<int, AxisData>();
        internal readonly Dictionary<int, AxisData> cols = new Dictionary<int, AxisData>();
        internal readonly List<CellRange> selections = new List<CellRange>();
        private int rowCount, colCount, activeRow, activeCol;
        private DocumentModels models;

        public SheetView() { Reset(); }
        public SheetView(string name) : this() { SheetName = name; }

        internal static long Key(int r, int c) { return ((long)r << 32) | (uint)c; }
        internal void Changed() { if (Owner != null) Owner.SheetChanged(this); }
        internal CellData Data(int r, int c, bool create)
        {
            CellData d;
            if (!cells.TryGetValue(Key(r, c), out d) && create) { d = new CellData(); cells[Key(r, c)] = d; }
            return d;
        }
        internal AxisData Axis(bool row, int i, bool create)
        {
            var dict = row ? rows : cols; AxisData a;
            if (!dict.TryGetValue(i, out a) && create) { a = new AxisData(); dict[i] = a; }
            return a;
        }

        /// <summary>Back to an empty 500 x 26 sheet with default styles (as the designer code expects).</summary>
        public void Reset()
        {
            cells.Clear(); rows.Clear(); cols.Clear(); selections.Clear();
            rowCount = 500; colCount = 26; activeRow = 0; activeCol = 0;
            DefaultStyle = new StyleInfo();
            ColumnHeader = new ColumnHeader(this); RowHeader = new RowHeader(this); ColumnFooter = new ColumnFooter();
            AlternatingRows = new AlternatingRows(this);
            Rows = new Rows(this); Columns = new Columns(this); Cells = new Cells(this);
            FrozenRowCount = 0; FrozenColumnCount = 0; FrozenTrailingRowCount = 0;
            OperationMode = OperationMode.Normal; SelectionBackColor = Color.FromArgb(80, SystemColors.Highlight);
            GrayAreaBackColor = SystemColors.ControlDark; LockBackColor = Color.Empty;
            HorizontalGridLine = new GridLine(GridLineType.Flat, Color.LightGray); VerticalGridLine = new GridLine(GridLineType.Flat, Color.LightGray);
            models = new DocumentModels(this); PrintInfo = new PrintInfo();
            if (Owner != null) Owner.SheetReset(this);
            Changed();
        }

        public string SheetName { get; set; }
        public ReferenceStyle ReferenceStyle { get; set; }
        public int RowCount
        {
            get { return rowCount; }
            set { rowCount = Math.Max(0, value); Trim(); Changed(); }
        }
        public int ColumnCount
        {
            get { return colCount; }
            set { colCount = Math.Max(0, value); Trim(); Changed(); }
        }
        private void Trim()
        {
            foreach (var k in cells.Keys.Where(k => (int)(k >> 32) >= rowCount || (int)(k & 0xffffffff) >= colCount).ToList()) cells.Remove(k);
            foreach (var k in rows.Keys.Where(k => k >= rowCount).ToList()) rows.Remove(k);
            foreach (var k in cols.Keys.Where(k => k >= colCount).ToList()) cols.Remove(k);
            if (activeRow >= rowCount) activeRow = Math.Max(0, rowCount - 1);
            if (activeCol >= colCount) activeCol = Math.Max(0, colCount - 1);
        }

        public Cells Cells { get; private set; }
        public Rows Rows { get; private set; }
        public Columns Columns { get; private set; }
        public ColumnHeader ColumnHeader { get; private set; }
        public RowHeader RowHeader { get; private set; }
        public ColumnFooter ColumnFooter { get; private set; }
        public AlternatingRows AlternatingRows { get; private set; }
        public StyleInfo DefaultStyle { get; set; }
        public PrintInfo PrintInfo { get; set; }
        public GridLine HorizontalGridLine { get; set; }
        public GridLine VerticalGridLine { get; set; }
        public Color GrayAreaBackColor { get; set; }
        public Color LockBackColor { get; set; }
        public Color SelectionBackColor { get; set; }
        public SelectionStyles SelectionStyle { get; set; }
        public SelectionPolicy SelectionPolicy { get; set; }
        public SelectionUnit SelectionUnit { get; set; }
        public OperationMode OperationMode { get; set; }
        public bool AllowGroup { get; set; }
        public bool RestrictColumns { get; set; }
        public bool RestrictRows { get; set; }
        public bool Protect { get; set; } = true;
        public int FrozenRowCount { get; set; }
        public int FrozenColumnCount { get; set; }
        public int FrozenTrailingRowCount { get; set; }
        public bool RowHeaderVisible { get { return RowHeader.Visible; } set { RowHeader.Visible = value; } }
        public bool ColumnHeaderVisible { get { return ColumnHeader.Visible; } set { ColumnHeader.Visible = value; } }
        public int ColumnHeaderRowCount { get { return ColumnHeader.RowCount; } set { ColumnHeader.RowCount = value; } }
        public int RowHeaderColumnCount { get { return RowHeader.ColumnCount; } set { RowHeader.ColumnCount = value; } }

        /// <summary>Models read from the designer resources; a missing resource (null) keeps the sheet's own.
        /// A resource written as text (type DocumentModels, read by DocumentModelsConverter) lays the sheet out, one item a line:
        /// "W c=width", "H r=height", "X c" (hidden column), "L c" (locked column the cursor skips), "T r,c=text", "S r,c=rows,cols" (span), "V r" (row written top-down).</summary>
        public DocumentModels Models
        {
            get { return models; }
            set { if (value != null && value.sheet == null) { value.sheet = this; models = value; value.ApplyLayout(); } }
        }

        /// <summary>Reads DocumentModels from the text form of a designer resource.</summary>
        public class DocumentModelsConverter : TypeConverter
        {
            public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType) { return sourceType == typeof(string) || base.CanConvertFrom(context, sourceType); }
            public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
            {
                return value is string ? new DocumentModels(null) { layout = (string)value } : base.ConvertFrom(context, culture, value);
            }
        }

        [TypeConverter(typeof(DocumentModelsConverter))]
        public class DocumentModels : ISheetSelectionModel
        {
            internal SheetView sheet; private DefaultSheetStyleModel style; internal string layout;
            internal DocumentModels(SheetView sheet) { this.sheet = sheet; }
            internal void ApplyLayout()
            {
                foreach (var line in (layout ?? "").Split('\n').Select(l => l.Trim()).Where(l => l.Length > 1))
                {
                    int eq = line.IndexOf('='); string key = eq < 0 ? line.Substring(2) : line.Substring(2, eq - 2), val = eq < 0 ? "" : line.Substring(eq + 1);
                    int[] k = key.Split(',').Select(int.Parse).ToArray();
                    switch (line[0])
                    {
                        case 'W': sheet.Columns[k[0]].Width = float.Parse(val); break;
                        case 'H': sheet.Rows[k[0]].Height = float.Parse(val); break;
                        case 'X': sheet.Columns[k[0]].Visible = false; break;
                        case 'L': sheet.Columns[k[0]].Locked = true; sheet.Columns[k[0]].CanFocus = false; break;
                        case 'T': sheet.Cells[k[0], k[1]].Value = val; break;
                        case 'V': sheet.Rows[k[0]].CellType = new TextCellType { TextOrientation = FarPoint.Win.TextOrientation.TextTopDown }; break;
                        case 'S': var n = val.Split(',').Select(int.Parse).ToArray(); sheet.AddSpanCell(k[0], k[1], n[0], n[1]); break;
                    }
                }
            }
            public DefaultSheetDataModel Data
            {
                get { return new DefaultSheetDataModel(sheet); }
                set { if (value != null && value.sheet != sheet) for (int r = 0; r < value.sheet.RowCount; r++) for (int c = 0; c < value.sheet.ColumnCount; c++) sheet.Cells[r, c].Value = value.GetValue(r, c); }
            }
            public DefaultSheetStyleModel Style
            {
                get { if (style == null) style = new DefaultSheetStyleModel(sheet); return style; }
                set { style = value; if (value != null) value.AttachTo(sheet); }
            }
            public DefaultSheetAxisModel RowAxis { get { return new DefaultSheetAxisModel(sheet, true); } }
            public DefaultSheetAxisModel ColumnAxis { get { return new DefaultSheetAxisModel(sheet, false); } }
            public ISheetSelectionModel Selection { get { return this; } }
            int ISheetSelectionModel.AnchorRow { get { return sheet.selections.Count > 0 ? sheet.selections[sheet.selections.Count - 1].Row : sheet.activeRow; } }
            int ISheetSelectionModel.AnchorColumn { get { return sheet.selections.Count > 0 ? sheet.selections[sheet.selections.Count - 1].Column : sheet.activeCol; } }
            int ISheetSelectionModel.LeadRow { get { var l = sheet.selections.LastOrDefault(); return l == null ? sheet.activeRow : l.Row < 0 ? l.Row : l.Row + Math.Max(l.RowCount, 1) - 1; } }
            int ISheetSelectionModel.LeadColumn { get { return sheet.activeCol; } }
        }

        internal void ApplyStyle(int r, int c, StyleInfo s) { var d = Data(r, c, true); d.Style = s.Clone(); Changed(); }
        internal void ApplyAltRow(int i, StyleInfo s)
        {
            if (AlternatingRows.Count <= i) AlternatingRows.Count = i + 1;
            if (s.backColor.HasValue) AlternatingRows[i].BackColor = s.backColor.Value;
            if (s.foreColor.HasValue) AlternatingRows[i].ForeColor = s.foreColor.Value;
        }

        // ---- active cell and selection ----
        public int ActiveRowIndex { get { return activeRow; } set { SetActiveCell(value, activeCol); } }
        public int ActiveColumnIndex { get { return activeCol; } set { SetActiveCell(activeRow, value); } }
        public Cell ActiveCell { get { return rowCount == 0 || colCount == 0 ? null : Cells[activeRow, activeCol]; } }
        public void SetActiveCell(int row, int column) { SetActiveCell(row, column, true); }
        public void SetActiveCell(int row, int column, bool clearSelection)
        {
            if (Owner != null) Owner.EndEditForMove();
            activeRow = Math.Max(0, Math.Min(row, rowCount - 1)); activeCol = Math.Max(0, Math.Min(column, colCount - 1));
            if (clearSelection) selections.Clear();
            Changed();
            if (Owner != null) Owner.ActiveCellMoved(this);
        }
        /// <summary>Pastes the clipboard text at the active cell.</summary>
        public void ClipboardPaste() { if (Owner != null) Owner.PasteFromClipboard(); }
        /// <summary>Copies the selected block (or the active cell) to the clipboard.</summary>
        public void ClipboardCopy() { if (Owner != null) Owner.CopyToClipboard(); }
        public void AddSelection(int row, int column, int rowCount, int columnCount)
        {
            if ((SelectionPolicy == SelectionPolicy.Single && OperationMode != OperationMode.ExtendedSelect) || OperationMode == OperationMode.SingleSelect || OperationMode == OperationMode.RowMode) selections.Clear();
            selections.Add(new CellRange(row, column, rowCount, columnCount)); Changed();
        }
        public void RemoveSelection(int row, int column, int rowCount, int columnCount)
        {
            selections.RemoveAll(s => s.Row == row && s.RowCount == rowCount && (s.Column < 0 || s.Column == column && s.ColumnCount == columnCount)); Changed();
        }
        public void ClearSelection() { selections.Clear(); Changed(); }
        public CellRange[] GetSelections() { return selections.ToArray(); }
        public int SelectionCount { get { return selections.Count; } }
        internal bool IsSelected(int r, int c) { return selections.Any(s => s.Contains(r, c)); }

        // ---- spans ----
        public void AddSpanCell(int row, int column, int rowCount, int columnCount)
        {
            var d = Data(row, column, true); d.RowSpan = Math.Max(1, rowCount); d.ColumnSpan = Math.Max(1, columnCount); Changed();
        }
        public void RemoveSpanCell(int row, int column) { AddSpanCell(row, column, 1, 1); }
        /// <summary>The span holding a cell, or null when the cell is in none.</summary>
        public CellRange GetSpanCell(int row, int column)
        {
            foreach (var kv in cells)
            {
                var d = kv.Value;
                if (d.RowSpan <= 1 && d.ColumnSpan <= 1) continue;
                int r = (int)(kv.Key >> 32), c = (int)(kv.Key & 0xffffffff);
                if (row >= r && row < r + d.RowSpan && column >= c && column < c + d.ColumnSpan) return new CellRange(r, c, d.RowSpan, d.ColumnSpan);
            }
            return null;
        }

        // ---- ranges ----
        /// <summary>Clears values (and styles unless dataOnly) of a block; -1 means all rows/columns.</summary>
        public void ClearRange(int row, int column, int rowCount, int columnCount, bool dataOnly)
        {
            var rng = new CellRange(row, column, rowCount, columnCount);
            foreach (var k in cells.Keys.ToList())
            {
                int r = (int)(k >> 32), c = (int)(k & 0xffffffff);
                if (!rng.Contains(r, c)) continue;
                if (dataOnly) cells[k].Value = null; else cells.Remove(k);
            }
            Changed();
        }
        public void AddRows(int row, int count) { Rows.Add(row, count); }
        public void RemoveRows(int row, int count) { Rows.Remove(row, count); }
        internal void ShiftRows(int from, int delta)
        {
            var moved = new Dictionary<long, CellData>();
            foreach (var kv in cells.ToList())
            {
                int r = (int)(kv.Key >> 32), c = (int)(kv.Key & 0xffffffff);
                if (r < from) continue;
                cells.Remove(kv.Key);
                if (delta < 0 && r < from - delta) continue;
                moved[Key(r + delta, c)] = kv.Value;
            }
            foreach (var kv in moved) cells[kv.Key] = kv.Value;
            var movedRows = new Dictionary<int, AxisData>();
            foreach (var kv in rows.ToList())
            {
                if (kv.Key < from) continue;
                rows.Remove(kv.Key);
                if (delta < 0 && kv.Key < from - delta) continue;
                movedRows[kv.Key + delta] = kv.Value;
            }
            foreach (var kv in movedRows) rows[kv.Key] = kv.Value;
        }

        /// <summary>Text of a block, tab between columns and a line end after each row (hidden ones skipped).</summary>
        public string GetClip(int row, int column, int rowCount, int columnCount)
        {
            if (row < 0) { row = 0; rowCount = this.rowCount; }
            if (column < 0) { column = 0; columnCount = colCount; }
            var sb = new StringBuilder();
            for (int r = row; r < Math.Min(this.rowCount, row + rowCount); r++)
            {
                if (!Rows[r].Visible) continue;
                var parts = new List<string>();
                for (int c = column; c < Math.Min(colCount, column + columnCount); c++) if (Columns[c].Visible) parts.Add(Cells[r, c].Text);
                sb.Append(string.Join("\t", parts)).Append("\r\n");
            }
            return sb.ToString();
        }
        /// <summary>Puts tab/line separated text into the cells from (row, column).</summary>
        public void SetClip(int row, int column, int rowCount, int columnCount, string value)
        {
            string[] lines = (value ?? "").Replace("\r\n", "\n").TrimEnd('\n').Split('\n');
            for (int i = 0; i < lines.Length && i < rowCount && row + i < this.rowCount; i++)
            {
                string[] parts = lines[i].Split('\t');
                for (int j = 0; j < parts.Length && j < columnCount && column + j < colCount; j++) Cells[row + i, column + j].Text = parts[j];
            }
        }

        public void SetColumnPageBreak(int column, bool value) { Axis(false, column, true).PageBreak = value; }
        public void SetRowPageBreak(int row, bool value) { Axis(true, row, true).PageBreak = value; }
        public float GetPreferredRowHeight(int row)
        {
            float h = Rows[row].Height;
            using (var bmp = new Bitmap(1, 1))
            using (var g = Graphics.FromImage(bmp))
                for (int c = 0; c < colCount; c++)
                {
                    string t = Cells[row, c].Text;
                    if (string.IsNullOrEmpty(t)) continue;
                    var sz = g.MeasureString(t, EffFont(row, c), (int)Math.Max(1, Columns[c].Width - 2));
                    h = Math.Max(h, sz.Height + 4);
                }
            return h;
        }

        // ---- effective styles (cell, then row, then column, then sheet default) ----
        private T Pick<T>(int r, int c, Func<StyleInfo, T?> f) where T : struct
        {
            var d = Data(r, c, false); T? v = d != null ? f(d.Style) : null;
            if (v.HasValue) return v.Value;
            var a = Axis(true, r, false); v = a != null ? f(a.Style) : null; if (v.HasValue) return v.Value;
            a = Axis(false, c, false); v = a != null ? f(a.Style) : null; if (v.HasValue) return v.Value;
            v = f(DefaultStyle); return v ?? default(T);
        }
        private T PickRef<T>(int r, int c, Func<StyleInfo, T> f) where T : class
        {
            var d = Data(r, c, false); T v = d != null ? f(d.Style) : null; if (v != null) return v;
            var a = Axis(true, r, false); v = a != null ? f(a.Style) : null; if (v != null) return v;
            a = Axis(false, c, false); v = a != null ? f(a.Style) : null; if (v != null) return v;
            return f(DefaultStyle);
        }
        internal Color EffBackColor(int r, int c)
        {
            var d = Data(r, c, false); if (d != null && d.Style.backColor.HasValue) return d.Style.backColor.Value;
            var a = Axis(true, r, false); if (a != null && a.Style.backColor.HasValue) return a.Style.backColor.Value;
            var alt = AlternatingRows.For(r); if (alt != null && !alt.BackColor.IsEmpty) return alt.BackColor;
            a = Axis(false, c, false); if (a != null && a.Style.backColor.HasValue) return a.Style.backColor.Value;
            return DefaultStyle.backColor ?? Color.Empty;
        }
        internal Color EffForeColor(int r, int c) { return Pick<Color>(r, c, s => s.foreColor); }
        internal bool EffLocked(int r, int c) { return Pick<bool>(r, c, s => s.locked); }
        internal bool EffTabStop(int r, int c) { var d = Data(r, c, false); return d == null || d.Style.tabStop != false; }
        internal ImeMode EffImeMode(int r, int c) { return Pick<ImeMode>(r, c, s => s.imeMode); }
        internal CellHorizontalAlignment EffHAlign(int r, int c) { return Pick<CellHorizontalAlignment>(r, c, s => s.hAlign); }
        internal CellVerticalAlignment EffVAlign(int r, int c) { return Pick<CellVerticalAlignment>(r, c, s => s.vAlign); }
        internal Font EffFont(int r, int c) { return PickRef(r, c, s => s.font) ?? (Owner != null ? Owner.Font : Control.DefaultFont); }
        internal ICellType EffCellType(int r, int c) { return PickRef(r, c, s => s.cellType); }
        internal Border EffBorder(int r, int c) { var d = Data(r, c, false); return d != null ? d.Style.border : null; }
        internal bool EffCanFocus(int r, int c)
        {
            var d = Data(r, c, false); if (d != null && d.CanFocus.HasValue) return d.CanFocus.Value;
            var a = Axis(true, r, false); if (a != null && a.CanFocus.HasValue) return a.CanFocus.Value;
            a = Axis(false, c, false); if (a != null && a.CanFocus.HasValue) return a.CanFocus.Value;
            return true;
        }
        internal string FormatValue(int r, int c, object value)
        {
            var ct = EffCellType(r, c) ?? new GeneralCellType();
            return ct.Format(value);
        }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { Changed(); }
    }


    /// <summary>A cell, or a block of cells whose setters apply to every cell in it.</summary>
    public class Cell
    {
        private readonly SheetView s; private readonly int r, c, r2, c2;
        internal Cell(SheetView sheet, int row, int column, int row2, int column2) { s = sheet; r = row; c = column; r2 = row2; c2 = column2; }
        public int Row { get { return r; } }
        public int Column { get { return c; } }
        private CellData D { get { return s.Data(r, c, false); } }
        private void Each(Action<CellData> a)
        {
            for (int i = Math.Max(0, r); i <= r2; i++) for (int j = Math.Max(0, c); j <= c2; j++) a(s.Data(i, j, true));
            s.Changed();
        }
        public object Value { get { var d = D; return d == null ? null : d.Value; } set { Each(d => d.Value = value); if (s.Owner != null) s.Owner.CellValueSet(s, r, c, r2, c2); } }
        /// <summary>The value as its cell type shows it; setting parses the text by the cell type.</summary>
        public string Text
        {
            get { return s.FormatValue(r, c, Value); }
            set
            {
                for (int i = r; i <= r2; i++) for (int j = c; j <= c2; j++)
                    s.Data(i, j, true).Value = (s.EffCellType(i, j) ?? new GeneralCellType()).Parse(value);
                s.Changed();
            }
        }
        public object Tag { get { var d = D; return d == null ? null : d.Tag; } set { Each(d => d.Tag = value); } }
        public bool Locked { get { return s.EffLocked(r, c); } set { Each(d => d.Style.locked = value); if (value && s.Protect && s.Owner != null) s.Owner.CellsLocked(s, r, c, r2, c2); } }
        public bool TabStop { get { return s.EffTabStop(r, c); } set { Each(d => d.Style.tabStop = value); } }
        public bool CanFocus { get { return s.EffCanFocus(r, c); } set { Each(d => d.CanFocus = value); } }
        public Color BackColor { get { return s.EffBackColor(r, c); } set { Each(d => d.Style.backColor = value); } }
        public Color ForeColor { get { return s.EffForeColor(r, c); } set { Each(d => d.Style.foreColor = value); } }
        public Font Font { get { return s.EffFont(r, c); } set { Each(d => d.Style.font = value); } }
        public CellHorizontalAlignment HorizontalAlignment { get { return s.EffHAlign(r, c); } set { Each(d => d.Style.hAlign = value); } }
        public CellVerticalAlignment VerticalAlignment { get { return s.EffVAlign(r, c); } set { Each(d => d.Style.vAlign = value); } }
        public ImeMode ImeMode { get { return s.EffImeMode(r, c); } set { Each(d => d.Style.imeMode = value); } }
        public ICellType CellType { get { return s.EffCellType(r, c); } set { Each(d => d.Style.cellType = value); } }
        public Border Border { get { return s.EffBorder(r, c); } set { Each(d => d.Style.border = value); } }
        public string ParseFormatString { get { var d = D; return d == null ? null : d.ParseFormatString; } set { Each(d => d.ParseFormatString = value); } }
        public object ParseFormatInfo { get { var d = D; return d == null ? null : d.ParseFormatInfo; } set { Each(d => d.ParseFormatInfo = value); } }
        public int RowSpan { get { var d = D; return d == null ? 1 : d.RowSpan; } set { s.Data(r, c, true).RowSpan = Math.Max(1, value); s.Changed(); } }
        public int ColumnSpan { get { var d = D; return d == null ? 1 : d.ColumnSpan; } set { s.Data(r, c, true).ColumnSpan = Math.Max(1, value); s.Changed(); } }
        public CellPadding CellPadding { get; } = new CellPadding();
        public string Note { get; set; }
        public void ResetBackColor() { Each(d => d.Style.backColor = null); }
        public void ResetForeColor() { Each(d => d.Style.foreColor = null); }
        public void ResetBorder() { Each(d => d.Style.border = null); }
        public void ResetLocked() { Each(d => d.Style.locked = null); }
    }

    public class Cells
    {
        private readonly SheetView s;
        internal Cells(SheetView sheet) { s = sheet; }
        public Cell this[int row, int column] { get { return new Cell(s, row, column, row, column); } }
        public Cell this[int row, int column, int row2, int column2] { get { return new Cell(s, row, column, row2, column2); } }
        public Cell Get(int row, int column) { return this[row, column]; }
        public Cell Get(int row, int column, int row2, int column2) { return this[row, column, row2, column2]; }
    }

    /// <summary>A row or column, or a run of them.</summary>
    public abstract class AxisItem
    {
        internal readonly SheetView s; internal readonly bool isRow; internal readonly int i, i2;
        internal AxisItem(SheetView sheet, bool row, int index, int index2) { s = sheet; isRow = row; i = index; i2 = index2; }
        internal AxisData A { get { return s.Axis(isRow, i, false); } }
        internal void Each(Action<AxisData> a) { for (int k = i; k <= i2; k++) a(s.Axis(isRow, k, true)); s.Changed(); }
        public int Index { get { return i; } }
        public bool Visible { get { var a = A; return a == null || a.Visible; } set { Each(a => a.Visible = value); } }
        public bool Resizable { get { var a = A; return a == null || a.Resizable; } set { Each(a => a.Resizable = value); } }
        public object Tag { get { var a = A; return a == null ? null : a.Tag; } set { Each(a => a.Tag = value); } }
        public bool Locked { get { var a = A; return a != null && a.Style.locked == true; } set { Each(a => a.Style.locked = value); } }
        public bool CanFocus { get { var a = A; return a == null || a.CanFocus != false; } set { Each(a => a.CanFocus = value); } }
        public Color BackColor { get { var a = A; return a == null ? Color.Empty : a.Style.BackColor; } set { Each(a => a.Style.backColor = value); } }
        public Color ForeColor { get { var a = A; return a == null ? Color.Empty : a.Style.ForeColor; } set { Each(a => a.Style.foreColor = value); } }
        public Font Font { get { var a = A; return a == null ? null : a.Style.font; } set { Each(a => a.Style.font = value); } }
        public ICellType CellType { get { var a = A; return a == null ? null : a.Style.cellType; } set { Each(a => a.Style.cellType = value); } }
        public CellHorizontalAlignment HorizontalAlignment { get { var a = A; return a == null ? CellHorizontalAlignment.General : a.Style.HorizontalAlignment; } set { Each(a => a.Style.hAlign = value); } }
        public CellVerticalAlignment VerticalAlignment { get { var a = A; return a == null ? CellVerticalAlignment.General : a.Style.VerticalAlignment; } set { Each(a => a.Style.vAlign = value); } }
        public ImeMode ImeMode { get { var a = A; return a == null ? ImeMode.NoControl : a.Style.ImeMode; } set { Each(a => a.Style.imeMode = value); } }
        public Border Border { get { var a = A; return a == null ? null : a.Style.border; } set { Each(a => a.Style.border = value); } }
        public void ResetBackColor() { Each(a => a.Style.backColor = null); }
    }

    public class Row : AxisItem
    {
        internal Row(SheetView sheet, int index, int index2) : base(sheet, true, index, index2) { }
        public float Height
        {
            get { var a = A; return a == null || a.Size < 0 ? s.Rows.DefaultHeight : a.Size; }
            set { Each(a => a.Size = (int)Math.Round(value)); }
        }
    }

    public class Column : AxisItem
    {
        internal Column(SheetView sheet, int index, int index2) : base(sheet, false, index, index2) { }
        public float Width
        {
            get { var a = A; return a == null || a.Size < 0 ? s.Columns.DefaultWidth : a.Size; }
            set { Each(a => a.Size = (int)Math.Round(value)); }
        }
        public string Label { get; set; }
    }

    public class Rows
    {
        private readonly SheetView s;
        internal int DefaultHeight = 20;
        internal Rows(SheetView sheet) { s = sheet; Default = new DefaultRow(this); }
        public Row this[int index] { get { return new Row(s, index, index); } }
        public Row this[int index, int index2] { get { return new Row(s, index, index2); } }
        public Row Get(int index) { return this[index]; }
        public Row Get(int index, int index2) { return this[index, index2]; }
        public int Count { get { return s.RowCount; } set { s.RowCount = value; } }
        public DefaultRow Default { get; }
        /// <summary>Inserts count empty rows before index.</summary>
        public void Add(int index, int count) { s.ShiftRows(index, count); s.RowCount += count; }
        public void Remove(int index, int count) { s.ShiftRows(index, -count); s.RowCount -= count; }
        public class DefaultRow
        {
            private readonly Rows o; internal DefaultRow(Rows owner) { o = owner; }
            public float Height { get { return o.DefaultHeight; } set { o.DefaultHeight = (int)value; o.s.Changed(); } }
            public bool Resizable { get; set; }
        }
    }

    public class Columns
    {
        private readonly SheetView s;
        internal int DefaultWidth = 60;
        internal Columns(SheetView sheet) { s = sheet; Default = new DefaultColumn(this); }
        public Column this[int index] { get { return new Column(s, index, index); } }
        public Column this[int index, int index2] { get { return new Column(s, index, index2); } }
        public Column Get(int index) { return this[index]; }
        public Column Get(int index, int index2) { return this[index, index2]; }
        public int Count { get { return s.ColumnCount; } set { s.ColumnCount = value; } }
        public DefaultColumn Default { get; }
        public class DefaultColumn
        {
            private readonly Columns o; internal DefaultColumn(Columns owner) { o = owner; }
            public float Width { get { return o.DefaultWidth; } set { o.DefaultWidth = (int)value; o.s.Changed(); } }
            public bool Resizable { get; set; }
        }
    }

    public class ColumnHeader
    {
        private readonly SheetView s; private bool visible = true; private int rowCount = 1;
        internal ColumnHeader(SheetView sheet) { s = sheet; }
        public bool Visible { get { return visible; } set { visible = value; s.Changed(); } }
        public int RowCount { get { return rowCount; } set { rowCount = Math.Max(0, value); s.Changed(); } }
        internal int Height { get { return visible ? 20 * rowCount : 0; } }
    }

    public class RowHeader
    {
        private readonly SheetView s; private bool visible = true; private int colCount = 1;
        internal RowHeader(SheetView sheet) { s = sheet; Columns = new HeaderColumns(); }
        public bool Visible { get { return visible; } set { visible = value; s.Changed(); } }
        public int ColumnCount { get { return colCount; } set { colCount = Math.Max(0, value); s.Changed(); } }
        public HeaderColumns Columns { get; }
        internal int Width { get { return visible ? Columns.Default.Width * colCount : 0; } }
        public class HeaderColumns
        {
            public HeaderColumns() { Default = new HeaderColumn(); }
            public HeaderColumn Default { get; }
            public HeaderColumn this[int index] { get { return Default; } }
            public HeaderColumn Get(int index) { return Default; }
        }
        public class HeaderColumn
        {
            public int Width { get; set; } = 35;
            public bool Resizable { get; set; }
            public bool Visible { get; set; } = true;
        }
    }

    public class ColumnFooter
    {
        public int RowCount { get; set; }
        public bool Visible { get; set; }
    }

    public class AlternatingRow
    {
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
    }

    /// <summary>Colours repeated every Count rows.</summary>
    public class AlternatingRows
    {
        private readonly SheetView s; private readonly List<AlternatingRow> list = new List<AlternatingRow> { new AlternatingRow() };
        internal AlternatingRows(SheetView sheet) { s = sheet; }
        public int Count
        {
            get { return list.Count; }
            set { while (list.Count < value) list.Add(new AlternatingRow()); while (list.Count > Math.Max(1, value)) list.RemoveAt(list.Count - 1); }
        }
        public AlternatingRow this[int index] { get { if (index >= list.Count) Count = index + 1; return list[index]; } }
        public AlternatingRow Get(int index) { return this[index]; }
        internal AlternatingRow For(int row) { return list.Count <= 1 && list[0].BackColor.IsEmpty ? null : list[row % list.Count]; }
    }

    /// <summary>The sheets of a spread.</summary>
    public class SheetViewCollection : System.Collections.ObjectModel.Collection<SheetView>
    {
        private readonly FpSpread owner;
        internal SheetViewCollection(FpSpread owner) { this.owner = owner; }
        public void AddRange(SheetView[] sheets) { foreach (var s in sheets) Add(s); }
        protected override void InsertItem(int index, SheetView item) { item.Owner = owner; base.InsertItem(index, item); owner.SheetChanged(item); }
    }
}
