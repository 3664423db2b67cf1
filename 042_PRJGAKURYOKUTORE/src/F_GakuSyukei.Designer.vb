<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_GakuSyukei
    Inherits ComControl.ComHimaFormC

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_GakuSyukei))
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim InputMap2 As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap()
        Dim InputMap1 As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap()
        Me.XlsCreator1 = New ComControl.ComExcel(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FpSpread1 = New ComSpread.ComSpread()
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.chkSougou = New ComControl.ComCheckBox()
        Me.chkRika = New ComControl.ComCheckBox()
        Me.chkSansu = New ComControl.ComCheckBox()
        Me.chkSyakai = New ComControl.ComCheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkKokugo = New ComControl.ComCheckBox()
        Me.panOrder = New ComControl.ComHimaSubPanel()
        Me.cmbKanten = New ComControl.ComClassicComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbSort = New ComControl.ComClassicComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rdbOrder2 = New ComControl.ComRadioButton()
        Me.rdbOrder1 = New ComControl.ComRadioButton()
        Me.chkAvg = New ComControl.ComCheckBox()
        Me.cmbAvg = New ComControl.ComClassicComboBox()
        Me.Panel3 = New ComControl.ComHimaSubPanel()
        Me.ComHimaSubPanel1 = New ComControl.ComHimaSubPanel()
        Me.ComHimaSubPanel4 = New ComControl.ComHimaSubPanel()
        Me.rdbKanten2 = New ComControl.ComRadioButton()
        Me.rdbKanten1 = New ComControl.ComRadioButton()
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
        Me.panOrder.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.ComHimaSubPanel1.SuspendLayout()
        Me.ComHimaSubPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.ComHimaSubPanel4)
        Me.pnlRight.Controls.Add(Me.ComHimaSubPanel1)
        Me.pnlRight.Controls.Add(Me.panOrder)
        Me.pnlRight.Controls.Add(Me.Panel3)
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.Label3)
        Me.pnlFill.Controls.Add(Me.FpSpread1)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(32, 7)
        '
        'XlsCreator1
        '
        Me.XlsCreator1.AppParams = Nothing
        Me.XlsCreator1.ChangeNameAddressMode = False
        Me.XlsCreator1.ChangeRefSheetAddressMode = False
        Me.XlsCreator1.TemporaryPath = Nothing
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
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0,    教科"
        Me.FpSpread1.AllowUserToTouchZoom = False
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.FpSpread1.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.CellModified = False
        Me.FpSpread1.ClipboardPasteFlg = False
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.EditCell = Nothing
        Me.FpSpread1.EnterMove = False
        Me.FpSpread1.ExcelPaste = False
        Me.FpSpread1.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.アクティブ
        Me.FpSpread1.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.アクティブ
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpread1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1.LastExecActionH = ComSpread.ComSpread.最終セルアクション.カーソルのみ移動
        Me.FpSpread1.LastExecActionV = ComSpread.ComSpread.最終セルアクション.カーソルのみ移動
        Me.FpSpread1.Location = New System.Drawing.Point(0, 8)
        Me.FpSpread1.MoveCellAction = ComSpread.ComSpread.カーソル方向.右
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.PairSpread = Nothing
        Me.FpSpread1.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpread1.PasteFromExcel = True
        Me.FpSpread1.PasteNextSpread = Nothing
        Me.FpSpread1.RetainSelectionBlock = False
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.ScrollBarControl = True
        Me.FpSpread1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread1.SetContextMenu = True
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.ShowGrippersInEditingStatus = False
        Me.FpSpread1.Size = New System.Drawing.Size(874, 546)
        Me.FpSpread1.SubjectWordWrapEndRow = Nothing
        Me.FpSpread1.SubjectWordWrapPairMoveRow = -1
        Me.FpSpread1.SubjectWordWrapStaRow = Nothing
        Me.FpSpread1.TabIndex = 1997
        Me.FpSpread1.TangenWordWrapEndColumn = Nothing
        Me.FpSpread1.TangenWordWrapStaColumn = Nothing
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread1.VerticalScrollBar.TabIndex = 13
        Me.FpSpread1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomAction")
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap1)
        Me.FpSpread1.SetViewportLeftColumn(0, 0, 2)
        Me.FpSpread1.SetViewportTopRow(0, 0, 4)
        Me.FpSpread1.SetActiveViewport(0, -1, -1)
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 49
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.RowCount = 49
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.FrozenColumnCount = 2
        Me.FpSpread1_Sheet1.FrozenRowCount = 4
        Me.FpSpread1_Sheet1.Models = CType(resources.GetObject("FpSpread1_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'chkSougou
        '
        Me.chkSougou.AutoSize = True
        Me.chkSougou.Checked = True
        Me.chkSougou.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSougou.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkSougou.Location = New System.Drawing.Point(11, 56)
        Me.chkSougou.Name = "chkSougou"
        Me.chkSougou.Size = New System.Drawing.Size(138, 19)
        Me.chkSougou.TabIndex = 2690
        Me.chkSougou.Text = "総合得点の表示"
        Me.chkSougou.UseVisualStyleBackColor = True
        '
        'chkRika
        '
        Me.chkRika.AutoSize = True
        Me.chkRika.Checked = True
        Me.chkRika.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRika.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkRika.Location = New System.Drawing.Point(164, 33)
        Me.chkRika.Name = "chkRika"
        Me.chkRika.Size = New System.Drawing.Size(42, 19)
        Me.chkRika.TabIndex = 2695
        Me.chkRika.Text = "理"
        Me.chkRika.UseVisualStyleBackColor = True
        '
        'chkSansu
        '
        Me.chkSansu.AutoSize = True
        Me.chkSansu.Checked = True
        Me.chkSansu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSansu.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkSansu.Location = New System.Drawing.Point(113, 33)
        Me.chkSansu.Name = "chkSansu"
        Me.chkSansu.Size = New System.Drawing.Size(58, 19)
        Me.chkSansu.TabIndex = 2694
        Me.chkSansu.Text = "算＋"
        Me.chkSansu.UseVisualStyleBackColor = True
        '
        'chkSyakai
        '
        Me.chkSyakai.AutoSize = True
        Me.chkSyakai.Checked = True
        Me.chkSyakai.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSyakai.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkSyakai.Location = New System.Drawing.Point(62, 33)
        Me.chkSyakai.Name = "chkSyakai"
        Me.chkSyakai.Size = New System.Drawing.Size(58, 19)
        Me.chkSyakai.TabIndex = 2693
        Me.chkSyakai.Text = "社＋"
        Me.chkSyakai.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(626, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 18)
        Me.Label3.TabIndex = 2692
        Me.Label3.Text = "総合："
        Me.Label3.Visible = False
        '
        'chkKokugo
        '
        Me.chkKokugo.AutoSize = True
        Me.chkKokugo.Checked = True
        Me.chkKokugo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKokugo.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkKokugo.Location = New System.Drawing.Point(11, 33)
        Me.chkKokugo.Name = "chkKokugo"
        Me.chkKokugo.Size = New System.Drawing.Size(58, 19)
        Me.chkKokugo.TabIndex = 2691
        Me.chkKokugo.Text = "国＋"
        Me.chkKokugo.UseVisualStyleBackColor = True
        '
        'panOrder
        '
        Me.panOrder.BackColor = System.Drawing.Color.White
        Me.panOrder.Controls.Add(Me.cmbKanten)
        Me.panOrder.Controls.Add(Me.Label4)
        Me.panOrder.Controls.Add(Me.cmbSort)
        Me.panOrder.Controls.Add(Me.Label2)
        Me.panOrder.Controls.Add(Me.rdbOrder2)
        Me.panOrder.Controls.Add(Me.rdbOrder1)
        Me.panOrder.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.panOrder.Location = New System.Drawing.Point(0, 100)
        Me.panOrder.Name = "panOrder"
        Me.panOrder.Padding = New System.Windows.Forms.Padding(10)
        Me.panOrder.Size = New System.Drawing.Size(212, 184)
        Me.panOrder.TabIndex = 2699
        Me.panOrder.Title = "並び順"
        '
        'cmbKanten
        '
        Me.cmbKanten.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKanten.FirstBrank = False
        Me.cmbKanten.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbKanten.FormattingEnabled = True
        Me.cmbKanten.IntegralHeight = False
        Me.cmbKanten.Location = New System.Drawing.Point(31, 151)
        Me.cmbKanten.Name = "cmbKanten"
        Me.cmbKanten.Size = New System.Drawing.Size(129, 23)
        Me.cmbKanten.TabIndex = 2697
        Me.cmbKanten.Value = ""
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Location = New System.Drawing.Point(20, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 22)
        Me.Label4.TabIndex = 2696
        Me.Label4.Text = "【観点】"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbSort
        '
        Me.cmbSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSort.FirstBrank = False
        Me.cmbSort.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSort.FormattingEnabled = True
        Me.cmbSort.IntegralHeight = False
        Me.cmbSort.Location = New System.Drawing.Point(30, 102)
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.Size = New System.Drawing.Size(129, 23)
        Me.cmbSort.TabIndex = 2
        Me.cmbSort.Value = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(20, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 22)
        Me.Label2.TabIndex = 2695
        Me.Label2.Text = "【教科】"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdbOrder2
        '
        Me.rdbOrder2.AutoSize = True
        Me.rdbOrder2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbOrder2.ForeColor = System.Drawing.Color.Black
        Me.rdbOrder2.Location = New System.Drawing.Point(20, 57)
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
        Me.rdbOrder1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbOrder1.ForeColor = System.Drawing.Color.Black
        Me.rdbOrder1.Location = New System.Drawing.Point(20, 36)
        Me.rdbOrder1.Name = "rdbOrder1"
        Me.rdbOrder1.Size = New System.Drawing.Size(105, 19)
        Me.rdbOrder1.TabIndex = 0
        Me.rdbOrder1.TabStop = True
        Me.rdbOrder1.Text = "出席番号順"
        Me.rdbOrder1.UseVisualStyleBackColor = True
        '
        'chkAvg
        '
        Me.chkAvg.AutoSize = True
        Me.chkAvg.Checked = True
        Me.chkAvg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAvg.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkAvg.Location = New System.Drawing.Point(20, 36)
        Me.chkAvg.Name = "chkAvg"
        Me.chkAvg.Size = New System.Drawing.Size(74, 19)
        Me.chkAvg.TabIndex = 1462
        Me.chkAvg.Text = "平均点"
        Me.chkAvg.UseVisualStyleBackColor = True
        '
        'cmbAvg
        '
        Me.cmbAvg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAvg.FirstBrank = False
        Me.cmbAvg.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbAvg.FormattingEnabled = True
        Me.cmbAvg.IntegralHeight = False
        Me.cmbAvg.ItemHeight = 15
        Me.cmbAvg.Items.AddRange(New Object() {"学級"})
        Me.cmbAvg.Location = New System.Drawing.Point(14, 57)
        Me.cmbAvg.Name = "cmbAvg"
        Me.cmbAvg.Size = New System.Drawing.Size(129, 23)
        Me.cmbAvg.TabIndex = 1463
        Me.cmbAvg.Value = ""
        '
        'Panel3
        '
        Me.Panel3.ArrangeValue = 1
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.cmbAvg)
        Me.Panel3.Controls.Add(Me.chkAvg)
        Me.Panel3.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel3.Size = New System.Drawing.Size(212, 90)
        Me.Panel3.TabIndex = 2698
        Me.Panel3.Title = "表示項目"
        '
        'ComHimaSubPanel1
        '
        Me.ComHimaSubPanel1.ArrangeValue = 1
        Me.ComHimaSubPanel1.BackColor = System.Drawing.Color.White
        Me.ComHimaSubPanel1.Controls.Add(Me.chkRika)
        Me.ComHimaSubPanel1.Controls.Add(Me.chkSansu)
        Me.ComHimaSubPanel1.Controls.Add(Me.chkSyakai)
        Me.ComHimaSubPanel1.Controls.Add(Me.chkSougou)
        Me.ComHimaSubPanel1.Controls.Add(Me.chkKokugo)
        Me.ComHimaSubPanel1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel1.Location = New System.Drawing.Point(0, 390)
        Me.ComHimaSubPanel1.Name = "ComHimaSubPanel1"
        Me.ComHimaSubPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.ComHimaSubPanel1.Size = New System.Drawing.Size(212, 88)
        Me.ComHimaSubPanel1.TabIndex = 2703
        Me.ComHimaSubPanel1.Title = "表示する教科"
        '
        'ComHimaSubPanel4
        '
        Me.ComHimaSubPanel4.ArrangeValue = 1
        Me.ComHimaSubPanel4.BackColor = System.Drawing.Color.White
        Me.ComHimaSubPanel4.Controls.Add(Me.rdbKanten2)
        Me.ComHimaSubPanel4.Controls.Add(Me.rdbKanten1)
        Me.ComHimaSubPanel4.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel4.Location = New System.Drawing.Point(0, 294)
        Me.ComHimaSubPanel4.Name = "ComHimaSubPanel4"
        Me.ComHimaSubPanel4.Padding = New System.Windows.Forms.Padding(10)
        Me.ComHimaSubPanel4.Size = New System.Drawing.Size(212, 86)
        Me.ComHimaSubPanel4.TabIndex = 2705
        Me.ComHimaSubPanel4.Title = "観点"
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
        'F_GakuSyukei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.なし
        Me.IsSubDialog = True
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.成績
        Me.Name = "F_GakuSyukei"
        Me.Tag = ""
        Me.Title = "学力調査トレーニング"
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.なし
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.右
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
        Me.panOrder.ResumeLayout(False)
        Me.panOrder.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ComHimaSubPanel1.ResumeLayout(False)
        Me.ComHimaSubPanel1.PerformLayout()
        Me.ComHimaSubPanel4.ResumeLayout(False)
        Me.ComHimaSubPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XlsCreator1 As ComControl.ComExcel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents panOrder As ComControl.ComHimaSubPanel
    Friend WithEvents cmbKanten As ComControl.ComClassicComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbSort As ComControl.ComClassicComboBox
    Friend WithEvents rdbOrder2 As ComControl.ComRadioButton
    Friend WithEvents rdbOrder1 As ComControl.ComRadioButton
    Friend WithEvents Panel3 As ComControl.ComHimaSubPanel
    Friend WithEvents cmbAvg As ComControl.ComClassicComboBox
    Friend WithEvents chkAvg As ComControl.ComCheckBox
    Friend WithEvents chkSougou As ComControl.ComCheckBox
    Friend WithEvents chkRika As ComControl.ComCheckBox
    Friend WithEvents chkSansu As ComControl.ComCheckBox
    Friend WithEvents chkSyakai As ComControl.ComCheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkKokugo As ComControl.ComCheckBox
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ComHimaSubPanel1 As ComControl.ComHimaSubPanel
    Friend WithEvents ComHimaSubPanel4 As ComControl.ComHimaSubPanel
    Friend WithEvents rdbKanten2 As ComControl.ComRadioButton
    Friend WithEvents rdbKanten1 As ComControl.ComRadioButton
End Class
