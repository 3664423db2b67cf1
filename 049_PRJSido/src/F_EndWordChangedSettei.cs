/*
 * A dialog that edits up to ten search/replacement word pairs in a two-column grid, loads and
 * saves them as a per-mode record in the print-default table, and hands them back to its caller.
 * On Load, init reads the record whose key is the form name plus the numeric kidoMode. When that
 * record has no teacher id, it uses the mode's initial values instead, then fills rows 1–10 and
 * sets the title by mode. The OK path validates the grid, stores the radio choice and the word
 * pairs in public properties, saves the record inside a transaction and then asks for
 * confirmation. kidoMode must be set before the form loads, because init depends on it.
 */
using ComControl;
using GrapeCity.Win.Editors;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
namespace PRJ_Sido
{
    [DesignerGenerated()]
    public class F_EndWordChangedSettei : ComControl.ComHimaSubFormA
    {

        /// <summary>
        /// Handlers are attached before InitializeComponent runs, and _LoadFlg starts false until
        /// Form_Load raises it.
        /// </summary>
        public F_EndWordChangedSettei()
        {
            Load += new EventHandler(Form_Load);
            FormClosing += new FormClosingEventHandler(Form_Closing);
            _LoadFlg = false;
            InitializeComponent();
        }

        // Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(F_EndWordChangedSettei));
            FarPoint.Win.Spread.InputMap InputMap4 = new FarPoint.Win.Spread.InputMap();
            FarPoint.Win.Spread.InputMap InputMap3 = new FarPoint.Win.Spread.InputMap();
            FarPoint.Win.Spread.DefaultScrollBarRenderer DefaultScrollBarRenderer1 = new FarPoint.Win.Spread.DefaultScrollBarRenderer();
            FarPoint.Win.Spread.DefaultScrollBarRenderer DefaultScrollBarRenderer2 = new FarPoint.Win.Spread.DefaultScrollBarRenderer();
            GcShortcut1 = new GrapeCity.Win.Editors.GcShortcut(components);
            pnlFnc1 = new ComControl.ComHimaSubPanel();
            ComSpread1 = new ComSpread.ComSpread();
            ComSpread1_Sheet1 = new FarPoint.Win.Spread.SheetView();
            ComHimaSubPanel2 = new ComControl.ComHimaSubPanel();
            rdbSelectAllJido = new ComControl.ComRadioButton();
            rdbSelectJido = new ComControl.ComRadioButton();
            InputMap4.Parent = new FarPoint.Win.Spread.InputMap();
            InputMap3.Parent = new FarPoint.Win.Spread.InputMap();
            pnlBottom.SuspendLayout();
            pnlFnc1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)ComSpread1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)ComSpread1_Sheet1).BeginInit();
            ComHimaSubPanel2.SuspendLayout();
            SuspendLayout();
            // 
            // pnlBottom
            // 
            pnlBottom.Location = new System.Drawing.Point(5, 398);
            pnlBottom.Size = new System.Drawing.Size(360, 60);
            pnlBottom.TabIndex = 3;
            // 
            // btnOK
            // 
            btnOK.Location = new System.Drawing.Point(48, 16);
            // 
            // btnClose
            // 
            btnClose.Location = new System.Drawing.Point(201, 16);
            // 
            // pnlFnc1
            // 
            pnlFnc1.ArrangeValue = 10;
            pnlFnc1.BackColor = Color.FromArgb(245, 240, 230);
            pnlFnc1.CausesValidation = false;
            pnlFnc1.Controls.Add(ComSpread1);
            pnlFnc1.Font = new Font("メイリオ", 11.0f, FontStyle.Bold);
            pnlFnc1.Location = new Point(5, 98);
            pnlFnc1.Name = "pnlFnc1";
            pnlFnc1.Padding = new Padding(10);
            pnlFnc1.Size = new Size(360, 300);
            pnlFnc1.TabIndex = 0;
            pnlFnc1.Title = "置換文字の設定";
            pnlFnc1.TitleColor = ComHimaSubPanel.タイトルカラー.Orange;
            // 
            // ComSpread1
            // 
            ComSpread1.AccessibleDescription = "ComSpread1, Sheet1, Row 0, Column 0, 検索文字";
            ComSpread1.AllowUndo = false;
            ComSpread1.AllowUserToTouchZoom = false;
            ComSpread1.AllowUserZoom = false;
            ComSpread1.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            ComSpread1.BackColor = Color.LightYellow;
            ComSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse;
            ComSpread1.BorderStyle = BorderStyle.FixedSingle;
            ComSpread1.CellModified = false;
            ComSpread1.ClipboardPasteFlg = true;
            ComSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            ComSpread1.EditCell = null;
            ComSpread1.EditingValidateFlg = true;
            ComSpread1.EditModePermanent = true;
            ComSpread1.EditModeReplace = true;
            ComSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.右;
            ComSpread1.EnterMove = true;
            ComSpread1.ExcelPaste = false;
            ComSpread1.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.処理しない;
            ComSpread1.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.処理しない;
            ComSpread1.FocusRenderer = new FarPoint.Win.Spread.SolidFocusIndicatorRenderer(Color.FromArgb(255, 128, 128), 1);
            ComSpread1.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.0f);
            ComSpread1.HilightStaRow = 2;
            ComSpread1.HorizontalScrollBar.Buttons = new FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton");
            ComSpread1.HorizontalScrollBar.Name = "";
            ComSpread1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1;
            ComSpread1.HorizontalScrollBar.TabIndex = 18;
            ComSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded;
            ComSpread1.ImeMode = ImeMode.Hiragana;
            ComSpread1.LastExecActionH = ComSpread.ComSpread.最終セルアクション.処理しない;
            ComSpread1.LastExecActionV = ComSpread.ComSpread.最終セルアクション.処理しない;
            ComSpread1.Location = new Point(19, 36);
            ComSpread1.MoveCellAction = ComSpread.ComSpread.カーソル方向.なし;
            ComSpread1.Name = "ComSpread1";
            ComSpread1.PairSpread = null;
            ComSpread1.PasteFromExcel = true;
            ComSpread1.PasteNextSpread = null;
            ComSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            ComSpread1.ScrollBarControl = true;
            ComSpread1.SetContextMenu = true;
            ComSpread1.Sheets.AddRange(new FarPoint.Win.Spread.SheetView[] { ComSpread1_Sheet1 });
            ComSpread1.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.左;
            ComSpread1.Size = new System.Drawing.Size(320, 253);
            ComSpread1.SubjectWordWrapEndRow = null;
            ComSpread1.SubjectWordWrapPairMoveRow = -1;
            ComSpread1.SubjectWordWrapStaRow = null;
            ComSpread1.TabIndex = 0;
            ComSpread1.TabKeyAction = ComSpread.ComSpread.移動方向.右;
            ComSpread1.TangenWordWrapEndColumn = null;
            ComSpread1.TangenWordWrapStaColumn = null;
            ComSpread1.VerticalScrollBar.Buttons = new FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton");
            ComSpread1.VerticalScrollBar.Name = "";
            ComSpread1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2;
            ComSpread1.VerticalScrollBar.TabIndex = 19;
            ComSpread1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded;
            // InputMap4
            // 
            InputMap4.Put(new FarPoint.Win.Spread.Keystroke(Keys.C, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden);
            InputMap4.Put(new FarPoint.Win.Spread.Keystroke(Keys.Z, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden);
            InputMap4.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Back, Keys.None), FarPoint.Win.Spread.SpreadActions.StartEditing);
            InputMap4.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Return, Keys.None), FarPoint.Win.Spread.SpreadActions.StartEditing);
            InputMap4.Parent.Put(new FarPoint.Win.Spread.Keystroke('='), FarPoint.Win.Spread.SpreadActions.StartEditingFormula);
            InputMap4.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.C, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopy);
            InputMap4.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.V, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardPasteAll);
            InputMap4.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.X, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCut);
            InputMap4.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Insert, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopy);
            InputMap4.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Delete, Keys.Shift), FarPoint.Win.Spread.SpreadActions.ClipboardCut);
            InputMap4.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Insert, Keys.Shift), FarPoint.Win.Spread.SpreadActions.ClipboardPasteAll);
            InputMap4.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.F4, Keys.None), FarPoint.Win.Spread.SpreadActions.ShowSubEditor);
            InputMap4.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Space, Keys.Shift), FarPoint.Win.Spread.SpreadActions.SelectRow);
            InputMap4.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Z, Keys.Control), FarPoint.Win.Spread.SpreadActions.Undo);
            InputMap4.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Y, Keys.Control), FarPoint.Win.Spread.SpreadActions.Redo);
            ComSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap4);
            // 
            // InputMap3
            // 
            InputMap3.Put(new FarPoint.Win.Spread.Keystroke(Keys.Z, Keys.Control), "CustomUndoAction");
            InputMap3.Put(new FarPoint.Win.Spread.Keystroke(Keys.Down, Keys.None), "CustomSimpleActionNextDown");
            InputMap3.Put(new FarPoint.Win.Spread.Keystroke(Keys.Return, Keys.None), "CustomSimpleActionNextEnter");
            InputMap3.Put(new FarPoint.Win.Spread.Keystroke(Keys.Left, Keys.None), "CustomSimpleActionNextLeft");
            InputMap3.Put(new FarPoint.Win.Spread.Keystroke(Keys.Right, Keys.None), "CustomSimpleActionNextRight");
            InputMap3.Put(new FarPoint.Win.Spread.Keystroke(Keys.Up, Keys.None), "CustomSimpleActionNextUp");
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Up, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToPreviousRow);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Down, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextRow);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Left, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToPreviousColumnVisual);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Right, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnVisual);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Up, Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousRow);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Down, Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextRow);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Left, Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousColumnVisual);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Right, Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextColumnVisual);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Up, Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToPreviousRow);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Down, Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToNextRow);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Left, Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToPreviousColumnVisual);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Right, Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnVisual);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Up, Keys.Shift | Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousRow);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Down, Keys.Shift | Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToNextRow);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Left, Keys.Shift | Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousColumnVisual);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Right, Keys.Shift | Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToNextColumnVisual);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Prior, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToPreviousPageOfRows);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Next, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextPageOfRows);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Prior, Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToPreviousPageOfColumns);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Next, Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToNextPageOfColumns);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Prior, Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousPageOfRows);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Next, Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextPageOfRows);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Prior, Keys.Shift | Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousPageOfColumns);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Next, Keys.Shift | Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToNextPageOfColumns);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Home, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToFirstColumn);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.End, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToLastColumn);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Home, Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToFirstCell);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.End, Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToLastCell);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Home, Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToFirstColumn);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.End, Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToLastColumn);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Home, Keys.Shift | Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToFirstCell);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.End, Keys.Shift | Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToLastCell);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Space, Keys.Control), FarPoint.Win.Spread.SpreadActions.SelectColumn);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Space, Keys.Shift | Keys.Control), FarPoint.Win.Spread.SpreadActions.SelectSheet);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Escape, Keys.None), FarPoint.Win.Spread.SpreadActions.CancelEditing);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Return, Keys.None), FarPoint.Win.Spread.SpreadActions.StopEditing);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Tab, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnWrap);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Tab, Keys.Shift), FarPoint.Win.Spread.SpreadActions.MoveToPreviousColumnWrap);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.F2, Keys.None), FarPoint.Win.Spread.SpreadActions.ClearCell);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.F3, Keys.None), FarPoint.Win.Spread.SpreadActions.DateTimeNow);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.F4, Keys.None), FarPoint.Win.Spread.SpreadActions.ShowSubEditor);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Down, Keys.Alt), FarPoint.Win.Spread.SpreadActions.ComboShowList);
            InputMap3.Parent.Put(new FarPoint.Win.Spread.Keystroke(Keys.Up, Keys.Alt), FarPoint.Win.Spread.SpreadActions.ComboShowList);
            ComSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap3);
            // 
            // ComSpread1_Sheet1
            // 
            ComSpread1_Sheet1.Reset();
            ComSpread1_Sheet1.SheetName = "Sheet1";
            // Formulas and custom names must be loaded with R1C1 reference style
            ComSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1;
            ComSpread1_Sheet1.ColumnCount = 2;
            ComSpread1_Sheet1.RowCount = 11;
            ComSpread1_Sheet1.Cells.Get(0, 0).BackColor = Color.FromArgb(245, 240, 220);
            ComSpread1_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center;
            ComSpread1_Sheet1.Cells.Get(0, 0).Value = "検索文字";
            ComSpread1_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center;
            ComSpread1_Sheet1.Cells.Get(0, 1).BackColor = Color.FromArgb(245, 240, 220);
            ComSpread1_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center;
            ComSpread1_Sheet1.Cells.Get(0, 1).Value = "置換文字";
            ComSpread1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center;
            ComSpread1_Sheet1.ColumnHeader.Visible = false;
            ComSpread1_Sheet1.Columns.Get(0).Width = 160.0f;
            ComSpread1_Sheet1.Columns.Get(1).Width = 160.0f;
            ComSpread1_Sheet1.RowHeader.Columns.Default.Resizable = false;
            ComSpread1_Sheet1.RowHeader.Visible = false;
            ComSpread1_Sheet1.Rows.Get(0).Height = 23.0f;
            ComSpread1_Sheet1.Rows.Get(1).Height = 23.0f;
            ComSpread1_Sheet1.Rows.Get(2).Height = 23.0f;
            ComSpread1_Sheet1.Rows.Get(3).Height = 23.0f;
            ComSpread1_Sheet1.Rows.Get(4).Height = 23.0f;
            ComSpread1_Sheet1.Rows.Get(5).Height = 23.0f;
            ComSpread1_Sheet1.Rows.Get(6).Height = 23.0f;
            ComSpread1_Sheet1.Rows.Get(7).Height = 23.0f;
            ComSpread1_Sheet1.Rows.Get(8).Height = 23.0f;
            ComSpread1_Sheet1.Rows.Get(9).Height = 23.0f;
            ComSpread1_Sheet1.Rows.Get(10).Height = 23.0f;
            ComSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1;
            // 
            // ComHimaSubPanel2
            // 
            ComHimaSubPanel2.ArrangeType = ComHimaSubPanel.整列.左から詰める;
            ComHimaSubPanel2.BackColor = Color.FromArgb(245, 240, 230);
            ComHimaSubPanel2.Controls.Add(rdbSelectAllJido);
            ComHimaSubPanel2.Controls.Add(rdbSelectJido);
            ComHimaSubPanel2.Font = new Font("メイリオ", 11.0f, FontStyle.Bold);
            ComHimaSubPanel2.Location = new Point(5, 38);
            ComHimaSubPanel2.Name = "ComHimaSubPanel2";
            ComHimaSubPanel2.Padding = new Padding(10);
            ComHimaSubPanel2.Size = new Size(360, 60);
            ComHimaSubPanel2.TabIndex = 8;
            ComHimaSubPanel2.Title = "範囲の選択";
            ComHimaSubPanel2.TitleColor = ComHimaSubPanel.タイトルカラー.Orange;
            // 
            // rdbSelectAllJido
            // 
            rdbSelectAllJido.AutoSize = true;
            rdbSelectAllJido.Font = new Font("ＭＳ ゴシック", 11.25f);
            rdbSelectAllJido.Location = new System.Drawing.Point(189, 38);
            rdbSelectAllJido.Name = "rdbSelectAllJido";
            rdbSelectAllJido.Size = new System.Drawing.Size(73, 19);
            rdbSelectAllJido.TabIndex = 1;
            rdbSelectAllJido.Text = "全児童";
            rdbSelectAllJido.UseVisualStyleBackColor = true;
            // 
            // rdbSelectJido
            // 
            rdbSelectJido.AutoSize = true;
            rdbSelectJido.Checked = true;
            rdbSelectJido.Font = new Font("ＭＳ ゴシック", 11.25f);
            rdbSelectJido.Location = new System.Drawing.Point(20, 37);
            rdbSelectJido.Name = "rdbSelectJido";
            rdbSelectJido.Size = new System.Drawing.Size(153, 19);
            rdbSelectJido.TabIndex = 0;
            rdbSelectJido.TabStop = true;
            rdbSelectJido.Text = "現在選択中の児童";
            rdbSelectJido.UseVisualStyleBackColor = true;
            // 
            // F_EndWordChangedSettei
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(7.0f, 13.0f);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(369, 461);
            ControlBox = false;
            Controls.Add(ComHimaSubPanel2);
            Controls.Add(pnlFnc1);
            Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            Name = "F_EndWordChangedSettei";
            Text = "要録用置換文字の設定";
            TitleBackColor = ComHimaSubForm.タイトルカラー.Orange;
            TitleString = "要録用置換文字の設定";
            Controls.SetChildIndex(pnlFnc1, 0);
            Controls.SetChildIndex(pnlBottom, 0);
            Controls.SetChildIndex(ComHimaSubPanel2, 0);
            pnlBottom.ResumeLayout(false);
            pnlFnc1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)ComSpread1).EndInit();
            ((System.ComponentModel.ISupportInitialize)ComSpread1_Sheet1).EndInit();
            ComHimaSubPanel2.ResumeLayout(false);
            ComHimaSubPanel2.PerformLayout();
            ResumeLayout(false);
        }

        /// <summary>
        /// Designer-created controls; InitializeComponent assigns each once, and each setter is
        /// synchronized on the instance.
        /// </summary>
        internal virtual GrapeCity.Win.Editors.GcShortcut GcShortcut1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual ComControl.ComHimaSubPanel pnlFnc1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual ComSpread.ComSpread ComSpread1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual FarPoint.Win.Spread.SheetView ComSpread1_Sheet1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual ComControl.ComHimaSubPanel ComHimaSubPanel2 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
        internal virtual ComControl.ComRadioButton rdbSelectAllJido { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual ComControl.ComRadioButton rdbSelectJido { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        #region Constants

        /// <summary>
        /// Sheet column indexes for a pair: column 0 holds the search word and column 1 its
        /// replacement. Row 0 is the header, so data rows are 1 to 10 of the 11-row sheet.
        /// </summary>
        private const int BEFORE_COLUMN = 0;
        private const int AFTER_COLUMN = 1;
        /// <summary>
        /// Font name and size passed to CustomCellSetText for every header and data cell in
        /// setCellsProperty.
        /// </summary>
        private const string FontNmae = "ＭＳ ゴシック";
        private const float FontSize = 11.0f;
        private const int COLUMN_MAX = 1;
        private const int ROW_MAX = 10;

        #endregion

        #region Fields

        /// <summary>
        /// True only while init runs from Form_Load; the finally block resets it even when init
        /// throws.
        /// </summary>
        private bool _LoadFlg;

        #endregion

        #region Properties

        /// <summary>
        /// Output for the caller, set on OK: 全児童 when rdbSelectAllJido is checked, otherwise 選択中.
        /// </summary>
        [field: DebuggerBrowsable(DebuggerBrowsableState.Never)]
        public F_PasteOption.児童 Jido { get; set; }

        /// <summary>
        /// Output for the caller; OnOkButton sets it to 総合所見 whatever kidoMode is.
        /// </summary>
        [field: DebuggerBrowsable(DebuggerBrowsableState.Never)]
        public F_PasteOption.所見 Syoken { get; set; }

        /// <summary>
        /// Pairs read back from the grid on OK through a SidoWordChangedDto; it keeps its prior
        /// value if validation never passes.
        /// </summary>
        [field: DebuggerBrowsable(DebuggerBrowsableState.Never)]
        public absWordChangedDto changedDto { get; set; }

        /// <summary>
        /// Chooses the DTO from factoryMode, the title and the storage key. init reads it during
        /// Load, so set it before showing the form; unset, it is Tutihyo.
        /// </summary>
        [field: DebuggerBrowsable(DebuggerBrowsableState.Never)]
        public Mode kidoMode { get; set; }

        #endregion

        #region enum

        /// <summary>
        /// The numeric values 0, 1 and 2 are appended to the form name to build the storage key,
        /// e.g. Sido gives F_EndWordChangedSettei1.
        /// </summary>
        public enum Mode
        {
            Tutihyo,
            Sido,
            Syoken
        }

        #endregion

        #region Load

        private void Form_Load(object sender, EventArgs e)
        {
            try
            {
                _LoadFlg = true;

                init();
            }
            finally
            {
                _LoadFlg = false;
            }
        }
        #endregion

        /// <summary>
        /// Any close attempted while DialogResult is No is cancelled. OnOkButton sets No when the
        /// user declines the confirmation, and assigning DialogResult on a form shown with
        /// ShowDialog starts a close, so this keeps the dialog open for more edits.
        /// </summary>
        private void Form_Closing(object sender, FormClosingEventArgs e)
        {
            if (this.DialogResult == DialogResult.No)
            {
                e.Cancel = true;
            }
        }

        public void init()
        {
            // FindData's result is dereferenced below, so it is expected to return an object even
            // when nothing was saved. Its key matches the Title that SetTC_PRINT_DEFAULT writes.
            var dto = default(absWordChangedDto);
            // 前回設定の取得
            var data = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Name + (int)kidoMode);


            // Dtoの取得
            dto = factoryMode.setMode(kidoMode);


            // Dtoを取得
            if (string.IsNullOrEmpty(data.TeacherId))
            {
                // An empty TeacherId is treated as "no saved record", so the mode's initial pairs
                // are shown; otherwise the stored record is handed to the DTO.
                setSpread(dto.setInitDto());
            }
            else
            {
                setSpread(dto.setDto(data));
            }


            // Formのプロパティの設定
            ComSpread1.FocusRenderer = new FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0);
            // These are applied after the grid is filled; the focus renderer set just above
            // replaces the designer's pink focus outline.
            ComSpread1.InterfaceRenderer = null;
            ComSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse;
            ComSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            ComSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            ComSpread1.EditModePermanent = true;
            ComSpread1.Sheets[0].FrozenColumnCount = 1;
            ComSpread1.Sheets[0].FrozenTrailingRowCount = 11;

            // セルのプロパティ設定
            setCellsProperty();


            // 検索文字・置換文字項目設定
            switch (kidoMode)
            {
                // Only the title text differs by mode in this switch; the grid layout and checks
                // are shared.
                case Mode.Tutihyo:
                    TitleString = "通知表用文字変換";

                    break;

                case Mode.Sido:
                    TitleString = "要録用語尾変換";

                    break;

                case Mode.Syoken:
                    TitleString = "所見用語尾変換";

                    break;

            }
        }

        #region Spreadの操作

        /// <summary>
        /// Styles the two header cells in row 0 centered with the IME disabled. Then it styles the
        /// 10×2 data cells in rows 1–10 left-aligned with Hiragana input, the same rows the checks
        /// scan.
        /// </summary>
        private void setCellsProperty()
        {
            ComSpread1.CustomCellSetText(0, 0, 0, 0, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, true, true, FontNmae, FontSize, FontStyle.Regular, ImeMode.Disable, true, false);
            ComSpread1.CustomCellSetText(0, 1, 0, 1, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, true, true, FontNmae, FontSize, FontStyle.Regular, ImeMode.Disable, true, false);

            for (int i = 0; i <= 1; i++)
            {
                for (int j = 1; j <= 10; j++)
                {
                    ComSpread1.CustomCellSetText(j, i, j, i, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, false, true, FontNmae, FontSize, FontStyle.Regular, ImeMode.Hiragana, false, true);
                }
            }
        }

        /// <summary>
        /// Writes the k-th search word to row k+1 of column 0 and the k-th replacement to row k+1
        /// of column 1, so list index 0 lands in row 1 below the header. The two lists are written
        /// independently, and rows past a list's end are left untouched.
        /// </summary>
        private void setSpread(absWordChangedDto dto)
        {
            // Dtoから検索文字と置換文字のリストを取得
            List<string> beforWordList = UtilsEndWordChanged.getBeforeWordList(dto);
            var afterWordList = UtilsEndWordChanged.getAfterWordList(dto);


            // 取得した値をスプレッドにセット
            int row = 1;
            foreach (string beforeWord in beforWordList)
            {
                ComSpread1_Sheet1.Cells[row, BEFORE_COLUMN].Value = beforeWord;
                row += 1;
            }

            row = 1;
            foreach (string afterWord in afterWordList)
            {
                ComSpread1_Sheet1.Cells[row, AFTER_COLUMN].Value = afterWord;
                row += 1;
            }
        }
        #endregion

        #region チェック

        /// <summary>
        /// スプレッドの入力チェック
        /// </summary>
        /// <returns></returns>
        private bool CheckFpSpread()
        {
            string taisyoWord = null;


            // 全検索・置換文字のチェック
            for (int rowCount = 1; rowCount <= ComSpread1_Sheet1.Rows.Count - 1; rowCount++)
            {
                // First pass: a fully blank row is skipped. A half-filled row stops the check,
                // shows a message naming the missing side and puts the cursor on that cell.
                // Passing this pass guarantees that every row still checked has both words, which
                // the second pass relies on.
                if (ComSpread1_Sheet1.Cells[rowCount, BEFORE_COLUMN].Text == "" & ComSpread1_Sheet1.Cells[rowCount, AFTER_COLUMN].Text == "")
                {
                    continue;
                }
                else if (ComSpread1_Sheet1.Cells[rowCount, BEFORE_COLUMN].Text == "")
                {
                    ComShare.MS.clsMsg.ShowMessage(FindForm(), ComShare.MS.clsMsg.メッセージID.未入力, "検索文字列");
                    ComSpread1.ActiveSheet.SetActiveCell(rowCount, BEFORE_COLUMN);
                    ComSpread1.Focus();
                    return false;
                }
                else if (ComSpread1_Sheet1.Cells[rowCount, AFTER_COLUMN].Text == "")
                {
                    ComShare.MS.clsMsg.ShowMessage(FindForm(), ComShare.MS.clsMsg.メッセージID.未入力, "置換文字列");
                    ComSpread1.ActiveSheet.SetActiveCell(rowCount, AFTER_COLUMN);
                    ComSpread1.Focus();
                    return false;
                }
            }

            // Second pass runs three checks per filled row, in order: search word repeated in a
            // later row, search word contained in an earlier row's replacement, and search word
            // equal to its own replacement. The first failure returns false.
            for (int rowCount = 1; rowCount <= ComSpread1_Sheet1.Rows.Count - 1; rowCount++)
            {
                if (ComSpread1_Sheet1.Cells[rowCount, BEFORE_COLUMN].Text == "" & ComSpread1_Sheet1.Cells[rowCount, AFTER_COLUMN].Text == "")
                {
                    continue;
                }

                // 比較する値を保持
                taisyoWord = ComSpread1_Sheet1.Cells[rowCount, BEFORE_COLUMN].Text;

                if (!checkSearchWordDuplication(rowCount, taisyoWord))
                {
                    return false;
                }
                // 置換文字に比較する値が含まれていないか
                if (!checkReplaceWord(rowCount, taisyoWord))
                {
                    return false;
                }
                // 検索・置換文字が同じでないか
                if (!checkSearchAndReplace(rowCount, taisyoWord))
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Compares the row's search word only with rows below it, reading row rowCount2 + 1; the
        /// guard stops before that index would pass the last row. With 11 rows, rowCount 9 compares
        /// row 10 and then returns true, while rowCount 10 returns true at once. Earlier rows need
        /// no check here, because their own pass already compared them against this row.
        /// </summary>
        private bool checkSearchWordDuplication(int rowCount, string checkWord)
        {
            // 検索文字の重複チェック
            // 比較対象に保持した行から
            for (int rowCount2 = rowCount; rowCount2 <= ComSpread1_Sheet1.Rows.Count - 1; rowCount2++)
            {
                // 最終行まで比較完了したら次の行を比較
                if (rowCount2 > ComSpread1_Sheet1.Rows.Count - 2)
                {
                    return true;
                }

                // 重複があるか判定
                if (ComSpread1_Sheet1.Cells[rowCount2 + 1, BEFORE_COLUMN].Text == checkWord)
                {
                    // The cursor goes to the upper of the two duplicate rows, the one being
                    // checked.
                    ComShare.MS.clsMsg.ShowMessage(FindForm(), ComShare.MS.clsMsg.メッセージID.重複, "検索文字");
                    ComSpread1.ActiveSheet.SetActiveCell(rowCount, BEFORE_COLUMN);
                    ComSpread1.Focus();
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Exact string equality between the row's replacement and its search word, e.g. です → です is
        /// rejected.
        /// </summary>
        private bool checkSearchAndReplace(int rowCount, string replaceWord)
        {

            // 検索・置換文字の重複チェック
            if (ComSpread1_Sheet1.Cells[rowCount, AFTER_COLUMN].Text == replaceWord)
            {
                ComShare.MS.clsMsg.ShowMessage(FindForm(), ComShare.MS.clsMsg.メッセージID.重複, "検索文字・置換文字");
                ComSpread1.ActiveSheet.SetActiveCell(rowCount, BEFORE_COLUMN);
                ComSpread1.Focus();
                return false;
            }

            return true;
        }

        /// <summary>
        /// 置換文字に置換対象文字が含まれていないかチェック
        /// </summary>
        /// <param name="rowCount">検索行</param>
        /// <param name="replaceWord">置換文字格納</param>
        /// <returns></returns>
        private bool checkReplaceWord(int rowCount, string replaceWord)
        {
            // 置換文字の検索
            // 先頭行から比較対象とした行の手前までを検索
            for (int i = 1; i <= ComSpread1_Sheet1.Rows.Count - 1; i++)
            {
                // 比較対象の行に達したら終了
                if (rowCount == i)
                {
                    return true;
                }
                // 含んでいるか判定
                if (ComSpread1_Sheet1.Cells[i, AFTER_COLUMN].Text.IndexOf(replaceWord) >= 0)
                {
                    ComShare.MS.clsMsg.ShowMessage(FindForm(), ComShare.MS.clsMsg.メッセージID.その他エラー, rowCount + "行目『" + replaceWord + "』", i + "行目『" + ComSpread1_Sheet1.Cells[i, AFTER_COLUMN].Text + "』");
                    ComSpread1.ActiveSheet.SetActiveCell(rowCount, BEFORE_COLUMN);
                    ComSpread1.Focus();

                    return false;
                }
            }

            return true;
        }



        #endregion

        #region DB

        /// <summary>
        /// Dtoをテーブルセット用に設定
        /// </summary>
        /// <returns></returns>
        private ComTeacher.TC_PRINT_DEFAULT SetTC_PRINT_DEFAULT()
        {
            absWordChangedDto dto = null;
            absWordChangedDto setDto = null;

            // Loads the same record that init read, then overwrites its teacher, title and 20
            // string slots, so the update targets the key Name + numeric mode.
            var printDefaultData = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(this.Name + (int)kidoMode);


            // 先生ID設定
            printDefaultData.TeacherId = ComShare.GL.clsGlobal.G_TeacherId;

            // 更新用タイトル
            printDefaultData.Title = this.Name + (int)kidoMode;


            // Dtoクラスのインスタンス作成
            dto = factoryMode.setMode(kidoMode);


            // 化けた文字を戻して取得
            setDto = dto.setChangedDto(ComSpread1_Sheet1);


            // テーブルにセットする値にコンバート
            printDefaultData.S01 = setDto.BEFORE_CHANGED_1;
            printDefaultData.S02 = setDto.BEFORE_CHANGED_2;
            printDefaultData.S03 = setDto.BEFORE_CHANGED_3;
            printDefaultData.S04 = setDto.BEFORE_CHANGED_4;
            printDefaultData.S05 = setDto.BEFORE_CHANGED_5;
            printDefaultData.S06 = setDto.BEFORE_CHANGED_6;
            printDefaultData.S07 = setDto.BEFORE_CHANGED_7;
            printDefaultData.S08 = setDto.BEFORE_CHANGED_8;
            printDefaultData.S09 = setDto.BEFORE_CHANGED_9;
            printDefaultData.S10 = setDto.BEFORE_CHANGED_10;
            // S01–S10 hold search words 1–10 and S11–S20 hold the replacements in the same order,
            // so slot n and slot n + 10 form a pair.
            printDefaultData.S11 = setDto.AFTER_CHANGED_1;
            printDefaultData.S12 = setDto.AFTER_CHANGED_2;
            printDefaultData.S13 = setDto.AFTER_CHANGED_3;
            printDefaultData.S14 = setDto.AFTER_CHANGED_4;
            printDefaultData.S15 = setDto.AFTER_CHANGED_5;
            printDefaultData.S16 = setDto.AFTER_CHANGED_6;
            printDefaultData.S17 = setDto.AFTER_CHANGED_7;
            printDefaultData.S18 = setDto.AFTER_CHANGED_8;
            printDefaultData.S19 = setDto.AFTER_CHANGED_9;
            printDefaultData.S20 = setDto.AFTER_CHANGED_10;

            return printDefaultData;
        }

        /// <summary>
        /// Saves the grid as the settings record in one transaction: commit on success, rollback
        /// then rethrow on any exception. The outer finally closes the connection in every case. It
        /// returns true on success; failures surface as exceptions, not as false.
        /// </summary>
        private bool ProcExecute()
        {
            try
            {
                // DBへコネクト
                ComDB.DBGlobal.G_DB.Connect();

                try
                {
                    // トランザクション開始
                    ComDB.DBGlobal.G_DB.BeginTransaction();


                    #region 前回設定保存処理

                    // 印刷情報クラスのセットメソッド使用
                    var otherPrintData = SetTC_PRINT_DEFAULT();


                    // データのセット
                    ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(otherPrintData);


                    // 更新を実行
                    ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT();

                    #endregion


                    // トランザクション終了
                    ComDB.DBGlobal.G_DB.Commit();

                    return true;
                }
                catch (Exception)
                {
                    // ロールバック
                    ComDB.DBGlobal.G_DB.RollBack();

                    throw;
                }
            }
            finally
            {
                ComDB.DBGlobal.G_DB.DisConnect(true);
            }
        }
        #endregion
        /// <summary>
        /// Returns false on every path, since ret is never assigned; the dialog's outcome is
        /// carried by DialogResult instead. If validation fails, nothing is stored and the dialog
        /// stays open.
        /// </summary>
        protected override bool OnOkButton()
        {
            bool ret = default;

            if (CheckFpSpread())
            {
                if (rdbSelectAllJido.Checked)
                {
                    Jido = F_PasteOption.児童.全児童;
                }
                else
                {
                    Jido = F_PasteOption.児童.選択中;
                }


                Syoken = F_PasteOption.所見.総合所見;


                // 前回設定保存処理
                ProcExecute();


                // WordChangedDtoを生成し菅のDTOをセットして返す
                var setChangedDto = new SidoWordChangedDto();
                // By this point the record is already saved and changedDto already updated, so
                // answering No below still leaves both in place.
                changedDto = setChangedDto.setChangedDto(ComSpread1_Sheet1);


                // No sets DialogResult.No, which Form_Closing uses to cancel the close; any other
                // answer sets OK and closes.
                if (ComShare.MS.clsMsg.ShowMessage(this, ComShare.MS.clsMsg.メッセージID.置換確認) == DialogResult.No)
                {
                    this.DialogResult = DialogResult.No;
                    return ret;
                }
                else
                {
                    this.DialogResult = DialogResult.OK;
                    this.Close();
                }
            }

            return ret;
        }

        /// <summary>
        /// Closes without validating or saving; the close still passes through Form_Closing. Always
        /// returns false.
        /// </summary>
        protected override bool OnCloseButton()
        {
            this.Close();

            bool ret = default;

            return ret;
        }

    }
}
