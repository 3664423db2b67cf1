<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SyukeiMin2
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
        Dim CultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", False)
        Dim InputMap1 As FarPoint.Win.Spread.InputMap
        Dim InputMap2 As FarPoint.Win.Spread.InputMap
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim ComplexBorder1 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine))
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder4 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim ComplexBorder2 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine))
        Dim LineBorder5 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder6 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim ComplexBorder3 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine))
        Dim LineBorder7 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder8 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim ComplexBorder4 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine))
        Dim LineBorder9 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim LineBorder10 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.Color.Black)
        Dim ComplexBorder5 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine))
        Dim ComplexBorder6 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None))
        Dim ComplexBorder7 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None))
        Dim ComplexBorder8 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None))
        Me.XlsCreator1 = New ComControl.ComExcel(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pnlOrder = New ComControl.ComHimaSubPanel()
        Me.cmbSort = New ComControl.ComClassicComboBox()
        Me.rdbOrder2 = New ComControl.ComRadioButton()
        Me.rdbOrder1 = New ComControl.ComRadioButton()
        Me.FpSpread1 = New ComSpread.ComSpread()
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblKansan = New System.Windows.Forms.Label()
        Me.ComHimaSubPanel1 = New ComControl.ComHimaSubPanel()
        Me.rdbKanten2 = New ComControl.ComRadioButton()
        Me.rdbKanten1 = New ComControl.ComRadioButton()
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
        Me.pnlOrder.SuspendLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ComHimaSubPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.ComHimaSubPanel1)
        Me.pnlRight.Controls.Add(Me.lblKansan)
        Me.pnlRight.Controls.Add(Me.pnlOrder)
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.FpSpread1)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(168, 7)
        '
        'XlsCreator1
        '
        Me.XlsCreator1.AppParams = Nothing
        Me.XlsCreator1.ChangeNameAddressMode = False
        Me.XlsCreator1.ChangeRefSheetAddressMode = False
        Me.XlsCreator1.TemporaryPath = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 23)
        Me.Label6.TabIndex = 0
        '
        'pnlOrder
        '
        Me.pnlOrder.ArrangeValue = 1
        Me.pnlOrder.BackColor = System.Drawing.Color.White
        Me.pnlOrder.Controls.Add(Me.cmbSort)
        Me.pnlOrder.Controls.Add(Me.rdbOrder2)
        Me.pnlOrder.Controls.Add(Me.rdbOrder1)
        Me.pnlOrder.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlOrder.Location = New System.Drawing.Point(0, 0)
        Me.pnlOrder.Name = "pnlOrder"
        Me.pnlOrder.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlOrder.Size = New System.Drawing.Size(212, 111)
        Me.pnlOrder.TabIndex = 2699
        Me.pnlOrder.Title = "並び順"
        '
        'cmbSort
        '
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.FirstBrank = False
        Me.cmbSort.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSort.FormattingEnabled = True
        Me.cmbSort.IntegralHeight = False
        Me.cmbSort.Location = New System.Drawing.Point(32, 78)
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.Size = New System.Drawing.Size(127, 23)
        Me.cmbSort.TabIndex = 2
        Me.cmbSort.Value = ""
        '
        'rdbOrder2
        '
        Me.rdbOrder2.AutoSize = True
        Me.rdbOrder2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.rdbOrder2.ForeColor = System.Drawing.Color.Black
        Me.rdbOrder2.Location = New System.Drawing.Point(20, 57)
        Me.rdbOrder2.Name = "rdbOrder2"
        Me.rdbOrder2.Size = New System.Drawing.Size(70, 19)
        Me.rdbOrder2.TabIndex = 1
        Me.rdbOrder2.Text = "成績順"
        Me.rdbOrder2.UseVisualStyleBackColor = True
        '
        'rdbOrder1
        '
        Me.rdbOrder1.AutoSize = True
        Me.rdbOrder1.Checked = True
        Me.rdbOrder1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.rdbOrder1.ForeColor = System.Drawing.Color.Black
        Me.rdbOrder1.Location = New System.Drawing.Point(20, 36)
        Me.rdbOrder1.Name = "rdbOrder1"
        Me.rdbOrder1.Size = New System.Drawing.Size(100, 19)
        Me.rdbOrder1.TabIndex = 0
        Me.rdbOrder1.TabStop = True
        Me.rdbOrder1.Text = "出席番号順"
        Me.rdbOrder1.UseVisualStyleBackColor = True
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, 観点　　　"
        Me.FpSpread1.AllowUserToTouchZoom = False
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FpSpread1.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.CellModified = False
        Me.FpSpread1.ClipboardPasteFlg = True
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.EditCell = Nothing
        Me.FpSpread1.EnterMove = True
        Me.FpSpread1.ExcelPaste = False
        Me.FpSpread1.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.なし
        Me.FpSpread1.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.なし
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread1.LastExecActionH = ComSpread.ComSpread.最終セルアクション.なし
        Me.FpSpread1.LastExecActionV = ComSpread.ComSpread.最終セルアクション.なし
        Me.FpSpread1.Location = New System.Drawing.Point(7, 8)
        Me.FpSpread1.MoveCellAction = ComSpread.ComSpread.カーソル方向.無し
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
        Me.FpSpread1.ShowGrippersInEditingStatus = False
        Me.FpSpread1.Size = New System.Drawing.Size(858, 536)
        Me.FpSpread1.SubjectWordWrapEndRow = Nothing
        Me.FpSpread1.SubjectWordWrapPairMoveRow = -1
        Me.FpSpread1.SubjectWordWrapStaRow = Nothing
        Me.FpSpread1.TabIndex = 1480
        Me.FpSpread1.TangenWordWrapEndColumn = Nothing
        Me.FpSpread1.TangenWordWrapStaColumn = Nothing
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread1.VerticalScrollBar.TabIndex = 17
        Me.FpSpread1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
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
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.Control), "CustomUndoAction")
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
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)), FarPoint.Win.Spread.SpreadActions.ExtendToNextRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)), FarPoint.Win.Spread.SpreadActions.ExtendToNextColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToPreviousPageOfRows)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Next, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextPageOfRows)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToPreviousPageOfColumns)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Next, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToNextPageOfColumns)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousPageOfRows)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Next, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextPageOfRows)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousPageOfColumns)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Next, CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)), FarPoint.Win.Spread.SpreadActions.ExtendToNextPageOfColumns)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToFirstColumn)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[End], System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToLastColumn)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToFirstCell)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[End], System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToLastCell)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToFirstColumn)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[End], System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToLastColumn)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)), FarPoint.Win.Spread.SpreadActions.ExtendToFirstCell)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[End], CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)), FarPoint.Win.Spread.SpreadActions.ExtendToLastCell)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Space, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.SelectColumn)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Space, CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)), FarPoint.Win.Spread.SpreadActions.SelectSheet)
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
        Me.FpSpread1.SetViewportLeftColumn(0, 0, 2)
        Me.FpSpread1.SetViewportTopRow(0, 0, 5)
        Me.FpSpread1.SetActiveViewport(0, -1, -1)
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 3
        Me.FpSpread1_Sheet1.RowCount = 6
        Me.FpSpread1_Sheet1.AllowGroup = True
        Me.FpSpread1_Sheet1.AlternatingRows.Get(0).BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Border = LineBorder1
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).RowSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Value = "観点　　　"
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Border = LineBorder2
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Border = ComplexBorder1
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Border = LineBorder3
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Value = "単元名　　"
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Border = LineBorder4
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).Border = ComplexBorder2
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).Border = LineBorder5
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).Value = "観点　　　"
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(2, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(2, 1).Border = LineBorder6
        Me.FpSpread1_Sheet1.Cells.Get(2, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(2, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(2, 1).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(2, 1).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(2, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(2, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(2, 2).Border = ComplexBorder3
        Me.FpSpread1_Sheet1.Cells.Get(2, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(2, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(2, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).Border = LineBorder7
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).ColumnSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).Value = "配点　　　"
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(3, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(3, 1).Border = LineBorder8
        Me.FpSpread1_Sheet1.Cells.Get(3, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(3, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(3, 1).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(3, 1).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(3, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(3, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(3, 2).Border = ComplexBorder4
        Me.FpSpread1_Sheet1.Cells.Get(3, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(3, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(3, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).Border = LineBorder9
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).ColumnSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).Value = "学級平均　"
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(4, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(4, 1).Border = LineBorder10
        Me.FpSpread1_Sheet1.Cells.Get(4, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(4, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(4, 1).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(4, 1).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(4, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(4, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(4, 2).Border = ComplexBorder5
        Me.FpSpread1_Sheet1.Cells.Get(4, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(4, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(4, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).Border = ComplexBorder6
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).ParseFormatInfo = CType(CultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread1_Sheet1.Cells.Get(5, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).Value = 1
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(5, 1).Border = ComplexBorder7
        Me.FpSpread1_Sheet1.Cells.Get(5, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(5, 1).Value = "山田　花子"
        Me.FpSpread1_Sheet1.Cells.Get(5, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(5, 2).Border = ComplexBorder8
        Me.FpSpread1_Sheet1.Cells.Get(5, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(5, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(5, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 24.0!
        Me.FpSpread1_Sheet1.Columns.Get(1).Width = 106.0!
        Me.FpSpread1_Sheet1.Columns.Get(2).Width = 32.0!
        Me.FpSpread1_Sheet1.FrozenColumnCount = 2
        Me.FpSpread1_Sheet1.FrozenRowCount = 5
        Me.FpSpread1_Sheet1.RestrictColumns = True
        Me.FpSpread1_Sheet1.RestrictRows = True
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.Rows.Get(2).Height = 85.0!
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lblKansan
        '
        Me.lblKansan.AutoSize = True
        Me.lblKansan.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKansan.Location = New System.Drawing.Point(4, 212)
        Me.lblKansan.Name = "lblKansan"
        Me.lblKansan.Size = New System.Drawing.Size(15, 15)
        Me.lblKansan.TabIndex = 2701
        Me.lblKansan.Text = "A" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ComHimaSubPanel1
        '
        Me.ComHimaSubPanel1.ArrangeValue = 1
        Me.ComHimaSubPanel1.BackColor = System.Drawing.Color.White
        Me.ComHimaSubPanel1.Controls.Add(Me.rdbKanten2)
        Me.ComHimaSubPanel1.Controls.Add(Me.rdbKanten1)
        Me.ComHimaSubPanel1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel1.Location = New System.Drawing.Point(0, 120)
        Me.ComHimaSubPanel1.Name = "ComHimaSubPanel1"
        Me.ComHimaSubPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.ComHimaSubPanel1.Size = New System.Drawing.Size(212, 86)
        Me.ComHimaSubPanel1.TabIndex = 2702
        Me.ComHimaSubPanel1.Title = "観点"
        '
        'rdbKanten2
        '
        Me.rdbKanten2.AutoSize = True
        Me.rdbKanten2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.rdbKanten2.ForeColor = System.Drawing.Color.Black
        Me.rdbKanten2.Location = New System.Drawing.Point(20, 57)
        Me.rdbKanten2.Name = "rdbKanten2"
        Me.rdbKanten2.Size = New System.Drawing.Size(185, 19)
        Me.rdbKanten2.TabIndex = 1
        Me.rdbKanten2.Text = "評価領域別(技能別)表示"
        Me.rdbKanten2.UseVisualStyleBackColor = True
        '
        'rdbKanten1
        '
        Me.rdbKanten1.AutoSize = True
        Me.rdbKanten1.Checked = True
        Me.rdbKanten1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.rdbKanten1.ForeColor = System.Drawing.Color.Black
        Me.rdbKanten1.Location = New System.Drawing.Point(20, 36)
        Me.rdbKanten1.Name = "rdbKanten1"
        Me.rdbKanten1.Size = New System.Drawing.Size(100, 19)
        Me.rdbKanten1.TabIndex = 0
        Me.rdbKanten1.TabStop = True
        Me.rdbKanten1.Text = "観点別表示"
        Me.rdbKanten1.UseVisualStyleBackColor = True
        '
        'F_SyukeiMin2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.eアイコン_学習
        Me.IsSubDialog = True
        Me.Name = "F_SyukeiMin2"
        Me.Tag = ""
        Me.Title = "プリント・テスト得点集計表"
        Me.体育表示 = False
        Me.図工表示 = False
        Me.外国語表示 = False
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.全学期
        Me.家庭表示 = False
        Me.理科表示 = False
        Me.生活表示 = False
        Me.社会表示 = False
        Me.観点別パネル = Me.ComHimaSubPanel1
        Me.観点別ラジオ = Me.rdbKanten1
        Me.音楽表示 = False
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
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
        Me.pnlOrder.ResumeLayout(False)
        Me.pnlOrder.PerformLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ComHimaSubPanel1.ResumeLayout(False)
        Me.ComHimaSubPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XlsCreator1 As ComControl.ComExcel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnlOrder As ComControl.ComHimaSubPanel
    Friend WithEvents rdbOrder2 As ComControl.ComRadioButton
    Friend WithEvents rdbOrder1 As ComControl.ComRadioButton
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lblKansan As System.Windows.Forms.Label
    Friend WithEvents cmbSort As ComControl.ComClassicComboBox
    Friend WithEvents ComHimaSubPanel1 As ComControl.ComHimaSubPanel
    Friend WithEvents rdbKanten2 As ComControl.ComRadioButton
    Friend WithEvents rdbKanten1 As ComControl.ComRadioButton
End Class
