<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_GAKUSYU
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
        Dim InputMap1 As FarPoint.Win.Spread.InputMap
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_GAKUSYU))
        Me.FpSpread1 = New ComSpread.ComSpread
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.lstJido = New ComControl.ComListJido
        Me.btnSheetSettei = New ComControl.ComHimaButton
        Me.pnlSubject = New ComControl.ComHimaSubPanel
        Me.rdbDisp2 = New ComControl.ComRadioButton
        Me.rdbDisp1 = New ComControl.ComRadioButton
        Me.XlsCreator1 = New ComControl.ComExcel(Me.components)
        Me.Label24 = New System.Windows.Forms.Label
        InputMap1 = New FarPoint.Win.Spread.InputMap
        InputMap1.Parent = New FarPoint.Win.Spread.InputMap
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
        Me.pnlSubject.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.btnSheetSettei)
        Me.pnlRight.Controls.Add(Me.pnlSubject)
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
        Me.pnlFill.Controls.Add(Me.Label24)
        Me.pnlFill.Controls.Add(Me.lstJido)
        Me.pnlFill.Controls.Add(Me.FpSpread1)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(32, 7)
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 2, AAAWWW"
        Me.FpSpread1.AllowUserToTouchZoom = False
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.CellModified = False
        Me.FpSpread1.ClipboardPasteFlg = True
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.EnterMove = True
        Me.FpSpread1.ExcelPaste = False
        Me.FpSpread1.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.PreNone
        Me.FpSpread1.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.PreNone
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpread1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1.LastExecActionH = ComSpread.ComSpread.最終セルアクション.end_none
        Me.FpSpread1.LastExecActionV = ComSpread.ComSpread.最終セルアクション.end_none
        Me.FpSpread1.Location = New System.Drawing.Point(173, 6)
        Me.FpSpread1.Margin = New System.Windows.Forms.Padding(10)
        Me.FpSpread1.MoveCellAction = ComSpread.ComSpread.カーソル方向.Non
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.NotValidateFlg = False
        Me.FpSpread1.PairSpread = Nothing
        Me.FpSpread1.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpread1.PasteFromExcel = False
        Me.FpSpread1.PasteNextSpread = Nothing
        Me.FpSpread1.RetainSelectionBlock = False
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.ScrollBarControl = True
        Me.FpSpread1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread1.SetContextMenu = True
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.ShowGrippersInEditingStatus = False
        Me.FpSpread1.Size = New System.Drawing.Size(692, 512)
        Me.FpSpread1.TabIndex = 1
        Me.FpSpread1.TangenWordWrap = False
        Me.FpSpread1.TangenWordWrapEndColumn = Nothing
        Me.FpSpread1.TangenWordWrapStaColumn = Nothing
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
        Me.FpSpread1.SetViewportTopRow(0, 0, 1)
        Me.FpSpread1.SetActiveViewport(0, -1, 0)
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 19
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.RowCount = 2
        Me.FpSpread1_Sheet1.ActiveColumnIndex = 2
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.FrozenRowCount = 1
        Me.FpSpread1_Sheet1.Models = CType(resources.GetObject("FpSpread1_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lstJido
        '
        Me.lstJido.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstJido.Location = New System.Drawing.Point(8, 6)
        Me.lstJido.Margin = New System.Windows.Forms.Padding(10)
        Me.lstJido.Name = "lstJido"
        Me.lstJido.SelectedIndex = -1
        Me.lstJido.SelectedValue = ""
        Me.lstJido.Size = New System.Drawing.Size(160, 512)
        Me.lstJido.TabIndex = 2
        '
        'btnSheetSettei
        '
        Me.btnSheetSettei.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSheetSettei.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnSheetSettei.BackColor = System.Drawing.Color.Transparent
        Me.btnSheetSettei.ImageName = "観点の編集"
        Me.btnSheetSettei.Location = New System.Drawing.Point(14, 532)
        Me.btnSheetSettei.Name = "btnSheetSettei"
        Me.btnSheetSettei.Size = New System.Drawing.Size(185, 33)
        Me.btnSheetSettei.TabIndex = 1
        '
        'pnlSubject
        '
        Me.pnlSubject.ArrangeValue = 1
        Me.pnlSubject.BackColor = System.Drawing.Color.White
        Me.pnlSubject.Controls.Add(Me.rdbDisp2)
        Me.pnlSubject.Controls.Add(Me.rdbDisp1)
        Me.pnlSubject.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlSubject.Location = New System.Drawing.Point(0, 0)
        Me.pnlSubject.Name = "pnlSubject"
        Me.pnlSubject.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlSubject.Size = New System.Drawing.Size(212, 86)
        Me.pnlSubject.TabIndex = 11
        Me.pnlSubject.Title = "教科"
        '
        'rdbDisp2
        '
        Me.rdbDisp2.AutoSize = True
        Me.rdbDisp2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbDisp2.Location = New System.Drawing.Point(20, 57)
        Me.rdbDisp2.Name = "rdbDisp2"
        Me.rdbDisp2.Size = New System.Drawing.Size(105, 19)
        Me.rdbDisp2.TabIndex = 1
        Me.rdbDisp2.Text = "生音図家体"
        Me.rdbDisp2.UseVisualStyleBackColor = True
        '
        'rdbDisp1
        '
        Me.rdbDisp1.AutoSize = True
        Me.rdbDisp1.Checked = True
        Me.rdbDisp1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbDisp1.Location = New System.Drawing.Point(20, 36)
        Me.rdbDisp1.Name = "rdbDisp1"
        Me.rdbDisp1.Size = New System.Drawing.Size(89, 19)
        Me.rdbDisp1.TabIndex = 0
        Me.rdbDisp1.TabStop = True
        Me.rdbDisp1.Text = "国社算理"
        Me.rdbDisp1.UseVisualStyleBackColor = True
        '
        'XlsCreator1
        '
        Me.XlsCreator1.ChangeNameAddressMode = False
        Me.XlsCreator1.ChangeRefSheetAddressMode = False
        Me.XlsCreator1.DoubleMode = False
        Me.XlsCreator1.TemporaryPath = ""
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.Location = New System.Drawing.Point(461, 537)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(399, 15)
        Me.Label24.TabIndex = 26
        Me.Label24.Text = "年間評価　◎=よくできた　○=できた　△=もうすこし"
        '
        'F_GAKUSYU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.普通_A4
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.学習の記録
        Me.Name = "F_GAKUSYU"
        Me.Tag = ""
        Me.Title = "学習の記録"
        Me.UseMaximumButton = False
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.なし
        Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.左上戻る
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.先生に従う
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
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSubject.ResumeLayout(False)
        Me.pnlSubject.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnlSubject As ComControl.ComHimaSubPanel
    Friend WithEvents rdbDisp2 As ComControl.ComRadioButton
    Friend WithEvents rdbDisp1 As ComControl.ComRadioButton
    Friend WithEvents XlsCreator1 As ComControl.ComExcel
    Friend WithEvents lstJido As ComControl.ComListJido
    Friend WithEvents btnSheetSettei As ComControl.ComHimaButton
    Friend WithEvents Label24 As System.Windows.Forms.Label

End Class
