<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SETTEIXYZ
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_SETTEIXYZ))
        Dim CrDefaultScrollBarRendererEventHandler12 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim CrDefaultScrollBarRendererEventHandler13 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim ComplexBorder3 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder4 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder5 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder6 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder7 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder8 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder9 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder10 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder11 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder12 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim CrDefaultScrollBarRendererEventHandler1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim CrDefaultScrollBarRendererEventHandler2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim ComplexBorder1 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder13 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder14 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder15 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder16 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder17 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder18 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder19 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder20 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim ComplexBorder2 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim Keystroke1 As FarPoint.Win.Spread.Keystroke = New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control)
        Dim Keystroke3 As FarPoint.Win.Spread.Keystroke = New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None)
        Dim Keystroke2 As FarPoint.Win.Spread.Keystroke = New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None)
        Dim Keystroke4 As FarPoint.Win.Spread.Keystroke = New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None)
        Dim Keystroke5 As FarPoint.Win.Spread.Keystroke = New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control)
        Dim Keystroke6 As FarPoint.Win.Spread.Keystroke = New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None)
        Me.ComBtn1 = New ComControl.ComButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlClassNum = New System.Windows.Forms.Panel
        Me.rdbOrder2 = New ComControl.ComRadioButton
        Me.rdbOrder1 = New ComControl.ComRadioButton
        Me.cmbOrder = New ComControl.ComClassicComboBox
        Me.FpSpread1 = New ComSpread.ComSpread
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.FpSpread2 = New ComSpread.ComSpread
        Me.FpSpread2_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.btnDown = New ComControl.ComButton
        Me.btnUp = New ComControl.ComButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbClassRenNo = New ComControl.ComClassicComboBox
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnClear = New ComControl.ComHimaButton
        Me.btnKumiHen = New ComControl.ComHimaButton
        Me.ComHimaSubPanel1 = New ComControl.ComHimaSubPanel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.ComHimaPicture1 = New ComControl.ComHimaPicture
        Dim InputMap3 As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap
        Dim InputMap1 As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap
        Dim InputMap4 As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap
        Dim InputMap2 As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap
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
        Me.pnlClassNum.SuspendLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ComHimaSubPanel1.SuspendLayout()
        CType(Me.ComHimaPicture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.ComHimaSubPanel1)
        Me.pnlRight.Controls.Add(Me.btnKumiHen)
        Me.pnlRight.Controls.Add(Me.btnClear)
        '
        'btnClose
        '
        Me.btnClose.ImageName = "登録して戻る"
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
        Me.pnlFill.Controls.Add(Me.ComHimaPicture1)
        Me.pnlFill.Controls.Add(Me.Label1)
        Me.pnlFill.Controls.Add(Me.Label2)
        Me.pnlFill.Controls.Add(Me.Label6)
        Me.pnlFill.Controls.Add(Me.cmbClassRenNo)
        Me.pnlFill.Controls.Add(Me.Panel7)
        Me.pnlFill.Controls.Add(Me.Panel6)
        Me.pnlFill.Controls.Add(Me.btnDown)
        Me.pnlFill.Controls.Add(Me.btnUp)
        Me.pnlFill.Controls.Add(Me.FpSpread2)
        Me.pnlFill.Controls.Add(Me.Label3)
        Me.pnlFill.Controls.Add(Me.pnlClassNum)
        Me.pnlFill.Controls.Add(Me.FpSpread1)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(32, 7)
        '
        'cmbGaki
        '
        Me.cmbGaki.Visible = False
        '
        'ComBtn1
        '
        Me.ComBtn1.Location = New System.Drawing.Point(168, 12)
        Me.ComBtn1.Name = "ComBtn1"
        Me.ComBtn1.Size = New System.Drawing.Size(120, 36)
        Me.ComBtn1.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(0, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 15)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "<学年の全児童>"
        '
        'pnlClassNum
        '
        Me.pnlClassNum.Controls.Add(Me.rdbOrder2)
        Me.pnlClassNum.Controls.Add(Me.rdbOrder1)
        Me.pnlClassNum.Controls.Add(Me.cmbOrder)
        Me.pnlClassNum.Location = New System.Drawing.Point(3, 46)
        Me.pnlClassNum.Name = "pnlClassNum"
        Me.pnlClassNum.Size = New System.Drawing.Size(326, 36)
        Me.pnlClassNum.TabIndex = 0
        '
        'rdbOrder2
        '
        Me.rdbOrder2.AutoSize = True
        Me.rdbOrder2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.rdbOrder2.Location = New System.Drawing.Point(144, 9)
        Me.rdbOrder2.Name = "rdbOrder2"
        Me.rdbOrder2.Size = New System.Drawing.Size(73, 19)
        Me.rdbOrder2.TabIndex = 1
        Me.rdbOrder2.Text = "成績順"
        Me.rdbOrder2.UseVisualStyleBackColor = True
        '
        'rdbOrder1
        '
        Me.rdbOrder1.AutoSize = True
        Me.rdbOrder1.Checked = True
        Me.rdbOrder1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.rdbOrder1.Location = New System.Drawing.Point(4, 9)
        Me.rdbOrder1.Name = "rdbOrder1"
        Me.rdbOrder1.Size = New System.Drawing.Size(105, 19)
        Me.rdbOrder1.TabIndex = 0
        Me.rdbOrder1.TabStop = True
        Me.rdbOrder1.Text = "組・番号順"
        Me.rdbOrder1.UseVisualStyleBackColor = True
        '
        'cmbOrder
        '
        Me.cmbOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrder.FirstBrank = False
        Me.cmbOrder.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.cmbOrder.IntegralHeight = False
        Me.cmbOrder.Location = New System.Drawing.Point(223, 8)
        Me.cmbOrder.MoveType = ComControl.ComClassicComboBox.遷移タイプ.なし
        Me.cmbOrder.Name = "cmbOrder"
        Me.cmbOrder.Size = New System.Drawing.Size(95, 23)
        Me.cmbOrder.TabIndex = 2
        Me.cmbOrder.Value = ""
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, 組"
        Me.FpSpread1.AllowUserToTouchZoom = False
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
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
        Me.FpSpread1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = CrDefaultScrollBarRendererEventHandler12
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpread1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1.LastExecActionH = ComSpread.ComSpread.最終セルアクション.なし
        Me.FpSpread1.LastExecActionV = ComSpread.ComSpread.最終セルアクション.なし
        Me.FpSpread1.Location = New System.Drawing.Point(2, 86)
        Me.FpSpread1.MoveCellAction = ComSpread.ComSpread.カーソル方向.なし
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.PairSpread = Nothing
        Me.FpSpread1.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.None
        Me.FpSpread1.PasteFromExcel = False
        Me.FpSpread1.PasteNextSpread = Nothing
        Me.FpSpread1.RetainSelectionBlock = False
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.ScrollBarControl = True
        Me.FpSpread1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread1.SetContextMenu = True
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.ShowGrippersInEditingStatus = False
        Me.FpSpread1.Size = New System.Drawing.Size(403, 471)
        Me.FpSpread1.SubjectWordWrapEndRow = Nothing
        Me.FpSpread1.SubjectWordWrapPairMoveRow = -1
        Me.FpSpread1.SubjectWordWrapStaRow = Nothing
        Me.FpSpread1.TabIndex = 1
        Me.FpSpread1.TangenWordWrapEndColumn = Nothing
        Me.FpSpread1.TangenWordWrapStaColumn = Nothing
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = CrDefaultScrollBarRendererEventHandler13
        Me.FpSpread1.VerticalScrollBar.TabIndex = 7
        InputMap3.Put(Keystroke1, FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap3)
        InputMap1.Put(Keystroke3, "CustomAction")
        InputMap1.Put(Keystroke2, "CustomSimpleActionNextUp")
        InputMap1.Put(Keystroke4, "CustomSimpleActionNextDown")
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap1)
        Me.FpSpread1.SetViewportTopRow(0, 0, 1)
        Me.FpSpread1.SetActiveViewport(0, -1, 0)
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 10
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.RowCount = 1
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Border = ComplexBorder3
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Value = "組"
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Border = ComplexBorder4
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Value = "出席" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "番号"
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Border = ComplexBorder5
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ColumnSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Value = "名前"
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Border = ComplexBorder6
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Border = ComplexBorder7
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Border = ComplexBorder8
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Border = ComplexBorder9
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).Border = ComplexBorder10
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).Value = "総合"
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).Border = ComplexBorder11
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).Value = "クラスID"
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).Border = ComplexBorder12
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).Value = "児童ID"
        Me.FpSpread1_Sheet1.Cells.Get(0, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 36.0!
        Me.FpSpread1_Sheet1.Columns.Get(1).Width = 36.0!
        Me.FpSpread1_Sheet1.Columns.Get(2).Width = 120.0!
        Me.FpSpread1_Sheet1.Columns.Get(3).Width = 24.0!
        Me.FpSpread1_Sheet1.Columns.Get(4).Width = 42.0!
        Me.FpSpread1_Sheet1.Columns.Get(5).Width = 42.0!
        Me.FpSpread1_Sheet1.Columns.Get(6).Width = 42.0!
        Me.FpSpread1_Sheet1.Columns.Get(7).Width = 42.0!
        Me.FpSpread1_Sheet1.Columns.Get(8).Visible = False
        Me.FpSpread1_Sheet1.Columns.Get(8).Width = 100.0!
        Me.FpSpread1_Sheet1.Columns.Get(9).Visible = False
        Me.FpSpread1_Sheet1.Columns.Get(9).Width = 100.0!
        Me.FpSpread1_Sheet1.FrozenRowCount = 1
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.Rows.Get(0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Rows.Get(0).CanFocus = False
        Me.FpSpread1_Sheet1.Rows.Get(0).Height = 28.0!
        Me.FpSpread1_Sheet1.Rows.Get(0).Locked = True
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpread2
        '
        Me.FpSpread2.AccessibleDescription = "FpSpread2, Sheet1, Row 0, Column 0, 組"
        Me.FpSpread2.AllowUserToTouchZoom = False
        Me.FpSpread2.AllowUserZoom = False
        Me.FpSpread2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpread2.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread2.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread2.CellModified = False
        Me.FpSpread2.ClipboardPasteFlg = True
        Me.FpSpread2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread2.EditCell = Nothing
        Me.FpSpread2.EnterMove = True
        Me.FpSpread2.ExcelPaste = False
        Me.FpSpread2.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.なし
        Me.FpSpread2.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.なし
        Me.FpSpread2.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpread2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread2.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread2.HorizontalScrollBar.Name = ""
        Me.FpSpread2.HorizontalScrollBar.Renderer = CrDefaultScrollBarRendererEventHandler1
        Me.FpSpread2.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpread2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2.LastExecActionH = ComSpread.ComSpread.最終セルアクション.なし
        Me.FpSpread2.LastExecActionV = ComSpread.ComSpread.最終セルアクション.なし
        Me.FpSpread2.Location = New System.Drawing.Point(436, 86)
        Me.FpSpread2.MoveCellAction = ComSpread.ComSpread.カーソル方向.なし
        Me.FpSpread2.Name = "FpSpread2"
        Me.FpSpread2.PairSpread = Nothing
        Me.FpSpread2.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.None
        Me.FpSpread2.PasteFromExcel = False
        Me.FpSpread2.PasteNextSpread = Nothing
        Me.FpSpread2.RetainSelectionBlock = False
        Me.FpSpread2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread2.ScrollBarControl = True
        Me.FpSpread2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread2.SetContextMenu = True
        Me.FpSpread2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread2_Sheet1})
        Me.FpSpread2.ShowGrippersInEditingStatus = False
        Me.FpSpread2.Size = New System.Drawing.Size(403, 471)
        Me.FpSpread2.SubjectWordWrapEndRow = Nothing
        Me.FpSpread2.SubjectWordWrapPairMoveRow = -1
        Me.FpSpread2.SubjectWordWrapStaRow = Nothing
        Me.FpSpread2.TabIndex = 3
        Me.FpSpread2.TangenWordWrapEndColumn = Nothing
        Me.FpSpread2.TangenWordWrapStaColumn = Nothing
        Me.FpSpread2.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread2.VerticalScrollBar.Name = ""
        Me.FpSpread2.VerticalScrollBar.Renderer = CrDefaultScrollBarRendererEventHandler2
        Me.FpSpread2.VerticalScrollBar.TabIndex = 5
        InputMap4.Put(Keystroke5, FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpread2.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap4)
        InputMap2.Put(Keystroke6, "CustomAction")
        Me.FpSpread2.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
        Me.FpSpread2.SetViewportTopRow(0, 0, 1)
        Me.FpSpread2.SetActiveViewport(0, -1, 0)
        '
        'FpSpread2_Sheet1
        '
        Me.FpSpread2_Sheet1.Reset()
        Me.FpSpread2_Sheet1.SheetName = "Sheet1"
        Me.FpSpread2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread2_Sheet1.ColumnCount = 10
        Me.FpSpread2_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread2_Sheet1.RowCount = 1
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).Border = ComplexBorder1
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).Value = "組"
        Me.FpSpread2_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).Border = ComplexBorder13
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).Value = "番号"
        Me.FpSpread2_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).Border = ComplexBorder14
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).ColumnSpan = 2
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).Locked = True
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).TabStop = False
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).Value = "名前"
        Me.FpSpread2_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).Border = ComplexBorder15
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).Locked = True
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).TabStop = False
        Me.FpSpread2_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).Border = ComplexBorder16
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).Locked = True
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).TabStop = False
        Me.FpSpread2_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).Border = ComplexBorder17
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).Locked = True
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).TabStop = False
        Me.FpSpread2_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).Border = ComplexBorder18
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).Locked = True
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).TabStop = False
        Me.FpSpread2_Sheet1.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).Border = ComplexBorder19
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).Locked = True
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).TabStop = False
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).Value = "総合"
        Me.FpSpread2_Sheet1.Cells.Get(0, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).Border = ComplexBorder20
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).TabStop = False
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).Value = "クラスID"
        Me.FpSpread2_Sheet1.Cells.Get(0, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).Border = ComplexBorder2
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).ForeColor = System.Drawing.SystemColors.ControlText
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).TabStop = False
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).Value = "児童ID"
        Me.FpSpread2_Sheet1.Cells.Get(0, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread2_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread2_Sheet1.Columns.Get(0).Width = 36.0!
        Me.FpSpread2_Sheet1.Columns.Get(1).Width = 36.0!
        Me.FpSpread2_Sheet1.Columns.Get(2).Width = 120.0!
        Me.FpSpread2_Sheet1.Columns.Get(3).Width = 24.0!
        Me.FpSpread2_Sheet1.Columns.Get(4).Width = 42.0!
        Me.FpSpread2_Sheet1.Columns.Get(5).Width = 42.0!
        Me.FpSpread2_Sheet1.Columns.Get(6).Width = 42.0!
        Me.FpSpread2_Sheet1.Columns.Get(7).Width = 42.0!
        Me.FpSpread2_Sheet1.Columns.Get(8).Visible = False
        Me.FpSpread2_Sheet1.Columns.Get(8).Width = 100.0!
        Me.FpSpread2_Sheet1.Columns.Get(9).Visible = False
        Me.FpSpread2_Sheet1.Columns.Get(9).Width = 100.0!
        Me.FpSpread2_Sheet1.FrozenRowCount = 1
        Me.FpSpread2_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread2_Sheet1.RowHeader.Visible = False
        Me.FpSpread2_Sheet1.Rows.Get(0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread2_Sheet1.Rows.Get(0).CanFocus = False
        Me.FpSpread2_Sheet1.Rows.Get(0).Height = 28.0!
        Me.FpSpread2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.SystemColors.Control
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDown.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDown.ForeColor = System.Drawing.Color.Black
        Me.btnDown.Location = New System.Drawing.Point(845, 327)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(29, 82)
        Me.btnDown.TabIndex = 5
        Me.btnDown.Text = "↓"
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.SystemColors.Control
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUp.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUp.ForeColor = System.Drawing.Color.Black
        Me.btnUp.Location = New System.Drawing.Point(845, 239)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(29, 82)
        Me.btnUp.TabIndex = 4
        Me.btnUp.Text = "↑"
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(445, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(109, 15)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "少人数クラス"
        '
        'cmbClassRenNo
        '
        Me.cmbClassRenNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClassRenNo.FirstBrank = False
        Me.cmbClassRenNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.cmbClassRenNo.IntegralHeight = False
        Me.cmbClassRenNo.Location = New System.Drawing.Point(557, 12)
        Me.cmbClassRenNo.MoveType = ComControl.ComClassicComboBox.遷移タイプ.なし
        Me.cmbClassRenNo.Name = "cmbClassRenNo"
        Me.cmbClassRenNo.Size = New System.Drawing.Size(201, 23)
        Me.cmbClassRenNo.TabIndex = 2
        Me.cmbClassRenNo.Value = ""
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Location = New System.Drawing.Point(442, 6)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(318, 1)
        Me.Panel7.TabIndex = 19
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Location = New System.Drawing.Point(442, 40)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(318, 1)
        Me.Panel6.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(439, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(231, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "①右の少人数クラスを選択します。"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(439, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(427, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "②左の児童を選択し、ドラッグ＆ドロップで移動後に登録します。"
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.Transparent
        Me.btnClear.ImageName = "未設定に戻す"
        Me.btnClear.Location = New System.Drawing.Point(14, 127)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(185, 33)
        Me.btnClear.TabIndex = 0
        '
        'btnKumiHen
        '
        Me.btnKumiHen.BackColor = System.Drawing.Color.Transparent
        Me.btnKumiHen.ImageName = "B_クラス名の変更"
        Me.btnKumiHen.Location = New System.Drawing.Point(14, 170)
        Me.btnKumiHen.Name = "btnKumiHen"
        Me.btnKumiHen.Size = New System.Drawing.Size(185, 33)
        Me.btnKumiHen.TabIndex = 1
        '
        'ComHimaSubPanel1
        '
        Me.ComHimaSubPanel1.ArrangeValue = 2
        Me.ComHimaSubPanel1.BackColor = System.Drawing.Color.White
        Me.ComHimaSubPanel1.Controls.Add(Me.Label4)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label5)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label69)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label70)
        Me.ComHimaSubPanel1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel1.Location = New System.Drawing.Point(0, 0)
        Me.ComHimaSubPanel1.Name = "ComHimaSubPanel1"
        Me.ComHimaSubPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.ComHimaSubPanel1.Size = New System.Drawing.Size(212, 118)
        Me.ComHimaSubPanel1.TabIndex = 8
        Me.ComHimaSubPanel1.Title = "入力方法の説明"
        Me.ComHimaSubPanel1.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.金
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(33, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(147, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "→Ctrlキー＋クリック"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(19, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(133, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Tag = ""
        Me.Label5.Text = "「児童の複数選択」"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.Label69.Location = New System.Drawing.Point(34, 54)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(77, 13)
        Me.Label69.TabIndex = 1
        Me.Label69.Text = "→ドラッグ"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.Label70.Location = New System.Drawing.Point(20, 36)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(133, 13)
        Me.Label70.TabIndex = 0
        Me.Label70.Text = "「児童の範囲選択」"
        '
        'ComHimaPicture1
        '
        Me.ComHimaPicture1.BackColor = System.Drawing.Color.Transparent
        Me.ComHimaPicture1.ImageName = "G_エリア分け三角"
        Me.ComHimaPicture1.Location = New System.Drawing.Point(410, 291)
        Me.ComHimaPicture1.Name = "ComHimaPicture1"
        Me.ComHimaPicture1.Size = New System.Drawing.Size(21, 61)
        Me.ComHimaPicture1.TabIndex = 23
        Me.ComHimaPicture1.TabStop = False
        '
        'F_SETTEIXYZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1150, 710)
        Me.EXCELボタン = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.中学年
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.MY_設定
        Me.Name = "F_SETTEIXYZ"
        Me.Opacity = 1
        Me.Tag = ""
        Me.Title = "少人数クラスの設定"
        Me.キャンセルボタン = True
        Me.印刷ボタン = ComControl.ComHimaFormB.印刷種類.帳票
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.使用
        Me.学級コンボ使用 = False
        Me.学級情報使用 = False
        Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.一覧へ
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
        Me.pnlClassNum.ResumeLayout(False)
        Me.pnlClassNum.PerformLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ComHimaSubPanel1.ResumeLayout(False)
        Me.ComHimaSubPanel1.PerformLayout()
        CType(Me.ComHimaPicture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComBtn1 As ComControl.ComButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbClassRenNo As ComControl.ComClassicComboBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents btnDown As ComControl.ComButton
    Friend WithEvents btnUp As ComControl.ComButton
    Friend WithEvents FpSpread2 As ComSpread.ComSpread
    Friend WithEvents FpSpread2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlClassNum As System.Windows.Forms.Panel
    Friend WithEvents rdbOrder2 As ComControl.ComRadioButton
    Friend WithEvents rdbOrder1 As ComControl.ComRadioButton
    Friend WithEvents cmbOrder As ComControl.ComClassicComboBox
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnKumiHen As ComControl.ComHimaButton
    Friend WithEvents btnClear As ComControl.ComHimaButton
    Friend WithEvents ComHimaSubPanel1 As ComControl.ComHimaSubPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents ComHimaPicture1 As ComControl.ComHimaPicture

End Class
