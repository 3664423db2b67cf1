Partial Class F_ClassHensei
    Inherits ComControl.ComHimaFormC

    'メモ: 以下のプロシージャは Windows Form デザイナーで必要です。
    'Windows Form デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim InputMap1 As FarPoint.Win.Spread.InputMap
        Dim InputMap2 As FarPoint.Win.Spread.InputMap
        Dim InputMap3 As FarPoint.Win.Spread.InputMap
        Dim InputMap4 As FarPoint.Win.Spread.InputMap
        Dim InputMap5 As FarPoint.Win.Spread.InputMap
        Dim InputMap6 As FarPoint.Win.Spread.InputMap
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder4 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder5 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder6 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder7 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder8 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder9 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim LineBorder10 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder11 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder12 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder13 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder14 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder15 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder16 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder17 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder18 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder19 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder20 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder21 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder22 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder23 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder24 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim DefaultScrollBarRenderer5 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer6 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", False)
        Dim LineBorder25 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder26 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder27 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder28 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder29 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder30 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder31 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder32 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder33 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder34 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder35 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder36 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder37 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder38 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder39 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.FpSpreadGak = New ComSpread.ComSpread()
        Me.FpSpreadGak_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.FpSpreadR = New ComSpread.ComSpread()
        Me.FpSpreadR_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.FpSpreadD = New ComSpread.ComSpread()
        Me.FpSpreadD_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pnlSum = New System.Windows.Forms.Panel()
        Me.lblHyoka5 = New System.Windows.Forms.Label()
        Me.lblHyoka4 = New System.Windows.Forms.Label()
        Me.lblHyoka3 = New System.Windows.Forms.Label()
        Me.lblHyoka2 = New System.Windows.Forms.Label()
        Me.lblHyoka1 = New System.Windows.Forms.Label()
        Me.lblHyotei5 = New System.Windows.Forms.Label()
        Me.lblHyotei4 = New System.Windows.Forms.Label()
        Me.lblHyotei3 = New System.Windows.Forms.Label()
        Me.lblHyotei2 = New System.Windows.Forms.Label()
        Me.lblHyotei1 = New System.Windows.Forms.Label()
        Me.pnlNenkan = New ComControl.ComHimaSubPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbSex = New ComControl.ComHimaSexCombo()
        Me.ComHimaSubPanel1 = New ComControl.ComHimaSubPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        InputMap2 = New FarPoint.Win.Spread.InputMap()
        InputMap1 = New FarPoint.Win.Spread.InputMap()
        InputMap4 = New FarPoint.Win.Spread.InputMap()
        InputMap3 = New FarPoint.Win.Spread.InputMap()
        InputMap6 = New FarPoint.Win.Spread.InputMap()
        InputMap5 = New FarPoint.Win.Spread.InputMap()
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
        CType(Me.FpSpreadGak, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadGak_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadR_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadD_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSum.SuspendLayout()
        Me.pnlNenkan.SuspendLayout()
        Me.ComHimaSubPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 5
        Me.pnlRight.Controls.Add(Me.ComHimaSubPanel1)
        Me.pnlRight.Controls.Add(Me.pnlNenkan)
        '
        'btnClose
        '
        Me.btnClose.ImageName = "メニューに戻る"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(850, 12)
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.pnlSum)
        Me.pnlFill.Controls.Add(Me.FpSpreadD)
        Me.pnlFill.Controls.Add(Me.FpSpreadR)
        Me.pnlFill.Controls.Add(Me.FpSpreadGak)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(436, 7)
        '
        'cmbGaki
        '
        Me.cmbGaki.Location = New System.Drawing.Point(300, 7)
        '
        'pnlBase
        '
        Me.pnlBase.Controls.Add(Me.cmbSex)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject4, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject5, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject9, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject6, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject8, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject7, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.pnlFill, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject3, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject2, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject1, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.btnExcel, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.btnPrint, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbGaki, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbSubject, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbNendo, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbNen, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbKumi, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbSex, 0)
        '
        'cmbNen
        '
        Me.cmbNen.Location = New System.Drawing.Point(32, 7)
        '
        'cmbKumi
        '
        Me.cmbKumi.Location = New System.Drawing.Point(129, 7)
        '
        'pnlUndoRedo
        '
        Me.pnlUndoRedo.Location = New System.Drawing.Point(932, 65)
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(472, 23)
        Me.Label7.TabIndex = 1463
        Me.Label7.Text = "児童を選択して、総合的な学習の評価を入力してください。"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(811, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 12)
        Me.Label8.TabIndex = 1516
        Me.Label8.Text = "にリンクしています。"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(762, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 1514
        Me.Label9.Text = "指導要録"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(663, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(103, 12)
        Me.Label10.TabIndex = 1517
        Me.Label10.Text = "で貼り付けできます。"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(625, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 1513
        Me.Label14.Text = "通知表"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(610, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(17, 12)
        Me.Label15.TabIndex = 1515
        Me.Label15.Text = "※"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'FpSpreadGak
        '
        Me.FpSpreadGak.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, "
        Me.FpSpreadGak.AllowUserToTouchZoom = False
        Me.FpSpreadGak.AllowUserZoom = False
        Me.FpSpreadGak.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadGak.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpreadGak.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Simple
        Me.FpSpreadGak.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadGak.CellModified = False
        Me.FpSpreadGak.ClipboardPasteFlg = True
        Me.FpSpreadGak.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadGak.DownKeyAction = ComSpread.ComSpread.移動方向.下
        Me.FpSpreadGak.EditCell = Nothing
        Me.FpSpreadGak.EditModePermanent = True
        Me.FpSpreadGak.EditModeReplace = True
        Me.FpSpreadGak.EnterKeyAction = ComSpread.ComSpread.移動方向.次セル
        Me.FpSpreadGak.EnterMove = True
        Me.FpSpreadGak.ExcelPaste = False
        Me.FpSpreadGak.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.先頭カラム
        Me.FpSpreadGak.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.先頭行
        Me.FpSpreadGak.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpreadGak.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadGak.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadGak.HorizontalScrollBar.Name = ""
        Me.FpSpreadGak.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.FpSpreadGak.HorizontalScrollBar.TabIndex = 0
        Me.FpSpreadGak.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpreadGak.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadGak.LastExecActionH = ComSpread.ComSpread.最終セルアクション.最終カラム
        Me.FpSpreadGak.LastExecActionV = ComSpread.ComSpread.最終セルアクション.最終行
        Me.FpSpreadGak.LeftKeyAction = ComSpread.ComSpread.移動方向.左
        Me.FpSpreadGak.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadGak.MoveCellAction = ComSpread.ComSpread.カーソル方向.開始位置を移動しない
        Me.FpSpreadGak.Name = "FpSpreadGak"
        Me.FpSpreadGak.PairSpread = Nothing
        Me.FpSpreadGak.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpreadGak.PasteFromExcel = True
        Me.FpSpreadGak.PasteNextSpread = Nothing
        Me.FpSpreadGak.PasteValidateFlg = True
        Me.FpSpreadGak.RetainSelectionBlock = False
        Me.FpSpreadGak.RightKeyAction = ComSpread.ComSpread.移動方向.右
        Me.FpSpreadGak.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadGak.ScrollBarControl = True
        Me.FpSpreadGak.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadGak.SetContextMenu = True
        Me.FpSpreadGak.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpreadGak_Sheet1})
        Me.FpSpreadGak.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.左
        Me.FpSpreadGak.ShowGrippersInEditingStatus = False
        Me.FpSpreadGak.Size = New System.Drawing.Size(750, 433)
        Me.FpSpreadGak.SubjectWordWrapEndRow = Nothing
        Me.FpSpreadGak.SubjectWordWrapPairMoveRow = -1
        Me.FpSpreadGak.SubjectWordWrapStaRow = Nothing
        Me.FpSpreadGak.TabIndex = 0
        Me.FpSpreadGak.TabKeyAction = ComSpread.ComSpread.移動方向.右
        Me.FpSpreadGak.TangenWordWrapEndColumn = Nothing
        Me.FpSpreadGak.TangenWordWrapStaColumn = Nothing
        Me.FpSpreadGak.UpKeyAction = ComSpread.ComSpread.移動方向.上
        Me.FpSpreadGak.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadGak.VerticalScrollBar.Name = ""
        Me.FpSpreadGak.VerticalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.FpSpreadGak.VerticalScrollBar.TabIndex = 5
        Me.FpSpreadGak.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpreadGak.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.None), "CustomSimpleActionNextLeft")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.None), "CustomSimpleActionNextRight")
        Me.FpSpreadGak.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap1)
        Me.FpSpreadGak.SetViewportLeftColumn(0, 0, 3)
        Me.FpSpreadGak.SetViewportTopRow(0, 0, 3)
        Me.FpSpreadGak.SetActiveViewport(0, -1, -1)
        '
        'FpSpreadGak_Sheet1
        '
        Me.FpSpreadGak_Sheet1.Reset()
        Me.FpSpreadGak_Sheet1.SheetName = "Sheet1"
        'Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpreadGak_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpreadGak_Sheet1.ColumnCount = 3
        Me.FpSpreadGak_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadGak_Sheet1.RowCount = 3
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 0).Border = LineBorder1
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 0).ColumnSpan = 3
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadGak_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 0).ParseFormatString = "n"
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 0).RowSpan = 3
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 1).Border = LineBorder2
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadGak_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 2).Border = LineBorder3
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 2).Locked = True
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 2).TabStop = False
        Me.FpSpreadGak_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 0).Border = LineBorder4
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 0).Locked = True
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadGak_Sheet1.Cells.Get(1, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 0).ParseFormatString = "n"
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 0).TabStop = False
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 1).Border = LineBorder5
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 1).Locked = True
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadGak_Sheet1.Cells.Get(1, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 1).TabStop = False
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 2).Border = LineBorder6
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 2).Locked = True
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 2).TabStop = False
        Me.FpSpreadGak_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 0).Border = LineBorder7
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 0).Locked = True
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadGak_Sheet1.Cells.Get(2, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 0).ParseFormatString = "n"
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 0).TabStop = False
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 1).Border = LineBorder8
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 1).Locked = True
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadGak_Sheet1.Cells.Get(2, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 1).ParseFormatString = "n"
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 1).TabStop = False
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 2).Border = LineBorder9
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 2).Locked = True
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadGak_Sheet1.Cells.Get(2, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 2).ParseFormatString = "n"
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 2).TabStop = False
        Me.FpSpreadGak_Sheet1.Cells.Get(2, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadGak_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadGak_Sheet1.ColumnHeader.Visible = False
        Me.FpSpreadGak_Sheet1.Columns.Get(0).Width = 20.0!
        Me.FpSpreadGak_Sheet1.Columns.Get(1).Width = 20.0!
        Me.FpSpreadGak_Sheet1.Columns.Get(2).Width = 100.0!
        Me.FpSpreadGak_Sheet1.FrozenColumnCount = 3
        Me.FpSpreadGak_Sheet1.FrozenRowCount = 3
        Me.FpSpreadGak_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpreadGak_Sheet1.RowHeader.Visible = False
        Me.FpSpreadGak_Sheet1.Rows.Get(2).Height = 100.0!
        Me.FpSpreadGak_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpreadR
        '
        Me.FpSpreadR.AccessibleDescription = "FpSpreadR, Sheet1, Row 0, Column 0, "
        Me.FpSpreadR.AllowUserToTouchZoom = False
        Me.FpSpreadR.AllowUserZoom = False
        Me.FpSpreadR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadR.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpreadR.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Simple
        Me.FpSpreadR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadR.CellModified = False
        Me.FpSpreadR.ClipboardPasteFlg = True
        Me.FpSpreadR.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadR.DownKeyAction = ComSpread.ComSpread.移動方向.下
        Me.FpSpreadR.EditCell = Nothing
        Me.FpSpreadR.EditModePermanent = True
        Me.FpSpreadR.EditModeReplace = True
        Me.FpSpreadR.EnterKeyAction = ComSpread.ComSpread.移動方向.次セル
        Me.FpSpreadR.EnterMove = True
        Me.FpSpreadR.ExcelPaste = False
        Me.FpSpreadR.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.先頭カラム
        Me.FpSpreadR.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.先頭行
        Me.FpSpreadR.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpreadR.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadR.HorizontalScrollBar.Name = ""
        Me.FpSpreadR.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpreadR.HorizontalScrollBar.TabIndex = 0
        Me.FpSpreadR.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpreadR.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR.LastExecActionH = ComSpread.ComSpread.最終セルアクション.最終カラム
        Me.FpSpreadR.LastExecActionV = ComSpread.ComSpread.最終セルアクション.最終行
        Me.FpSpreadR.Location = New System.Drawing.Point(752, 3)
        Me.FpSpreadR.MoveCellAction = ComSpread.ComSpread.カーソル方向.開始位置を移動しない
        Me.FpSpreadR.Name = "FpSpreadR"
        Me.FpSpreadR.PairSpread = Nothing
        Me.FpSpreadR.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpreadR.PasteFromExcel = True
        Me.FpSpreadR.PasteNextSpread = Nothing
        Me.FpSpreadR.RetainSelectionBlock = False
        Me.FpSpreadR.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadR.ScrollBarControl = True
        Me.FpSpreadR.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadR.SetContextMenu = True
        Me.FpSpreadR.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpreadR_Sheet1})
        Me.FpSpreadR.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.左
        Me.FpSpreadR.ShowGrippersInEditingStatus = False
        Me.FpSpreadR.Size = New System.Drawing.Size(119, 433)
        Me.FpSpreadR.SubjectWordWrapEndRow = Nothing
        Me.FpSpreadR.SubjectWordWrapPairMoveRow = -1
        Me.FpSpreadR.SubjectWordWrapStaRow = Nothing
        Me.FpSpreadR.TabIndex = 1
        Me.FpSpreadR.TabKeyAction = ComSpread.ComSpread.移動方向.右
        Me.FpSpreadR.TangenWordWrapEndColumn = Nothing
        Me.FpSpreadR.TangenWordWrapStaColumn = Nothing
        Me.FpSpreadR.UpKeyAction = ComSpread.ComSpread.移動方向.上
        Me.FpSpreadR.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadR.VerticalScrollBar.Name = ""
        Me.FpSpreadR.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpreadR.VerticalScrollBar.TabIndex = 3
        InputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpreadR.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap4)
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        Me.FpSpreadR.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap3)
        Me.FpSpreadR.SetViewportTopRow(0, 0, 3)
        Me.FpSpreadR.SetActiveViewport(0, -1, 0)
        '
        'FpSpreadR_Sheet1
        '
        Me.FpSpreadR_Sheet1.Reset()
        Me.FpSpreadR_Sheet1.SheetName = "Sheet1"
        'Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpreadR_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpreadR_Sheet1.ColumnCount = 5
        Me.FpSpreadR_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadR_Sheet1.RowCount = 3
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).Border = LineBorder10
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).RowSpan = 3
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).Border = LineBorder11
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).RowSpan = 3
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).Border = LineBorder12
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).Locked = True
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).RowSpan = 3
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).Border = LineBorder13
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).Locked = True
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).RowSpan = 3
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).Border = LineBorder14
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).Locked = True
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(0, 4).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).RowSpan = 3
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).Border = LineBorder15
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).Locked = True
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(1, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).Border = LineBorder16
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).Locked = True
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(1, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).Border = LineBorder17
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).Locked = True
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(1, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).Border = LineBorder18
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).Locked = True
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(1, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(1, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).Border = LineBorder19
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).Locked = True
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(1, 4).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(1, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(2, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadR_Sheet1.Cells.Get(2, 0).Border = LineBorder20
        Me.FpSpreadR_Sheet1.Cells.Get(2, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(2, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(2, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(2, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(2, 0).Locked = True
        Me.FpSpreadR_Sheet1.Cells.Get(2, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(2, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(2, 0).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(2, 0).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(2, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(2, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadR_Sheet1.Cells.Get(2, 1).Border = LineBorder21
        Me.FpSpreadR_Sheet1.Cells.Get(2, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(2, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(2, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(2, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(2, 1).Locked = True
        Me.FpSpreadR_Sheet1.Cells.Get(2, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(2, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(2, 1).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(2, 1).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(2, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(2, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadR_Sheet1.Cells.Get(2, 2).Border = LineBorder22
        Me.FpSpreadR_Sheet1.Cells.Get(2, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(2, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(2, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(2, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(2, 2).Locked = True
        Me.FpSpreadR_Sheet1.Cells.Get(2, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(2, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(2, 2).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(2, 2).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(2, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(2, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadR_Sheet1.Cells.Get(2, 3).Border = LineBorder23
        Me.FpSpreadR_Sheet1.Cells.Get(2, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(2, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(2, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(2, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(2, 3).Locked = True
        Me.FpSpreadR_Sheet1.Cells.Get(2, 3).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(2, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(2, 3).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(2, 3).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(2, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(2, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadR_Sheet1.Cells.Get(2, 4).Border = LineBorder24
        Me.FpSpreadR_Sheet1.Cells.Get(2, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadR_Sheet1.Cells.Get(2, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadR_Sheet1.Cells.Get(2, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadR_Sheet1.Cells.Get(2, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadR_Sheet1.Cells.Get(2, 4).Locked = True
        Me.FpSpreadR_Sheet1.Cells.Get(2, 4).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadR_Sheet1.Cells.Get(2, 4).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadR_Sheet1.Cells.Get(2, 4).ParseFormatString = "n"
        Me.FpSpreadR_Sheet1.Cells.Get(2, 4).TabStop = False
        Me.FpSpreadR_Sheet1.Cells.Get(2, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadR_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadR_Sheet1.ColumnHeader.Visible = False
        Me.FpSpreadR_Sheet1.Columns.Get(0).Width = 20.0!
        Me.FpSpreadR_Sheet1.Columns.Get(1).Width = 20.0!
        Me.FpSpreadR_Sheet1.Columns.Get(2).Width = 20.0!
        Me.FpSpreadR_Sheet1.Columns.Get(3).Width = 20.0!
        Me.FpSpreadR_Sheet1.Columns.Get(4).Width = 20.0!
        Me.FpSpreadR_Sheet1.FrozenRowCount = 3
        Me.FpSpreadR_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpreadR_Sheet1.RowHeader.Visible = False
        Me.FpSpreadR_Sheet1.Rows.Get(2).Height = 100.0!
        Me.FpSpreadR_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpreadD
        '
        Me.FpSpreadD.AccessibleDescription = "FpSpreadD, Sheet1, Row 0, Column 0, "
        Me.FpSpreadD.AllowUserToTouchZoom = False
        Me.FpSpreadD.AllowUserZoom = False
        Me.FpSpreadD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadD.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpreadD.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Simple
        Me.FpSpreadD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadD.CellModified = False
        Me.FpSpreadD.ClipboardPasteFlg = True
        Me.FpSpreadD.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadD.DownKeyAction = ComSpread.ComSpread.移動方向.下
        Me.FpSpreadD.EditCell = Nothing
        Me.FpSpreadD.EditModePermanent = True
        Me.FpSpreadD.EditModeReplace = True
        Me.FpSpreadD.EnterKeyAction = ComSpread.ComSpread.移動方向.次セル
        Me.FpSpreadD.EnterMove = True
        Me.FpSpreadD.ExcelPaste = False
        Me.FpSpreadD.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.先頭カラム
        Me.FpSpreadD.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.先頭行
        Me.FpSpreadD.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpreadD.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadD.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadD.HorizontalScrollBar.Name = ""
        Me.FpSpreadD.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer5
        Me.FpSpreadD.HorizontalScrollBar.TabIndex = 0
        Me.FpSpreadD.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD.LastExecActionH = ComSpread.ComSpread.最終セルアクション.最終カラム
        Me.FpSpreadD.LastExecActionV = ComSpread.ComSpread.最終セルアクション.最終行
        Me.FpSpreadD.Location = New System.Drawing.Point(3, 435)
        Me.FpSpreadD.MoveCellAction = ComSpread.ComSpread.カーソル方向.開始位置を移動しない
        Me.FpSpreadD.Name = "FpSpreadD"
        Me.FpSpreadD.PairSpread = Nothing
        Me.FpSpreadD.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpreadD.PasteFromExcel = True
        Me.FpSpreadD.PasteNextSpread = Nothing
        Me.FpSpreadD.RetainSelectionBlock = False
        Me.FpSpreadD.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadD.ScrollBarControl = True
        Me.FpSpreadD.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadD.SetContextMenu = True
        Me.FpSpreadD.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpreadD_Sheet1})
        Me.FpSpreadD.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.左
        Me.FpSpreadD.ShowGrippersInEditingStatus = False
        Me.FpSpreadD.Size = New System.Drawing.Size(750, 119)
        Me.FpSpreadD.SubjectWordWrapEndRow = Nothing
        Me.FpSpreadD.SubjectWordWrapPairMoveRow = -1
        Me.FpSpreadD.SubjectWordWrapStaRow = Nothing
        Me.FpSpreadD.TabIndex = 2
        Me.FpSpreadD.TabKeyAction = ComSpread.ComSpread.移動方向.右
        Me.FpSpreadD.TangenWordWrapEndColumn = Nothing
        Me.FpSpreadD.TangenWordWrapStaColumn = Nothing
        Me.FpSpreadD.UpKeyAction = ComSpread.ComSpread.移動方向.上
        Me.FpSpreadD.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadD.VerticalScrollBar.Name = ""
        Me.FpSpreadD.VerticalScrollBar.Renderer = DefaultScrollBarRenderer6
        Me.FpSpreadD.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadD.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        InputMap6.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpreadD.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap6)
        InputMap5.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        InputMap5.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        InputMap5.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        InputMap5.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        InputMap5.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        Me.FpSpreadD.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap5)
        Me.FpSpreadD.SetViewportLeftColumn(0, 0, 3)
        Me.FpSpreadD.SetActiveViewport(0, 0, -1)
        '
        'FpSpreadD_Sheet1
        '
        Me.FpSpreadD_Sheet1.Reset()
        Me.FpSpreadD_Sheet1.SheetName = "Sheet1"
        'Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpreadD_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpreadD_Sheet1.ColumnCount = 3
        Me.FpSpreadD_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadD_Sheet1.RowCount = 5
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).Border = LineBorder25
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).ColumnSpan = 3
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).Border = LineBorder26
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadD_Sheet1.Cells.Get(0, 2).Border = LineBorder27
        Me.FpSpreadD_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(0, 2).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(0, 2).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).Border = LineBorder28
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).ColumnSpan = 3
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(1, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).Border = LineBorder29
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(1, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadD_Sheet1.Cells.Get(1, 2).Border = LineBorder30
        Me.FpSpreadD_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(1, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(1, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(1, 2).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(1, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(1, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(1, 2).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(1, 2).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).Border = LineBorder31
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).ColumnSpan = 3
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(2, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(2, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).Border = LineBorder32
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(2, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(2, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(2, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadD_Sheet1.Cells.Get(2, 2).Border = LineBorder33
        Me.FpSpreadD_Sheet1.Cells.Get(2, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(2, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(2, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(2, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(2, 2).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(2, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(2, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(2, 2).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(2, 2).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(2, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).Border = LineBorder34
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).ColumnSpan = 3
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(3, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(3, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).Border = LineBorder35
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(3, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(3, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(3, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadD_Sheet1.Cells.Get(3, 2).Border = LineBorder36
        Me.FpSpreadD_Sheet1.Cells.Get(3, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(3, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(3, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(3, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(3, 2).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(3, 2).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(3, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).Border = LineBorder37
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).ColumnSpan = 3
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(4, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(4, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).Border = LineBorder38
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(4, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(4, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(4, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpreadD_Sheet1.Cells.Get(4, 2).Border = LineBorder39
        Me.FpSpreadD_Sheet1.Cells.Get(4, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.FpSpreadD_Sheet1.Cells.Get(4, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpreadD_Sheet1.Cells.Get(4, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadD_Sheet1.Cells.Get(4, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpreadD_Sheet1.Cells.Get(4, 2).Locked = True
        Me.FpSpreadD_Sheet1.Cells.Get(4, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpreadD_Sheet1.Cells.Get(4, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpreadD_Sheet1.Cells.Get(4, 2).ParseFormatString = "n"
        Me.FpSpreadD_Sheet1.Cells.Get(4, 2).TabStop = False
        Me.FpSpreadD_Sheet1.Cells.Get(4, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadD_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpreadD_Sheet1.ColumnHeader.Visible = False
        Me.FpSpreadD_Sheet1.Columns.Get(0).Width = 20.0!
        Me.FpSpreadD_Sheet1.Columns.Get(1).Width = 20.0!
        Me.FpSpreadD_Sheet1.Columns.Get(2).Width = 100.0!
        Me.FpSpreadD_Sheet1.FrozenColumnCount = 3
        Me.FpSpreadD_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpreadD_Sheet1.RowHeader.Visible = False
        Me.FpSpreadD_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'pnlSum
        '
        Me.pnlSum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSum.BackColor = System.Drawing.Color.White
        Me.pnlSum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSum.Controls.Add(Me.lblHyoka5)
        Me.pnlSum.Controls.Add(Me.lblHyoka4)
        Me.pnlSum.Controls.Add(Me.lblHyoka3)
        Me.pnlSum.Controls.Add(Me.lblHyoka2)
        Me.pnlSum.Controls.Add(Me.lblHyoka1)
        Me.pnlSum.Controls.Add(Me.lblHyotei5)
        Me.pnlSum.Controls.Add(Me.lblHyotei4)
        Me.pnlSum.Controls.Add(Me.lblHyotei3)
        Me.pnlSum.Controls.Add(Me.lblHyotei2)
        Me.pnlSum.Controls.Add(Me.lblHyotei1)
        Me.pnlSum.Location = New System.Drawing.Point(752, 435)
        Me.pnlSum.Name = "pnlSum"
        Me.pnlSum.Size = New System.Drawing.Size(119, 119)
        Me.pnlSum.TabIndex = 1500
        '
        'lblHyoka5
        '
        Me.lblHyoka5.AutoSize = True
        Me.lblHyoka5.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyoka5.ForeColor = System.Drawing.Color.Black
        Me.lblHyoka5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHyoka5.Location = New System.Drawing.Point(1, 81)
        Me.lblHyoka5.Name = "lblHyoka5"
        Me.lblHyoka5.Size = New System.Drawing.Size(35, 11)
        Me.lblHyoka5.TabIndex = 1417
        Me.lblHyoka5.Text = "E=999"
        Me.lblHyoka5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyoka4
        '
        Me.lblHyoka4.AutoSize = True
        Me.lblHyoka4.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyoka4.ForeColor = System.Drawing.Color.Black
        Me.lblHyoka4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHyoka4.Location = New System.Drawing.Point(1, 62)
        Me.lblHyoka4.Name = "lblHyoka4"
        Me.lblHyoka4.Size = New System.Drawing.Size(35, 11)
        Me.lblHyoka4.TabIndex = 1415
        Me.lblHyoka4.Text = "D=999"
        Me.lblHyoka4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyoka3
        '
        Me.lblHyoka3.AutoSize = True
        Me.lblHyoka3.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyoka3.ForeColor = System.Drawing.Color.Black
        Me.lblHyoka3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHyoka3.Location = New System.Drawing.Point(1, 43)
        Me.lblHyoka3.Name = "lblHyoka3"
        Me.lblHyoka3.Size = New System.Drawing.Size(35, 11)
        Me.lblHyoka3.TabIndex = 1413
        Me.lblHyoka3.Text = "C=999"
        Me.lblHyoka3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyoka2
        '
        Me.lblHyoka2.AutoSize = True
        Me.lblHyoka2.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyoka2.ForeColor = System.Drawing.Color.Black
        Me.lblHyoka2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHyoka2.Location = New System.Drawing.Point(1, 24)
        Me.lblHyoka2.Name = "lblHyoka2"
        Me.lblHyoka2.Size = New System.Drawing.Size(35, 11)
        Me.lblHyoka2.TabIndex = 1411
        Me.lblHyoka2.Text = "B=999"
        Me.lblHyoka2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyoka1
        '
        Me.lblHyoka1.AutoSize = True
        Me.lblHyoka1.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyoka1.ForeColor = System.Drawing.Color.Black
        Me.lblHyoka1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHyoka1.Location = New System.Drawing.Point(1, 5)
        Me.lblHyoka1.Name = "lblHyoka1"
        Me.lblHyoka1.Size = New System.Drawing.Size(35, 11)
        Me.lblHyoka1.TabIndex = 1409
        Me.lblHyoka1.Text = "A=999"
        Me.lblHyoka1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyotei5
        '
        Me.lblHyotei5.AutoSize = True
        Me.lblHyotei5.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyotei5.ForeColor = System.Drawing.Color.Black
        Me.lblHyotei5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHyotei5.Location = New System.Drawing.Point(38, 81)
        Me.lblHyotei5.Name = "lblHyotei5"
        Me.lblHyotei5.Size = New System.Drawing.Size(35, 11)
        Me.lblHyotei5.TabIndex = 1418
        Me.lblHyotei5.Text = "1=999"
        Me.lblHyotei5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyotei4
        '
        Me.lblHyotei4.AutoSize = True
        Me.lblHyotei4.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyotei4.ForeColor = System.Drawing.Color.Black
        Me.lblHyotei4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHyotei4.Location = New System.Drawing.Point(38, 62)
        Me.lblHyotei4.Name = "lblHyotei4"
        Me.lblHyotei4.Size = New System.Drawing.Size(35, 11)
        Me.lblHyotei4.TabIndex = 1416
        Me.lblHyotei4.Text = "2=999"
        Me.lblHyotei4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyotei3
        '
        Me.lblHyotei3.AutoSize = True
        Me.lblHyotei3.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyotei3.ForeColor = System.Drawing.Color.Black
        Me.lblHyotei3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHyotei3.Location = New System.Drawing.Point(38, 43)
        Me.lblHyotei3.Name = "lblHyotei3"
        Me.lblHyotei3.Size = New System.Drawing.Size(35, 11)
        Me.lblHyotei3.TabIndex = 1414
        Me.lblHyotei3.Text = "3=999"
        Me.lblHyotei3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyotei2
        '
        Me.lblHyotei2.AutoSize = True
        Me.lblHyotei2.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyotei2.ForeColor = System.Drawing.Color.Black
        Me.lblHyotei2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHyotei2.Location = New System.Drawing.Point(38, 24)
        Me.lblHyotei2.Name = "lblHyotei2"
        Me.lblHyotei2.Size = New System.Drawing.Size(35, 11)
        Me.lblHyotei2.TabIndex = 1412
        Me.lblHyotei2.Text = "4=999"
        Me.lblHyotei2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyotei1
        '
        Me.lblHyotei1.AutoSize = True
        Me.lblHyotei1.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyotei1.ForeColor = System.Drawing.Color.Black
        Me.lblHyotei1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHyotei1.Location = New System.Drawing.Point(38, 5)
        Me.lblHyotei1.Name = "lblHyotei1"
        Me.lblHyotei1.Size = New System.Drawing.Size(35, 11)
        Me.lblHyotei1.TabIndex = 1410
        Me.lblHyotei1.Text = "5=999"
        Me.lblHyotei1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlNenkan
        '
        Me.pnlNenkan.ArrangeValue = 2
        Me.pnlNenkan.BackColor = System.Drawing.Color.White
        Me.pnlNenkan.Controls.Add(Me.Label1)
        Me.pnlNenkan.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlNenkan.Location = New System.Drawing.Point(0, 0)
        Me.pnlNenkan.Name = "pnlNenkan"
        Me.pnlNenkan.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlNenkan.Size = New System.Drawing.Size(212, 181)
        Me.pnlNenkan.TabIndex = 13
        Me.pnlNenkan.Title = "順位の付け方"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label1.Location = New System.Drawing.Point(18, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 137)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "・学級担任が指導要録資" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  料に入力した評価を表" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　示しています。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "・4教科(1･2年は2教科)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  の各観点の評価を，" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  A=3点／B=2点／C=1点" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  に換算して，その合計" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  点  で順位を算出して" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  います。"
        '
        'cmbSex
        '
        Me.cmbSex.BackColor = System.Drawing.Color.Transparent
        Me.cmbSex.BorderColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.cmbSex.BorderWidth = 2
        Me.cmbSex.DisplayItems = 8
        Me.cmbSex.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold)
        Me.cmbSex.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.cmbSex.Location = New System.Drawing.Point(439, 7)
        Me.cmbSex.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cmbSex.Name = "cmbSex"
        Me.cmbSex.Radius = 10
        Me.cmbSex.SelectedIndex = -1
        Me.cmbSex.SelectedItem = Nothing
        Me.cmbSex.SelectedValue = -1
        Me.cmbSex.Size = New System.Drawing.Size(136, 33)
        Me.cmbSex.TabIndex = 49
        '
        'ComHimaSubPanel1
        '
        Me.ComHimaSubPanel1.BackColor = System.Drawing.Color.White
        Me.ComHimaSubPanel1.Controls.Add(Me.Label2)
        Me.ComHimaSubPanel1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel1.Location = New System.Drawing.Point(0, 189)
        Me.ComHimaSubPanel1.Name = "ComHimaSubPanel1"
        Me.ComHimaSubPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.ComHimaSubPanel1.Size = New System.Drawing.Size(212, 173)
        Me.ComHimaSubPanel1.TabIndex = 14
        Me.ComHimaSubPanel1.Title = "個人カードの出力"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label2.Location = New System.Drawing.Point(19, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(190, 116)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "「印刷」もしくは「Excel出力」で「個人カード」を選択することで，" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "学級編成時に活用できる学級編成用個人カードを出力できます。"
        '
        'F_ClassHensei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.Koumoku
        Me.IsSubDialog = True
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.総合的な学習の時間
        Me.Name = "F_ClassHensei"
        Me.Tag = ""
        Me.Title = "学級編成サポート"
        Me.全校学年コンボ使用 = True
        Me.全校年度コンボ使用 = False
        Me.全校管理 = True
        Me.全校組コンボ使用 = True
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.後期
        Me.学級コンボ使用 = False
        Me.学級情報使用 = False
        Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.出力
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.教科静的
        Me.pnlRight.ResumeLayout(False)
        Me.pnlFill.ResumeLayout(False)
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
        CType(Me.FpSpreadGak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadGak_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadR_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadD_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSum.ResumeLayout(False)
        Me.pnlSum.PerformLayout()
        Me.pnlNenkan.ResumeLayout(False)
        Me.ComHimaSubPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
