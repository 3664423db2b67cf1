<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SetteiMini1
    Inherits ComControl.ComHimaFormC

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim InputMap1 As FarPoint.Win.Spread.InputMap
        Dim InputMap2 As FarPoint.Win.Spread.InputMap
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_SetteiMini1))
        Dim Spin1 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Dim Spin3 As GrapeCity.Win.Input.Interop.Spin
        Dim Spin2 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Spin3 = New GrapeCity.Win.Input.Interop.Spin()
        Me.XlsCreator1 = New JalvoRia.ExcelCreator.Xls.XlsCreator(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblGokei = New System.Windows.Forms.Label()
        Me.lblTestGokei = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FpSpread1 = New ComSpread.ComSpread()
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.chkHanei = New ComControl.ComCheckBox()
        Me.cmbTextBook = New ComControl.ComClassicComboBox()
        Me.cmbSyurui = New ComControl.ComClassicComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.numRitsu = New ComControl.ComNumber()
        Me.numKijunA = New ComControl.ComNumber()
        Me.numKijunB = New ComControl.ComNumber()
        Me.btnTangenIrekae = New ComControl.ComHimaButton()
        Me.pnlGengo = New ComControl.ComHimaSubPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComHimaSubPanel1 = New ComControl.ComHimaSubPanel()
        Me.btnDown1 = New ComControl.ComButton()
        Me.btnUp1 = New ComControl.ComButton()
        InputMap1 = New FarPoint.Win.Spread.InputMap()
        InputMap1.Parent = New FarPoint.Win.Spread.InputMap()
        InputMap2 = New FarPoint.Win.Spread.InputMap()
        InputMap2.Parent = New FarPoint.Win.Spread.InputMap()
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
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numRitsu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numKijunA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numKijunB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGengo.SuspendLayout()
        Me.ComHimaSubPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.ComHimaSubPanel1)
        Me.pnlRight.Controls.Add(Me.pnlGengo)
        Me.pnlRight.Controls.Add(Me.btnTangenIrekae)
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.btnDown1)
        Me.pnlFill.Controls.Add(Me.btnUp1)
        Me.pnlFill.Controls.Add(Me.numKijunB)
        Me.pnlFill.Controls.Add(Me.numKijunA)
        Me.pnlFill.Controls.Add(Me.FpSpread1)
        Me.pnlFill.Controls.Add(Me.cmbTextBook)
        Me.pnlFill.Controls.Add(Me.cmbSyurui)
        Me.pnlFill.Controls.Add(Me.Label8)
        Me.pnlFill.Controls.Add(Me.Label9)
        Me.pnlFill.Controls.Add(Me.Label10)
        Me.pnlFill.Controls.Add(Me.Label12)
        Me.pnlFill.Controls.Add(Me.Label14)
        Me.pnlFill.Controls.Add(Me.Label15)
        Me.pnlFill.Controls.Add(Me.Label16)
        Me.pnlFill.Controls.Add(Me.Label17)
        Me.pnlFill.Controls.Add(Me.Label37)
        Me.pnlFill.Controls.Add(Me.Label18)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(147, 7)
        '
        'pnlUndoRedo
        '
        Me.pnlUndoRedo.Location = New System.Drawing.Point(932, 65)
        '
        'XlsCreator1
        '
        Me.XlsCreator1.TemporaryPath = ""
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.LightYellow
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.Label6.Location = New System.Drawing.Point(33, -24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(367, 19)
        Me.Label6.TabIndex = 1990
        Me.Label6.Text = "学力調査トレーニングの得点を入力します。"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(139, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 18)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "点"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGokei
        '
        Me.lblGokei.BackColor = System.Drawing.Color.Transparent
        Me.lblGokei.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGokei.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblGokei.Location = New System.Drawing.Point(80, 48)
        Me.lblGokei.Name = "lblGokei"
        Me.lblGokei.Size = New System.Drawing.Size(58, 18)
        Me.lblGokei.TabIndex = 5
        Me.lblGokei.Text = "99999"
        Me.lblGokei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTestGokei
        '
        Me.lblTestGokei.BackColor = System.Drawing.Color.Transparent
        Me.lblTestGokei.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTestGokei.Location = New System.Drawing.Point(127, 126)
        Me.lblTestGokei.Name = "lblTestGokei"
        Me.lblTestGokei.Size = New System.Drawing.Size(47, 18)
        Me.lblTestGokei.TabIndex = 2716
        Me.lblTestGokei.Text = "999"
        Me.lblTestGokei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(171, 126)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 18)
        Me.Label13.TabIndex = 2715
        Me.Label13.Text = "点"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 105)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(178, 18)
        Me.Label1.TabIndex = 2714
        Me.Label1.Text = "*テストの配点合計"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, 単元"
        Me.FpSpread1.AllowUserToTouchZoom = False
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.CellModified = False
        Me.FpSpread1.ClipboardPasteFlg = True
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.DownKeyAction = ComSpread.ComSpread.移動方向.右_移動しない
        Me.FpSpread1.EditCell = Nothing
        Me.FpSpread1.EditModePermanent = True
        Me.FpSpread1.EditModeReplace = True
        Me.FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.下_移動
        Me.FpSpread1.EnterMove = True
        Me.FpSpread1.ExcelPaste = False
        Me.FpSpread1.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.無し
        Me.FpSpread1.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.無し
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpread1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.5!)
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpread1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FpSpread1.LastExecActionH = ComSpread.ComSpread.最終セルアクション.無し
        Me.FpSpread1.LastExecActionV = ComSpread.ComSpread.最終セルアクション.無し
        Me.FpSpread1.Location = New System.Drawing.Point(36, 42)
        Me.FpSpread1.MoveCellAction = ComSpread.ComSpread.カーソル方向.下
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.PairSpread = Nothing
        Me.FpSpread1.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Disabled
        Me.FpSpread1.PasteFromExcel = False
        Me.FpSpread1.PasteNextSpread = Nothing
        Me.FpSpread1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.ScrollBarControl = True
        Me.FpSpread1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread1.SetContextMenu = True
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.左_移動
        Me.FpSpread1.ShowGrippersInEditingStatus = False
        Me.FpSpread1.Size = New System.Drawing.Size(668, 505)
        Me.FpSpread1.SubjectWordWrapEndRow = Nothing
        Me.FpSpread1.SubjectWordWrapPairMoveRow = -1
        Me.FpSpread1.SubjectWordWrapStaRow = Nothing
        Me.FpSpread1.TabIndex = 0
        Me.FpSpread1.TabKeyAction = ComSpread.ComSpread.移動方向.下_移動
        Me.FpSpread1.TangenWordWrapEndColumn = Nothing
        Me.FpSpread1.TangenWordWrapStaColumn = Nothing
        Me.FpSpread1.UpKeyAction = ComSpread.ComSpread.移動方向.右_移動
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread1.VerticalScrollBar.TabIndex = 57
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        InputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Back, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.StartEditing)
        InputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.StartEditing)
        InputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke("="c), FarPoint.Win.Spread.SpreadActions.StartEditingFormula)
        InputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopy)
        InputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.V, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardPasteAll)
        InputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.X, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCut)
        InputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Insert, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopy)
        InputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Delete, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ClipboardCut)
        InputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Insert, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ClipboardPasteAll)
        InputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F4, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.ShowSubEditor)
        InputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Space, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.SelectRow)
        InputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.Undo)
        InputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Y, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.Redo)
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap1)
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToPreviousRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToPreviousColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToPreviousRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToPreviousColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToPreviousPageOfRows)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Next, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextPageOfRows)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToPreviousPageOfColumns)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Next, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToNextPageOfColumns)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousPageOfRows)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Next, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextPageOfRows)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousPageOfColumns)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Next, System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextPageOfColumns)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToFirstColumn)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[End], System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToLastColumn)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToFirstCell)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[End], System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToLastCell)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToFirstColumn)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[End], System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToLastColumn)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToFirstCell)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[End], System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToLastCell)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Space, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.SelectColumn)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Space, System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.SelectSheet)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Escape, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.CancelEditing)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.StopEditing)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnWrap)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.MoveToPreviousColumnWrap)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.ClearCell)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F3, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.DateTimeNow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F4, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.ShowSubEditor)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Alt), FarPoint.Win.Spread.SpreadActions.ComboShowList)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Alt), FarPoint.Win.Spread.SpreadActions.ComboShowList)
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
        Me.FpSpread1.SetViewportTopRow(0, 0, 1)
        Me.FpSpread1.SetActiveViewport(0, -1, 0)
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 7
        Me.FpSpread1_Sheet1.RowCount = 41
        Me.FpSpread1_Sheet1.FrozenRowCount = 1
        Me.FpSpread1_Sheet1.Models = CType(resources.GetObject("FpSpread1_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'chkHanei
        '
        Me.chkHanei.BackColor = System.Drawing.Color.Transparent
        Me.chkHanei.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkHanei.Location = New System.Drawing.Point(10, 5)
        Me.chkHanei.MoveType = ComControl.ComCheckBox.遷移タイプ.Tabと矢印キー
        Me.chkHanei.Name = "chkHanei"
        Me.chkHanei.Size = New System.Drawing.Size(199, 44)
        Me.chkHanei.TabIndex = 3
        Me.chkHanei.Text = "得点集計・成績分析に" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "配点合計を反映する"
        Me.chkHanei.UseVisualStyleBackColor = False
        '
        'cmbTextBook
        '
        Me.cmbTextBook.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTextBook.FirstBrank = False
        Me.cmbTextBook.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.cmbTextBook.FormattingEnabled = True
        Me.cmbTextBook.IntegralHeight = False
        Me.cmbTextBook.Items.AddRange(New Object() {"全学期", "2学期制"})
        Me.cmbTextBook.Location = New System.Drawing.Point(281, 11)
        Me.cmbTextBook.MoveType = ComControl.ComClassicComboBox.遷移タイプ.Tabと矢印キー
        Me.cmbTextBook.Name = "cmbTextBook"
        Me.cmbTextBook.Size = New System.Drawing.Size(64, 23)
        Me.cmbTextBook.TabIndex = 1
        Me.cmbTextBook.Value = ""
        '
        'cmbSyurui
        '
        Me.cmbSyurui.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSyurui.FirstBrank = False
        Me.cmbSyurui.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.cmbSyurui.FormattingEnabled = True
        Me.cmbSyurui.IntegralHeight = False
        Me.cmbSyurui.Items.AddRange(New Object() {"全学期"})
        Me.cmbSyurui.Location = New System.Drawing.Point(84, 11)
        Me.cmbSyurui.MoveType = ComControl.ComClassicComboBox.遷移タイプ.Tabと矢印キー
        Me.cmbSyurui.Name = "cmbSyurui"
        Me.cmbSyurui.Size = New System.Drawing.Size(107, 23)
        Me.cmbSyurui.TabIndex = 0
        Me.cmbSyurui.Value = ""
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(710, 524)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 23)
        Me.Label8.TabIndex = 2708
        Me.Label8.Text = "Ｂ"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(196, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(19, 23)
        Me.Label9.TabIndex = 2706
        Me.Label9.Text = "⇒"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.DeepPink
        Me.Label10.Location = New System.Drawing.Point(710, 493)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 23)
        Me.Label10.TabIndex = 2707
        Me.Label10.Text = "Ａ"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(778, 492)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 23)
        Me.Label12.TabIndex = 2709
        Me.Label12.Text = "％以上"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(220, 12)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(55, 23)
        Me.Label14.TabIndex = 2705
        Me.Label14.Text = "教科書"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(778, 523)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(55, 23)
        Me.Label15.TabIndex = 2710
        Me.Label15.Text = "％以上"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(40, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(42, 23)
        Me.Label16.TabIndex = 2704
        Me.Label16.Text = "種類"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(40, 3)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(531, 22)
        Me.Label17.TabIndex = 2703
        Me.Label17.Text = "教科のボタンをクリックして、種類～教科書を選択してください。"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label17.Visible = False
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label37.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.White
        Me.Label37.Location = New System.Drawing.Point(709, 88)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(27, 102)
        Me.Label37.TabIndex = 2700
        Me.Label37.Text = "単元の移動"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label37.Visible = False
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(507, 14)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(344, 18)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "点に換算して得点集計・成績分析に反映する。"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label18.Visible = False
        '
        'numRitsu
        '
        Me.numRitsu.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.numRitsu.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("####0.##", "", "", "-", "", "", "")
        Me.numRitsu.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Right, True, GrapeCity.Win.Input.Interop.Visibility.Inherit)
        Me.numRitsu.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numRitsu.Format = New GrapeCity.Win.Input.Interop.NumberFormat("####0", "", "", "-", "", "", "")
        Me.numRitsu.Location = New System.Drawing.Point(91, 69)
        Me.numRitsu.MaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.numRitsu.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numRitsu.MoveType = ComControl.ComNumber.遷移タイプ.Tabと矢印キー
        Me.numRitsu.Name = "numRitsu"
        Me.numRitsu.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numRitsu.Size = New System.Drawing.Size(44, 22)
        Spin1.Enabled = False
        Me.numRitsu.Spin = Spin1
        Me.numRitsu.TabIndex = 4
        Me.numRitsu.TagSave = False
        Me.numRitsu.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Right
        Me.numRitsu.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.numRitsu.Value = New Decimal(New Integer() {99999, 0, 0, 0})
        '
        'numKijunA
        '
        Me.numKijunA.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.numKijunA.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("####0.##", "", "", "-", "", "", "")
        Me.numKijunA.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Right, True, GrapeCity.Win.Input.Interop.Visibility.Inherit)
        Me.numKijunA.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numKijunA.Format = New GrapeCity.Win.Input.Interop.NumberFormat("##0", "", "", "-", "", "", "")
        Me.numKijunA.Location = New System.Drawing.Point(747, 493)
        Me.numKijunA.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.numKijunA.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numKijunA.MoveType = ComControl.ComNumber.遷移タイプ.Tabと矢印キー
        Me.numKijunA.Name = "numKijunA"
        Me.numKijunA.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numKijunA.Size = New System.Drawing.Size(29, 23)
        Spin2.Enabled = False
        Me.numKijunA.Spin = Spin2
        Me.numKijunA.TabIndex = 1
        Me.numKijunA.TagSave = False
        Me.numKijunA.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Right
        Me.numKijunA.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.numKijunA.Value = Nothing
        '
        'numKijunB
        '
        Me.numKijunB.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.numKijunB.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("####0.##", "", "", "-", "", "", "")
        Me.numKijunB.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Right, True, GrapeCity.Win.Input.Interop.Visibility.Inherit)
        Me.numKijunB.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numKijunB.Format = New GrapeCity.Win.Input.Interop.NumberFormat("##0", "", "", "-", "", "", "")
        Me.numKijunB.Location = New System.Drawing.Point(747, 524)
        Me.numKijunB.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.numKijunB.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numKijunB.MoveType = ComControl.ComNumber.遷移タイプ.Tabと矢印キー
        Me.numKijunB.Name = "numKijunB"
        Me.numKijunB.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numKijunB.Size = New System.Drawing.Size(29, 23)
        Spin3.Enabled = False
        Me.numKijunB.Spin = Spin3
        Me.numKijunB.TabIndex = 2
        Me.numKijunB.TagSave = False
        Me.numKijunB.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Right
        Me.numKijunB.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.numKijunB.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'btnTangenIrekae
        '
        Me.btnTangenIrekae.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnTangenIrekae.BackColor = System.Drawing.Color.Transparent
        Me.btnTangenIrekae.ImageName = "単元の入れ替え"
        Me.btnTangenIrekae.Location = New System.Drawing.Point(14, 213)
        Me.btnTangenIrekae.Name = "btnTangenIrekae"
        Me.btnTangenIrekae.Size = New System.Drawing.Size(185, 33)
        Me.btnTangenIrekae.TabIndex = 0
        Me.btnTangenIrekae.TabStop = False
        '
        'pnlGengo
        '
        Me.pnlGengo.ArrangeValue = 2
        Me.pnlGengo.BackColor = System.Drawing.Color.White
        Me.pnlGengo.Controls.Add(Me.Label4)
        Me.pnlGengo.Controls.Add(Me.Label3)
        Me.pnlGengo.Controls.Add(Me.Label2)
        Me.pnlGengo.Controls.Add(Me.lblTestGokei)
        Me.pnlGengo.Controls.Add(Me.Label13)
        Me.pnlGengo.Controls.Add(Me.lblGokei)
        Me.pnlGengo.Controls.Add(Me.Label1)
        Me.pnlGengo.Controls.Add(Me.numRitsu)
        Me.pnlGengo.Controls.Add(Me.Label11)
        Me.pnlGengo.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlGengo.Location = New System.Drawing.Point(0, 0)
        Me.pnlGengo.Name = "pnlGengo"
        Me.pnlGengo.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlGengo.Size = New System.Drawing.Size(212, 150)
        Me.pnlGengo.TabIndex = 3
        Me.pnlGengo.Title = "配点合計の反映"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(157, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 18)
        Me.Label4.TabIndex = 2717
        Me.Label4.Text = "を"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(139, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 18)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "に換算"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 18)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "配点合計"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComHimaSubPanel1
        '
        Me.ComHimaSubPanel1.ArrangeValue = 2
        Me.ComHimaSubPanel1.BackColor = System.Drawing.Color.White
        Me.ComHimaSubPanel1.Controls.Add(Me.chkHanei)
        Me.ComHimaSubPanel1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel1.Location = New System.Drawing.Point(0, 151)
        Me.ComHimaSubPanel1.Name = "ComHimaSubPanel1"
        Me.ComHimaSubPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.ComHimaSubPanel1.Size = New System.Drawing.Size(212, 52)
        Me.ComHimaSubPanel1.TabIndex = 4
        '
        'btnDown1
        '
        Me.btnDown1.BackColor = System.Drawing.SystemColors.Control
        Me.btnDown1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDown1.Font = New System.Drawing.Font("HG創英角ｺﾞｼｯｸUB", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDown1.ForeColor = System.Drawing.Color.Black
        Me.btnDown1.Location = New System.Drawing.Point(710, 290)
        Me.btnDown1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnDown1.Name = "btnDown1"
        Me.btnDown1.Size = New System.Drawing.Size(34, 83)
        Me.btnDown1.TabIndex = 2712
        Me.btnDown1.TabStop = False
        Me.btnDown1.Text = "↓"
        Me.btnDown1.UseVisualStyleBackColor = False
        '
        'btnUp1
        '
        Me.btnUp1.BackColor = System.Drawing.SystemColors.Control
        Me.btnUp1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUp1.Font = New System.Drawing.Font("HG創英角ｺﾞｼｯｸUB", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUp1.ForeColor = System.Drawing.Color.Black
        Me.btnUp1.Location = New System.Drawing.Point(710, 198)
        Me.btnUp1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnUp1.Name = "btnUp1"
        Me.btnUp1.Size = New System.Drawing.Size(34, 83)
        Me.btnUp1.TabIndex = 2711
        Me.btnUp1.TabStop = False
        Me.btnUp1.Text = "↑"
        Me.btnUp1.UseVisualStyleBackColor = False
        '
        'F_SetteiMini1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.EXCELボタン = False
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.Non
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.形成プリント設定
        Me.Name = "F_SetteiMini1"
        Me.Tag = ""
        Me.Title = "形成プリント設定"
        Me.UseMaximumButton = False
        Me.体育表示 = False
        Me.印刷ボタン = ComControl.ComHimaFormB.印刷種類.直接
        Me.図工表示 = False
        Me.外国語表示 = False
        Me.学級コンボ使用 = False
        Me.家庭表示 = False
        Me.理科表示 = False
        Me.生活表示 = False
        Me.社会表示 = False
        Me.音楽表示 = False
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
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numRitsu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numKijunA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numKijunB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGengo.ResumeLayout(False)
        Me.ComHimaSubPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XlsCreator1 As JalvoRia.ExcelCreator.Xls.XlsCreator
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblGokei As System.Windows.Forms.Label
    Friend WithEvents lblTestGokei As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents chkHanei As ComControl.ComCheckBox
    Friend WithEvents cmbTextBook As ComControl.ComClassicComboBox
    Friend WithEvents cmbSyurui As ComControl.ComClassicComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents numKijunB As ComControl.ComNumber
    Friend WithEvents numKijunA As ComControl.ComNumber
    Friend WithEvents numRitsu As ComControl.ComNumber
    Friend WithEvents btnTangenIrekae As ComControl.ComHimaButton
    Friend WithEvents pnlGengo As ComControl.ComHimaSubPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComHimaSubPanel1 As ComControl.ComHimaSubPanel
    Friend WithEvents btnDown1 As ComControl.ComButton
    Friend WithEvents btnUp1 As ComControl.ComButton
End Class
