Partial Class F_SETTEISYO
    Inherits ComControl.ComHimaFormC

    'メモ:  以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim ComplexBorder1 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim InputMap1 As FarPoint.Win.Spread.InputMap
        Dim InputMap2 As FarPoint.Win.Spread.InputMap
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder2 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder3 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder4 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder5 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder6 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder7 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder8 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim Spin1 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Dim Spin2 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Dim Spin3 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Dim Spin4 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Dim Spin5 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FpSpread1 = New ComSpread.ComSpread()
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.cmbTangenCd = New ComControl.ComClassicComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtKantenNm5 = New ComControl.ComEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtHaitenInput5 = New ComControl.ComNumber()
        Me.lblHaitenGoukei5 = New System.Windows.Forms.Label()
        Me.lblHaiten5 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtKantenNm4 = New ComControl.ComEdit()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtHaitenInput4 = New ComControl.ComNumber()
        Me.lblHaitenGoukei4 = New System.Windows.Forms.Label()
        Me.lblHaiten4 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtKantenNm3 = New ComControl.ComEdit()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtHaitenInput3 = New ComControl.ComNumber()
        Me.lblHaitenGoukei3 = New System.Windows.Forms.Label()
        Me.lblHaiten3 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtKantenNm2 = New ComControl.ComEdit()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtHaitenInput2 = New ComControl.ComNumber()
        Me.lblHaitenGoukei2 = New System.Windows.Forms.Label()
        Me.lblHaiten2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlKanten1 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtKantenNm1 = New ComControl.ComEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtHaitenInput1 = New ComControl.ComNumber()
        Me.lblHaitenGoukei1 = New System.Windows.Forms.Label()
        Me.lblHaiten1 = New System.Windows.Forms.Label()
        Me.lblMsg1 = New System.Windows.Forms.Label()
        Me.lblMsg2 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnClear = New ComControl.ComHimaButton()
        Me.pnlTangen = New ComControl.ComHimaSubPanel()
        Me.ComHimaSubPanel1 = New ComControl.ComHimaSubPanel()
        Me.ComHimaSubPanel2 = New ComControl.ComHimaSubPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        InputMap1 = New FarPoint.Win.Spread.InputMap()
        InputMap2 = New FarPoint.Win.Spread.InputMap()
        Me.pnlRight.SuspendLayout()
        Me.pnlFill.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        CType(Me.picSubject6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        CType(Me.txtKantenNm5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHaitenInput5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.txtKantenNm4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHaitenInput4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.txtKantenNm3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHaitenInput3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.txtKantenNm2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHaitenInput2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.pnlKanten1.SuspendLayout()
        CType(Me.txtKantenNm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHaitenInput1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTangen.SuspendLayout()
        Me.ComHimaSubPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.ComHimaSubPanel1)
        Me.pnlRight.Controls.Add(Me.ComHimaSubPanel2)
        Me.pnlRight.Controls.Add(Me.pnlTangen)
        Me.pnlRight.Controls.Add(Me.btnClear)
        '
        'btnClose
        '
        Me.btnClose.ImageName = "メニューに戻る"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(850, 12)
        '
        'cmbClass
        '
        Me.cmbClass.Visible = False
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.lblMsg1)
        Me.pnlFill.Controls.Add(Me.lblMsg2)
        Me.pnlFill.Controls.Add(Me.Label21)
        Me.pnlFill.Controls.Add(Me.Panel5)
        Me.pnlFill.Controls.Add(Me.Label1)
        Me.pnlFill.Controls.Add(Me.FpSpread1)
        Me.pnlFill.Controls.Add(Me.cmbTangenCd)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(168, 7)
        '
        'btnExcel
        '
        Me.btnExcel.Location = New System.Drawing.Point(744, 7)
        '
        'pnlUndoRedo
        '
        Me.pnlUndoRedo.Location = New System.Drawing.Point(932, 65)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmDelete, Me.tsmInsert})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(113, 48)
        '
        'tsmDelete
        '
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.Size = New System.Drawing.Size(112, 22)
        Me.tsmDelete.Text = "行削除"
        '
        'tsmInsert
        '
        Me.tsmInsert.Name = "tsmInsert"
        Me.tsmInsert.Size = New System.Drawing.Size(112, 22)
        Me.tsmInsert.Text = "行挿入"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 16)
        Me.Label1.TabIndex = 1716
        Me.Label1.Text = "単元"
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, 順"
        Me.FpSpread1.AllowDrop = True
        Me.FpSpread1.AllowUserToTouchZoom = False
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpread1.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.CellModified = False
        Me.FpSpread1.ClipboardPasteFlg = False
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.EditCell = Nothing
        Me.FpSpread1.EditModePermanent = True
        Me.FpSpread1.EditModeReplace = True
        Me.FpSpread1.EnterMove = True
        Me.FpSpread1.ExcelPaste = False
        Me.FpSpread1.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.TOPから
        Me.FpSpread1.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.TOPから
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpread1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpread1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1.LastExecActionH = ComSpread.ComSpread.最終セルアクション.下方向へ
        Me.FpSpread1.LastExecActionV = ComSpread.ComSpread.最終セルアクション.下方向へ
        Me.FpSpread1.Location = New System.Drawing.Point(5, 38)
        Me.FpSpread1.MoveCellAction = ComSpread.ComSpread.カーソル方向.下
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.PairSpread = Nothing
        Me.FpSpread1.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.None
        Me.FpSpread1.PasteFromExcel = True
        Me.FpSpread1.PasteNextSpread = Nothing
        Me.FpSpread1.RetainSelectionBlock = False
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.ScrollBarControl = True
        Me.FpSpread1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread1.SetContextMenu = False
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.ShowGrippersInEditingStatus = False
        Me.FpSpread1.Size = New System.Drawing.Size(523, 512)
        Me.FpSpread1.SubjectWordWrapEndRow = Nothing
        Me.FpSpread1.SubjectWordWrapPairMoveRow = -1
        Me.FpSpread1.SubjectWordWrapStaRow = Nothing
        Me.FpSpread1.TabIndex = 0
        Me.FpSpread1.TangenWordWrapEndColumn = Nothing
        Me.FpSpread1.TangenWordWrapStaColumn = Nothing
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread1.VerticalScrollBar.TabIndex = 5
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap1)
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomAction")
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
        Me.FpSpread1.SetViewportTopRow(0, 0, 1)
        Me.FpSpread1.SetActiveViewport(0, -1, 0)
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 8
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.RowCount = 1
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Border = ComplexBorder1
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).CellType = TextCellType1
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.Color.Black
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Value = "順"
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Border = ComplexBorder2
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).CellType = TextCellType2
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.Color.Black
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Value = "観点"
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Border = ComplexBorder3
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).CellType = TextCellType3
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.Color.Black
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Value = "大設問"
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Border = ComplexBorder4
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).CellType = TextCellType4
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).ForeColor = System.Drawing.Color.Black
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Value = "中設問"
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Border = ComplexBorder5
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).CellType = TextCellType5
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ForeColor = System.Drawing.Color.Black
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Value = "小設問"
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Border = ComplexBorder6
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).CellType = TextCellType6
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).ForeColor = System.Drawing.Color.Black
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Value = "配点"
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Border = ComplexBorder7
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).CellType = TextCellType7
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).ForeColor = System.Drawing.Color.Navy
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Value = "連番"
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).Border = ComplexBorder8
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).CellType = TextCellType8
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).ForeColor = System.Drawing.Color.Navy
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).Value = "観点コード"
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 36.0!
        Me.FpSpread1_Sheet1.Columns.Get(1).Width = 180.0!
        Me.FpSpread1_Sheet1.Columns.Get(2).Width = 72.0!
        Me.FpSpread1_Sheet1.Columns.Get(3).Width = 72.0!
        Me.FpSpread1_Sheet1.Columns.Get(4).Width = 72.0!
        Me.FpSpread1_Sheet1.Columns.Get(5).Width = 72.0!
        Me.FpSpread1_Sheet1.Columns.Get(6).Visible = False
        Me.FpSpread1_Sheet1.Columns.Get(6).Width = 100.0!
        Me.FpSpread1_Sheet1.Columns.Get(7).Visible = False
        Me.FpSpread1_Sheet1.Columns.Get(7).Width = 100.0!
        Me.FpSpread1_Sheet1.FrozenRowCount = 1
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.Rows.Get(0).Height = 23.0!
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'cmbTangenCd
        '
        Me.cmbTangenCd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTangenCd.FirstBrank = False
        Me.cmbTangenCd.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.cmbTangenCd.IntegralHeight = False
        Me.cmbTangenCd.Location = New System.Drawing.Point(51, 8)
        Me.cmbTangenCd.MoveType = ComControl.ComClassicComboBox.遷移タイプ.Normal
        Me.cmbTangenCd.Name = "cmbTangenCd"
        Me.cmbTangenCd.Size = New System.Drawing.Size(300, 24)
        Me.cmbTangenCd.TabIndex = 1
        Me.cmbTangenCd.Value = ""
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label21.Location = New System.Drawing.Point(544, 12)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(180, 21)
        Me.Label21.TabIndex = 1718
        Me.Label21.Text = "【観点別配点】"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Red
        Me.Panel5.Controls.Add(Me.Panel9)
        Me.Panel5.Controls.Add(Me.Panel11)
        Me.Panel5.Controls.Add(Me.Panel8)
        Me.Panel5.Controls.Add(Me.Panel7)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Controls.Add(Me.Panel2)
        Me.Panel5.Location = New System.Drawing.Point(557, 38)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(211, 334)
        Me.Panel5.TabIndex = 1
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel9.Controls.Add(Me.lblStatus)
        Me.Panel9.Location = New System.Drawing.Point(1, 307)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(209, 25)
        Me.Panel9.TabIndex = 4
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(67, 5)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(75, 15)
        Me.lblStatus.TabIndex = 19
        Me.lblStatus.Text = "設定完了"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel11.Controls.Add(Me.Panel10)
        Me.Panel11.Location = New System.Drawing.Point(1, 245)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(209, 60)
        Me.Panel11.TabIndex = 4
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Label2)
        Me.Panel10.Controls.Add(Me.txtKantenNm5)
        Me.Panel10.Controls.Add(Me.Label3)
        Me.Panel10.Controls.Add(Me.txtHaitenInput5)
        Me.Panel10.Controls.Add(Me.lblHaitenGoukei5)
        Me.Panel10.Controls.Add(Me.lblHaiten5)
        Me.Panel10.Location = New System.Drawing.Point(5, 1)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(200, 56)
        Me.Panel10.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(5, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 20)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "配点"
        '
        'txtKantenNm5
        '
        Me.txtKantenNm5.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKantenNm5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtKantenNm5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKantenNm5.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtKantenNm5.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.txtKantenNm5.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKantenNm5.Enabled = False
        Me.txtKantenNm5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKantenNm5.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKantenNm5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKantenNm5.Location = New System.Drawing.Point(8, 3)
        Me.txtKantenNm5.Name = "txtKantenNm5"
        Me.txtKantenNm5.NoChangeBackColor = False
        Me.txtKantenNm5.ScrollBarControl = True
        Me.txtKantenNm5.ShowContextMenu = False
        Me.txtKantenNm5.SingleBorderColor = System.Drawing.Color.LightPink
        Me.txtKantenNm5.Size = New System.Drawing.Size(160, 22)
        Me.txtKantenNm5.TabIndex = 0
        Me.txtKantenNm5.TagSave = False
        Me.txtKantenNm5.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKantenNm5.WordWrap = False
        Me.txtKantenNm5.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(128, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 20)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "／"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHaitenInput5
        '
        Me.txtHaitenInput5.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHaitenInput5.ClearAction = GrapeCity.Win.Input.Interop.ClearAction.KeepValue
        Me.txtHaitenInput5.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("###", "", "", "-", "", "", "")
        Me.txtHaitenInput5.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.RightNormal, True, GrapeCity.Win.Input.Interop.Visibility.Never)
        Me.txtHaitenInput5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHaitenInput5.Format = New GrapeCity.Win.Input.Interop.NumberFormat("###", "", "", "-", "", "", "")
        Me.txtHaitenInput5.HighlightText = True
        Me.txtHaitenInput5.Location = New System.Drawing.Point(50, 30)
        Me.txtHaitenInput5.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtHaitenInput5.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtHaitenInput5.MoveType = ComControl.ComNumber.遷移タイプ.Normal
        Me.txtHaitenInput5.Name = "txtHaitenInput5"
        Me.txtHaitenInput5.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHaitenInput5.Separator = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtHaitenInput5.Size = New System.Drawing.Size(38, 22)
        Spin1.Enabled = False
        Me.txtHaitenInput5.Spin = Spin1
        Me.txtHaitenInput5.TabIndex = 4
        Me.txtHaitenInput5.TagSave = False
        Me.txtHaitenInput5.Value = Nothing
        '
        'lblHaitenGoukei5
        '
        Me.lblHaitenGoukei5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHaitenGoukei5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHaitenGoukei5.Location = New System.Drawing.Point(87, 30)
        Me.lblHaitenGoukei5.Name = "lblHaitenGoukei5"
        Me.lblHaitenGoukei5.Size = New System.Drawing.Size(41, 20)
        Me.lblHaitenGoukei5.TabIndex = 11
        Me.lblHaitenGoukei5.Text = "0"
        Me.lblHaitenGoukei5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHaiten5
        '
        Me.lblHaiten5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHaiten5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHaiten5.Location = New System.Drawing.Point(141, 30)
        Me.lblHaiten5.Name = "lblHaiten5"
        Me.lblHaiten5.Size = New System.Drawing.Size(32, 20)
        Me.lblHaiten5.TabIndex = 13
        Me.lblHaiten5.Text = "999"
        Me.lblHaiten5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel8.Controls.Add(Me.Panel4)
        Me.Panel8.Location = New System.Drawing.Point(1, 184)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(209, 60)
        Me.Panel8.TabIndex = 3
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.txtKantenNm4)
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.txtHaitenInput4)
        Me.Panel4.Controls.Add(Me.lblHaitenGoukei4)
        Me.Panel4.Controls.Add(Me.lblHaiten4)
        Me.Panel4.Location = New System.Drawing.Point(4, 2)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(200, 56)
        Me.Panel4.TabIndex = 0
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label15.Location = New System.Drawing.Point(5, 33)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(39, 20)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "配点"
        '
        'txtKantenNm4
        '
        Me.txtKantenNm4.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKantenNm4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtKantenNm4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKantenNm4.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtKantenNm4.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.txtKantenNm4.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKantenNm4.Enabled = False
        Me.txtKantenNm4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKantenNm4.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKantenNm4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKantenNm4.Location = New System.Drawing.Point(8, 3)
        Me.txtKantenNm4.Name = "txtKantenNm4"
        Me.txtKantenNm4.NoChangeBackColor = False
        Me.txtKantenNm4.ScrollBarControl = True
        Me.txtKantenNm4.ShowContextMenu = False
        Me.txtKantenNm4.SingleBorderColor = System.Drawing.Color.LightPink
        Me.txtKantenNm4.Size = New System.Drawing.Size(160, 22)
        Me.txtKantenNm4.TabIndex = 0
        Me.txtKantenNm4.TagSave = False
        Me.txtKantenNm4.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKantenNm4.WordWrap = False
        Me.txtKantenNm4.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label16.Location = New System.Drawing.Point(128, 30)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(18, 20)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "／"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHaitenInput4
        '
        Me.txtHaitenInput4.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHaitenInput4.ClearAction = GrapeCity.Win.Input.Interop.ClearAction.KeepValue
        Me.txtHaitenInput4.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("###", "", "", "-", "", "", "")
        Me.txtHaitenInput4.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.RightNormal, True, GrapeCity.Win.Input.Interop.Visibility.Never)
        Me.txtHaitenInput4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHaitenInput4.Format = New GrapeCity.Win.Input.Interop.NumberFormat("###", "", "", "-", "", "", "")
        Me.txtHaitenInput4.HighlightText = True
        Me.txtHaitenInput4.Location = New System.Drawing.Point(50, 30)
        Me.txtHaitenInput4.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtHaitenInput4.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtHaitenInput4.MoveType = ComControl.ComNumber.遷移タイプ.Normal
        Me.txtHaitenInput4.Name = "txtHaitenInput4"
        Me.txtHaitenInput4.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHaitenInput4.Separator = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtHaitenInput4.Size = New System.Drawing.Size(38, 22)
        Spin2.Enabled = False
        Me.txtHaitenInput4.Spin = Spin2
        Me.txtHaitenInput4.TabIndex = 3
        Me.txtHaitenInput4.TagSave = False
        Me.txtHaitenInput4.Value = Nothing
        '
        'lblHaitenGoukei4
        '
        Me.lblHaitenGoukei4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHaitenGoukei4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHaitenGoukei4.Location = New System.Drawing.Point(87, 30)
        Me.lblHaitenGoukei4.Name = "lblHaitenGoukei4"
        Me.lblHaitenGoukei4.Size = New System.Drawing.Size(41, 20)
        Me.lblHaitenGoukei4.TabIndex = 11
        Me.lblHaitenGoukei4.Text = "0"
        Me.lblHaitenGoukei4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHaiten4
        '
        Me.lblHaiten4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHaiten4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHaiten4.Location = New System.Drawing.Point(141, 30)
        Me.lblHaiten4.Name = "lblHaiten4"
        Me.lblHaiten4.Size = New System.Drawing.Size(32, 20)
        Me.lblHaiten4.TabIndex = 13
        Me.lblHaiten4.Text = "999"
        Me.lblHaiten4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel7.Controls.Add(Me.Panel3)
        Me.Panel7.Location = New System.Drawing.Point(1, 123)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(209, 60)
        Me.Panel7.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.txtKantenNm3)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.txtHaitenInput3)
        Me.Panel3.Controls.Add(Me.lblHaitenGoukei3)
        Me.Panel3.Controls.Add(Me.lblHaiten3)
        Me.Panel3.Location = New System.Drawing.Point(4, 2)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(200, 56)
        Me.Panel3.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.Location = New System.Drawing.Point(5, 33)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 20)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "配点"
        '
        'txtKantenNm3
        '
        Me.txtKantenNm3.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKantenNm3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtKantenNm3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKantenNm3.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtKantenNm3.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.txtKantenNm3.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKantenNm3.Enabled = False
        Me.txtKantenNm3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKantenNm3.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKantenNm3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKantenNm3.Location = New System.Drawing.Point(8, 3)
        Me.txtKantenNm3.Name = "txtKantenNm3"
        Me.txtKantenNm3.NoChangeBackColor = False
        Me.txtKantenNm3.ScrollBarControl = True
        Me.txtKantenNm3.ShowContextMenu = False
        Me.txtKantenNm3.SingleBorderColor = System.Drawing.Color.LightPink
        Me.txtKantenNm3.Size = New System.Drawing.Size(160, 22)
        Me.txtKantenNm3.TabIndex = 0
        Me.txtKantenNm3.TagSave = False
        Me.txtKantenNm3.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKantenNm3.WordWrap = False
        Me.txtKantenNm3.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label12.Location = New System.Drawing.Point(128, 30)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(18, 20)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "／"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHaitenInput3
        '
        Me.txtHaitenInput3.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHaitenInput3.ClearAction = GrapeCity.Win.Input.Interop.ClearAction.KeepValue
        Me.txtHaitenInput3.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("###", "", "", "-", "", "", "")
        Me.txtHaitenInput3.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.RightNormal, True, GrapeCity.Win.Input.Interop.Visibility.Never)
        Me.txtHaitenInput3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHaitenInput3.Format = New GrapeCity.Win.Input.Interop.NumberFormat("###", "", "", "-", "", "", "")
        Me.txtHaitenInput3.HighlightText = True
        Me.txtHaitenInput3.Location = New System.Drawing.Point(50, 30)
        Me.txtHaitenInput3.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtHaitenInput3.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtHaitenInput3.MoveType = ComControl.ComNumber.遷移タイプ.Normal
        Me.txtHaitenInput3.Name = "txtHaitenInput3"
        Me.txtHaitenInput3.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHaitenInput3.Separator = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtHaitenInput3.Size = New System.Drawing.Size(38, 22)
        Spin3.Enabled = False
        Me.txtHaitenInput3.Spin = Spin3
        Me.txtHaitenInput3.TabIndex = 2
        Me.txtHaitenInput3.TagSave = False
        Me.txtHaitenInput3.Value = Nothing
        '
        'lblHaitenGoukei3
        '
        Me.lblHaitenGoukei3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHaitenGoukei3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHaitenGoukei3.Location = New System.Drawing.Point(87, 30)
        Me.lblHaitenGoukei3.Name = "lblHaitenGoukei3"
        Me.lblHaitenGoukei3.Size = New System.Drawing.Size(41, 20)
        Me.lblHaitenGoukei3.TabIndex = 11
        Me.lblHaitenGoukei3.Text = "0"
        Me.lblHaitenGoukei3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHaiten3
        '
        Me.lblHaiten3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHaiten3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHaiten3.Location = New System.Drawing.Point(141, 30)
        Me.lblHaiten3.Name = "lblHaiten3"
        Me.lblHaiten3.Size = New System.Drawing.Size(32, 20)
        Me.lblHaiten3.TabIndex = 13
        Me.lblHaiten3.Text = "999"
        Me.lblHaiten3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel6.Controls.Add(Me.Panel1)
        Me.Panel6.Location = New System.Drawing.Point(1, 62)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(209, 60)
        Me.Panel6.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtKantenNm2)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtHaitenInput2)
        Me.Panel1.Controls.Add(Me.lblHaitenGoukei2)
        Me.Panel1.Controls.Add(Me.lblHaiten2)
        Me.Panel1.Location = New System.Drawing.Point(4, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 56)
        Me.Panel1.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Location = New System.Drawing.Point(5, 33)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 20)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "配点"
        '
        'txtKantenNm2
        '
        Me.txtKantenNm2.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKantenNm2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtKantenNm2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKantenNm2.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtKantenNm2.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.txtKantenNm2.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKantenNm2.Enabled = False
        Me.txtKantenNm2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKantenNm2.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKantenNm2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKantenNm2.Location = New System.Drawing.Point(8, 3)
        Me.txtKantenNm2.Name = "txtKantenNm2"
        Me.txtKantenNm2.NoChangeBackColor = False
        Me.txtKantenNm2.ScrollBarControl = True
        Me.txtKantenNm2.ShowContextMenu = False
        Me.txtKantenNm2.SingleBorderColor = System.Drawing.Color.LightPink
        Me.txtKantenNm2.Size = New System.Drawing.Size(160, 22)
        Me.txtKantenNm2.TabIndex = 0
        Me.txtKantenNm2.TagSave = False
        Me.txtKantenNm2.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKantenNm2.WordWrap = False
        Me.txtKantenNm2.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Location = New System.Drawing.Point(128, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(18, 20)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "／"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHaitenInput2
        '
        Me.txtHaitenInput2.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHaitenInput2.ClearAction = GrapeCity.Win.Input.Interop.ClearAction.KeepValue
        Me.txtHaitenInput2.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("###", "", "", "-", "", "", "")
        Me.txtHaitenInput2.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.RightNormal, True, GrapeCity.Win.Input.Interop.Visibility.Never)
        Me.txtHaitenInput2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHaitenInput2.Format = New GrapeCity.Win.Input.Interop.NumberFormat("###", "", "", "-", "", "", "")
        Me.txtHaitenInput2.HighlightText = True
        Me.txtHaitenInput2.Location = New System.Drawing.Point(50, 30)
        Me.txtHaitenInput2.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtHaitenInput2.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtHaitenInput2.MoveType = ComControl.ComNumber.遷移タイプ.Normal
        Me.txtHaitenInput2.Name = "txtHaitenInput2"
        Me.txtHaitenInput2.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHaitenInput2.Separator = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtHaitenInput2.Size = New System.Drawing.Size(38, 22)
        Spin4.Enabled = False
        Me.txtHaitenInput2.Spin = Spin4
        Me.txtHaitenInput2.TabIndex = 1
        Me.txtHaitenInput2.TagSave = False
        Me.txtHaitenInput2.Value = Nothing
        '
        'lblHaitenGoukei2
        '
        Me.lblHaitenGoukei2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHaitenGoukei2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHaitenGoukei2.Location = New System.Drawing.Point(87, 30)
        Me.lblHaitenGoukei2.Name = "lblHaitenGoukei2"
        Me.lblHaitenGoukei2.Size = New System.Drawing.Size(41, 20)
        Me.lblHaitenGoukei2.TabIndex = 11
        Me.lblHaitenGoukei2.Text = "0"
        Me.lblHaitenGoukei2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHaiten2
        '
        Me.lblHaiten2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHaiten2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHaiten2.Location = New System.Drawing.Point(141, 30)
        Me.lblHaiten2.Name = "lblHaiten2"
        Me.lblHaiten2.Size = New System.Drawing.Size(32, 20)
        Me.lblHaiten2.TabIndex = 13
        Me.lblHaiten2.Text = "999"
        Me.lblHaiten2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel2.Controls.Add(Me.pnlKanten1)
        Me.Panel2.Location = New System.Drawing.Point(1, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(209, 60)
        Me.Panel2.TabIndex = 0
        '
        'pnlKanten1
        '
        Me.pnlKanten1.Controls.Add(Me.Label5)
        Me.pnlKanten1.Controls.Add(Me.txtKantenNm1)
        Me.pnlKanten1.Controls.Add(Me.Label6)
        Me.pnlKanten1.Controls.Add(Me.txtHaitenInput1)
        Me.pnlKanten1.Controls.Add(Me.lblHaitenGoukei1)
        Me.pnlKanten1.Controls.Add(Me.lblHaiten1)
        Me.pnlKanten1.Location = New System.Drawing.Point(4, 2)
        Me.pnlKanten1.Name = "pnlKanten1"
        Me.pnlKanten1.Size = New System.Drawing.Size(200, 56)
        Me.pnlKanten1.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Location = New System.Drawing.Point(5, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 20)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "配点"
        '
        'txtKantenNm1
        '
        Me.txtKantenNm1.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKantenNm1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtKantenNm1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKantenNm1.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtKantenNm1.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.txtKantenNm1.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKantenNm1.Enabled = False
        Me.txtKantenNm1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKantenNm1.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKantenNm1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKantenNm1.Location = New System.Drawing.Point(8, 3)
        Me.txtKantenNm1.Name = "txtKantenNm1"
        Me.txtKantenNm1.NoChangeBackColor = False
        Me.txtKantenNm1.ScrollBarControl = True
        Me.txtKantenNm1.ShowContextMenu = False
        Me.txtKantenNm1.SingleBorderColor = System.Drawing.Color.LightPink
        Me.txtKantenNm1.Size = New System.Drawing.Size(160, 22)
        Me.txtKantenNm1.TabIndex = 0
        Me.txtKantenNm1.TagSave = False
        Me.txtKantenNm1.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKantenNm1.WordWrap = False
        Me.txtKantenNm1.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.Location = New System.Drawing.Point(128, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 20)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "／"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHaitenInput1
        '
        Me.txtHaitenInput1.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHaitenInput1.ClearAction = GrapeCity.Win.Input.Interop.ClearAction.KeepValue
        Me.txtHaitenInput1.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("###", "", "", "-", "", "", "")
        Me.txtHaitenInput1.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.RightNormal, True, GrapeCity.Win.Input.Interop.Visibility.Never)
        Me.txtHaitenInput1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHaitenInput1.Format = New GrapeCity.Win.Input.Interop.NumberFormat("###", "", "", "-", "", "", "")
        Me.txtHaitenInput1.HighlightText = True
        Me.txtHaitenInput1.Location = New System.Drawing.Point(50, 30)
        Me.txtHaitenInput1.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtHaitenInput1.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtHaitenInput1.MoveType = ComControl.ComNumber.遷移タイプ.Normal
        Me.txtHaitenInput1.Name = "txtHaitenInput1"
        Me.txtHaitenInput1.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHaitenInput1.Separator = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtHaitenInput1.Size = New System.Drawing.Size(38, 22)
        Spin5.Enabled = False
        Me.txtHaitenInput1.Spin = Spin5
        Me.txtHaitenInput1.TabIndex = 0
        Me.txtHaitenInput1.TagSave = False
        Me.txtHaitenInput1.Value = Nothing
        '
        'lblHaitenGoukei1
        '
        Me.lblHaitenGoukei1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHaitenGoukei1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHaitenGoukei1.Location = New System.Drawing.Point(87, 30)
        Me.lblHaitenGoukei1.Name = "lblHaitenGoukei1"
        Me.lblHaitenGoukei1.Size = New System.Drawing.Size(41, 20)
        Me.lblHaitenGoukei1.TabIndex = 11
        Me.lblHaitenGoukei1.Text = "0"
        Me.lblHaitenGoukei1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHaiten1
        '
        Me.lblHaiten1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHaiten1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHaiten1.Location = New System.Drawing.Point(141, 30)
        Me.lblHaiten1.Name = "lblHaiten1"
        Me.lblHaiten1.Size = New System.Drawing.Size(32, 20)
        Me.lblHaiten1.TabIndex = 13
        Me.lblHaiten1.Text = "999"
        Me.lblHaiten1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMsg1
        '
        Me.lblMsg1.AutoSize = True
        Me.lblMsg1.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg1.ForeColor = System.Drawing.Color.Red
        Me.lblMsg1.Location = New System.Drawing.Point(554, 379)
        Me.lblMsg1.Name = "lblMsg1"
        Me.lblMsg1.Size = New System.Drawing.Size(279, 30)
        Me.lblMsg1.TabIndex = 1720
        Me.lblMsg1.Text = "※自作データ以外の単元の設定変更は" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  できません。"
        '
        'lblMsg2
        '
        Me.lblMsg2.AutoSize = True
        Me.lblMsg2.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg2.ForeColor = System.Drawing.Color.Red
        Me.lblMsg2.Location = New System.Drawing.Point(554, 379)
        Me.lblMsg2.Name = "lblMsg2"
        Me.lblMsg2.Size = New System.Drawing.Size(263, 75)
        Me.lblMsg2.TabIndex = 1719
        Me.lblMsg2.Text = "すでに小設問入力がされています。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "変更を行う場合は小設問○×入力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "の画面で「集計結果をテスト得点" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "入力に反映する。」のチェックを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "外してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(12, 37)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(198, 92)
        Me.Label18.TabIndex = 1724
        Me.Label18.Text = "①単元を選択します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "②観点別配点の配点欄に配点(素" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　点)を入力します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "③観点数と配点がそれぞれ合うよ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　うに調整して下さい。"
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.Transparent
        Me.btnClear.CausesValidation = False
        Me.btnClear.ImageName = "設定のクリア"
        Me.btnClear.Location = New System.Drawing.Point(20, 318)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(185, 33)
        Me.btnClear.TabIndex = 0
        '
        'pnlTangen
        '
        Me.pnlTangen.BackColor = System.Drawing.Color.White
        Me.pnlTangen.Controls.Add(Me.Label18)
        Me.pnlTangen.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlTangen.Location = New System.Drawing.Point(0, 38)
        Me.pnlTangen.Name = "pnlTangen"
        Me.pnlTangen.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlTangen.Size = New System.Drawing.Size(212, 134)
        Me.pnlTangen.TabIndex = 1977
        Me.pnlTangen.Title = "設定のしかた"
        '
        'ComHimaSubPanel1
        '
        Me.ComHimaSubPanel1.BackColor = System.Drawing.Color.White
        Me.ComHimaSubPanel1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel1.Location = New System.Drawing.Point(0, 0)
        Me.ComHimaSubPanel1.Name = "ComHimaSubPanel1"
        Me.ComHimaSubPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.ComHimaSubPanel1.Size = New System.Drawing.Size(212, 39)
        Me.ComHimaSubPanel1.TabIndex = 1978
        Me.ComHimaSubPanel1.Title = "入力方法の説明"
        Me.ComHimaSubPanel1.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.オレンジ
        '
        'ComHimaSubPanel2
        '
        Me.ComHimaSubPanel2.BackColor = System.Drawing.Color.White
        Me.ComHimaSubPanel2.Controls.Add(Me.Label4)
        Me.ComHimaSubPanel2.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel2.Location = New System.Drawing.Point(0, 171)
        Me.ComHimaSubPanel2.Name = "ComHimaSubPanel2"
        Me.ComHimaSubPanel2.Padding = New System.Windows.Forms.Padding(10)
        Me.ComHimaSubPanel2.Size = New System.Drawing.Size(212, 134)
        Me.ComHimaSubPanel2.TabIndex = 1977
        Me.ComHimaSubPanel2.Title = "行の削除、挿入、移動"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(12, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(198, 92)
        Me.Label4.TabIndex = 1724
        Me.Label4.Text = "問題番号を選択して、マウスを右クリックすると、行削除、行挿入ができます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "また問題番号を選択して、ドラッグすると問題を移動することができます。"
        '
        'F_SETTEISYO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 689)
        Me.EXCELボタン = False
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.設定
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.設定_05_小設問の設定
        Me.Name = "F_SETTEISYO"
        Me.Tag = ""
        Me.Title = "小設問の設定"
        Me.全校年度コンボ使用 = False
        Me.印刷ボタン = ComControl.ComHimaFormB.印刷種類.単票
        Me.図工表示 = False
        Me.学級コンボ使用 = False
        Me.学級情報使用 = False
        Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.メニューに戻る
        Me.生活表示 = False
        Me.音楽表示 = False
        Me.Controls.SetChildIndex(Me.btnTenkey, 0)
        Me.Controls.SetChildIndex(Me.pnlUndoRedo, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.cmbClass, 0)
        Me.Controls.SetChildIndex(Me.pnlBase, 0)
        Me.Controls.SetChildIndex(Me.pnlRight, 0)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlFill.ResumeLayout(False)
        Me.pnlFill.PerformLayout()
        Me.pnlBase.ResumeLayout(False)
        CType(Me.picSubject6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        CType(Me.txtKantenNm5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHaitenInput5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.txtKantenNm4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHaitenInput4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.txtKantenNm3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHaitenInput3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.txtKantenNm2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHaitenInput2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.pnlKanten1.ResumeLayout(False)
        CType(Me.txtKantenNm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHaitenInput1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTangen.ResumeLayout(False)
        Me.ComHimaSubPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
