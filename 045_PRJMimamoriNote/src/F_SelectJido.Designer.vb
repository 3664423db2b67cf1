<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SelectJido
    Inherits ComControl.ComHimaSubFormW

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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim HorizontalScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim VerticalScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim ScrollBarsInputMap1 As FarPoint.Win.Spread.InputMap
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_SelectJido))
        Me.cmbNen = New ComControl.ComHimaNenCombo()
        Me.lblText = New System.Windows.Forms.Label()
        Me.pnlJoken = New System.Windows.Forms.Panel()
        Me.cmbClass = New ComControl.ComHimaKumiCombo()
        Me.FpSpread1 = New ComSpread.ComSpread()
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pnlKensaku = New System.Windows.Forms.Panel()
        Me.btnSearch = New ComControl.ComHimaButton()
        Me.txtJido = New ComControl.ComHimaEdit()
        ScrollBarsInputMap1 = New FarPoint.Win.Spread.InputMap()
        ScrollBarsInputMap1.Parent = New FarPoint.Win.Spread.InputMap()
        Me.pnlBase.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlJoken.SuspendLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlKensaku.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBase
        '
        Me.pnlBase.Controls.Add(Me.FpSpread1)
        Me.pnlBase.Controls.Add(Me.pnlKensaku)
        Me.pnlBase.Controls.Add(Me.pnlJoken)
        Me.pnlBase.Size = New System.Drawing.Size(507, 622)
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 661)
        Me.pnlBottom.Size = New System.Drawing.Size(507, 63)
        '
        'btnClose
        '
        Me.btnClose.ImageName = "ポップアップ閉じる"
        Me.btnClose.Location = New System.Drawing.Point(208, 16)
        Me.btnClose.Size = New System.Drawing.Size(91, 33)
        '
        'cmbNen
        '
        Me.cmbNen.BackColor = System.Drawing.Color.Transparent
        Me.cmbNen.BorderColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.cmbNen.BorderWidth = 2
        Me.cmbNen.DisplayItems = 7
        Me.cmbNen.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold)
        Me.cmbNen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.cmbNen.Location = New System.Drawing.Point(149, 13)
        Me.cmbNen.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cmbNen.Name = "cmbNen"
        Me.cmbNen.Radius = 10
        Me.cmbNen.SelectedIndex = -1
        Me.cmbNen.SelectedItem = Nothing
        Me.cmbNen.SelectedValue = -1
        Me.cmbNen.Size = New System.Drawing.Size(104, 33)
        Me.cmbNen.TabIndex = 1
        '
        'lblText
        '
        Me.lblText.AutoSize = True
        Me.lblText.BackColor = System.Drawing.Color.Transparent
        Me.lblText.Font = New System.Drawing.Font("メイリオ", 10.5!, System.Drawing.FontStyle.Bold)
        Me.lblText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.lblText.Location = New System.Drawing.Point(34, 19)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(108, 21)
        Me.lblText.TabIndex = 3
        Me.lblText.Text = "絞り込み条件："
        Me.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlJoken
        '
        Me.pnlJoken.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.pnlJoken.Controls.Add(Me.lblText)
        Me.pnlJoken.Controls.Add(Me.cmbClass)
        Me.pnlJoken.Controls.Add(Me.cmbNen)
        Me.pnlJoken.Location = New System.Drawing.Point(2, 3)
        Me.pnlJoken.Name = "pnlJoken"
        Me.pnlJoken.Size = New System.Drawing.Size(503, 59)
        Me.pnlJoken.TabIndex = 4
        '
        'cmbClass
        '
        Me.cmbClass.BackColor = System.Drawing.Color.Transparent
        Me.cmbClass.BorderColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.cmbClass.BorderWidth = 2
        Me.cmbClass.DisplayItems = 9
        Me.cmbClass.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold)
        Me.cmbClass.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.cmbClass.Location = New System.Drawing.Point(275, 13)
        Me.cmbClass.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cmbClass.Name = "cmbClass"
        Me.cmbClass.Radius = 10
        Me.cmbClass.SelectedIndex = -1
        Me.cmbClass.SelectedItem = Nothing
        Me.cmbClass.SelectedValue = ""
        Me.cmbClass.Size = New System.Drawing.Size(185, 33)
        Me.cmbClass.TabIndex = 1
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, "
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.AutoClipboard = False
        Me.FpSpread1.BackColor = System.Drawing.Color.Transparent
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FpSpread1.CellModified = False
        Me.FpSpread1.ClipboardPasteFlg = True
        Me.FpSpread1.EditCell = Nothing
        Me.FpSpread1.EnterMove = True
        Me.FpSpread1.ExcelPaste = False
        Me.FpSpread1.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.入力
        Me.FpSpread1.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.入力
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = HorizontalScrollBarRenderer1
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpread1.LastExecActionH = ComSpread.ComSpread.最終セルアクション.なし
        Me.FpSpread1.LastExecActionV = ComSpread.ComSpread.最終セルアクション.なし
        Me.FpSpread1.Location = New System.Drawing.Point(60, 68)
        Me.FpSpread1.MoveCellAction = ComSpread.ComSpread.カーソル方向.下
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.PairSpread = Nothing
        Me.FpSpread1.PasteFromExcel = False
        Me.FpSpread1.PasteNextSpread = Nothing
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpread1.ScrollBarControl = True
        Me.FpSpread1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpread1.SetContextMenu = False
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.Size = New System.Drawing.Size(388, 536)
        Me.FpSpread1.SubjectWordWrapEndRow = Nothing
        Me.FpSpread1.SubjectWordWrapPairMoveRow = -1
        Me.FpSpread1.SubjectWordWrapStaRow = Nothing
        Me.FpSpread1.TabIndex = 5
        Me.FpSpread1.TangenWordWrapEndColumn = Nothing
        Me.FpSpread1.TangenWordWrapStaColumn = Nothing
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = VerticalScrollBarRenderer1
        Me.FpSpread1.VerticalScrollBar.TabIndex = 1
        ScrollBarsInputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        ScrollBarsInputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Back, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.StartEditing)
        ScrollBarsInputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.StartEditing)
        ScrollBarsInputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke("="c), FarPoint.Win.Spread.SpreadActions.StartEditingFormula)
        ScrollBarsInputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopy)
        ScrollBarsInputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.V, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardPasteAll)
        ScrollBarsInputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.X, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCut)
        ScrollBarsInputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Insert, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopy)
        ScrollBarsInputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Delete, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ClipboardCut)
        ScrollBarsInputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Insert, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ClipboardPasteAll)
        ScrollBarsInputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F4, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.ShowSubEditor)
        ScrollBarsInputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Space, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.SelectRow)
        ScrollBarsInputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.Undo)
        ScrollBarsInputMap1.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Y, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.Redo)
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, ScrollBarsInputMap1)
        Me.FpSpread1.SetViewportTopRow(0, 0, 1)
        Me.FpSpread1.SetActiveViewport(0, -1, 0)
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 5
        Me.FpSpread1_Sheet1.RowCount = 501
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.FrozenRowCount = 1
        Me.FpSpread1_Sheet1.Models = CType(resources.GetObject("FpSpread1_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.FpSpread1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.FpSpread1_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpread1_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        Me.FpSpread1_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'pnlKensaku
        '
        Me.pnlKensaku.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.pnlKensaku.Controls.Add(Me.btnSearch)
        Me.pnlKensaku.Controls.Add(Me.txtJido)
        Me.pnlKensaku.Location = New System.Drawing.Point(1, 1)
        Me.pnlKensaku.Name = "pnlKensaku"
        Me.pnlKensaku.Size = New System.Drawing.Size(504, 59)
        Me.pnlKensaku.TabIndex = 6
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.Transparent
        Me.btnSearch.ImageName = "B_検索する"
        Me.btnSearch.Location = New System.Drawing.Point(347, 13)
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(6)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(101, 33)
        Me.btnSearch.TabIndex = 1
        '
        'txtJido
        '
        Me.txtJido.BackColor = System.Drawing.Color.Transparent
        Me.txtJido.Caption = "検索する児童の名前"
        Me.txtJido.DrawX = 6
        Me.txtJido.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtJido.ForeColor = System.Drawing.Color.Silver
        Me.txtJido.ImageName = "O_検索テキストボックス"
        Me.txtJido.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtJido.Location = New System.Drawing.Point(59, 13)
        Me.txtJido.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtJido.MaxLength = 30
        Me.txtJido.Name = "txtJido"
        Me.txtJido.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtJido.Size = New System.Drawing.Size(172, 32)
        Me.txtJido.TabIndex = 0
        Me.txtJido.TextValue = ""
        Me.txtJido.ValidCharacter = "'"
        '
        'F_SelectJido
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(515, 728)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IconImage = "I_アイコン_先生情報の設定"
        Me.Name = "F_SelectJido"
        Me.Text = "F_SelectJido"
        Me.ボタン = ComControl.ComHimaSubFormA.ボタン種類.閉じる
        Me.pnlBase.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlJoken.ResumeLayout(False)
        Me.pnlJoken.PerformLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlKensaku.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbNen As ComControl.ComHimaNenCombo
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents pnlJoken As System.Windows.Forms.Panel
    Friend WithEvents cmbClass As ComControl.ComHimaKumiCombo
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnlKensaku As System.Windows.Forms.Panel
    Friend WithEvents txtJido As ComControl.ComHimaEdit
    Friend WithEvents btnSearch As ComControl.ComHimaButton

End Class
