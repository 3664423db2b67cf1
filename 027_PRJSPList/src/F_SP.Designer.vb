<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SP
    Inherits ComControl.ComHimaFormC

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim ComplexBorder1 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim InputMap2 As FarPoint.Win.Spread.InputMap
        Dim InputMap1 As FarPoint.Win.Spread.InputMap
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
        Dim ComplexBorder9 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder10 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder11 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder12 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder13 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder14 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder15 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder16 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder17 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder18 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder19 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder20 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder21 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder22 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder23 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder24 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder25 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.cmbTangenCd = New ComControl.ComClassicComboBox
        Me.txtScore = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.sprList = New ComSpread.ComSpread
        Me.sprList_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlMode = New ComControl.ComHimaSubPanel
        Me.rdoSPList = New System.Windows.Forms.RadioButton
        Me.rdoQuestionList = New System.Windows.Forms.RadioButton
        InputMap2 = New FarPoint.Win.Spread.InputMap
        InputMap1 = New FarPoint.Win.Spread.InputMap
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
        CType(Me.sprList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprList_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.CausesValidation = False
        Me.pnlRight.Controls.Add(Me.pnlMode)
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
        Me.pnlFill.CausesValidation = False
        Me.pnlFill.Controls.Add(Me.Label2)
        Me.pnlFill.Controls.Add(Me.cmbTangenCd)
        Me.pnlFill.Controls.Add(Me.txtScore)
        Me.pnlFill.Controls.Add(Me.Label1)
        Me.pnlFill.Controls.Add(Me.Label4)
        Me.pnlFill.Controls.Add(Me.sprList)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(168, 7)
        '
        'cmbTangenCd
        '
        Me.cmbTangenCd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTangenCd.FirstBrank = False
        Me.cmbTangenCd.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTangenCd.FormattingEnabled = True
        Me.cmbTangenCd.IntegralHeight = False
        Me.cmbTangenCd.Location = New System.Drawing.Point(48, 8)
        Me.cmbTangenCd.MoveType = ComControl.ComClassicComboBox.遷移タイプ.ENTERのみ
        Me.cmbTangenCd.Name = "cmbTangenCd"
        Me.cmbTangenCd.Size = New System.Drawing.Size(315, 24)
        Me.cmbTangenCd.TabIndex = 0
        Me.cmbTangenCd.Value = ""
        '
        'txtScore
        '
        Me.txtScore.BackColor = System.Drawing.Color.Transparent
        Me.txtScore.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtScore.Location = New System.Drawing.Point(521, 10)
        Me.txtScore.Name = "txtScore"
        Me.txtScore.Size = New System.Drawing.Size(67, 20)
        Me.txtScore.TabIndex = 1955
        Me.txtScore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(482, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 16)
        Me.Label1.TabIndex = 1954
        Me.Label1.Text = "配点"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 16)
        Me.Label4.TabIndex = 1953
        Me.Label4.Text = "単元"
        '
        'sprList
        '
        Me.sprList.AccessibleDescription = "sprList, Sheet1, Row 0, Column 0, "
        Me.sprList.AllowUserToTouchZoom = False
        Me.sprList.AllowUserZoom = False
        Me.sprList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprList.BackColor = System.Drawing.Color.LightYellow
        Me.sprList.BorderCollapse = CType(0, FarPoint.Win.Spread.BorderCollapse)
        Me.sprList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprList.CellModified = False
        Me.sprList.ClipboardPasteFlg = False
        Me.sprList.ColumnSplitBoxPolicy = CType(1, FarPoint.Win.Spread.SplitBoxPolicy)
        Me.sprList.EditCell = Nothing
        Me.sprList.EnterMove = True
        Me.sprList.ExcelPaste = False
        Me.sprList.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.なし
        Me.sprList.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.なし
        Me.sprList.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.sprList.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.sprList.HorizontalScrollBar.Name = ""
        Me.sprList.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.sprList.HorizontalScrollBar.TabIndex = 0
        Me.sprList.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList.LastExecActionH = ComSpread.ComSpread.最終セルアクション.なし
        Me.sprList.LastExecActionV = ComSpread.ComSpread.最終セルアクション.なし
        Me.sprList.Location = New System.Drawing.Point(1, 39)
        Me.sprList.MoveCellAction = ComSpread.ComSpread.カーソル方向.変更なし
        Me.sprList.Name = "sprList"
        Me.sprList.PairSpread = Nothing
        Me.sprList.PanningMode = CType(0, FarPoint.Win.Spread.SpreadPanningMode)
        Me.sprList.PasteFromExcel = False
        Me.sprList.PasteNextSpread = Nothing
        Me.sprList.RetainSelectionBlock = False
        Me.sprList.RowSplitBoxPolicy = CType(1, FarPoint.Win.Spread.SplitBoxPolicy)
        Me.sprList.ScrollBarControl = True
        Me.sprList.ScrollBarTrackPolicy = CType(3, FarPoint.Win.Spread.ScrollBarTrackPolicy)
        Me.sprList.SetContextMenu = True
        Me.sprList.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprList_Sheet1})
        Me.sprList.ShowGrippersInEditingStatus = False
        Me.sprList.Size = New System.Drawing.Size(871, 478)
        Me.sprList.SubjectWordWrapEndRow = Nothing
        Me.sprList.SubjectWordWrapPairMoveRow = -1
        Me.sprList.SubjectWordWrapStaRow = Nothing
        Me.sprList.TabIndex = 1
        Me.sprList.TangenWordWrapEndColumn = Nothing
        Me.sprList.TangenWordWrapStaColumn = Nothing
        Me.sprList.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.sprList.VerticalScrollBar.Name = ""
        Me.sprList.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.sprList.VerticalScrollBar.TabIndex = 3
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.sprList.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.None), "CustomAction")
        Me.sprList.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap1)
        '
        'sprList_Sheet1
        '
        Me.sprList_Sheet1.Reset()
        Me.sprList_Sheet1.SheetName = "Sheet1"
        'Formulas and custom names must be loaded with R1C1 reference style
        Me.sprList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprList_Sheet1.ColumnCount = 7
        Me.sprList_Sheet1.ColumnHeader.RowCount = 0
        Me.sprList_Sheet1.ColumnFooter.RowCount = 0
        Me.sprList_Sheet1.RowCount = 4
        Me.sprList_Sheet1.RowHeader.ColumnCount = 0
        Me.sprList_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(0, 0).Border = ComplexBorder1
        Me.sprList_Sheet1.Cells.Get(0, 0).CellType = TextCellType1
        Me.sprList_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.sprList_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(0, 0).Locked = True
        Me.sprList_Sheet1.Cells.Get(0, 0).RowSpan = 4
        Me.sprList_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.sprList_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(0, 1).Border = ComplexBorder2
        Me.sprList_Sheet1.Cells.Get(0, 1).CellType = TextCellType2
        Me.sprList_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(0, 1).Locked = False
        Me.sprList_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.sprList_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(0, 2).Border = ComplexBorder3
        TextCellType3.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        Me.sprList_Sheet1.Cells.Get(0, 2).CellType = TextCellType3
        Me.sprList_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(0, 2).Locked = True
        Me.sprList_Sheet1.Cells.Get(0, 2).RowSpan = 4
        Me.sprList_Sheet1.Cells.Get(0, 2).TabStop = False
        Me.sprList_Sheet1.Cells.Get(0, 2).Value = "得　点"
        Me.sprList_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(0, 3).Border = ComplexBorder4
        TextCellType4.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        Me.sprList_Sheet1.Cells.Get(0, 3).CellType = TextCellType4
        Me.sprList_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(0, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(0, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(0, 3).Locked = True
        Me.sprList_Sheet1.Cells.Get(0, 3).RowSpan = 4
        Me.sprList_Sheet1.Cells.Get(0, 3).TabStop = False
        Me.sprList_Sheet1.Cells.Get(0, 3).Value = "正答数"
        Me.sprList_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(0, 4).Border = ComplexBorder5
        TextCellType5.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        Me.sprList_Sheet1.Cells.Get(0, 4).CellType = TextCellType5
        Me.sprList_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(0, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(0, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(0, 4).Locked = True
        Me.sprList_Sheet1.Cells.Get(0, 4).RowSpan = 4
        Me.sprList_Sheet1.Cells.Get(0, 4).TabStop = False
        Me.sprList_Sheet1.Cells.Get(0, 4).Value = "正答率"
        Me.sprList_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(0, 5).Border = ComplexBorder6
        TextCellType6.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        Me.sprList_Sheet1.Cells.Get(0, 5).CellType = TextCellType6
        Me.sprList_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(0, 5).ForeColor = System.Drawing.Color.Red
        Me.sprList_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(0, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(0, 5).Locked = True
        Me.sprList_Sheet1.Cells.Get(0, 5).RowSpan = 4
        Me.sprList_Sheet1.Cells.Get(0, 5).TabStop = False
        Me.sprList_Sheet1.Cells.Get(0, 5).Value = "誤答数"
        Me.sprList_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(0, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(0, 6).Border = ComplexBorder7
        Me.sprList_Sheet1.Cells.Get(0, 6).CellType = TextCellType7
        Me.sprList_Sheet1.Cells.Get(0, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(0, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(0, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(0, 6).Locked = True
        Me.sprList_Sheet1.Cells.Get(0, 6).TabStop = False
        Me.sprList_Sheet1.Cells.Get(0, 6).Value = "大設問"
        Me.sprList_Sheet1.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(1, 1).Border = ComplexBorder8
        Me.sprList_Sheet1.Cells.Get(1, 1).CellType = TextCellType8
        Me.sprList_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(1, 1).TabStop = False
        Me.sprList_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(1, 2).Border = ComplexBorder9
        Me.sprList_Sheet1.Cells.Get(1, 2).CellType = TextCellType9
        Me.sprList_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(1, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(1, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(1, 2).TabStop = False
        Me.sprList_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(1, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(1, 3).Border = ComplexBorder10
        Me.sprList_Sheet1.Cells.Get(1, 3).CellType = TextCellType10
        Me.sprList_Sheet1.Cells.Get(1, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(1, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(1, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(1, 3).TabStop = False
        Me.sprList_Sheet1.Cells.Get(1, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(1, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(1, 4).Border = ComplexBorder11
        Me.sprList_Sheet1.Cells.Get(1, 4).CellType = TextCellType11
        Me.sprList_Sheet1.Cells.Get(1, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(1, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(1, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(1, 4).TabStop = False
        Me.sprList_Sheet1.Cells.Get(1, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(1, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(1, 5).Border = ComplexBorder12
        Me.sprList_Sheet1.Cells.Get(1, 5).CellType = TextCellType12
        Me.sprList_Sheet1.Cells.Get(1, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(1, 5).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(1, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(1, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(1, 5).TabStop = False
        Me.sprList_Sheet1.Cells.Get(1, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(1, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(1, 6).Border = ComplexBorder13
        Me.sprList_Sheet1.Cells.Get(1, 6).CellType = TextCellType13
        Me.sprList_Sheet1.Cells.Get(1, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(1, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(1, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(1, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(1, 6).Locked = True
        Me.sprList_Sheet1.Cells.Get(1, 6).TabStop = False
        Me.sprList_Sheet1.Cells.Get(1, 6).Value = "中設問"
        Me.sprList_Sheet1.Cells.Get(1, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(2, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(2, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(2, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(2, 1).Border = ComplexBorder14
        Me.sprList_Sheet1.Cells.Get(2, 1).CellType = TextCellType14
        Me.sprList_Sheet1.Cells.Get(2, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(2, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(2, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(2, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(2, 1).Locked = False
        Me.sprList_Sheet1.Cells.Get(2, 1).TabStop = False
        Me.sprList_Sheet1.Cells.Get(2, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(2, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(2, 2).Border = ComplexBorder15
        Me.sprList_Sheet1.Cells.Get(2, 2).CellType = TextCellType15
        Me.sprList_Sheet1.Cells.Get(2, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(2, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(2, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(2, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(2, 2).Locked = False
        Me.sprList_Sheet1.Cells.Get(2, 2).TabStop = False
        Me.sprList_Sheet1.Cells.Get(2, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(2, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(2, 3).Border = ComplexBorder16
        Me.sprList_Sheet1.Cells.Get(2, 3).CellType = TextCellType16
        Me.sprList_Sheet1.Cells.Get(2, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(2, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(2, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(2, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(2, 3).Locked = False
        Me.sprList_Sheet1.Cells.Get(2, 3).TabStop = False
        Me.sprList_Sheet1.Cells.Get(2, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(2, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(2, 4).Border = ComplexBorder17
        Me.sprList_Sheet1.Cells.Get(2, 4).CellType = TextCellType17
        Me.sprList_Sheet1.Cells.Get(2, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(2, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(2, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(2, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(2, 4).Locked = False
        Me.sprList_Sheet1.Cells.Get(2, 4).TabStop = False
        Me.sprList_Sheet1.Cells.Get(2, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(2, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(2, 5).Border = ComplexBorder18
        Me.sprList_Sheet1.Cells.Get(2, 5).CellType = TextCellType18
        Me.sprList_Sheet1.Cells.Get(2, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(2, 5).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(2, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(2, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(2, 5).Locked = False
        Me.sprList_Sheet1.Cells.Get(2, 5).TabStop = False
        Me.sprList_Sheet1.Cells.Get(2, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(2, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(2, 6).Border = ComplexBorder19
        Me.sprList_Sheet1.Cells.Get(2, 6).CellType = TextCellType19
        Me.sprList_Sheet1.Cells.Get(2, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(2, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(2, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(2, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(2, 6).Locked = True
        Me.sprList_Sheet1.Cells.Get(2, 6).TabStop = False
        Me.sprList_Sheet1.Cells.Get(2, 6).Value = "小設問"
        Me.sprList_Sheet1.Cells.Get(2, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(3, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(3, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(3, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(3, 1).Border = ComplexBorder20
        Me.sprList_Sheet1.Cells.Get(3, 1).CellType = TextCellType20
        Me.sprList_Sheet1.Cells.Get(3, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(3, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(3, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(3, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(3, 1).TabStop = False
        Me.sprList_Sheet1.Cells.Get(3, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(3, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(3, 2).Border = ComplexBorder21
        Me.sprList_Sheet1.Cells.Get(3, 2).CellType = TextCellType21
        Me.sprList_Sheet1.Cells.Get(3, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(3, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(3, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(3, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(3, 2).TabStop = False
        Me.sprList_Sheet1.Cells.Get(3, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(3, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(3, 3).Border = ComplexBorder22
        Me.sprList_Sheet1.Cells.Get(3, 3).CellType = TextCellType22
        Me.sprList_Sheet1.Cells.Get(3, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(3, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(3, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(3, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(3, 3).TabStop = False
        Me.sprList_Sheet1.Cells.Get(3, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(3, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(3, 4).Border = ComplexBorder23
        Me.sprList_Sheet1.Cells.Get(3, 4).CellType = TextCellType23
        Me.sprList_Sheet1.Cells.Get(3, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(3, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(3, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(3, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(3, 4).TabStop = False
        Me.sprList_Sheet1.Cells.Get(3, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(3, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(3, 5).Border = ComplexBorder24
        Me.sprList_Sheet1.Cells.Get(3, 5).CellType = TextCellType24
        Me.sprList_Sheet1.Cells.Get(3, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(3, 5).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(3, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(3, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(3, 5).TabStop = False
        Me.sprList_Sheet1.Cells.Get(3, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Cells.Get(3, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.sprList_Sheet1.Cells.Get(3, 6).Border = ComplexBorder25
        Me.sprList_Sheet1.Cells.Get(3, 6).CellType = TextCellType25
        Me.sprList_Sheet1.Cells.Get(3, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprList_Sheet1.Cells.Get(3, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprList_Sheet1.Cells.Get(3, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprList_Sheet1.Cells.Get(3, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprList_Sheet1.Cells.Get(3, 6).Locked = True
        Me.sprList_Sheet1.Cells.Get(3, 6).TabStop = False
        Me.sprList_Sheet1.Cells.Get(3, 6).Value = "配点"
        Me.sprList_Sheet1.Cells.Get(3, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.ColumnFooter.RowCount = 0
        Me.sprList_Sheet1.Columns.Get(0).Width = 20.0!
        Me.sprList_Sheet1.Columns.Get(1).Locked = False
        Me.sprList_Sheet1.Columns.Get(1).Width = 120.0!
        Me.sprList_Sheet1.Columns.Get(2).Width = 22.0!
        Me.sprList_Sheet1.Columns.Get(3).Width = 22.0!
        Me.sprList_Sheet1.Columns.Get(4).Width = 22.0!
        Me.sprList_Sheet1.Columns.Get(5).Width = 22.0!
        Me.sprList_Sheet1.Columns.Get(6).Width = 50.0!
        Me.sprList_Sheet1.RestrictColumns = True
        Me.sprList_Sheet1.RestrictRows = True
        Me.sprList_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprList_Sheet1.RowHeader.Visible = False
        Me.sprList_Sheet1.Rows.Get(0).Locked = True
        Me.sprList_Sheet1.Rows.Get(1).Locked = True
        Me.sprList_Sheet1.Rows.Get(2).Locked = True
        Me.sprList_Sheet1.Rows.Get(3).Locked = True
        Me.sprList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label2.Location = New System.Drawing.Point(2, 523)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(342, 30)
        Me.Label2.TabIndex = 1957
        Me.Label2.Text = "※△は誤答とみなしています。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※Ｓ曲線・Ｐ曲線は、印刷プレビューでご確認ください。"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlMode
        '
        Me.pnlMode.ArrangeValue = 2
        Me.pnlMode.BackColor = System.Drawing.Color.White
        Me.pnlMode.Controls.Add(Me.rdoSPList)
        Me.pnlMode.Controls.Add(Me.rdoQuestionList)
        Me.pnlMode.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlMode.Location = New System.Drawing.Point(0, 0)
        Me.pnlMode.Name = "pnlMode"
        Me.pnlMode.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlMode.Size = New System.Drawing.Size(212, 86)
        Me.pnlMode.TabIndex = 0
        Me.pnlMode.Title = "表示モード"
        '
        'rdoSPList
        '
        Me.rdoSPList.AutoSize = True
        Me.rdoSPList.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.rdoSPList.ForeColor = System.Drawing.Color.Black
        Me.rdoSPList.Location = New System.Drawing.Point(20, 57)
        Me.rdoSPList.Name = "rdoSPList"
        Me.rdoSPList.Size = New System.Drawing.Size(77, 19)
        Me.rdoSPList.TabIndex = 1
        Me.rdoSPList.Text = "Ｓ－Ｐ表"
        Me.rdoSPList.UseVisualStyleBackColor = True
        '
        'rdoQuestionList
        '
        Me.rdoQuestionList.AutoSize = True
        Me.rdoQuestionList.Checked = True
        Me.rdoQuestionList.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.rdoQuestionList.ForeColor = System.Drawing.Color.Black
        Me.rdoQuestionList.Location = New System.Drawing.Point(20, 36)
        Me.rdoQuestionList.Name = "rdoQuestionList"
        Me.rdoQuestionList.Size = New System.Drawing.Size(115, 19)
        Me.rdoQuestionList.TabIndex = 0
        Me.rdoQuestionList.TabStop = True
        Me.rdoQuestionList.Text = "小設問反応表"
        Me.rdoQuestionList.UseVisualStyleBackColor = True
        '
        'F_SP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.CSVから取込
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.小設問S_P表
        Me.Name = "F_SP"
        Me.Tag = ""
        Me.Title = "小設問反応表／Ｓ－Ｐ表"
        Me.全校年度コンボ使用 = False
        Me.図工表示 = False
        Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.戻る
        Me.生活表示 = False
        Me.音楽表示 = False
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
        CType(Me.sprList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprList_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMode.ResumeLayout(False)
        Me.pnlMode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbTangenCd As ComControl.ComClassicComboBox
    Friend WithEvents txtScore As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents sprList As ComSpread.ComSpread
    Friend WithEvents sprList_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlMode As ComControl.ComHimaSubPanel
    Friend WithEvents rdoSPList As System.Windows.Forms.RadioButton
    Friend WithEvents rdoQuestionList As System.Windows.Forms.RadioButton
End Class
