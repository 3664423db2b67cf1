namespace PRJ_Sido
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class F_CsvEdit : global::ComControl.ComHimaFormC
    {
        private System.ComponentModel.IContainer components;

        [global::System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                    components.Dispose();
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            FarPoint.Win.ComplexBorder argComplexBorder = new FarPoint.Win.ComplexBorder(new FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black));
            FarPoint.Win.Spread.DefaultScrollBarRenderer argRenderer = new FarPoint.Win.Spread.DefaultScrollBarRenderer();
            FarPoint.Win.Spread.DefaultScrollBarRenderer argRenderer1 = new FarPoint.Win.Spread.DefaultScrollBarRenderer();
            FarPoint.Win.Spread.DefaultScrollBarRenderer argRenderer2 = new FarPoint.Win.Spread.DefaultScrollBarRenderer();
            FarPoint.Win.ComplexBorder argComplexBorder1 = new FarPoint.Win.ComplexBorder(new FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black));
            FarPoint.Win.Spread.CellType.TextCellType argcellType = new FarPoint.Win.Spread.CellType.TextCellType();
            FarPoint.Win.Spread.InputMap argparent = new FarPoint.Win.Spread.InputMap();
            FarPoint.Win.Spread.InputMap argparent1 = new FarPoint.Win.Spread.InputMap();
            FarPoint.Win.ComplexBorder argComplexBorder2 = new FarPoint.Win.ComplexBorder(new FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black));
            FarPoint.Win.Spread.CellType.TextCellType argcellType1 = new FarPoint.Win.Spread.CellType.TextCellType();
            FarPoint.Win.ComplexBorder argComplexBorder3 = new FarPoint.Win.ComplexBorder(new FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black));
            FarPoint.Win.Spread.CellType.TextCellType argcellType2 = new FarPoint.Win.Spread.CellType.TextCellType();
            FarPoint.Win.ComplexBorder argComplexBorder4 = new FarPoint.Win.ComplexBorder(new FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black));
            FarPoint.Win.Spread.CellType.TextCellType argcellType3 = new FarPoint.Win.Spread.CellType.TextCellType();
            FarPoint.Win.ComplexBorder argComplexBorder5 = new FarPoint.Win.ComplexBorder(new FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black));
            FarPoint.Win.Spread.CellType.TextCellType argcellType4 = new FarPoint.Win.Spread.CellType.TextCellType();
            FarPoint.Win.Spread.DefaultScrollBarRenderer argRenderer3 = new FarPoint.Win.Spread.DefaultScrollBarRenderer();
            FarPoint.Win.ComplexBorder argComplexBorder6 = new FarPoint.Win.ComplexBorder(new FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black));
            FarPoint.Win.Spread.CellType.TextCellType argcellType5 = new FarPoint.Win.Spread.CellType.TextCellType();
            FarPoint.Win.ComplexBorder argComplexBorder7 = new FarPoint.Win.ComplexBorder(new FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black));
            FarPoint.Win.Spread.CellType.TextCellType argcellType6 = new FarPoint.Win.Spread.CellType.TextCellType();
            FarPoint.Win.Spread.CellType.TextCellType argcellType7 = new FarPoint.Win.Spread.CellType.TextCellType();
            FarPoint.Win.Spread.InputMap argparent2 = new FarPoint.Win.Spread.InputMap();
            FarPoint.Win.Spread.InputMap argparent3 = new FarPoint.Win.Spread.InputMap();
            this.ContextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmDelete = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmInsert = new System.Windows.Forms.ToolStripMenuItem();
            this.btnFncRW = new ComControl.ComHimaButton();
            this.btnDefaultRead = new ComControl.ComHimaButton();
            this.btnClear = new ComControl.ComHimaButton();
            this.FpSpread1 = new ComSpread.ComSpread();
            this.FpSpread1_Sheet1 = new FarPoint.Win.Spread.SheetView();
            this.btnDown = new ComControl.ComButton();
            this.btnUp = new ComControl.ComButton();
            this.FpSpread2 = new ComSpread.ComSpread();
            this.FpSpread2_Sheet1 = new FarPoint.Win.Spread.SheetView();
            this.btnHoryu = new ComControl.ComButton();
            this.btnBack = new ComControl.ComButton();
            this.chkCsvKakidasi = new ComControl.ComCheckBox();
            this.pnlRight.SuspendLayout();
            this.pnlFill.SuspendLayout();
            this.pnlBase.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)this.picSubject6).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject7).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject8).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject4).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject9).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject5).BeginInit();
            this.ContextMenuStrip1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)this.FpSpread1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.FpSpread1_Sheet1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.FpSpread2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.FpSpread2_Sheet1).BeginInit();
            this.SuspendLayout();
            // 
            // pnlRight
            // 
            this.pnlRight.ArrangeValue = 10;
            this.pnlRight.Controls.Add(this.btnFncRW);
            this.pnlRight.Controls.Add(this.btnDefaultRead);
            this.pnlRight.Controls.Add(this.btnClear);
            // 
            // btnClose
            // 
            this.btnClose.ImageName = "登録して戻る";
            // 
            // btnCancel
            // 
            this.btnCancel.Location = new System.Drawing.Point(850, 12);
            // 
            // cmbClass
            // 
            this.cmbClass.Visible = false;
            // 
            // pnlFill
            // 
            this.pnlFill.Controls.Add(this.chkCsvKakidasi);
            this.pnlFill.Controls.Add(this.btnBack);
            this.pnlFill.Controls.Add(this.btnHoryu);
            this.pnlFill.Controls.Add(this.FpSpread2);
            this.pnlFill.Controls.Add(this.btnDown);
            this.pnlFill.Controls.Add(this.btnUp);
            this.pnlFill.Controls.Add(this.FpSpread1);
            // 
            // cmbSubject
            // 
            this.cmbSubject.Location = new System.Drawing.Point(32, 7);
            // 
            // btnExcel
            // 
            this.btnExcel.Location = new System.Drawing.Point(746, 7);
            // 
            // pnlUndoRedo
            // 
            this.pnlUndoRedo.Location = new System.Drawing.Point(932, 65);
            // 
            // ContextMenuStrip1
            // 
            this.ContextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmDelete,
            this.tsmInsert});
            this.ContextMenuStrip1.Name = "ContextMenuStrip1";
            this.ContextMenuStrip1.Size = new System.Drawing.Size(113, 48);
            // 
            // tsmDelete
            // 
            this.tsmDelete.Name = "tsmDelete";
            this.tsmDelete.Size = new System.Drawing.Size(112, 22);
            this.tsmDelete.Text = "行削除";
            // 
            // tsmInsert
            // 
            this.tsmInsert.Name = "tsmInsert";
            this.tsmInsert.Size = new System.Drawing.Size(112, 22);
            this.tsmInsert.Text = "行挿入";
            // 
            // btnFncRW
            // 
            this.btnFncRW.BackColor = System.Drawing.Color.Transparent;
            this.btnFncRW.ImageName = "設定の書出_読込";
            this.btnFncRW.Location = new System.Drawing.Point(14, 86);
            this.btnFncRW.Name = "btnFncRW";
            this.btnFncRW.Size = new System.Drawing.Size(185, 33);
            this.btnFncRW.TabIndex = 2;
            // 
            // btnDefaultRead
            // 
            this.btnDefaultRead.BackColor = System.Drawing.Color.Transparent;
            this.btnDefaultRead.ImageName = "初期値の読込";
            this.btnDefaultRead.Location = new System.Drawing.Point(14, 43);
            this.btnDefaultRead.Name = "btnDefaultRead";
            this.btnDefaultRead.Size = new System.Drawing.Size(185, 33);
            this.btnDefaultRead.TabIndex = 1;
            this.btnDefaultRead.Click += new System.EventHandler(this.btnDefaultRead_Click);
            // 
            // btnClear
            // 
            this.btnClear.BackColor = System.Drawing.Color.Transparent;
            this.btnClear.CausesValidation = false;
            this.btnClear.ImageName = "クリア";
            this.btnClear.Location = new System.Drawing.Point(14, 0);
            this.btnClear.Name = "btnClear";
            this.btnClear.Size = new System.Drawing.Size(185, 33);
            this.btnClear.TabIndex = 0;
            this.btnClear.Click += new System.EventHandler(this.btnClear_Click);
            // 
            // FpSpread1
            // 
            this.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, 列";
            this.FpSpread1.AllowDrop = true;
            this.FpSpread1.AllowUserToTouchZoom = false;
            this.FpSpread1.AllowUserZoom = false;
            this.FpSpread1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left)));
            this.FpSpread1.BackColor = System.Drawing.Color.LightYellow;
            this.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Model;
            this.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.FpSpread1.CellModified = false;
            this.FpSpread1.ClipboardPasteFlg = true;
            this.FpSpread1.ColumnsFromExcel = 1;
            this.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            this.FpSpread1.DownKeyAction = ComSpread.ComSpread.移動方向.次項目;
            this.FpSpread1.EditCell = null;
            this.FpSpread1.EditModePermanent = true;
            this.FpSpread1.EditModeReplace = true;
            this.FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.右;
            this.FpSpread1.EnterMove = true;
            this.FpSpread1.ExcelPaste = false;
            this.FpSpread1.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.入力状態;
            this.FpSpread1.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.入力状態;
            this.FpSpread1.FocusRenderer = new FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(128)))), ((int)(((byte)(128))))), 1);
            this.FpSpread1.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F);
            this.FpSpread1.HorizontalScrollBar.Buttons = new FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton");
            this.FpSpread1.HorizontalScrollBar.Name = "";
            this.FpSpread1.HorizontalScrollBar.Renderer = argRenderer;
            this.FpSpread1.HorizontalScrollBar.TabIndex = 0;
            this.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never;
            this.FpSpread1.ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.FpSpread1.LastExecActionH = ComSpread.ComSpread.最終セルアクション.入力状態;
            this.FpSpread1.LastExecActionV = ComSpread.ComSpread.最終セルアクション.入力状態;
            this.FpSpread1.Location = new System.Drawing.Point(0, 4);
            this.FpSpread1.MoveCellAction = ComSpread.ComSpread.カーソル方向.単なる移動;
            this.FpSpread1.Name = "FpSpread1";
            this.FpSpread1.PairSpread = null;
            this.FpSpread1.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both;
            this.FpSpread1.PasteFromExcel = true;
            this.FpSpread1.PasteNextSpread = null;
            this.FpSpread1.RetainSelectionBlock = false;
            this.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            this.FpSpread1.ScrollBarControl = true;
            this.FpSpread1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both;
            this.FpSpread1.SetContextMenu = true;
            this.FpSpread1.Sheets.AddRange(new FarPoint.Win.Spread.SheetView[] {
            this.FpSpread1_Sheet1});
            this.FpSpread1.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.左;
            this.FpSpread1.ShowGrippersInEditingStatus = false;
            this.FpSpread1.Size = new System.Drawing.Size(529, 520);
            this.FpSpread1.SubjectWordWrapEndRow = null;
            this.FpSpread1.SubjectWordWrapPairMoveRow = -1;
            this.FpSpread1.SubjectWordWrapStaRow = null;
            this.FpSpread1.TabIndex = 0;
            this.FpSpread1.TabKeyAction = ComSpread.ComSpread.移動方向.下;
            this.FpSpread1.TangenWordWrapEndColumn = null;
            this.FpSpread1.TangenWordWrapStaColumn = null;
            this.FpSpread1.UpKeyAction = ComSpread.ComSpread.移動方向.上;
            this.FpSpread1.VerticalScrollBar.Buttons = new FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton");
            this.FpSpread1.VerticalScrollBar.Name = "";
            this.FpSpread1.VerticalScrollBar.Renderer = argRenderer1;
            this.FpSpread1.VerticalScrollBar.TabIndex = 21;
            argparent.Put(new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden);
            this.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, argparent);
            argparent1.Put(new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter");
            argparent1.Put(new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab");
            argparent1.Put(new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab");
            argparent1.Put(new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp");
            argparent1.Put(new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown");
            this.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, argparent1);
            this.FpSpread1.SetViewportLeftColumn(0, 0, 2);
            this.FpSpread1.SetViewportTopRow(0, 0, 1);
            this.FpSpread1.SetActiveViewport(0, -1, -1);
            // 
            // FpSpread1_Sheet1
            // 
            this.FpSpread1_Sheet1.Reset();
            this.FpSpread1_Sheet1.SheetName = "Sheet1";
            // Formulas and custom names must be loaded with R1C1 reference style
            this.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1;
            this.FpSpread1_Sheet1.ColumnCount = 5;
            this.FpSpread1_Sheet1.ColumnFooter.RowCount = 0;
            this.FpSpread1_Sheet1.RowCount = 1;
            this.FpSpread1_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(245)))), ((int)(((byte)(240)))), ((int)(((byte)(220)))));
            this.FpSpread1_Sheet1.Cells.Get(0, 0).Border = argComplexBorder;
            this.FpSpread1_Sheet1.Cells.Get(0, 0).CellType = argcellType;
            this.FpSpread1_Sheet1.Cells.Get(0, 0).Font = new System.Drawing.Font("ＭＳ ゴシック", 12F);
            this.FpSpread1_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.Color.Black;
            this.FpSpread1_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center;
            this.FpSpread1_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.FpSpread1_Sheet1.Cells.Get(0, 0).Locked = true;
            this.FpSpread1_Sheet1.Cells.Get(0, 0).TabStop = false;
            this.FpSpread1_Sheet1.Cells.Get(0, 0).Value = "列";
            this.FpSpread1_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center;
            this.FpSpread1_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(245)))), ((int)(((byte)(240)))), ((int)(((byte)(220)))));
            this.FpSpread1_Sheet1.Cells.Get(0, 1).Border = argComplexBorder1;
            this.FpSpread1_Sheet1.Cells.Get(0, 1).CellType = argcellType1;
            this.FpSpread1_Sheet1.Cells.Get(0, 1).Font = new System.Drawing.Font("ＭＳ ゴシック", 12F);
            this.FpSpread1_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.Color.Black;
            this.FpSpread1_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center;
            this.FpSpread1_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.FpSpread1_Sheet1.Cells.Get(0, 1).Locked = true;
            this.FpSpread1_Sheet1.Cells.Get(0, 1).TabStop = false;
            this.FpSpread1_Sheet1.Cells.Get(0, 1).Value = "正式名称";
            this.FpSpread1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center;
            this.FpSpread1_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(245)))), ((int)(((byte)(240)))), ((int)(((byte)(220)))));
            this.FpSpread1_Sheet1.Cells.Get(0, 2).Border = argComplexBorder2;
            this.FpSpread1_Sheet1.Cells.Get(0, 2).CellType = argcellType2;
            this.FpSpread1_Sheet1.Cells.Get(0, 2).Font = new System.Drawing.Font("ＭＳ ゴシック", 12F);
            this.FpSpread1_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.Color.Black;
            this.FpSpread1_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center;
            this.FpSpread1_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.FpSpread1_Sheet1.Cells.Get(0, 2).Locked = true;
            this.FpSpread1_Sheet1.Cells.Get(0, 2).TabStop = false;
            this.FpSpread1_Sheet1.Cells.Get(0, 2).Value = "編集項目";
            this.FpSpread1_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center;
            this.FpSpread1_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.Lavender;
            this.FpSpread1_Sheet1.Cells.Get(0, 3).Border = argComplexBorder3;
            this.FpSpread1_Sheet1.Cells.Get(0, 3).CellType = argcellType3;
            this.FpSpread1_Sheet1.Cells.Get(0, 3).Font = new System.Drawing.Font("ＭＳ ゴシック", 12F);
            this.FpSpread1_Sheet1.Cells.Get(0, 3).ForeColor = System.Drawing.Color.Navy;
            this.FpSpread1_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center;
            this.FpSpread1_Sheet1.Cells.Get(0, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.FpSpread1_Sheet1.Cells.Get(0, 3).Locked = true;
            this.FpSpread1_Sheet1.Cells.Get(0, 3).TabStop = false;
            this.FpSpread1_Sheet1.Cells.Get(0, 3).Value = "連番";
            this.FpSpread1_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center;
            this.FpSpread1_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.Lavender;
            this.FpSpread1_Sheet1.Cells.Get(0, 4).Border = argComplexBorder4;
            this.FpSpread1_Sheet1.Cells.Get(0, 4).CellType = argcellType4;
            this.FpSpread1_Sheet1.Cells.Get(0, 4).Font = new System.Drawing.Font("ＭＳ ゴシック", 12F);
            this.FpSpread1_Sheet1.Cells.Get(0, 4).ForeColor = System.Drawing.Color.Navy;
            this.FpSpread1_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center;
            this.FpSpread1_Sheet1.Cells.Get(0, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.FpSpread1_Sheet1.Cells.Get(0, 4).Locked = true;
            this.FpSpread1_Sheet1.Cells.Get(0, 4).TabStop = false;
            this.FpSpread1_Sheet1.Cells.Get(0, 4).Value = "観点コード";
            this.FpSpread1_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center;
            this.FpSpread1_Sheet1.ColumnFooter.RowCount = 0;
            this.FpSpread1_Sheet1.ColumnHeader.Visible = false;
            this.FpSpread1_Sheet1.Columns.Get(0).Width = 30F;
            this.FpSpread1_Sheet1.Columns.Get(1).Width = 240F;
            this.FpSpread1_Sheet1.Columns.Get(2).Width = 240F;
            this.FpSpread1_Sheet1.Columns.Get(3).Visible = false;
            this.FpSpread1_Sheet1.Columns.Get(3).Width = 100F;
            this.FpSpread1_Sheet1.Columns.Get(4).Visible = false;
            this.FpSpread1_Sheet1.Columns.Get(4).Width = 100F;
            this.FpSpread1_Sheet1.FrozenColumnCount = 2;
            this.FpSpread1_Sheet1.FrozenRowCount = 1;
            this.FpSpread1_Sheet1.RowHeader.Columns.Default.Resizable = false;
            this.FpSpread1_Sheet1.RowHeader.Visible = false;
            this.FpSpread1_Sheet1.Rows.Get(0).Height = 23F;
            this.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1;
            // 
            // btnDown
            // 
            this.btnDown.BackColor = System.Drawing.SystemColors.Control;
            this.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnDown.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnDown.ForeColor = System.Drawing.Color.Black;
            this.btnDown.Location = new System.Drawing.Point(536, 280);
            this.btnDown.Name = "btnDown";
            this.btnDown.Size = new System.Drawing.Size(29, 82);
            this.btnDown.TabIndex = 3;
            this.btnDown.Text = "↓";
            this.btnDown.UseVisualStyleBackColor = false;
            this.btnDown.Click += new System.EventHandler(this.btnUpDown_Click);
            // 
            // btnUp
            // 
            this.btnUp.BackColor = System.Drawing.SystemColors.Control;
            this.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnUp.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnUp.ForeColor = System.Drawing.Color.Black;
            this.btnUp.Location = new System.Drawing.Point(536, 192);
            this.btnUp.Name = "btnUp";
            this.btnUp.Size = new System.Drawing.Size(29, 82);
            this.btnUp.TabIndex = 2;
            this.btnUp.Text = "↑";
            this.btnUp.UseVisualStyleBackColor = false;
            this.btnUp.Click += new System.EventHandler(this.btnUpDown_Click);
            // 
            // FpSpread2
            // 
            this.FpSpread2.AccessibleDescription = "FpSpread2, Sheet1, Row 0, Column 0, 項目名";
            this.FpSpread2.AllowDrop = true;
            this.FpSpread2.AllowUserToTouchZoom = false;
            this.FpSpread2.AllowUserZoom = false;
            this.FpSpread2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left)));
            this.FpSpread2.BackColor = System.Drawing.Color.LightYellow;
            this.FpSpread2.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Model;
            this.FpSpread2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.FpSpread2.CellModified = false;
            this.FpSpread2.ClipboardPasteFlg = true;
            this.FpSpread2.ColumnsFromExcel = 1;
            this.FpSpread2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            this.FpSpread2.EditCell = null;
            this.FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.右;
            this.FpSpread2.EnterMove = true;
            this.FpSpread2.ExcelPaste = false;
            this.FpSpread2.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.入力状態;
            this.FpSpread2.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.入力状態;
            this.FpSpread2.FocusRenderer = new FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(128)))), ((int)(((byte)(128))))), 1);
            this.FpSpread2.Font = new System.Drawing.Font("ＭＳ ゴシック", 9F);
            this.FpSpread2.HorizontalScrollBar.Buttons = new FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton");
            this.FpSpread2.HorizontalScrollBar.Name = "";
            this.FpSpread2.HorizontalScrollBar.Renderer = argRenderer2;
            this.FpSpread2.HorizontalScrollBar.TabIndex = 0;
            this.FpSpread2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never;
            this.FpSpread2.ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.FpSpread2.LastExecActionH = ComSpread.ComSpread.最終セルアクション.入力状態;
            this.FpSpread2.LastExecActionV = ComSpread.ComSpread.最終セルアクション.入力状態;
            this.FpSpread2.Location = new System.Drawing.Point(615, 192);
            this.FpSpread2.MoveCellAction = ComSpread.ComSpread.カーソル方向.単なる移動;
            this.FpSpread2.Name = "FpSpread2";
            this.FpSpread2.PairSpread = null;
            this.FpSpread2.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both;
            this.FpSpread2.PasteFromExcel = true;
            this.FpSpread2.PasteNextSpread = null;
            this.FpSpread2.RetainSelectionBlock = false;
            this.FpSpread2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never;
            this.FpSpread2.ScrollBarControl = true;
            this.FpSpread2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both;
            this.FpSpread2.SetContextMenu = false;
            this.FpSpread2.Sheets.AddRange(new FarPoint.Win.Spread.SheetView[] {
            this.FpSpread2_Sheet1});
            this.FpSpread2.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.左;
            this.FpSpread2.ShowGrippersInEditingStatus = false;
            this.FpSpread2.Size = new System.Drawing.Size(259, 357);
            this.FpSpread2.SubjectWordWrapEndRow = null;
            this.FpSpread2.SubjectWordWrapPairMoveRow = -1;
            this.FpSpread2.SubjectWordWrapStaRow = null;
            this.FpSpread2.TabIndex = 6;
            this.FpSpread2.TabKeyAction = ComSpread.ComSpread.移動方向.下;
            this.FpSpread2.TangenWordWrapEndColumn = null;
            this.FpSpread2.TangenWordWrapStaColumn = null;
            this.FpSpread2.VerticalScrollBar.Buttons = new FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton");
            this.FpSpread2.VerticalScrollBar.Name = "";
            this.FpSpread2.VerticalScrollBar.Renderer = argRenderer3;
            this.FpSpread2.VerticalScrollBar.TabIndex = 23;
            argparent2.Put(new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden);
            this.FpSpread2.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, argparent2);
            argparent3.Put(new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter");
            argparent3.Put(new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab");
            argparent3.Put(new FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab");
            this.FpSpread2.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, argparent3);
            this.FpSpread2.SetViewportLeftColumn(0, 0, 3);
            this.FpSpread2.SetViewportTopRow(0, 0, 1);
            this.FpSpread2.SetActiveViewport(0, -1, -1);
            // 
            // FpSpread2_Sheet1
            // 
            this.FpSpread2_Sheet1.Reset();
            this.FpSpread2_Sheet1.SheetName = "Sheet1";
            // Formulas and custom names must be loaded with R1C1 reference style
            this.FpSpread2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1;
            this.FpSpread2_Sheet1.ColumnCount = 3;
            this.FpSpread2_Sheet1.ColumnFooter.RowCount = 0;
            this.FpSpread2_Sheet1.RowCount = 1;
            this.FpSpread2_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(245)))), ((int)(((byte)(240)))), ((int)(((byte)(220)))));
            this.FpSpread2_Sheet1.Cells.Get(0, 0).Border = argComplexBorder5;
            this.FpSpread2_Sheet1.Cells.Get(0, 0).CellType = argcellType5;
            this.FpSpread2_Sheet1.Cells.Get(0, 0).Font = new System.Drawing.Font("ＭＳ ゴシック", 12F);
            this.FpSpread2_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.Color.Black;
            this.FpSpread2_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center;
            this.FpSpread2_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.FpSpread2_Sheet1.Cells.Get(0, 0).Locked = true;
            this.FpSpread2_Sheet1.Cells.Get(0, 0).TabStop = false;
            this.FpSpread2_Sheet1.Cells.Get(0, 0).Value = "項目名";
            this.FpSpread2_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center;
            this.FpSpread2_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Lavender;
            this.FpSpread2_Sheet1.Cells.Get(0, 1).Border = argComplexBorder6;
            this.FpSpread2_Sheet1.Cells.Get(0, 1).CellType = argcellType6;
            this.FpSpread2_Sheet1.Cells.Get(0, 1).Font = new System.Drawing.Font("ＭＳ ゴシック", 12F);
            this.FpSpread2_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.Color.Navy;
            this.FpSpread2_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center;
            this.FpSpread2_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.FpSpread2_Sheet1.Cells.Get(0, 1).Locked = true;
            this.FpSpread2_Sheet1.Cells.Get(0, 1).TabStop = false;
            this.FpSpread2_Sheet1.Cells.Get(0, 1).Value = "連番";
            this.FpSpread2_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center;
            this.FpSpread2_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.Lavender;
            this.FpSpread2_Sheet1.Cells.Get(0, 2).Border = argComplexBorder7;
            this.FpSpread2_Sheet1.Cells.Get(0, 2).CellType = argcellType7;
            this.FpSpread2_Sheet1.Cells.Get(0, 2).Font = new System.Drawing.Font("ＭＳ ゴシック", 12F);
            this.FpSpread2_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.Color.Navy;
            this.FpSpread2_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center;
            this.FpSpread2_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana;
            this.FpSpread2_Sheet1.Cells.Get(0, 2).Locked = true;
            this.FpSpread2_Sheet1.Cells.Get(0, 2).TabStop = false;
            this.FpSpread2_Sheet1.Cells.Get(0, 2).Value = "観点コード";
            this.FpSpread2_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center;
            this.FpSpread2_Sheet1.ColumnFooter.RowCount = 0;
            this.FpSpread2_Sheet1.ColumnHeader.Visible = false;
            this.FpSpread2_Sheet1.Columns.Get(0).Width = 240F;
            this.FpSpread2_Sheet1.Columns.Get(1).Visible = false;
            this.FpSpread2_Sheet1.Columns.Get(1).Width = 100F;
            this.FpSpread2_Sheet1.Columns.Get(2).Visible = false;
            this.FpSpread2_Sheet1.Columns.Get(2).Width = 100F;
            this.FpSpread2_Sheet1.FrozenColumnCount = 3;
            this.FpSpread2_Sheet1.FrozenRowCount = 1;
            this.FpSpread2_Sheet1.RowHeader.Columns.Default.Resizable = false;
            this.FpSpread2_Sheet1.RowHeader.Visible = false;
            this.FpSpread2_Sheet1.Rows.Get(0).Height = 23F;
            this.FpSpread2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1;
            // 
            // btnHoryu
            // 
            this.btnHoryu.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.btnHoryu.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(220)))), ((int)(((byte)(220)))), ((int)(((byte)(220)))));
            this.btnHoryu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.btnHoryu.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnHoryu.Font = new System.Drawing.Font("ＭＳ ゴシック", 9.75F, System.Drawing.FontStyle.Bold);
            this.btnHoryu.ForeColor = System.Drawing.Color.Black;
            this.btnHoryu.Location = new System.Drawing.Point(536, 388);
            this.btnHoryu.Name = "btnHoryu";
            this.btnHoryu.Size = new System.Drawing.Size(72, 36);
            this.btnHoryu.TabIndex = 4;
            this.btnHoryu.Text = "保留->";
            this.btnHoryu.UseVisualStyleBackColor = false;
            this.btnHoryu.Click += new System.EventHandler(this.btnHoryu_Click);
            // 
            // btnBack
            // 
            this.btnBack.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.btnBack.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(220)))), ((int)(((byte)(220)))), ((int)(((byte)(220)))));
            this.btnBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnBack.Font = new System.Drawing.Font("ＭＳ ゴシック", 9.75F, System.Drawing.FontStyle.Bold);
            this.btnBack.ForeColor = System.Drawing.Color.Black;
            this.btnBack.Location = new System.Drawing.Point(536, 430);
            this.btnBack.Name = "btnBack";
            this.btnBack.Size = new System.Drawing.Size(72, 36);
            this.btnBack.TabIndex = 5;
            this.btnBack.Text = "<-戻す";
            this.btnBack.UseVisualStyleBackColor = false;
            this.btnBack.Click += new System.EventHandler(this.btnBack_Click);
            // 
            // chkCsvKakidasi
            // 
            this.chkCsvKakidasi.AutoSize = true;
            this.chkCsvKakidasi.Font = new System.Drawing.Font("ＭＳ ゴシック", 11.25F);
            this.chkCsvKakidasi.Location = new System.Drawing.Point(0, 530);
            this.chkCsvKakidasi.MoveType = ComControl.ComCheckBox.遷移タイプ.次項目へ;
            this.chkCsvKakidasi.Name = "chkCsvKakidasi";
            this.chkCsvKakidasi.Size = new System.Drawing.Size(186, 19);
            this.chkCsvKakidasi.TabIndex = 1;
            this.chkCsvKakidasi.Text = "項目名を書き出さない";
            this.chkCsvKakidasi.UseVisualStyleBackColor = true;
            // 
            // F_CsvEdit
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1140, 689);
            this.EXCELボタン = false;
            this.IconImage = ComControl.ComHimaForm.タイトルアイコン.分類_入力;
            this.IsSubDialog = true;
            this.MaximizeBox = false;
            this.MaximumSize = new System.Drawing.Size(1156, 728);
            this.MenuNo = ComShare.CS.clsCst.メニューNO.指導要録;
            this.Name = "F_CsvEdit";
            this.SubTitle = "【指導要録】";
            this.Tag = "";
            this.Title = "CSV項目編集";
            this.キャンセルボタン = true;
            this.全校年度コンボ使用 = false;
            this.印刷ボタン = ComControl.ComHimaFormB.印刷種類.なし;
            this.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.全;
            this.学級コンボ使用 = false;
            this.学級情報使用 = false;
            this.戻るボタン = ComControl.ComHimaFormB.クローズ種類.子画面;
            this.教科コンボ使用 = false;
            this.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.なし;
            this.Controls.SetChildIndex(this.pnlUndoRedo, 0);
            this.Controls.SetChildIndex(this.btnTenkey, 0);
            this.Controls.SetChildIndex(this.btnClose, 0);
            this.Controls.SetChildIndex(this.btnCancel, 0);
            this.Controls.SetChildIndex(this.cmbClass, 0);
            this.Controls.SetChildIndex(this.pnlBase, 0);
            this.Controls.SetChildIndex(this.pnlRight, 0);
            this.pnlRight.ResumeLayout(false);
            this.pnlFill.ResumeLayout(false);
            this.pnlFill.PerformLayout();
            this.pnlBase.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)this.picSubject6).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject7).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject8).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject4).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject9).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject1).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject2).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject3).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picSubject5).EndInit();
            this.ContextMenuStrip1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)this.FpSpread1).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.FpSpread1_Sheet1).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.FpSpread2).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.FpSpread2_Sheet1).EndInit();
            this.ResumeLayout(false);

        }

        internal virtual System.Windows.Forms.ContextMenuStrip ContextMenuStrip1 { get; set; }
        internal virtual System.Windows.Forms.ToolStripMenuItem tsmDelete { get; set; }
        internal virtual System.Windows.Forms.ToolStripMenuItem tsmInsert { get; set; }
        private ComControl.ComHimaButton _btnFncRW;

        internal virtual ComControl.ComHimaButton btnFncRW
        {
            get
            {
                return _btnFncRW;
            }

            set
            {
                if (_btnFncRW != null)
                {
                    _btnFncRW.Click -= btnFncRW_Click;
                }

                _btnFncRW = value;
                if (_btnFncRW != null)
                {
                    _btnFncRW.Click += btnFncRW_Click;
                }
            }
        }

        internal virtual ComControl.ComHimaButton btnDefaultRead { get; set; }
        internal virtual ComControl.ComHimaButton btnClear { get; set; }
        private ComSpread.ComSpread _FpSpread1;

        internal virtual ComSpread.ComSpread FpSpread1
        {
            get
            {
                return _FpSpread1;
            }

            set
            {
                if (_FpSpread1 != null)
                {
                    _FpSpread1.CustomContextMenuOpen -= FpSpread1_CellRightClickBefore;
                }

                _FpSpread1 = value;
                if (_FpSpread1 != null)
                {
                    _FpSpread1.CustomContextMenuOpen += FpSpread1_CellRightClickBefore;
                }
            }
        }

        internal virtual FarPoint.Win.Spread.SheetView FpSpread1_Sheet1 { get; set; }
        internal virtual ComControl.ComButton btnDown { get; set; }
        internal virtual ComControl.ComButton btnUp { get; set; }
        private ComSpread.ComSpread _FpSpread2;

        internal virtual ComSpread.ComSpread FpSpread2
        {
            get
            {
                return _FpSpread2;
            }

            set
            {
                if (_FpSpread2 != null)
                {
                    _FpSpread2.SelectionChanging -= FpSpread2_SelectionChanging;
                }

                _FpSpread2 = value;
                if (_FpSpread2 != null)
                {
                    _FpSpread2.SelectionChanging += FpSpread2_SelectionChanging;
                }
            }
        }

        internal virtual FarPoint.Win.Spread.SheetView FpSpread2_Sheet1 { get; set; }
        internal virtual ComControl.ComButton btnBack { get; set; }
        internal virtual ComControl.ComButton btnHoryu { get; set; }
        private ComControl.ComCheckBox _chkCsvKakidasi;

        internal virtual ComControl.ComCheckBox chkCsvKakidasi
        {
            get
            {
                return _chkCsvKakidasi;
            }

            set
            {
                if (_chkCsvKakidasi != null)
                {
                    _chkCsvKakidasi.CheckedChanged -= chkCsvKakidasi_CheckedChanged;
                }

                _chkCsvKakidasi = value;
                if (_chkCsvKakidasi != null)
                {
                    _chkCsvKakidasi.CheckedChanged += chkCsvKakidasi_CheckedChanged;
                }
            }
        }
        public F_CsvEdit()
        {
            InitializeComponent();
        }
    }
}
