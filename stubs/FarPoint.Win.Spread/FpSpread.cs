// Stands in for FarPoint Spread (FarPoint.Win.Spread.FpSpread, the grid control), which can't be had here.
// A plain grid: paints the active sheet's cells (text, back colour, grid lines, borders, spans, headers, frozen
// rows/columns), lets the user select a cell with mouse and keys (through the input maps) and edit it in place,
// raises the events the screens handle, and prints the sheet plainly.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using System.Windows.Forms;
using FarPoint.Win.Spread.CellType;
using FarPoint.Win.Spread.Model;

namespace FarPoint.Win.Spread
{
    /// <summary>
    /// Paints the active sheet in up to six clipped regions (frozen, scrolling and trailing rows
    /// crossed with frozen and scrolling columns), turns keys into action names through two input
    /// maps, and turns mouse hits into active-cell moves. It keeps one in-place editor control
    /// whose text goes back into the cell when the edit ends, and prints by cutting the sheet at
    /// page breaks. Unlike FarPoint Spread it has a single viewport, so viewport indexes and split
    /// settings are accepted but change nothing.
    /// </summary>
    public enum VerticalPosition { Nearest, Top, Center, Bottom }
    public enum HorizontalPosition { Nearest, Left, Center, Right }

    public class FpSpread : Control, ISupportInitialize
    {
        private readonly Dictionary<InputMapMode, InputMap> inputMaps = new Dictionary<InputMapMode, InputMap>();
        private int activeSheetIndex, topRow, leftCol;
        private Control editor; private int editRow = -1, editCol = -1; private bool endingEdit;
        private PrintPreviewDialog previewDialog;
        private readonly SpreadView view;
        private int anchorRow = -1, anchorCol = -1; private bool dragging;

