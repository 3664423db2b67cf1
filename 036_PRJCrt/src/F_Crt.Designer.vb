<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Crt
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
        Dim CustomScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim InputMap1 As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap()
        Dim InputMap2 As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap()
        Dim InputMap3 As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap()
        Dim InputMap4 As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Crt))
        Me.XlsCreator1 = New JalvoRia.ExcelCreator.Xls.XlsCreator(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FpSpread1 = New ComSpread.ComSpread()
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnClear = New ComControl.ComHimaButton()
        Me.Panel3 = New ComControl.ComHimaSubPanel()
        Me.rdbCursor2 = New ComControl.ComRadioButton()
        Me.rdbCursor1 = New ComControl.ComRadioButton()
        Me.FpSpread2 = New ComSpread.ComSpread()
        Me.FpSpread2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Panel5 = New ComControl.ComHimaSubPanel()
        Me.chkHyoji = New ComControl.ComCheckBox()
        Me.ComHimaSubPanel1 = New ComControl.ComHimaSubPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComHimaSubPanel2 = New ComControl.ComHimaSubPanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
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
        Me.Panel3.SuspendLayout()
        CType(Me.FpSpread2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.ComHimaSubPanel1.SuspendLayout()
        Me.ComHimaSubPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.Panel5)
        Me.pnlRight.Controls.Add(Me.Panel3)
        Me.pnlRight.Controls.Add(Me.btnClear)
        Me.pnlRight.Controls.Add(Me.ComHimaSubPanel2)
        Me.pnlRight.Controls.Add(Me.ComHimaSubPanel1)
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
        Me.pnlFill.Controls.Add(Me.FpSpread2)
        Me.pnlFill.Controls.Add(Me.FpSpread1)
        Me.pnlFill.Controls.Add(Me.Label6)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(32, 7)
        '
        'pnlUndoRedo
        '
        Me.pnlUndoRedo.Location = New System.Drawing.Point(1043, 67)
        '
        'XlsCreator1
        '
        Me.XlsCreator1.DoubleMode = False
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
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, "
        Me.FpSpread1.AllowUserToTouchZoom = False
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.CellModified = False
        Me.FpSpread1.ClipboardPasteFlg = True
        Me.FpSpread1.ColumnsFromExcel = CType(10, Short)
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.DownKeyAction = ComSpread.ComSpread.移動方向.セル下端
        Me.FpSpread1.EditCell = Nothing
        Me.FpSpread1.EditingValidateFlg = True
        Me.FpSpread1.EditModePermanent = True
        Me.FpSpread1.EditModeReplace = True
        Me.FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.セル右端
        Me.FpSpread1.EnterMove = True
        Me.FpSpread1.ExcelPaste = False
        Me.FpSpread1.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.なし
        Me.FpSpread1.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.なし
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpread1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = CustomScrollBarRenderer1
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1.LastExecActionH = ComSpread.ComSpread.最終セルアクション.なし
        Me.FpSpread1.LastExecActionV = ComSpread.ComSpread.最終セルアクション.なし
        Me.FpSpread1.LeftKeyAction = ComSpread.ComSpread.移動方向.セル左端
        Me.FpSpread1.Location = New System.Drawing.Point(12, 12)
        Me.FpSpread1.MoveCellAction = ComSpread.ComSpread.カーソル方向.なし
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.PairSpread = Nothing
        Me.FpSpread1.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpread1.PasteFromExcel = True
        Me.FpSpread1.PasteNextSpread = Nothing
        Me.FpSpread1.RetainSelectionBlock = False
        Me.FpSpread1.RightKeyAction = ComSpread.ComSpread.移動方向.セル右端
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.ScrollBarControl = True
        Me.FpSpread1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread1.SetContextMenu = True
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.ひとつ前へ
        Me.FpSpread1.ShowGrippersInEditingStatus = False
        Me.FpSpread1.Size = New System.Drawing.Size(396, 533)
        Me.FpSpread1.SubjectWordWrapEndRow = Nothing
        Me.FpSpread1.SubjectWordWrapPairMoveRow = CType(-1, Short)
        Me.FpSpread1.SubjectWordWrapStaRow = Nothing
        Me.FpSpread1.TabIndex = 0
        Me.FpSpread1.TabKeyAction = ComSpread.ComSpread.移動方向.ひとつ後ろへ
        Me.FpSpread1.TangenWordWrapEndColumn = Nothing
        Me.FpSpread1.TangenWordWrapStaColumn = Nothing
        Me.FpSpread1.UpKeyAction = ComSpread.ComSpread.移動方向.セル上端
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread1.VerticalScrollBar.TabIndex = 5
        Me.FpSpread1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap1)
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.None), "CustomSimpleActionNextRight")
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.None), "CustomSimpleActionNextLeft")
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
        Me.FpSpread1.SetViewportLeftColumn(0, 0, 2)
        Me.FpSpread1.SetViewportTopRow(0, 0, 2)
        Me.FpSpread1.SetActiveViewport(0, -1, -1)
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        '数式を計算するのに必要です。
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 13
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.RowCount = 27
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.FrozenColumnCount = 2
        Me.FpSpread1_Sheet1.FrozenRowCount = 2
        Me.FpSpread1_Sheet1.Models = CType(resources.GetObject("FpSpread1_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnClear
        '
        Me.btnClear.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnClear.BackColor = System.Drawing.Color.Transparent
        Me.btnClear.CausesValidation = False
        Me.btnClear.ImageName = "クリア"
        Me.btnClear.Location = New System.Drawing.Point(14, 189)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(185, 33)
        Me.btnClear.TabIndex = 19
        '
        'Panel3
        '
        Me.Panel3.ArrangeType = ComControl.ComHimaSubPanel.整列.高さ
        Me.Panel3.ArrangeValue = 1
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.CausesValidation = False
        Me.Panel3.Controls.Add(Me.rdbCursor2)
        Me.Panel3.Controls.Add(Me.rdbCursor1)
        Me.Panel3.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Panel3.Location = New System.Drawing.Point(0, 232)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel3.Size = New System.Drawing.Size(212, 65)
        Me.Panel3.TabIndex = 16
        Me.Panel3.Title = "カーソルの方向"
        '
        'rdbCursor2
        '
        Me.rdbCursor2.AutoSize = True
        Me.rdbCursor2.CausesValidation = False
        Me.rdbCursor2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbCursor2.Location = New System.Drawing.Point(87, 36)
        Me.rdbCursor2.Name = "rdbCursor2"
        Me.rdbCursor2.Size = New System.Drawing.Size(57, 19)
        Me.rdbCursor2.TabIndex = 1
        Me.rdbCursor2.Text = "下↓"
        Me.rdbCursor2.UseVisualStyleBackColor = True
        '
        'rdbCursor1
        '
        Me.rdbCursor1.AutoSize = True
        Me.rdbCursor1.CausesValidation = False
        Me.rdbCursor1.Checked = True
        Me.rdbCursor1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbCursor1.Location = New System.Drawing.Point(20, 36)
        Me.rdbCursor1.Name = "rdbCursor1"
        Me.rdbCursor1.Size = New System.Drawing.Size(57, 19)
        Me.rdbCursor1.TabIndex = 0
        Me.rdbCursor1.TabStop = True
        Me.rdbCursor1.Text = "右→"
        Me.rdbCursor1.UseVisualStyleBackColor = True
        '
        'FpSpread2
        '
        Me.FpSpread2.AccessibleDescription = "FpSpread2, Sheet1, Row 0, Column 0, "
        Me.FpSpread2.AllowUserToTouchZoom = False
        Me.FpSpread2.AllowUserZoom = False
        Me.FpSpread2.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread2.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread2.CellModified = False
        Me.FpSpread2.ClipboardPasteFlg = True
        Me.FpSpread2.ColumnsFromExcel = CType(10, Short)
        Me.FpSpread2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread2.DownKeyAction = ComSpread.ComSpread.移動方向.セル下端
        Me.FpSpread2.EditCell = Nothing
        Me.FpSpread2.EditingValidateFlg = True
        Me.FpSpread2.EditModePermanent = True
        Me.FpSpread2.EditModeReplace = True
        Me.FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.セル右端
        Me.FpSpread2.EnterMove = True
        Me.FpSpread2.ExcelPaste = False
        Me.FpSpread2.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.なし
        Me.FpSpread2.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.なし
        Me.FpSpread2.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpread2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread2.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread2.HorizontalScrollBar.Name = ""
        Me.FpSpread2.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread2.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2.LastExecActionH = ComSpread.ComSpread.最終セルアクション.なし
        Me.FpSpread2.LastExecActionV = ComSpread.ComSpread.最終セルアクション.なし
        Me.FpSpread2.LeftKeyAction = ComSpread.ComSpread.移動方向.セル左端
        Me.FpSpread2.Location = New System.Drawing.Point(418, 12)
        Me.FpSpread2.MoveCellAction = ComSpread.ComSpread.カーソル方向.なし
        Me.FpSpread2.Name = "FpSpread2"
        Me.FpSpread2.PairSpread = Nothing
        Me.FpSpread2.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpread2.PasteFromExcel = True
        Me.FpSpread2.PasteNextSpread = Nothing
        Me.FpSpread2.RetainSelectionBlock = False
        Me.FpSpread2.RightKeyAction = ComSpread.ComSpread.移動方向.セル右端
        Me.FpSpread2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread2.ScrollBarControl = True
        Me.FpSpread2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread2.SetContextMenu = True
        Me.FpSpread2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread2_Sheet1})
        Me.FpSpread2.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.ひとつ前へ
        Me.FpSpread2.ShowGrippersInEditingStatus = False
        Me.FpSpread2.Size = New System.Drawing.Size(396, 465)
        Me.FpSpread2.SubjectWordWrapEndRow = Nothing
        Me.FpSpread2.SubjectWordWrapPairMoveRow = CType(-1, Short)
        Me.FpSpread2.SubjectWordWrapStaRow = Nothing
        Me.FpSpread2.TabIndex = 1
        Me.FpSpread2.TabKeyAction = ComSpread.ComSpread.移動方向.ひとつ後ろへ
        Me.FpSpread2.TangenWordWrapEndColumn = Nothing
        Me.FpSpread2.TangenWordWrapStaColumn = Nothing
        Me.FpSpread2.UpKeyAction = ComSpread.ComSpread.移動方向.セル上端
        Me.FpSpread2.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread2.VerticalScrollBar.Name = ""
        Me.FpSpread2.VerticalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.FpSpread2.VerticalScrollBar.TabIndex = 7
        Me.FpSpread2.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpread2.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap3)
        InputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        InputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        InputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        InputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        InputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        InputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.None), "CustomSimpleActionNextRight")
        InputMap4.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.None), "CustomSimpleActionNextLeft")
        Me.FpSpread2.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap4)
        Me.FpSpread2.SetViewportLeftColumn(0, 0, 2)
        Me.FpSpread2.SetViewportTopRow(0, 0, 2)
        Me.FpSpread2.SetActiveViewport(0, -1, -1)
        '
        'FpSpread2_Sheet1
        '
        Me.FpSpread2_Sheet1.Reset()
        Me.FpSpread2_Sheet1.SheetName = "Sheet1"
        '数式を計算するのに必要です。
        Me.FpSpread2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread2_Sheet1.ColumnCount = 13
        Me.FpSpread2_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread2_Sheet1.RowCount = 23
        Me.FpSpread2_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread2_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread2_Sheet1.FrozenColumnCount = 2
        Me.FpSpread2_Sheet1.FrozenRowCount = 2
        Me.FpSpread2_Sheet1.Models = CType(resources.GetObject("FpSpread2_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.FpSpread2_Sheet1.RowHeader.Visible = False
        Me.FpSpread2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Panel5
        '
        Me.Panel5.ArrangeValue = 1
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.chkHyoji)
        Me.Panel5.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Panel5.Location = New System.Drawing.Point(0, 307)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel5.Size = New System.Drawing.Size(212, 118)
        Me.Panel5.TabIndex = 1938
        Me.Panel5.Title = "得点集計への表示"
        '
        'chkHyoji
        '
        Me.chkHyoji.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkHyoji.Location = New System.Drawing.Point(20, 36)
        Me.chkHyoji.Name = "chkHyoji"
        Me.chkHyoji.Size = New System.Drawing.Size(166, 72)
        Me.chkHyoji.TabIndex = 0
        Me.chkHyoji.Text = "テスト得点集計表【観点別】(年間）に表示する。"
        Me.chkHyoji.UseVisualStyleBackColor = True
        '
        'ComHimaSubPanel1
        '
        Me.ComHimaSubPanel1.ArrangeValue = 1
        Me.ComHimaSubPanel1.BackColor = System.Drawing.Color.White
        Me.ComHimaSubPanel1.Controls.Add(Me.Label1)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label9)
        Me.ComHimaSubPanel1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel1.Location = New System.Drawing.Point(0, 0)
        Me.ComHimaSubPanel1.Name = "ComHimaSubPanel1"
        Me.ComHimaSubPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.ComHimaSubPanel1.Size = New System.Drawing.Size(212, 78)
        Me.ComHimaSubPanel1.TabIndex = 1939
        Me.ComHimaSubPanel1.Title = "入力方法の説明"
        Me.ComHimaSubPanel1.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.＿青
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(17, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "「満点」→スペースキー"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(17, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(199, 15)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "「欠席」→ダブルクリック"
        '
        'ComHimaSubPanel2
        '
        Me.ComHimaSubPanel2.ArrangeValue = 1
        Me.ComHimaSubPanel2.BackColor = System.Drawing.Color.White
        Me.ComHimaSubPanel2.Controls.Add(Me.Label12)
        Me.ComHimaSubPanel2.Controls.Add(Me.Label10)
        Me.ComHimaSubPanel2.Controls.Add(Me.Label11)
        Me.ComHimaSubPanel2.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel2.Location = New System.Drawing.Point(0, 88)
        Me.ComHimaSubPanel2.Name = "ComHimaSubPanel2"
        Me.ComHimaSubPanel2.Padding = New System.Windows.Forms.Padding(10)
        Me.ComHimaSubPanel2.Size = New System.Drawing.Size(212, 91)
        Me.ComHimaSubPanel2.TabIndex = 1939
        Me.ComHimaSubPanel2.Title = "観点評価の入力方法"
        Me.ComHimaSubPanel2.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.＿青
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(17, 70)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(119, 15)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "「Ｃ」→ 1キー"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(17, 53)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 15)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "「Ｂ」→ 2キー"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(17, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(119, 15)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "「Ａ」→ 3キー"
        '
        'F_Crt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.EXCELボタン = False
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.Name = "F_Crt"
        Me.Tag = ""
        Me.Title = "学力テスト(ＣＲＴなど)"
        Me.UNDOREDO使用 = True
        Me.UseMaximumButton = False
        Me.テンキー使用 = True
        Me.体育表示 = False
        Me.印刷ボタン = ComControl.ComHimaFormB.印刷種類.出力
        Me.図工表示 = False
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.学期普通
        Me.家庭表示 = False
        Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.通常
        Me.生活表示 = False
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
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.FpSpread2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.ComHimaSubPanel1.ResumeLayout(False)
        Me.ComHimaSubPanel1.PerformLayout()
        Me.ComHimaSubPanel2.ResumeLayout(False)
        Me.ComHimaSubPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XlsCreator1 As JalvoRia.ExcelCreator.Xls.XlsCreator
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnClear As ComControl.ComHimaButton
    Friend WithEvents Panel3 As ComControl.ComHimaSubPanel
    Friend WithEvents rdbCursor2 As ComControl.ComRadioButton
    Friend WithEvents rdbCursor1 As ComControl.ComRadioButton
    Friend WithEvents FpSpread2 As ComSpread.ComSpread
    Friend WithEvents FpSpread2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel5 As ComControl.ComHimaSubPanel
    Friend WithEvents chkHyoji As ComControl.ComCheckBox
    Friend WithEvents ComHimaSubPanel1 As ComControl.ComHimaSubPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComHimaSubPanel2 As ComControl.ComHimaSubPanel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
