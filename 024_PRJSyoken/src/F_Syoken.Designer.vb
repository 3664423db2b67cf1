<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Syoken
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
        Me.XlsCreator1 = New ComControl.ComExcel(Me.components)
        Me.lblMsg5 = New System.Windows.Forms.Label()
        Me.lblMsg4 = New System.Windows.Forms.Label()
        Me.lblMsg3 = New System.Windows.Forms.Label()
        Me.lblMsg2 = New System.Windows.Forms.Label()
        Me.lblMsg1 = New System.Windows.Forms.Label()
        Me.txtSeikatsu3 = New ComControl.ComEdit()
        Me.txtGakusyu3 = New ComControl.ComEdit()
        Me.txtSeikatsu2 = New ComControl.ComEdit()
        Me.txtGakusyu2 = New ComControl.ComEdit()
        Me.txtSeikatsu1 = New ComControl.ComEdit()
        Me.txtGakusyu1 = New ComControl.ComEdit()
        Me.lblGaki1 = New System.Windows.Forms.Label()
        Me.lblGaki3 = New System.Windows.Forms.Label()
        Me.lblGaki2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstJido = New ComControl.ComListJido()
        Me.btnClear = New ComControl.ComHimaButton()
        Me.btnIchiranhyo = New ComControl.ComHimaButton()
        Me.Label3 = New System.Windows.Forms.Label()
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
        CType(Me.txtSeikatsu3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGakusyu3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSeikatsu2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGakusyu2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSeikatsu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGakusyu1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.btnIchiranhyo)
        Me.pnlRight.Controls.Add(Me.btnClear)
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
        Me.pnlFill.Controls.Add(Me.lblMsg4)
        Me.pnlFill.Controls.Add(Me.lblMsg3)
        Me.pnlFill.Controls.Add(Me.lstJido)
        Me.pnlFill.Controls.Add(Me.lblMsg5)
        Me.pnlFill.Controls.Add(Me.lblMsg2)
        Me.pnlFill.Controls.Add(Me.lblMsg1)
        Me.pnlFill.Controls.Add(Me.txtSeikatsu3)
        Me.pnlFill.Controls.Add(Me.txtGakusyu3)
        Me.pnlFill.Controls.Add(Me.txtSeikatsu2)
        Me.pnlFill.Controls.Add(Me.txtGakusyu2)
        Me.pnlFill.Controls.Add(Me.txtSeikatsu1)
        Me.pnlFill.Controls.Add(Me.txtGakusyu1)
        Me.pnlFill.Controls.Add(Me.lblGaki1)
        Me.pnlFill.Controls.Add(Me.lblGaki3)
        Me.pnlFill.Controls.Add(Me.lblGaki2)
        Me.pnlFill.Controls.Add(Me.Label1)
        Me.pnlFill.Controls.Add(Me.Label6)
        Me.pnlFill.Controls.Add(Me.Label2)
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
        Me.XlsCreator1.DoubleMode = False
        Me.XlsCreator1.TemporaryPath = ""
        '
        'lblMsg5
        '
        Me.lblMsg5.AutoSize = True
        Me.lblMsg5.Location = New System.Drawing.Point(691, 540)
        Me.lblMsg5.Name = "lblMsg5"
        Me.lblMsg5.Size = New System.Drawing.Size(13, 12)
        Me.lblMsg5.TabIndex = 1960
        Me.lblMsg5.Text = "と"
        Me.lblMsg5.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblMsg4
        '
        Me.lblMsg4.AutoSize = True
        Me.lblMsg4.Location = New System.Drawing.Point(750, 540)
        Me.lblMsg4.Name = "lblMsg4"
        Me.lblMsg4.Size = New System.Drawing.Size(102, 12)
        Me.lblMsg4.TabIndex = 1959
        Me.lblMsg4.Text = "に貼り付けできます。"
        Me.lblMsg4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblMsg3
        '
        Me.lblMsg3.AutoSize = True
        Me.lblMsg3.ForeColor = System.Drawing.Color.Blue
        Me.lblMsg3.Location = New System.Drawing.Point(701, 540)
        Me.lblMsg3.Name = "lblMsg3"
        Me.lblMsg3.Size = New System.Drawing.Size(53, 12)
        Me.lblMsg3.TabIndex = 1957
        Me.lblMsg3.Text = "指導要録"
        Me.lblMsg3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblMsg2
        '
        Me.lblMsg2.AutoSize = True
        Me.lblMsg2.ForeColor = System.Drawing.Color.Red
        Me.lblMsg2.Location = New System.Drawing.Point(653, 540)
        Me.lblMsg2.Name = "lblMsg2"
        Me.lblMsg2.Size = New System.Drawing.Size(41, 12)
        Me.lblMsg2.TabIndex = 1956
        Me.lblMsg2.Text = "通知表"
        Me.lblMsg2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblMsg1
        '
        Me.lblMsg1.AutoSize = True
        Me.lblMsg1.ForeColor = System.Drawing.Color.Black
        Me.lblMsg1.Location = New System.Drawing.Point(638, 540)
        Me.lblMsg1.Name = "lblMsg1"
        Me.lblMsg1.Size = New System.Drawing.Size(17, 12)
        Me.lblMsg1.TabIndex = 1958
        Me.lblMsg1.Text = "※"
        Me.lblMsg1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtSeikatsu3
        '
        Me.txtSeikatsu3.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSeikatsu3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeikatsu3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSeikatsu3.Location = New System.Drawing.Point(537, 362)
        Me.txtSeikatsu3.Multiline = True
        Me.txtSeikatsu3.Name = "txtSeikatsu3"
        Me.txtSeikatsu3.NoChangeBackColor = False
        Me.txtSeikatsu3.ScrollBarControl = True
        Me.txtSeikatsu3.ScrollBarMode = CType(1, GrapeCity.Win.Input.Interop.ScrollBarMode)
        Me.txtSeikatsu3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSeikatsu3.Size = New System.Drawing.Size(310, 171)
        Me.txtSeikatsu3.TabIndex = 70
        Me.txtSeikatsu3.TagSave = False
        '
        'txtGakusyu3
        '
        Me.txtGakusyu3.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtGakusyu3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtGakusyu3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtGakusyu3.Location = New System.Drawing.Point(228, 362)
        Me.txtGakusyu3.Multiline = True
        Me.txtGakusyu3.Name = "txtGakusyu3"
        Me.txtGakusyu3.NoChangeBackColor = False
        Me.txtGakusyu3.ScrollBarControl = True
        Me.txtGakusyu3.ScrollBarMode = CType(1, GrapeCity.Win.Input.Interop.ScrollBarMode)
        Me.txtGakusyu3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtGakusyu3.Size = New System.Drawing.Size(310, 171)
        Me.txtGakusyu3.TabIndex = 60
        Me.txtGakusyu3.TagSave = False
        '
        'txtSeikatsu2
        '
        Me.txtSeikatsu2.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSeikatsu2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeikatsu2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSeikatsu2.Location = New System.Drawing.Point(537, 198)
        Me.txtSeikatsu2.Multiline = True
        Me.txtSeikatsu2.Name = "txtSeikatsu2"
        Me.txtSeikatsu2.NoChangeBackColor = False
        Me.txtSeikatsu2.ScrollBarControl = True
        Me.txtSeikatsu2.ScrollBarMode = CType(1, GrapeCity.Win.Input.Interop.ScrollBarMode)
        Me.txtSeikatsu2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSeikatsu2.Size = New System.Drawing.Size(310, 171)
        Me.txtSeikatsu2.TabIndex = 50
        Me.txtSeikatsu2.TagSave = False
        '
        'txtGakusyu2
        '
        Me.txtGakusyu2.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtGakusyu2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtGakusyu2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtGakusyu2.Location = New System.Drawing.Point(228, 198)
        Me.txtGakusyu2.Multiline = True
        Me.txtGakusyu2.Name = "txtGakusyu2"
        Me.txtGakusyu2.NoChangeBackColor = False
        Me.txtGakusyu2.ScrollBarControl = True
        Me.txtGakusyu2.ScrollBarMode = CType(1, GrapeCity.Win.Input.Interop.ScrollBarMode)
        Me.txtGakusyu2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtGakusyu2.Size = New System.Drawing.Size(310, 171)
        Me.txtGakusyu2.TabIndex = 40
        Me.txtGakusyu2.TagSave = False
        '
        'txtSeikatsu1
        '
        Me.txtSeikatsu1.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSeikatsu1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeikatsu1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSeikatsu1.Location = New System.Drawing.Point(537, 28)
        Me.txtSeikatsu1.Multiline = True
        Me.txtSeikatsu1.Name = "txtSeikatsu1"
        Me.txtSeikatsu1.NoChangeBackColor = False
        Me.txtSeikatsu1.ScrollBarControl = True
        Me.txtSeikatsu1.ScrollBarMode = CType(1, GrapeCity.Win.Input.Interop.ScrollBarMode)
        Me.txtSeikatsu1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSeikatsu1.Size = New System.Drawing.Size(310, 171)
        Me.txtSeikatsu1.TabIndex = 30
        Me.txtSeikatsu1.TagSave = False
        '
        'txtGakusyu1
        '
        Me.txtGakusyu1.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtGakusyu1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtGakusyu1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtGakusyu1.Location = New System.Drawing.Point(228, 28)
        Me.txtGakusyu1.Multiline = True
        Me.txtGakusyu1.Name = "txtGakusyu1"
        Me.txtGakusyu1.NoChangeBackColor = False
        Me.txtGakusyu1.ScrollBarControl = True
        Me.txtGakusyu1.ScrollBarMode = CType(1, GrapeCity.Win.Input.Interop.ScrollBarMode)
        Me.txtGakusyu1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtGakusyu1.Size = New System.Drawing.Size(310, 171)
        Me.txtGakusyu1.TabIndex = 20
        Me.txtGakusyu1.TagSave = False
        '
        'lblGaki1
        '
        Me.lblGaki1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.lblGaki1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGaki1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGaki1.Location = New System.Drawing.Point(197, 28)
        Me.lblGaki1.Name = "lblGaki1"
        Me.lblGaki1.Size = New System.Drawing.Size(32, 171)
        Me.lblGaki1.TabIndex = 337
        Me.lblGaki1.Text = "１学期"
        Me.lblGaki1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGaki3
        '
        Me.lblGaki3.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.lblGaki3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGaki3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGaki3.Location = New System.Drawing.Point(197, 362)
        Me.lblGaki3.Name = "lblGaki3"
        Me.lblGaki3.Size = New System.Drawing.Size(32, 171)
        Me.lblGaki3.TabIndex = 336
        Me.lblGaki3.Text = "３学期"
        Me.lblGaki3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGaki2
        '
        Me.lblGaki2.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.lblGaki2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGaki2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGaki2.Location = New System.Drawing.Point(197, 198)
        Me.lblGaki2.Name = "lblGaki2"
        Me.lblGaki2.Size = New System.Drawing.Size(32, 171)
        Me.lblGaki2.TabIndex = 335
        Me.lblGaki2.Text = "２学期"
        Me.lblGaki2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(537, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(310, 22)
        Me.Label1.TabIndex = 334
        Me.Label1.Text = "学校生活のようす"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(228, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(310, 22)
        Me.Label6.TabIndex = 333
        Me.Label6.Text = "学習のようす"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(197, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 22)
        Me.Label2.TabIndex = 332
        '
        'lstJido
        '
        Me.lstJido.Location = New System.Drawing.Point(25, 7)
        Me.lstJido.Margin = New System.Windows.Forms.Padding(10)
        Me.lstJido.Name = "lstJido"
        Me.lstJido.SelectedIndex = -1
        Me.lstJido.SelectedValue = ""
        Me.lstJido.Size = New System.Drawing.Size(160, 541)
        Me.lstJido.TabIndex = 3
        '
        'btnClear
        '
        Me.btnClear.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnClear.BackColor = System.Drawing.Color.Transparent
        Me.btnClear.ImageName = "クリア"
        Me.btnClear.Location = New System.Drawing.Point(14, 0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(185, 33)
        Me.btnClear.TabIndex = 2
        '
        'btnIchiranhyo
        '
        Me.btnIchiranhyo.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnIchiranhyo.BackColor = System.Drawing.Color.Transparent
        Me.btnIchiranhyo.ImageName = "B_一覧表入力"
        Me.btnIchiranhyo.Location = New System.Drawing.Point(14, 531)
        Me.btnIchiranhyo.Name = "btnIchiranhyo"
        Me.btnIchiranhyo.Size = New System.Drawing.Size(185, 33)
        Me.btnIchiranhyo.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(197, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 24)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "（所見用）"
        '
        'F_Syoken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.Controls.Add(Me.Label3)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.クラスルーム
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.所見用
        Me.Name = "F_Syoken"
        Me.Tag = ""
        Me.Title = "日常の記録"
        Me.UNDOREDO使用 = True
        Me.UNDOREDO児童リスト = Me.lstJido
        Me.UseMaximumButton = False
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.なし
        Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.キャンセルのみ
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.なし
        Me.Controls.SetChildIndex(Me.pnlUndoRedo, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.cmbClass, 0)
        Me.Controls.SetChildIndex(Me.pnlBase, 0)
        Me.Controls.SetChildIndex(Me.pnlRight, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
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
        CType(Me.txtSeikatsu3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGakusyu3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSeikatsu2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGakusyu2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSeikatsu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGakusyu1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents XlsCreator1 As ComControl.ComExcel
    Friend WithEvents lstJido As ComControl.ComListJido
    Friend WithEvents btnClear As ComControl.ComHimaButton
    Friend WithEvents btnIchiranhyo As ComControl.ComHimaButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblGaki1 As System.Windows.Forms.Label
    Friend WithEvents lblGaki3 As System.Windows.Forms.Label
    Friend WithEvents lblGaki2 As System.Windows.Forms.Label
    Friend WithEvents txtGakusyu1 As ComControl.ComEdit
    Friend WithEvents txtSeikatsu3 As ComControl.ComEdit
    Friend WithEvents txtGakusyu3 As ComControl.ComEdit
    Friend WithEvents txtSeikatsu2 As ComControl.ComEdit
    Friend WithEvents txtGakusyu2 As ComControl.ComEdit
    Friend WithEvents txtSeikatsu1 As ComControl.ComEdit
    Friend WithEvents lblMsg5 As System.Windows.Forms.Label
    Friend WithEvents lblMsg4 As System.Windows.Forms.Label
    Friend WithEvents lblMsg3 As System.Windows.Forms.Label
    Friend WithEvents lblMsg2 As System.Windows.Forms.Label
    Friend WithEvents lblMsg1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