        public FpSpread()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.Selectable | ControlStyles.SupportsTransparentBackColor, true);
            view = new SpreadView(this);
            Sheets = new SheetViewCollection(this);
            HorizontalScrollBar = new HScrollBar { Visible = false, Cursor = Cursors.Default };
            VerticalScrollBar = new VScrollBar { Visible = false, Cursor = Cursors.Default };
            HorizontalScrollBar.ValueChanged += (s, e) => { if (!syncing) SetLeftColumn(HorizontalScrollBar.Value, true); };
            VerticalScrollBar.ValueChanged += (s, e) => { if (!syncing) SetTopRow(VerticalScrollBar.Value, true); };
            Controls.Add(HorizontalScrollBar); Controls.Add(VerticalScrollBar);
            BackColor = SystemColors.Control;
            SetInputMap(InputMapMode.WhenFocused, OperationMode.Normal, DefaultFocusedMap());
            SetInputMap(InputMapMode.WhenAncestorOfFocused, OperationMode.Normal, DefaultAncestorMap());
        }

        private static InputMap DefaultFocusedMap()
        {
            var m = new InputMap();
            m.Put(new Keystroke(Keys.F2, Keys.None), SpreadActions.StartEditing);
            m.Put(new Keystroke(Keys.C, Keys.Control), SpreadActions.ClipboardCopy);
            m.Put(new Keystroke(Keys.V, Keys.Control), SpreadActions.ClipboardPasteAll);
            m.Put(new Keystroke(Keys.X, Keys.Control), SpreadActions.ClipboardCut);
            return m;
        }
        private static InputMap DefaultAncestorMap()
        {
            var m = new InputMap();
            m.Put(new Keystroke(Keys.Up, Keys.None), SpreadActions.MoveToPreviousRow);
            m.Put(new Keystroke(Keys.Down, Keys.None), SpreadActions.MoveToNextRow);
            m.Put(new Keystroke(Keys.Left, Keys.None), SpreadActions.MoveToPreviousColumnVisual);
            m.Put(new Keystroke(Keys.Right, Keys.None), SpreadActions.MoveToNextColumnVisual);
            m.Put(new Keystroke(Keys.Return, Keys.None), SpreadActions.StopEditing);
            m.Put(new Keystroke(Keys.Escape, Keys.None), SpreadActions.CancelEditing);
            m.Put(new Keystroke(Keys.Tab, Keys.None), SpreadActions.MoveToNextColumnWrap);
            m.Put(new Keystroke(Keys.Tab, Keys.Shift), SpreadActions.MoveToPreviousColumnWrap);
            m.Put(new Keystroke(Keys.Prior, Keys.None), SpreadActions.MoveToPreviousPageOfRows);
            m.Put(new Keystroke(Keys.Next, Keys.None), SpreadActions.MoveToNextPageOfRows);
            m.Put(new Keystroke(Keys.Home, Keys.Control), SpreadActions.MoveToFirstCell);
            m.Put(new Keystroke(Keys.End, Keys.Control), SpreadActions.MoveToLastCell);
            return m;
        }

        // ---- settings the designer code sets (value holders) ----
        public BorderCollapse BorderCollapse { get; set; }
        /// <summary>
        /// No split boxes are drawn and the view never splits, unlike FarPoint Spread, where split
        /// boxes create extra viewports; both policies are only stored.
        /// </summary>
        public SplitBoxPolicy ColumnSplitBoxPolicy { get; set; }
        public SplitBoxPolicy RowSplitBoxPolicy { get; set; }
        /// <summary>
        /// Stored only: nothing in this class reads this or the edit-mode, track, panning, gripper,
        /// selection-block and interface settings below, while in FarPoint Spread they change
        /// behaviour, for example EditModePermanent keeps the active cell in edit mode.
        /// </summary>
        public bool AllowUserZoom { get; set; }
        public bool AllowUserToTouchZoom { get; set; }
        public bool EditModePermanent { get; set; }
        public bool EditModeReplace { get; set; }
        public ScrollBarPolicy HorizontalScrollBarPolicy { get; set; }
        public ScrollBarPolicy VerticalScrollBarPolicy { get; set; }
        public ScrollBarTrackPolicy ScrollBarTrackPolicy { get; set; }
        public SpreadPanningMode PanningMode { get; set; }
        public bool ShowGrippersInEditingStatus { get; set; }
        public bool RetainSelectionBlock { get; set; }
        public IFocusIndicatorRenderer FocusRenderer { get; set; }
        public object InterfaceRenderer { get; set; }
        public HScrollBar HorizontalScrollBar { get; }
        public VScrollBar VerticalScrollBar { get; }
        public BorderStyle BorderStyle { get; set; } = BorderStyle.Fixed3D;
        /// <summary>
        /// Stored only: Ctrl+C, Ctrl+V and Ctrl+X act through the input maps whatever this holds,
        /// whereas in FarPoint Spread a false value turns off the built-in clipboard keys.
        /// </summary>
        public bool AutoClipboard { get; set; } = true;
        /// <summary>
        /// Stored only; no text tips are shown, unlike FarPoint Spread, which shows them after this
        /// delay.
        /// </summary>
        public int TextTipDelay { get; set; }
        /// <summary>
        /// Stored only; the Undo and Redo actions do nothing here, while FarPoint Spread can undo
        /// edits when this is set.
        /// </summary>
        public bool AllowUndo { get; set; }

        // ---- sheets ----
        public SheetViewCollection Sheets { get; }
        public int ActiveSheetIndex
        {
            get { return activeSheetIndex; }
            set { activeSheetIndex = value; topRow = leftCol = 0; Invalidate(); }
        }
        public SheetView ActiveSheet
        {
            get { return Sheets.Count == 0 ? null : Sheets[Math.Min(activeSheetIndex, Sheets.Count - 1)]; }
            set { int i = Sheets.IndexOf(value); if (i < 0) { Sheets.Add(value); i = Sheets.Count - 1; } ActiveSheetIndex = i; }
        }
        internal void SheetChanged(SheetView s) { if (s == ActiveSheet) { layoutDirty = true; Invalidate(); } }
        internal void SheetReset(SheetView s) { if (s == ActiveSheet) topRow = leftCol = 0; } // SheetView.Reset はそのシートのビュー（先頭行・左端列）も初めに戻す

        // ---- events ----
        public event LeaveCellEventHandler LeaveCell;
        public event CellClickEventHandler CellClick;
        public event CellClickEventHandler CellDoubleClick;
        public event SelectionChangingEventHandler SelectionChanging;
        public event EditorNotifyEventHandler ButtonClicked;
        public event TopChangeEventHandler TopChange;
        public event LeftChangeEventHandler LeftChange;
        public event ChangeEventHandler Change;
        public event EditorNotifyEventHandler EditChange;
        public event EventHandler EditModeOn;
        public event EventHandler EditModeOff;
        public event PrintPreviewShowingEventHandler PrintPreviewShowing;

        protected virtual void OnLeaveCell(LeaveCellEventArgs e) { LeaveCell?.Invoke(this, e); }
        protected virtual void OnCellClick(CellClickEventArgs e) { CellClick?.Invoke(this, e); }
        protected virtual void OnCellDoubleClick(CellClickEventArgs e) { CellDoubleClick?.Invoke(this, e); }
        protected virtual void OnChange(ChangeEventArgs e) { Change?.Invoke(this, e); }
        protected virtual void OnEditModeOn() { EditModeOn?.Invoke(this, EventArgs.Empty); }
        protected virtual void OnEditModeOff() { EditModeOff?.Invoke(this, EventArgs.Empty); }

        // ---- input maps and actions ----
        public void SetInputMap(InputMapMode mode, OperationMode operationMode, InputMap map) { inputMaps[mode] = map; }
        public InputMap GetInputMap(InputMapMode mode) { InputMap m; return inputMaps.TryGetValue(mode, out m) ? m : null; }
        /// <summary>
        /// Gives the same map for every operation mode, unlike FarPoint Spread, which returns the
        /// map kept for that mode.
        /// </summary>
        public InputMap GetInputMap(InputMapMode mode, OperationMode operationMode) { return GetInputMap(mode); }

        /// <summary>The action a key stands for: a map's own entries first, then their parents
        /// (the focused map's only while no cell is being edited).</summary>
        protected object FindAction(Keystroke k)
        {
            var anc = GetInputMap(InputMapMode.WhenAncestorOfFocused); var foc = GetInputMap(InputMapMode.WhenFocused);
            var own = new InputMap(); object a;
            if (anc != null && (a = Own(anc, k)) != null) return a;
            if (!EditMode && foc != null && (a = Own(foc, k)) != null) return a;
            if (!EditMode && foc != null && foc.Parent != null && (a = foc.Parent.Get(k)) != null) return a;
            if (anc != null && anc.Parent != null && (a = anc.Parent.Get(k)) != null) return a;
            return null;
        }
        private static object Own(InputMap m, Keystroke k) { var p = m.Parent; m.Parent = null; try { return m.Get(k); } finally { m.Parent = p; } }

        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            var k = new Keystroke(keyData & Keys.KeyCode, keyData & Keys.Modifiers);
            object action = FindAction(k);
            if (action != null && ActiveSheet != null)
            {
                if (EditMode && editor is TextBox && (k.Modifiers == Keys.None) && (k.KeyCode == Keys.Left || k.KeyCode == Keys.Right || k.KeyCode == Keys.Home || k.KeyCode == Keys.End)
                    && action is string && ((string)action).StartsWith("Move")) return base.ProcessCmdKey(ref msg, keyData);
                if (EditMode && editor is ComboBox && (k.KeyCode == Keys.Up || k.KeyCode == Keys.Down) && ((ComboBox)editor).DroppedDown) return base.ProcessCmdKey(ref msg, keyData);
                if (PerformAction(action)) return true;
            }
            // Ctrl+Z the maps leave to the editor: the typing began with a character put in by StartEdit, which Mono's TextBox can't undo; take the typing back to the cell's text
            if (action == null && editor is TextBox && keyData == (Keys.Control | Keys.Z) && !((TextBox)editor).CanUndo) { editor.Text = ActiveSheet.Cells[editRow, editCol].Text; return true; }
            return base.ProcessCmdKey(ref msg, keyData);
        }

        /// <summary>Runs an action of the input maps; false when the action is not known.</summary>
        protected virtual bool PerformAction(object action)
        {
            var s = ActiveSheet; string name = action as string;
            if (s == null || name == null) return false;
            int r = s.ActiveRowIndex, c = s.ActiveColumnIndex;
            switch (name)
            {
                case "StartEditing": case "StartEditingFormula": case "ShowSubEditor": if (!EditMode) StartEdit(null); return true;
                case "StopEditing": if (EditMode) StopCellEditing(); return true;
                case "CancelEditing": if (EditMode) CancelCellEditing(); return true;
                case "MoveToNextRow": MoveActive(NextRow(r, c, 1), c); return true;
                case "MoveToPreviousRow": MoveActive(NextRow(r, c, -1), c); return true;
                case "MoveToNextColumnVisual": MoveActive(r, NextCol(r, c, 1, false)); return true;
                case "MoveToPreviousColumnVisual": MoveActive(r, NextCol(r, c, -1, false)); return true;
                case "MoveToNextColumnWrap": { int nc = NextCol(r, c, 1, true); if (nc == c) { int nr = NextRow(r, -1, 1); if (nr != r) MoveActive(nr, NextCol(nr, -1, 1, true)); } else MoveActive(r, nc); return true; }
                case "MoveToPreviousColumnWrap": { int nc = NextCol(r, c, -1, true); if (nc == c) { int nr = NextRow(r, -1, -1); if (nr != r) MoveActive(nr, NextCol(nr, s.ColumnCount, -1, true)); } else MoveActive(r, nc); return true; }
                case "MoveToNextPageOfRows": MoveActive(Math.Min(s.RowCount - 1, r + Math.Max(1, VisibleRowCount())), c); return true;
                case "MoveToPreviousPageOfRows": MoveActive(Math.Max(s.FrozenRowCount, r - Math.Max(1, VisibleRowCount())), c); return true;
                // A page of columns is a fixed five here, not the number of columns in view as in
                // FarPoint Spread.
                case "MoveToNextPageOfColumns": MoveActive(r, Math.Min(s.ColumnCount - 1, c + 5)); return true;
                case "MoveToPreviousPageOfColumns": MoveActive(r, Math.Max(0, c - 5)); return true;
                case "MoveToFirstColumn": MoveActive(r, NextCol(r, -1, 1, false)); return true;
                case "MoveToLastColumn": MoveActive(r, NextCol(r, s.ColumnCount, -1, false)); return true;
                case "MoveToFirstCell": MoveActive(NextRow(-1, 0, 1), NextCol(0, -1, 1, false)); return true;
                case "MoveToLastCell": MoveActive(NextRow(s.RowCount, 0, -1), NextCol(0, s.ColumnCount, -1, false)); return true;
                case "ExtendToNextRow": Extend(NextRow(r, c, 1), c); return true;
                case "ExtendToPreviousRow": Extend(NextRow(r, c, -1), c); return true;
                case "ExtendToNextColumnVisual": Extend(r, NextCol(r, c, 1, false)); return true;
                case "ExtendToPreviousColumnVisual": Extend(r, NextCol(r, c, -1, false)); return true;
                case "ExtendToFirstColumn": Extend(r, 0); return true;
                case "ExtendToLastColumn": Extend(r, s.ColumnCount - 1); return true;
                case "ExtendToFirstCell": Extend(0, 0); return true;
                case "ExtendToLastCell": Extend(s.RowCount - 1, s.ColumnCount - 1); return true;
                // These page-wide extends are accepted but leave the selection as it is, unlike
                // FarPoint Spread, which extends it by a page.
                case "ExtendToNextPageOfRows": case "ExtendToPreviousPageOfRows": case "ExtendToNextPageOfColumns": case "ExtendToPreviousPageOfColumns": return true;
                case "SelectRow": s.ClearSelection(); s.AddSelection(r, -1, 1, -1); return true;
                case "SelectColumn": s.ClearSelection(); s.AddSelection(-1, c, -1, 1); return true;
                case "SelectSheet": s.ClearSelection(); s.AddSelection(-1, -1, -1, -1); return true;
                case "ClipboardCopy": case "ClipboardCopyAsStringSkipHidden": ClipboardCopy(); return true;
                case "ClipboardCut": case "ClipboardCutDataOnly": ClipboardCopy(); ClearUnlocked(); return true;
                case "ClipboardPasteAll": case "ClipboardPasteValues": ClipboardPaste(); return true;
                case "ClearCell": if (!s.Cells[r, c].Locked) { s.Cells[r, c].Value = null; OnChange(new ChangeEventArgs(view, r, c)); } return true;
                case "DateTimeNow": if (!s.Cells[r, c].Locked) { s.Cells[r, c].Value = DateTime.Now; OnChange(new ChangeEventArgs(view, r, c)); } return true;
                case "ComboShowList": if (EditMode && editor is ComboBox) ((ComboBox)editor).DroppedDown = true; else StartEdit(null); return true;
                // Accepted but do nothing, so no edit is ever undone or redone, unlike FarPoint
                // Spread with AllowUndo set.
                case "Undo": case "Redo": return true;
            }
            return false;
        }

        /// <summary>Next row from r in direction d that is shown and can take focus (r itself when none).</summary>
        protected int NextRow(int r, int c, int d)
        {
            var s = ActiveSheet;
            for (int i = r + d; i >= 0 && i < s.RowCount; i += d)
                if (s.Rows[i].Visible && s.Rows[i].Height > 0 && (c < 0 || s.Cells[i, c].CanFocus)) return i;
            return r < 0 ? 0 : Math.Min(r, s.RowCount - 1);
        }
        /// <summary>Next column from c in direction d that is shown (and a tab stop when tab is set).</summary>
        protected int NextCol(int r, int c, int d, bool tab)
        {
            var s = ActiveSheet;
            for (int i = c + d; i >= 0 && i < s.ColumnCount; i += d)
            {
                if (!s.Columns[i].Visible || s.Columns[i].Width <= 0) continue;
                var span = s.GetSpanCell(r, i);
                if (span != null && span.Column != i) continue;
                if (!s.Cells[r, i].CanFocus) continue;
                if (tab && !s.Cells[r, i].TabStop) continue;
                return i;
            }
            return c < 0 ? 0 : Math.Min(c, s.ColumnCount - 1);
        }

        /// <summary>Moves the active cell as the user does: LeaveCell and SelectionChanging first (either can cancel),
        /// then the edit is ended and the cell scrolled into view. False when cancelled or not moved.</summary>
        protected bool MoveActive(int row, int col)
        {
            var s = ActiveSheet;
            if (s == null || row < 0 || col < 0 || row >= s.RowCount || col >= s.ColumnCount) return false;
            int r = s.ActiveRowIndex, c = s.ActiveColumnIndex;
            if (EditMode) StopCellEditing();
            if (row == r && col == c) { EnsureVisible(row, col); return false; }
            var le = new LeaveCellEventArgs(view, r, c, row, col);
            OnLeaveCell(le);
            if (le.Cancel) return false;
            bool rowSelect = s.OperationMode == OperationMode.RowMode || s.OperationMode == OperationMode.SingleSelect || s.SelectionUnit == SelectionUnit.Row;
            var sc = new SelectionChangingEventArgs(view, row, col, row, col);
            SelectionChanging?.Invoke(this, sc);
            if (sc.Cancel) return false;
            s.SetActiveCell(row, col, true);
            if (rowSelect && s.OperationMode != OperationMode.Normal) s.AddSelection(row, -1, 1, -1);
            anchorRow = row; anchorCol = col;
            EnsureVisible(row, col);
            return true;
        }
        private void Extend(int row, int col)
        {
            var s = ActiveSheet;
            if (anchorRow < 0) { anchorRow = s.ActiveRowIndex; anchorCol = s.ActiveColumnIndex; }
            int ar = anchorRow, ac = anchorCol;
            s.SetActiveCell(row, col, true);
            anchorRow = ar; anchorCol = ac;
            s.AddSelection(Math.Min(ar, row), Math.Min(ac, col), Math.Abs(ar - row) + 1, Math.Abs(ac - col) + 1);
            EnsureVisible(row, col);
        }

        // ---- clipboard ----
        /// <summary>The block the clipboard actions work on: the last selection, else the active cell.</summary>
        protected CellRange CurrentBlock()
        {
            var s = ActiveSheet;
            if (s.selections.Count > 0)
            {
                var b = s.selections[s.selections.Count - 1];
                int r = b.Row < 0 ? 0 : b.Row, c = b.Column < 0 ? 0 : b.Column;
                return new CellRange(r, c, b.Row < 0 ? s.RowCount : b.RowCount, b.Column < 0 ? s.ColumnCount : b.ColumnCount);
            }
            return new CellRange(s.ActiveRowIndex, s.ActiveColumnIndex, 1, 1);
        }
        internal void PasteFromClipboard() { if (ActiveSheet != null) ClipboardPaste(); }
        internal void CopyToClipboard() { if (ActiveSheet != null) ClipboardCopy(); }
        internal void ActiveCellMoved(SheetView s) { if (s == ActiveSheet) OnActiveCellChanged(s.ActiveRowIndex, s.ActiveColumnIndex); }
        /// <summary>Called after the active cell has moved (by the user or by code).</summary>
        protected virtual void OnActiveCellChanged(int row, int column) { }
        private void ClipboardCopy()
        {
            var b = CurrentBlock();
            try { Clipboard.SetText(ActiveSheet.GetClip(b.Row, b.Column, b.RowCount, b.ColumnCount)); } catch (Exception) { }
        }
        private void ClearUnlocked()
        {
            var s = ActiveSheet; var b = CurrentBlock();
            for (int r = b.Row; r < b.Row + b.RowCount; r++) for (int c = b.Column; c < b.Column + b.ColumnCount; c++) if (!s.Cells[r, c].Locked) s.Cells[r, c].Value = null;
        }
        /// <summary>Pastes clipboard text from the active cell into the unlocked cells.</summary>
        protected virtual void ClipboardPaste()
        {
            string text = null;
            try { text = Clipboard.GetText(); } catch (Exception) { }
            if (string.IsNullOrEmpty(text)) return;
            var s = ActiveSheet; int r0 = s.ActiveRowIndex, c0 = s.ActiveColumnIndex;
            string[] lines = text.Replace("\r\n", "\n").TrimEnd('\n').Split('\n');
            for (int i = 0; i < lines.Length && r0 + i < s.RowCount; i++)
            {
                string[] parts = lines[i].Split('\t');
                for (int j = 0; j < parts.Length && c0 + j < s.ColumnCount; j++)
                    if (!s.Cells[r0 + i, c0 + j].Locked) { s.Cells[r0 + i, c0 + j].Text = parts[j]; OnChange(new ChangeEventArgs(view, r0 + i, c0 + j)); }
            }
        }

        // ---- editing in place ----
        public Control EditingControl { get { return editor; } }
        public bool EditMode
        {
            get { return editor != null; }
            set { if (value && !EditMode) StartEdit(null); else if (!value && EditMode) StopCellEditing(); }
        }

        /// <summary>Starts editing the active cell; initial replaces the text (a typed character) when given.</summary>
        protected void StartEdit(string initial)
        {
            var s = ActiveSheet;
            if (s == null || EditMode || s.RowCount == 0 || s.ColumnCount == 0) return;
            int r = s.ActiveRowIndex, c = s.ActiveColumnIndex;
            var cell = s.Cells[r, c];
            if (cell.Locked && s.Protect) return;
            var ct = cell.CellType as BaseCellType;
            if (ct is ImageCellType) return;
            if (ct is ButtonCellType) { ButtonClicked?.Invoke(this, new EditorNotifyEventArgs(view, null, r, c)); return; }
            if (ct is CheckBoxCellType) { ToggleCheck(r, c); return; }
            if (ct != null && ct.ReadOnly) return;
            EnsureVisible(r, c);
            var ed = ct != null ? ct.CreateEditor() : new TextBox { BorderStyle = BorderStyle.None };
            ed.Font = cell.Font; ed.ImeMode = cell.ImeMode;
            var bc = cell.BackColor; ed.BackColor = bc.IsEmpty || bc.A < 255 ? Color.White : bc;
            Rectangle rc = CellBounds(r, c);
            ed.Bounds = new Rectangle(rc.X + 1, rc.Y + 1, Math.Max(4, rc.Width - 2), Math.Max(4, rc.Height - 2));
            var cb = ed as ComboBox;
            if (cb != null)
            {
                int idx = ((ComboBoxCellType)ct).IndexOf(cell.Value);
                if (idx >= 0) cb.SelectedIndex = idx; else if (cb.DropDownStyle == ComboBoxStyle.DropDown) cb.Text = cell.Text;
            }
            else
            {
                ed.Text = initial ?? cell.Text;
                var tb = ed as TextBox;
                if (tb != null) { tb.SelectionStart = tb.Text.Length; tb.TextAlign = cell.HorizontalAlignment == CellHorizontalAlignment.Right ? HorizontalAlignment.Right : cell.HorizontalAlignment == CellHorizontalAlignment.Center ? HorizontalAlignment.Center : HorizontalAlignment.Left; }
            }
            editRow = r; editCol = c; editor = ed;
            ed.TextChanged += (o, e) => EditChange?.Invoke(this, new EditorNotifyEventArgs(view, ed, editRow, editCol));
            ed.LostFocus += (o, e) => { if (editor == ed && !endingEdit && !ContainsFocus) BeginInvokeSafe(() => { if (editor == ed && !ContainsFocus) StopCellEditing(); }); };
            Controls.Add(ed); ed.BringToFront(); ed.Focus();
            OnEditModeOn();
        }
        private void BeginInvokeSafe(Action a) { if (IsHandleCreated) BeginInvoke(a); else a(); }
        private void ToggleCheck(int r, int c)
        {
            var cell = ActiveSheet.Cells[r, c];
            cell.Value = !CheckBoxCellType.IsChecked(cell.Value);
            ButtonClicked?.Invoke(this, new EditorNotifyEventArgs(view, null, r, c));
            OnChange(new ChangeEventArgs(view, r, c));
        }

        /// <summary>Ends editing and stores the edited text in the cell (Change is raised when it differs).</summary>
        public void StopCellEditing() { EndEdit(true); }
        public void CancelCellEditing() { EndEdit(false); }
        /// <summary>A value set in code on the cell being edited shows in its editor, so ending the edit keeps it.</summary>
        internal void CellValueSet(SheetView s, int r, int c, int r2, int c2)
        {
            if (editor == null || endingEdit || s != ActiveSheet || editRow < r || editRow > r2 || editCol < c || editCol > c2) return;
            var cell = s.Cells[editRow, editCol]; var cb = editor as ComboBox; var ct = cell.CellType as ComboBoxCellType;
            if (cb != null && ct != null) { if (cb.SelectedIndex != ct.IndexOf(cell.Value)) cb.SelectedIndex = ct.IndexOf(cell.Value); }
            else if (editor.Text != cell.Text) { editor.Text = cell.Text; var tb = editor as TextBox; if (tb != null) tb.SelectionStart = tb.Text.Length; }
        }
        internal void EndEditForMove() { if (EditMode && !endingEdit) EndEdit(true); }
        /// <summary>A locked cell of a protected sheet can't be edited: its edit (begun before it was locked) is dropped.</summary>
        internal void CellsLocked(SheetView s, int r, int c, int r2, int c2) { if (s == ActiveSheet && editor != null && editRow >= r && editRow <= r2 && editCol >= c && editCol <= c2) CancelCellEditing(); }
        /// <summary>Focus going from the grid to another control of the form ends the edit first, as the real grid ends it when its
        /// editor loses the focus, before the grid's Leave and Validating and the clicked button's Click (Mono raises Leave and
        /// Validating before the editor's LostFocus). A typed value that Change put back (refused) cancels the grid's Validating,
        /// so the focus and the screen stay.</summary>
        private bool leaveRefused;
        protected override void OnEnter(EventArgs e) { leaveRefused = false; base.OnEnter(e); }
        protected override void OnLeave(EventArgs e) { leaveRefused = !EndEdit(true, false); base.OnLeave(e); }
        protected override void OnValidating(CancelEventArgs e) { if (leaveRefused) { leaveRefused = false; e.Cancel = true; } else base.OnValidating(e); }
        /// <summary>False when Change put the cell back to its value before the edit (the typed value was refused).</summary>
        private bool EndEdit(bool commit, bool refocus = true)
        {
            if (editor == null || endingEdit) return true;
            bool kept = true;
            endingEdit = true;
            try
            {
                var ed = editor; var s = ActiveSheet; int r = editRow, c = editCol; bool hadFocus = ed.Focused; // before Change, whose refusal message takes the focus
                if (commit && s != null && r < s.RowCount && c < s.ColumnCount)
                {
                    var cell = s.Cells[r, c]; object before = cell.Value;
                    var cb = ed as ComboBox; var ct = cell.CellType as ComboBoxCellType;
                    if (cb != null && ct != null && cb.SelectedIndex >= 0) cell.Value = ct.ValueOf(cb.SelectedIndex);
                    else if (cell.Text != ed.Text) cell.Text = ed.Text;
                    if (!Equals(Convert.ToString(before), Convert.ToString(cell.Value))) { OnChange(new ChangeEventArgs(view, r, c)); kept = !Equals(Convert.ToString(before), Convert.ToString(cell.Value)); }
                }
                editor = null; editRow = editCol = -1;
                Action remove = () => { Controls.Remove(ed); ed.Dispose(); };
                if (hadFocus && !refocus && kept) BeginInvokeSafe(remove); else remove(); // the focus going elsewhere leaves the editor first
                if (hadFocus && (refocus || !kept)) Focus();
                OnEditModeOff();
                Invalidate();
            }
            finally { endingEdit = false; }
            return kept;
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (e.Handled || EditMode || char.IsControl(e.KeyChar) || ActiveSheet == null) return;
            StartEdit(e.KeyChar.ToString());
            e.Handled = true;
        }
        protected override bool IsInputKey(Keys keyData)
        {
            switch (keyData & Keys.KeyCode) { case Keys.Up: case Keys.Down: case Keys.Left: case Keys.Right: case Keys.Tab: case Keys.Return: case Keys.Escape: return true; }
            return base.IsInputKey(keyData);
        }

        // ---- layout and scrolling ----
        private bool layoutDirty = true, syncing;
        private int HeaderWidth { get { var s = ActiveSheet; return s == null ? 0 : s.RowHeader.Width; } }
        private int HeaderHeight { get { var s = ActiveSheet; return s == null ? 0 : s.ColumnHeader.Height; } }
        private int RowH(int r) { var s = ActiveSheet; return s.Rows[r].Visible ? (int)s.Rows[r].Height : 0; }
        private int ColW(int c) { var s = ActiveSheet; return s.Columns[c].Visible ? (int)s.Columns[c].Width : 0; }
        private Rectangle DataArea
        {
            get
            {
                int w = ClientSize.Width - (VerticalScrollBar.Visible ? VerticalScrollBar.Width : 0);
                int h = ClientSize.Height - (HorizontalScrollBar.Visible ? HorizontalScrollBar.Height : 0);
                return new Rectangle(0, 0, Math.Max(0, w), Math.Max(0, h));
            }
        }
        private int FrozenRows { get { var s = ActiveSheet; return Math.Min(s.FrozenRowCount, s.RowCount); } }
        private int FrozenCols { get { var s = ActiveSheet; return Math.Min(s.FrozenColumnCount, s.ColumnCount); } }
        /// <summary>Trailing frozen rows (FrozenTrailingRowCount) stay at the bottom of the view when the rows overflow it; the scrolling rows end above them.</summary>
        private int TrailRows { get { var s = ActiveSheet; return Math.Max(0, Math.Min(s.FrozenTrailingRowCount, s.RowCount - FrozenRows)); } }
        private int ScrollBottom { get { return TrailRows == 0 ? DataArea.Bottom : RowY(ActiveSheet.RowCount - TrailRows); } }
        /// <summary>Left edge of column c on screen (frozen columns stay, the rest scroll).</summary>
        private int ColX(int c)
        {
            int x = HeaderWidth, fc = FrozenCols;
            if (c < fc) { for (int i = 0; i < c; i++) x += ColW(i); return x; }
            for (int i = 0; i < fc; i++) x += ColW(i);
            int lc = Math.Max(leftCol, fc);
            if (c >= lc) for (int i = lc; i < c; i++) x += ColW(i); else for (int i = c; i < lc; i++) x -= ColW(i);
            return x;
        }
        private int RowY(int r)
        {
            int y = HeaderHeight, fr = FrozenRows;
            if (r < fr) { for (int i = 0; i < r; i++) y += RowH(i); return y; }
            for (int i = 0; i < fr; i++) y += RowH(i);
            int tr = Math.Max(topRow, fr);
            if (r >= tr) for (int i = tr; i < r; i++) y += RowH(i); else for (int i = r; i < tr; i++) y -= RowH(i);
            if (r < ActiveSheet.RowCount - TrailRows) return y;
            int pin = DataArea.Bottom; for (int i = r; i < ActiveSheet.RowCount; i++) pin -= RowH(i);
            return Math.Min(y, pin);
        }
        /// <summary>Screen rectangle of a cell, or of the whole span it anchors.</summary>
        internal Rectangle CellBounds(int r, int c)
        {
            var s = ActiveSheet; int rs = 1, cs = 1;
            var span = s.GetSpanCell(r, c);
            if (span != null) { r = span.Row; c = span.Column; rs = span.RowCount; cs = span.ColumnCount; }
            int w = 0, h = 0;
            for (int i = c; i < Math.Min(s.ColumnCount, c + cs); i++) w += ColW(i);
            for (int i = r; i < Math.Min(s.RowCount, r + rs); i++) h += RowH(i);
            return new Rectangle(ColX(c), RowY(r), w, h);
        }
        private int VisibleRowCount()
        {
            var s = ActiveSheet; int y = RowY(Math.Max(topRow, FrozenRows)), n = 0, bottom = ScrollBottom;
            for (int r = Math.Max(topRow, FrozenRows); r < s.RowCount - TrailRows && y < bottom; r++) { y += RowH(r); if (y <= bottom) n++; }
            return n;
        }
        private void UpdateScrollBars()
        {
            var s = ActiveSheet; if (s == null) return;
            syncing = true;
            try
            {
                int totalW = HeaderWidth, totalH = HeaderHeight;
                for (int c = 0; c < s.ColumnCount; c++) totalW += ColW(c);
                for (int r = 0; r < s.RowCount; r++) totalH += RowH(r);
                bool v = VerticalScrollBarPolicy == ScrollBarPolicy.Always || (VerticalScrollBarPolicy == ScrollBarPolicy.AsNeeded && totalH > ClientSize.Height);
                bool h = HorizontalScrollBarPolicy == ScrollBarPolicy.Always || (HorizontalScrollBarPolicy == ScrollBarPolicy.AsNeeded && totalW > ClientSize.Width);
                VerticalScrollBar.Visible = v; HorizontalScrollBar.Visible = h;
                int sbw = SystemInformation.VerticalScrollBarWidth, sbh = SystemInformation.HorizontalScrollBarHeight;
                VerticalScrollBar.Bounds = new Rectangle(ClientSize.Width - sbw, 0, sbw, ClientSize.Height - (h ? sbh : 0));
                HorizontalScrollBar.Bounds = new Rectangle(0, ClientSize.Height - sbh, ClientSize.Width - (v ? sbw : 0), sbh);
                VerticalScrollBar.Minimum = FrozenRows; VerticalScrollBar.Maximum = Math.Max(FrozenRows, s.RowCount - 1 - TrailRows);
                VerticalScrollBar.LargeChange = Math.Max(1, VisibleRowCount()); VerticalScrollBar.SmallChange = 1;
                VerticalScrollBar.Value = Math.Max(VerticalScrollBar.Minimum, Math.Min(topRow, VerticalScrollBar.Maximum));
                HorizontalScrollBar.Minimum = FrozenCols; HorizontalScrollBar.Maximum = Math.Max(FrozenCols, s.ColumnCount - 1);
                HorizontalScrollBar.LargeChange = 1; HorizontalScrollBar.SmallChange = 1;
                HorizontalScrollBar.Value = Math.Max(HorizontalScrollBar.Minimum, Math.Min(leftCol, HorizontalScrollBar.Maximum));
            }
            finally { syncing = false; layoutDirty = false; }
        }
        private void SetTopRow(int row, bool user)
        {
            var s = ActiveSheet; if (s == null) return;
            row = Math.Max(FrozenRows, Math.Min(row, Math.Max(FrozenRows, s.RowCount - 1 - TrailRows)));
            if (row == topRow) return;
            int old = topRow; topRow = row; PlaceEditor(); layoutDirty = true; Invalidate();
            // The viewport index is always 0, since this stub has one viewport.
            if (user) TopChange?.Invoke(this, new TopChangeEventArgs(0, old, row));
        }
        private void SetLeftColumn(int col, bool user)
        {
            var s = ActiveSheet; if (s == null) return;
            col = Math.Max(FrozenCols, Math.Min(col, Math.Max(FrozenCols, s.ColumnCount - 1)));
            if (col == leftCol) return;
            int old = leftCol; leftCol = col; PlaceEditor(); layoutDirty = true; Invalidate();
            if (user) LeftChange?.Invoke(this, new LeftChangeEventArgs(0, old, col));
        }
        private void PlaceEditor()
        {
            if (editor == null) return;
            var rc = CellBounds(editRow, editCol);
            editor.Bounds = new Rectangle(rc.X + 1, rc.Y + 1, Math.Max(4, rc.Width - 2), Math.Max(4, rc.Height - 2));
        }
        /// <summary>Scrolls so the cell is in view.</summary>
        protected void EnsureVisible(int r, int c)
        {
            var s = ActiveSheet; if (s == null) return;
            var area = DataArea;
            if (r >= FrozenRows)
            {
                if (r < topRow) SetTopRow(r, true);
                else while (topRow < r && r < ActiveSheet.RowCount - TrailRows && RowY(r) + RowH(r) > ScrollBottom) SetTopRow(NextVisible(topRow, true), true);
            }
            if (c >= FrozenCols)
            {
                if (c < leftCol) SetLeftColumn(c, true);
                else while (leftCol < c && ColX(c) + ColW(c) > area.Right) SetLeftColumn(NextVisible(leftCol, false), true);
            }
            Invalidate();
        }
        private int NextVisible(int i, bool row)
        {
            var s = ActiveSheet; int n = row ? s.RowCount : s.ColumnCount;
            for (int k = i + 1; k < n; k++) if (row ? RowH(k) > 0 : ColW(k) > 0) return k;
            return i + 1;
        }
        /// <summary>
        /// Both positions are ignored and the cell is only scrolled into view, while FarPoint
        /// Spread places it at the requested top, centre, bottom, left or right.
        /// </summary>
        public void ShowActiveCell(VerticalPosition v, HorizontalPosition h) { var s = ActiveSheet; if (s != null) EnsureVisible(s.ActiveRowIndex, s.ActiveColumnIndex); }
        /// <summary>
        /// The viewport indexes in these calls are ignored, since every call works on the single
        /// view.
        /// </summary>
        public void SetViewportTopRow(int rowViewportIndex, int row) { SetTopRow(row, false); }
        public void SetViewportTopRow(int sheetIndex, int rowViewportIndex, int row) { if (sheetIndex == activeSheetIndex) SetTopRow(row, false); }
        public void SetViewportLeftColumn(int columnViewportIndex, int column) { SetLeftColumn(column, false); }
        public void SetViewportLeftColumn(int sheetIndex, int columnViewportIndex, int column) { if (sheetIndex == activeSheetIndex) SetLeftColumn(column, false); }
        /// <summary>
        /// Does nothing, whereas in FarPoint Spread it chooses which split viewport is active.
        /// </summary>
        public void SetActiveViewport(int sheetIndex, int rowViewportIndex, int columnViewportIndex) { }
        /// <summary>
        /// The viewport index is ignored; the result is the first scrolling row, never one of the
        /// frozen rows.
        /// </summary>
        public int GetViewportTopRow(int rowViewportIndex) { return Math.Max(topRow, FrozenRows); }
        public int GetViewportLeftColumn(int columnViewportIndex) { return Math.Max(leftCol, FrozenCols); }
        public int GetViewportBottomRow(int rowViewportIndex)
        {
            var s = ActiveSheet; int last = Math.Max(topRow, FrozenRows), bottom = ScrollBottom;
            for (int r = last; r < s.RowCount - TrailRows; r++) { if (RowY(r) + RowH(r) > bottom) break; last = r; }
            return last;
        }
        /// <summary>The cell under a point of the control (Row/Column -1 outside the cells).</summary>
        public CellRange GetCellFromPixel(int rowViewportIndex, int columnViewportIndex, int x, int y)
        {
            int r, c; HitTest(x, y, out r, out c);
            return new CellRange(r, c, 1, 1);
        }
        private void HitTest(int x, int y, out int row, out int col)
        {
            row = col = -1; var s = ActiveSheet; if (s == null) return;
            var area = DataArea; if (!area.Contains(x, y)) return;
            for (int r = 0; r < s.RowCount; r++)
            {
                if (r >= FrozenRows && r < topRow) continue;
                bool trail = r >= s.RowCount - TrailRows;
                int ry = RowY(r); if (ry > area.Bottom) { if (TrailRows == 0 || trail) break; r = s.RowCount - TrailRows - 1; continue; }
                if (y >= ry && y < ry + RowH(r) && (r < FrozenRows || y >= RowY(FrozenRows)) && (trail || r < FrozenRows || y < ScrollBottom)) { row = r; break; }
            }
            for (int c = 0; c < s.ColumnCount; c++)
            {
                if (c >= FrozenCols && c < leftCol) continue;
                int cx = ColX(c); if (cx > area.Right) break;
                if (x >= cx && x < cx + ColW(c) && (c < FrozenCols || x >= ColX(FrozenCols))) { col = c; break; }
            }
            if (y < HeaderHeight) row = -1;
            if (x < HeaderWidth) col = -1;
        }

        // ---- mouse ----
        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            var s = ActiveSheet; if (s == null) return;
            if (!ContainsFocus) Focus();
            int r, c; HitTest(e.X, e.Y, out r, out c);
            bool colHdr = e.Y < HeaderHeight && c >= 0, rowHdr = e.X < HeaderWidth && r >= 0;
            if (r < 0 && c < 0) return;
            if (r >= 0 && c >= 0) { var span = s.GetSpanCell(r, c); if (span != null) { r = span.Row; c = span.Column; } }
            var ce = new CellClickEventArgs(view, colHdr ? 0 : r, rowHdr ? 0 : c, e.X, e.Y, e.Button, colHdr, rowHdr);
            OnCellClick(ce);
            if (ce.Cancel || e.Button != MouseButtons.Left) return;
            if (colHdr || rowHdr) return;
            if ((ModifierKeys & Keys.Shift) != 0 && s.OperationMode != OperationMode.SingleSelect && s.OperationMode != OperationMode.RowMode) { Extend(r, c); return; }
            if (MoveActive(r, c) || (r == s.ActiveRowIndex && c == s.ActiveColumnIndex)) { s.ClearSelection(); if (s.OperationMode == OperationMode.RowMode || s.OperationMode == OperationMode.SingleSelect || s.OperationMode == OperationMode.ExtendedSelect || s.OperationMode == OperationMode.MultiSelect) s.AddSelection(r, -1, 1, -1); anchorRow = r; anchorCol = c; dragging = true; }
        }
        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (!dragging || e.Button != MouseButtons.Left) return;
            var s = ActiveSheet; int r, c; HitTest(e.X, e.Y, out r, out c);
            if (r < 0 || c < 0 || s.OperationMode == OperationMode.SingleSelect || s.OperationMode == OperationMode.RowMode) return;
            if (r == anchorRow && c == anchorCol) return;
            s.selections.Clear();
            s.selections.Add(new CellRange(Math.Min(anchorRow, r), Math.Min(anchorCol, c), Math.Abs(anchorRow - r) + 1, Math.Abs(anchorCol - c) + 1));
            Invalidate();
        }
        protected override void OnMouseUp(MouseEventArgs e) { base.OnMouseUp(e); dragging = false; }
        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            int r, c; HitTest(e.X, e.Y, out r, out c);
            if (r < 0 || c < 0) return;
            var ce = new CellClickEventArgs(view, r, c, e.X, e.Y, e.Button, false, false);
            OnCellDoubleClick(ce);
            if (!ce.Cancel && e.Button == MouseButtons.Left && r == ActiveSheet.ActiveRowIndex && c == ActiveSheet.ActiveColumnIndex) StartEdit(null);
        }
        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            if (ActiveSheet != null) SetTopRow(Math.Max(topRow, FrozenRows) - Math.Sign(e.Delta) * 3, true);
        }
        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); Invalidate(); }
        protected override void OnLostFocus(EventArgs e) { base.OnLostFocus(e); Invalidate(); }
        protected override void OnResize(EventArgs e) { base.OnResize(e); layoutDirty = true; Invalidate(); }

        // ---- painting ----
        protected override void OnPaint(PaintEventArgs e)
        {
            var g = e.Graphics; var s = ActiveSheet;
            Color clear = s == null ? BackColor : s.GrayAreaBackColor;
            if (clear.A == 0) clear = Parent != null ? Parent.BackColor : SystemColors.Control; // 透明は親の色（ビットマップでは黒になる）
            g.Clear(clear);
            if (s == null) return;
            if (layoutDirty) UpdateScrollBars();
            if (topRow < FrozenRows) topRow = FrozenRows;
            if (leftCol < FrozenCols) leftCol = FrozenCols;
            var area = DataArea;
            int fx = HeaderWidth + Enumerable.Range(0, FrozenCols).Sum(c => ColW(c)), fy = HeaderHeight + Enumerable.Range(0, FrozenRows).Sum(r => RowH(r)); // 固定行・列の端（スクロールしても動かない）
            var rowsFrozen = Enumerable.Range(0, FrozenRows).ToList();
            var rowsScroll = new List<int>(); for (int r = topRow; r < s.RowCount - TrailRows && RowY(r) < ScrollBottom; r++) rowsScroll.Add(r);
            var rowsTrail = Enumerable.Range(s.RowCount - TrailRows, TrailRows).ToList(); int sb = ScrollBottom;
            var colsFrozen = Enumerable.Range(0, FrozenCols).ToList();
            var colsScroll = new List<int>(); for (int c = leftCol; c < s.ColumnCount && ColX(c) < area.Right; c++) colsScroll.Add(c);
            var quads = new[] {
                Tuple.Create(rowsScroll, colsScroll, Rectangle.FromLTRB(fx, fy, area.Right, sb)),
                Tuple.Create(rowsScroll, colsFrozen, Rectangle.FromLTRB(HeaderWidth, fy, fx, sb)),
                Tuple.Create(rowsTrail, colsScroll, Rectangle.FromLTRB(fx, sb, area.Right, area.Bottom)),
                Tuple.Create(rowsTrail, colsFrozen, Rectangle.FromLTRB(HeaderWidth, sb, fx, area.Bottom)),
                Tuple.Create(rowsFrozen, colsScroll, Rectangle.FromLTRB(fx, HeaderHeight, area.Right, fy)),
                Tuple.Create(rowsFrozen, colsFrozen, Rectangle.FromLTRB(HeaderWidth, HeaderHeight, fx, fy)) };
            foreach (var q in quads)
            {
                if (q.Item3.Width <= 0 || q.Item3.Height <= 0) continue;
                g.SetClip(q.Item3);
                var done = new HashSet<long>(); var drawn = new List<Tuple<int, int, Rectangle>>();
                foreach (int r in q.Item1) foreach (int c in q.Item2)
                {
                    if (RowH(r) <= 0 || ColW(c) <= 0) continue;
                    int ar = r, ac = c; var span = s.GetSpanCell(r, c);
                    if (span != null) { ar = span.Row; ac = span.Column; }
                    if (!done.Add(SheetView.Key(ar, ac))) continue;
                    var rc = CellBounds(ar, ac);
                    PaintCell(g, s, ar, ac, rc, true);
                    drawn.Add(Tuple.Create(ar, ac, rc));
                }
                foreach (var d in drawn) PaintBorder(g, s.EffBorder(d.Item1, d.Item2), d.Item3);
                g.ResetClip();
            }
            PaintHeaders(g, s, area, rowsFrozen.Concat(rowsScroll).Concat(rowsTrail).ToList(), colsFrozen.Concat(colsScroll).ToList());
            if (s.RowCount > 0 && s.ColumnCount > 0 && Focused || ContainsFocus)
            {
                var rc = CellBounds(s.ActiveRowIndex, s.ActiveColumnIndex);
                // Only a SolidFocusIndicatorRenderer is honoured; any other renderer, or none,
                // gives a 2-pixel black frame, while FarPoint Spread lets the renderer paint the
                // indicator.
                var sf = FocusRenderer as SolidFocusIndicatorRenderer;
                using (var p = new Pen(sf != null ? sf.Color : Color.Black, sf != null ? Math.Max(1, sf.Thickness) : 2))
                    g.DrawRectangle(p, rc.X, rc.Y, rc.Width - 1, rc.Height - 1);
            }
            if (BorderStyle != BorderStyle.None) ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid);
        }

        private void PaintHeaders(Graphics g, SheetView s, Rectangle area, List<int> rowsShown, List<int> colsShown)
        {
            using (var br = new SolidBrush(SystemColors.Control))
            using (var pen = new Pen(SystemColors.ControlDark))
            using (var sf = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center })
            {
                if (HeaderHeight > 0)
                {
                    g.SetClip(Rectangle.FromLTRB(HeaderWidth, 0, area.Right, HeaderHeight));
                    foreach (int c in colsShown)
                    {
                        if (ColW(c) <= 0) continue;
                        var rc = new Rectangle(ColX(c), 0, ColW(c), HeaderHeight);
                        g.FillRectangle(br, rc); g.DrawRectangle(pen, rc.X, rc.Y, rc.Width - 1, rc.Height - 1);
                        // Column headers show letters, or numbers under R1C1, and row headers show
                        // numbers, whatever text or labels the header cells hold; FarPoint Spread
                        // shows labels set on the rows and columns.
                        g.DrawString(s.ReferenceStyle == ReferenceStyle.R1C1 || s.ReferenceStyle == ReferenceStyle.R1C1Style ? (c + 1).ToString() : ColumnLetter(c), Font, SystemBrushes.ControlText, rc, sf);
                    }
                    g.ResetClip();
                }
                if (HeaderWidth > 0)
                {
                    g.SetClip(Rectangle.FromLTRB(0, HeaderHeight, HeaderWidth, area.Bottom));
                    foreach (int r in rowsShown)
                    {
                        if (RowH(r) <= 0) continue;
                        var rc = new Rectangle(0, RowY(r), HeaderWidth, RowH(r));
                        g.FillRectangle(br, rc); g.DrawRectangle(pen, rc.X, rc.Y, rc.Width - 1, rc.Height - 1);
                        g.DrawString((r + 1).ToString(), Font, SystemBrushes.ControlText, rc, sf);
                    }
                    g.ResetClip();
                }
                if (HeaderWidth > 0 && HeaderHeight > 0) g.FillRectangle(br, 0, 0, HeaderWidth, HeaderHeight);
            }
        }
        private static string ColumnLetter(int c)
        {
            string t = ""; c++;
            while (c > 0) { int m = (c - 1) % 26; t = (char)('A' + m) + t; c = (c - 1) / 26; }
            return t;
        }

        /// <summary>Paints one cell (or span): back colour, selection, grid lines, content by cell type.</summary>
        internal void PaintCell(Graphics g, SheetView s, int r, int c, Rectangle rc, bool screen)
        {
            Color back = s.EffBackColor(r, c);
            if (back.IsEmpty) back = Color.White;
            if (!s.LockBackColor.IsEmpty && s.EffLocked(r, c)) back = s.LockBackColor;
            using (var b = new SolidBrush(back)) g.FillRectangle(b, rc);
            if (screen && s.IsSelected(r, c) && !(r == s.ActiveRowIndex && c == s.ActiveColumnIndex && s.SelectionCount <= 1 && s.OperationMode == OperationMode.Normal))
                using (var b = new SolidBrush(Color.FromArgb(s.SelectionBackColor.A == 255 ? 110 : s.SelectionBackColor.A, s.SelectionBackColor))) g.FillRectangle(b, rc);
            if (s.HorizontalGridLine == null || s.HorizontalGridLine.Type != GridLineType.None)
                using (var p = new Pen(s.HorizontalGridLine != null && !s.HorizontalGridLine.Color.IsEmpty ? s.HorizontalGridLine.Color : Color.LightGray))
                {
                    g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1);
                    g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1);
                }
            if (screen && editor != null && r == editRow && c == editCol) return;
            var data = s.Data(r, c, false); object value = data == null ? null : data.Value;
            var ct = s.EffCellType(r, c);
            var inner = Rectangle.Inflate(rc, -2, -1);
            var own = ct as BaseCellType;
            if (own != null && own.PaintsItself) { own.PaintCell(g, inner, new Appearance { BackColor = back, ForeColor = s.EffForeColor(r, c), Font = s.EffFont(r, c) }, value, false, s.EffLocked(r, c), 1f); return; }
            if (ct is CheckBoxCellType)
            {
                var box = new Rectangle(inner.X + Math.Max(0, (inner.Width - 13) / 2), inner.Y + Math.Max(0, (inner.Height - 13) / 2), 13, 13);
                ControlPaint.DrawCheckBox(g, box, CheckBoxCellType.IsChecked(value) ? ButtonState.Checked | ButtonState.Flat : ButtonState.Flat);
                return;
            }
            if (ct is ImageCellType) { var img = value as Image; if (img != null) g.DrawImage(img, inner); return; }
            if (ct is ButtonCellType) ControlPaint.DrawButton(g, inner, ButtonState.Normal);
            string text = s.FormatValue(r, c, value);
            if (string.IsNullOrEmpty(text)) return;
            var ha = s.EffHAlign(r, c); var va = s.EffVAlign(r, c);
            if (ha == CellHorizontalAlignment.General) { double d; ha = (value is ValueType && !(value is bool)) || (ct is NumberCellType && double.TryParse(text, out d)) ? CellHorizontalAlignment.Right : CellHorizontalAlignment.Left; }
            var bct = ct as BaseCellType;
            bool vertical = bct != null && (bct.TextOrientation == TextOrientation.TextTopDown || bct.TextOrientation == TextOrientation.TextTopDownRTL || bct.TextOrientation == TextOrientation.TextVertical);
            bool wrap = bct != null && (bct.WordWrap || bct.Multiline);
            using (var sf = new StringFormat())
            {
                sf.Alignment = ha == CellHorizontalAlignment.Right ? StringAlignment.Far : ha == CellHorizontalAlignment.Center ? StringAlignment.Center : StringAlignment.Near;
                sf.LineAlignment = va == CellVerticalAlignment.Top ? StringAlignment.Near : va == CellVerticalAlignment.Bottom ? StringAlignment.Far : StringAlignment.Center;
                if (!wrap && !vertical) sf.FormatFlags |= StringFormatFlags.NoWrap;
                sf.Trimming = StringTrimming.None;
                if (vertical) text = string.Join("\n", text.Replace("\r", "").Replace("\n", "").ToCharArray()); // top-down: one character a line, the text's own line breaks no extra lines (libgdiplus draws no DirectionVertical text)
                Color fore = s.EffForeColor(r, c); if (fore.IsEmpty) fore = Color.Black;
                var font = s.EffFont(r, c);
                // wrapped text of more than one line: each line an em apart too, as top-down below
                string[] chars = vertical ? text.Split('\n') : wrap ? WrapLines(g, text, font, inner.Width) : null;
                using (var b = new SolidBrush(fore))
                    if (chars == null || chars.Length < 2 && !vertical) g.DrawString(text, font, b, inner, sf);
                    else
                    {
                        // top-down: one character an em apart (as the lines of ＭＳ ゴシック), not at the taller line spacing of the font Mono puts in its place
                        float lh = font.GetHeight(g), em = lh * font.FontFamily.GetEmHeight(font.Style) / font.FontFamily.GetLineSpacing(font.Style);
                        // top-down text that wraps and is taller than the cell goes on in further columns (left to right; TextTopDownRTL right to left)
                        int per = vertical && wrap ? Math.Max(1, Math.Min(chars.Length, (int)(inner.Height / em))) : chars.Length, cols = (chars.Length + per - 1) / per;
                        float cw = cols > 1 ? Math.Min(lh, inner.Width / (float)cols) : inner.Width, x0 = cols < 2 || ha == CellHorizontalAlignment.Left ? inner.X : ha == CellHorizontalAlignment.Right ? inner.Right - cols * cw : inner.X + (inner.Width - cols * cw) / 2;
                        float y = va == CellVerticalAlignment.Top ? inner.Top : va == CellVerticalAlignment.Bottom ? inner.Bottom - per * em : inner.Top + (inner.Height - per * em) / 2;
                        var st = g.Save(); g.IntersectClip(inner);
                        for (int i = 0; i < chars.Length; i++) g.DrawString(chars[i], font, b, new RectangleF(x0 + (bct.TextOrientation == TextOrientation.TextTopDownRTL ? cols - 1 - i / per : i / per) * cw, y + i % per * em - (lh - em) / 2, cw, lh), sf);
                        g.Restore(st);
                    }
            }
        }
        /// <summary>The lines text breaks into in a width, a character at a time (its own line breaks kept).</summary>
        private static string[] WrapLines(Graphics g, string text, Font font, int width)
        {
            var lines = new List<string>();
            foreach (var para in text.Replace("\r", "").Split('\n'))
            {
                string cur = "";
                foreach (char ch in para) { if (cur.Length > 0 && g.MeasureString(cur + ch, font).Width > width) { lines.Add(cur); cur = ""; } cur += ch; }
                lines.Add(cur);
            }
            return lines.ToArray();
        }
        internal static void PaintBorder(Graphics g, Border border, Rectangle rc)
        {
            if (border == null) return;
            for (int side = 0; side < 4; side++)
                using (var p = border.SidePen(side))
                {
                    if (p == null) continue;
                    int l = rc.Left, t = rc.Top, rr = rc.Right - 1, bb = rc.Bottom - 1;
                    if (side == 0) g.DrawLine(p, l, t, l, bb);
                    else if (side == 1) g.DrawLine(p, l, t, rr, t);
                    else if (side == 2) g.DrawLine(p, rr, t, rr, bb);
                    else g.DrawLine(p, l, bb, rr, bb);
                }
        }

        // ---- printing: the sheet's shown cells, page by page ----
        public void SetPrintPreview(PrintPreviewDialog dialog) { previewDialog = dialog; }
        private SheetView SheetAt(int i) { return i >= 0 && i < Sheets.Count ? Sheets[i] : ActiveSheet; }
        private static Size PageContent(PrintInfo pi)
        {
            int w = pi != null && pi.PaperSize != null ? pi.PaperSize.Width : 827, h = pi != null && pi.PaperSize != null ? pi.PaperSize.Height : 1169;
            if (pi != null && pi.Orientation == PrintOrientation.Landscape) { int t = w; w = h; h = t; }
            var m = pi != null ? pi.Margin : new PrintMargin();
            float z = pi != null && pi.ZoomFactor > 0 ? pi.ZoomFactor : 1f;
            return new Size((int)((w - m.Left - m.Right - 20) / z), (int)((h - m.Top - m.Bottom - 40) / z));
        }
        /// <summary>Start indexes of the pages along one axis (forced breaks included).</summary>
        private static List<int> Breaks(SheetView s, bool rows, int limit)
        {
            var list = new List<int> { 0 }; int used = 0, n = rows ? s.RowCount : s.ColumnCount;
            for (int i = 0; i < n; i++)
            {
                int size = rows ? (s.Rows[i].Visible ? (int)s.Rows[i].Height : 0) : (s.Columns[i].Visible ? (int)s.Columns[i].Width : 0);
                var a = s.Axis(rows, i, false);
                if (i > list[list.Count - 1] && ((a != null && a.PageBreak) || used + size > limit)) { list.Add(i); used = 0; }
                used += size;
            }
            return list;
        }
        public int[] GetColumnPageBreaks(int sheetIndex) { var s = SheetAt(sheetIndex); return Breaks(s, false, PageContent(s.PrintInfo).Width).Skip(1).ToArray(); }
        public int[] GetRowPageBreaks(int sheetIndex) { var s = SheetAt(sheetIndex); return Breaks(s, true, PageContent(s.PrintInfo).Height).Skip(1).ToArray(); }
        public int GetPrintPageCount(int sheetIndex)
        {
            var s = SheetAt(sheetIndex); var sz = PageContent(s.PrintInfo);
            return Breaks(s, false, sz.Width).Count * Breaks(s, true, sz.Height).Count;
        }
        public void PrintSheet(int sheetIndex) { PrintSheet(SheetAt(sheetIndex)); }
        /// <summary>Prints (or previews, when PrintInfo.Preview) the sheet's cells plainly, columns across then rows down.</summary>
        public void PrintSheet(SheetView sheet)
        {
            var pi = sheet.PrintInfo ?? new PrintInfo();
            var doc = new PrintDocument();
            if (!string.IsNullOrEmpty(pi.Printer)) doc.PrinterSettings.PrinterName = pi.Printer;
            if (pi.PaperSize != null) doc.DefaultPageSettings.PaperSize = pi.PaperSize;
            doc.DefaultPageSettings.Landscape = pi.Orientation == PrintOrientation.Landscape;
            var sz = PageContent(pi);
            var cb = Breaks(sheet, false, sz.Width); var rb = Breaks(sheet, true, sz.Height);
            int page = 0;
            doc.BeginPrint += (o, e) => page = 0;
            PrintPageEventHandler onPage = (o, e) =>
            {
                int ci = page % cb.Count, ri = page / cb.Count;
                int c0 = cb[ci], c1 = ci + 1 < cb.Count ? cb[ci + 1] : sheet.ColumnCount;
                int r0 = rb[ri], r1 = ri + 1 < rb.Count ? rb[ri + 1] : sheet.RowCount;
                var g = e.Graphics; float z = pi.ZoomFactor > 0 ? pi.ZoomFactor : 1f;
                g.TranslateTransform(pi.Margin.Left, pi.Margin.Top + 20);
                // the header sits in the unscaled 20 px kept above the grid, so it is drawn before the zoom
                if (!string.IsNullOrEmpty(pi.Header)) g.DrawString(HeaderText(pi.Header, page + 1, cb.Count * rb.Count), Font, Brushes.Black, 0, -20);
                g.ScaleTransform(z, z);
                int y = 0;
                for (int r = r0; r < r1; r++)
                {
                    int h = sheet.Rows[r].Visible ? (int)sheet.Rows[r].Height : 0; if (h <= 0) continue;
                    int x = 0;
                    for (int c = c0; c < c1; c++)
                    {
                        int w = sheet.Columns[c].Visible ? (int)sheet.Columns[c].Width : 0; if (w <= 0) continue;
                        var span = sheet.GetSpanCell(r, c);
                        if (span == null || (span.Row == r && span.Column == c) || (span.Row < r0 && r == r0 && span.Column == c) || (span.Column < c0 && c == c0 && span.Row == r))
                        {
                            var rc = new Rectangle(x, y, w, h);
                            if (span != null)
                            {
                                int sw = 0, sh = 0;
                                for (int k = c; k < Math.Min(c1, span.Column + span.ColumnCount); k++) sw += sheet.Columns[k].Visible ? (int)sheet.Columns[k].Width : 0;
                                for (int k = r; k < Math.Min(r1, span.Row + span.RowCount); k++) sh += sheet.Rows[k].Visible ? (int)sheet.Rows[k].Height : 0;
                                rc = new Rectangle(x, y, sw, sh);
                            }
                            PaintCell(g, sheet, span != null ? span.Row : r, span != null ? span.Column : c, rc, false);
                            PaintBorder(g, sheet.EffBorder(span != null ? span.Row : r, span != null ? span.Column : c), rc);
                        }
                        x += w;
                    }
                    y += h;
                }
                if (!string.IsNullOrEmpty(pi.Footer)) g.DrawString(HeaderText(pi.Footer, page + 1, cb.Count * rb.Count), Font, Brushes.Black, 0, y + 4);
                page++;
                e.HasMorePages = page < cb.Count * rb.Count;
            };
            doc.PrintPage += onPage;
            if (pi.Preview && PrinterSettings.InstalledPrinters.Count == 0)
            {
                // No printer here: PrintPreviewDialog can't run, so the pages are drawn into images shown in a plain window.
                bool land = pi.Orientation == PrintOrientation.Landscape;
                int pw = land ? 1169 : 827, ph = land ? 827 : 1169;
                var frm = new Form { Text = "印刷プレビュー", Size = new Size(1100, 800), StartPosition = FormStartPosition.CenterParent };
                var flow = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoScroll = true, BackColor = Color.Gray };
                frm.Controls.Add(flow);
                page = 0;
                PrintPageEventArgs ea;
                do
                {
                    var bmp = new Bitmap(pw, ph);
                    using (var g = Graphics.FromImage(bmp))
                    {
                        g.Clear(Color.White);
                        ea = new PrintPageEventArgs(g, new Rectangle(0, 0, pw, ph), new Rectangle(0, 0, pw, ph), null);
                        onPage(doc, ea);
                    }
                    flow.Controls.Add(new PictureBox { Image = bmp, Size = bmp.Size });
                } while (ea.HasMorePages);
                using (frm) frm.ShowDialog(FindForm());
                return;
            }
            if (pi.Preview)
            {
                var dlg = previewDialog ?? new PrintPreviewDialog();
                dlg.Document = doc;
                var pe = new PrintPreviewShowingEventArgs(dlg);
                PrintPreviewShowing?.Invoke(this, pe);
                if (!pe.Cancel) dlg.ShowDialog(FindForm());
                return;
            }
            if (pi.ShowPrintDialog)
                using (var pd = new PrintDialog { Document = doc, UseEXDialog = true })
                    if (pd.ShowDialog(FindForm()) != DialogResult.OK) return;
            doc.Print();
        }

        /// <summary>Header/footer text without the font codes (/fn"…" /fz"…" /cl"…" /fb0 …), with page (/p), page count (/pc) and date (/ds).</summary>
        private static string HeaderText(string s, int page, int count)
        {
            s = System.Text.RegularExpressions.Regex.Replace(s, "/f[nz]\"[^\"]*\"|/cl\"[^\"]*\"|/f[bui][01]", "");
            return s.Replace("/n", " ").Replace("/pc", count.ToString()).Replace("/ds", DateTime.Today.ToString("yyyy/MM/dd")).Replace("/p", page.ToString()).Replace("//", "/");
        }

        /// <summary>
        /// Does nothing; layout is only marked for recalculation in EndInit.
        /// </summary>
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { layoutDirty = true; Invalidate(); }
    }
}
