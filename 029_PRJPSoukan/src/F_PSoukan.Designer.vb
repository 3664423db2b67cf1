<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_PSoukan
    Inherits ComControl.ComHimaFormB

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
        Dim cultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", False)
        Dim ComplexBorder1 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder2 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0))
        Dim ComplexBorder3 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0))
        Dim ComplexBorder4 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0))
        Dim InputMap2 As FarPoint.Win.Spread.InputMap
        Dim InputMap1 As FarPoint.Win.Spread.InputMap
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.sprBody = New ComSpread.ComSpread()
        Me.sprBody_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.XlsCreator1 = New ComControl.ComExcel(Me.components)
        Me.lstJido = New ComControl.ComListJido()
        InputMap1 = New FarPoint.Win.Spread.InputMap()
        InputMap1.Parent = New FarPoint.Win.Spread.InputMap()
        InputMap2 = New FarPoint.Win.Spread.InputMap()
        InputMap2.Parent = New FarPoint.Win.Spread.InputMap()
        Me.pnlFill.SuspendLayout()
        CType(Me.pnlBase, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.sprBody, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprBody_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.ImageName = "メニューに戻る"
        Me.btnClose.Location = New System.Drawing.Point(989, 12)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(854, 12)
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.lstJido)
        Me.pnlFill.Controls.Add(Me.sprBody)
        Me.pnlFill.Size = New System.Drawing.Size(1090, 558)
        '
        'pnlBase
        '
        Me.pnlBase.MinimumSize = New System.Drawing.Size(1118, 620)
        Me.pnlBase.Size = New System.Drawing.Size(1118, 620)
        '
        'picSubject7
        '
        Me.picSubject7.Size = New System.Drawing.Size(1052, 47)
        '
        'picSubject8
        '
        Me.picSubject8.Location = New System.Drawing.Point(1083, 571)
        '
        'btnExcel
        '
        Me.btnExcel.Location = New System.Drawing.Point(857, 7)
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(1000, 7)
        '
        'picSubject9
        '
        Me.picSubject9.Size = New System.Drawing.Size(1052, 526)
        '
        'picSubject2
        '
        Me.picSubject2.Size = New System.Drawing.Size(1052, 47)
        '
        'picSubject3
        '
        Me.picSubject3.Location = New System.Drawing.Point(1083, 0)
        '
        'picSubject5
        '
        Me.picSubject5.Location = New System.Drawing.Point(1083, 46)
        '
        'sprBody
        '
        Me.sprBody.AccessibleDescription = "sprBody, Sheet1, Row 0, Column 0, "
        Me.sprBody.AllowUserToTouchZoom = False
        Me.sprBody.AllowUserZoom = False
        Me.sprBody.BackColor = System.Drawing.Color.LightYellow
        Me.sprBody.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.sprBody.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprBody.CellModified = False
        Me.sprBody.ClipboardPasteFlg = True
        Me.sprBody.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.sprBody.EditCell = Nothing
        Me.sprBody.EnterMove = True
        Me.sprBody.ExcelPaste = False
        Me.sprBody.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.入力モード
        Me.sprBody.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.入力モード
        Me.sprBody.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.sprBody.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.sprBody.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.sprBody.HorizontalScrollBar.Name = ""
        Me.sprBody.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.sprBody.HorizontalScrollBar.TabIndex = 0
        Me.sprBody.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprBody.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprBody.LastExecActionH = ComSpread.ComSpread.最終セルアクション.移動無し
        Me.sprBody.LastExecActionV = ComSpread.ComSpread.最終セルアクション.移動無し
        Me.sprBody.Location = New System.Drawing.Point(176, 11)
        Me.sprBody.MoveCellAction = ComSpread.ComSpread.カーソル方向.右
        Me.sprBody.Name = "sprBody"
        Me.sprBody.PairSpread = Nothing
        Me.sprBody.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.sprBody.PasteFromExcel = False
        Me.sprBody.PasteNextSpread = Nothing
        Me.sprBody.RetainSelectionBlock = False
        Me.sprBody.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.sprBody.ScrollBarControl = True
        Me.sprBody.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprBody.SetContextMenu = True
        Me.sprBody.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprBody_Sheet1})
        Me.sprBody.ShowGrippersInEditingStatus = False
        Me.sprBody.Size = New System.Drawing.Size(900, 530)
        Me.sprBody.SubjectWordWrapEndRow = Nothing
        Me.sprBody.SubjectWordWrapPairMoveRow = -1
        Me.sprBody.SubjectWordWrapStaRow = Nothing
        Me.sprBody.TabIndex = 1
        Me.sprBody.TangenWordWrapEndColumn = Nothing
        Me.sprBody.TangenWordWrapStaColumn = Nothing
        Me.sprBody.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.sprBody.VerticalScrollBar.Name = ""
        Me.sprBody.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.sprBody.VerticalScrollBar.TabIndex = 1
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
        Me.sprBody.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap1)
        Me.sprBody.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
        Me.sprBody.SetViewportTopRow(0, 0, 1)
        Me.sprBody.SetActiveViewport(0, -1, 0)
        '
        'sprBody_Sheet1
        '
        Me.sprBody_Sheet1.Reset()
        Me.sprBody_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprBody_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprBody_Sheet1.ColumnCount = 2
        Me.sprBody_Sheet1.ColumnHeader.RowCount = 0
        Me.sprBody_Sheet1.ColumnFooter.RowCount = 0
        Me.sprBody_Sheet1.RowCount = 2
        Me.sprBody_Sheet1.RowHeader.ColumnCount = 0
        Me.sprBody_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.Lavender
        Me.sprBody_Sheet1.Cells.Get(0, 0).Border = ComplexBorder1
        Me.sprBody_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.sprBody_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprBody_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprBody_Sheet1.Cells.Get(0, 0).Locked = True
        Me.sprBody_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.sprBody_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprBody_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Lavender
        Me.sprBody_Sheet1.Cells.Get(0, 1).Border = ComplexBorder2
        Me.sprBody_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.sprBody_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprBody_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sprBody_Sheet1.Cells.Get(0, 1).Locked = True
        Me.sprBody_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.sprBody_Sheet1.Cells.Get(0, 1).Value = "出席" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "番号"
        Me.sprBody_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprBody_Sheet1.Cells.Get(1, 0).Border = ComplexBorder3
        Me.sprBody_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.sprBody_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprBody_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.sprBody_Sheet1.Cells.Get(1, 0).Locked = True
        Me.sprBody_Sheet1.Cells.Get(1, 0).ParseFormatInfo = CType(cultureInfo1.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.sprBody_Sheet1.Cells.Get(1, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.sprBody_Sheet1.Cells.Get(1, 0).ParseFormatString = "n"
        Me.sprBody_Sheet1.Cells.Get(1, 0).TabStop = False
        Me.sprBody_Sheet1.Cells.Get(1, 0).Value = 1
        Me.sprBody_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprBody_Sheet1.Cells.Get(1, 1).Border = ComplexBorder4
        Me.sprBody_Sheet1.Cells.Get(1, 1).CellType = TextCellType1
        Me.sprBody_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.sprBody_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.sprBody_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprBody_Sheet1.ColumnFooter.RowCount = 0
        Me.sprBody_Sheet1.ColumnHeader.Visible = False
        Me.sprBody_Sheet1.Columns.Get(0).Width = 24.0!
        Me.sprBody_Sheet1.Columns.Get(1).Width = 100.0!
        Me.sprBody_Sheet1.FrozenRowCount = 1
        Me.sprBody_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprBody_Sheet1.RowHeader.Visible = False
        Me.sprBody_Sheet1.Rows.Get(0).Height = 18.0!
        Me.sprBody_Sheet1.Rows.Get(1).Height = 120.0!
        Me.sprBody_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'XlsCreator1
        '
        Me.XlsCreator1.AppParams = Nothing
        Me.XlsCreator1.ChangeNameAddressMode = False
        Me.XlsCreator1.ChangeRefSheetAddressMode = False
        Me.XlsCreator1.DoubleMode = False
        Me.XlsCreator1.TemporaryPath = Nothing
        '
        'lstJido
        '
        Me.lstJido.Location = New System.Drawing.Point(9, 11)
        Me.lstJido.Margin = New System.Windows.Forms.Padding(10)
        Me.lstJido.Name = "lstJido"
        Me.lstJido.SelectedIndex = -1
        Me.lstJido.SelectedValue = ""
        Me.lstJido.Size = New System.Drawing.Size(160, 541)
        Me.lstJido.TabIndex = 3
        '
        'F_PSoukan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 689)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.サブマスタ設定
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = CType(20, ComShare.CS.clsCst.メニューNO)
        Me.Name = "F_PSoukan"
        Me.Tag = ""
        Me.Title = "成績相関シート(プレテスト用)"
        Me.UseMaximumButton = False
        Me.体育表示 = False
        Me.全面使用 = True
        Me.図工表示 = False
        Me.家庭表示 = False
        Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.共通選択
        Me.生活表示 = False
        Me.音楽表示 = False
        Me.pnlFill.ResumeLayout(False)
        CType(Me.pnlBase, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.sprBody, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprBody_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents sprBody As ComSpread.ComSpread
    Friend WithEvents sprBody_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents XlsCreator1 As ComControl.ComExcel
    Friend WithEvents lstJido As ComControl.ComListJido

End Class
