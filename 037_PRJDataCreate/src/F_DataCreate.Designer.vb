<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class F_DataCreate
    Inherits ComControl.ComHimaFormB

    'Form は Dispose をオーバーライドして、コンポーネントリストをクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.btnRun = New ComControl.ComButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.rdbGaki21 = New ComControl.ComRadioButton()
        Me.rdbGaki2 = New ComControl.ComRadioButton()
        Me.rdbGaki3 = New ComControl.ComRadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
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
        Me.pnlFill.Controls.Add(Me.Label13)
        Me.pnlFill.Controls.Add(Me.rdbGaki21)
        Me.pnlFill.Controls.Add(Me.rdbGaki2)
        Me.pnlFill.Controls.Add(Me.rdbGaki3)
        Me.pnlFill.Controls.Add(Me.Label10)
        Me.pnlFill.Controls.Add(Me.Label9)
        Me.pnlFill.Controls.Add(Me.Label8)
        Me.pnlFill.Controls.Add(Me.Label7)
        Me.pnlFill.Controls.Add(Me.Label6)
        Me.pnlFill.Controls.Add(Me.Label5)
        Me.pnlFill.Controls.Add(Me.Label1)
        Me.pnlFill.Controls.Add(Me.btnRun)
        Me.pnlFill.Controls.Add(Me.Label11)
        Me.pnlFill.Controls.Add(Me.Label12)
        Me.pnlFill.Size = New System.Drawing.Size(1090, 558)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(32, 7)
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
        Me.btnExcel.Location = New System.Drawing.Point(960, 7)
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(1000, 7)
        '
        'cmbNen
        '
        Me.cmbNen.Location = New System.Drawing.Point(32, 7)
        '
        'cmbNendo
        '
        Me.cmbNendo.Location = New System.Drawing.Point(32, 7)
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
        'cmbKumi
        '
        Me.cmbKumi.Location = New System.Drawing.Point(32, 7)
        '
        'btnRun
        '
        Me.btnRun.BackColor = System.Drawing.SystemColors.Control
        Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRun.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!)
        Me.btnRun.ForeColor = System.Drawing.Color.Black
        Me.btnRun.Location = New System.Drawing.Point(722, 103)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(112, 37)
        Me.btnRun.TabIndex = 125
        Me.btnRun.Text = "実行"
        Me.btnRun.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(242, 213)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(607, 19)
        Me.Label1.TabIndex = 126
        Me.Label1.Text = "全校成績には学級担任クラスのデータのみ反映されます。"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(228, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(488, 53)
        Me.Label5.TabIndex = 129
        Me.Label5.Text = "各学級担任クラスの得点データを集計し，全校成績として参照する" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ためのデータを作成します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "最新の" &
    "データを集計する場合は，この処理を実行してください。"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(223, 215)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 12)
        Me.Label6.TabIndex = 130
        Me.Label6.Text = "■"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(223, 236)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(13, 12)
        Me.Label7.TabIndex = 131
        Me.Label7.Text = "■"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(242, 234)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(607, 33)
        Me.Label8.TabIndex = 132
        Me.Label8.Text = "集計する得点データには，光文書院テスト以外に，他社テスト・自作テスト" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "も含まれま" &
    "す。（クラス別学力シートには光文書院テストのみ表示されます。）"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(242, 287)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(607, 19)
        Me.Label9.TabIndex = 133
        Me.Label9.Text = "全校成績では，学期の表示は以下の設定に従い表示されます。"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(223, 289)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(13, 12)
        Me.Label10.TabIndex = 134
        Me.Label10.Text = "■"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(219, 81)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(630, 98)
        Me.Label11.TabIndex = 135
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(263, 312)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(535, 53)
        Me.Label12.TabIndex = 139
        '
        'rdbGaki21
        '
        Me.rdbGaki21.AutoSize = True
        Me.rdbGaki21.BackColor = System.Drawing.Color.White
        Me.rdbGaki21.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbGaki21.ForeColor = System.Drawing.Color.Black
        Me.rdbGaki21.Location = New System.Drawing.Point(598, 330)
        Me.rdbGaki21.Name = "rdbGaki21"
        Me.rdbGaki21.Size = New System.Drawing.Size(185, 19)
        Me.rdbGaki21.TabIndex = 142
        Me.rdbGaki21.Text = "２学期制(１・２学期)"
        Me.rdbGaki21.UseVisualStyleBackColor = False
        '
        'rdbGaki2
        '
        Me.rdbGaki2.AutoSize = True
        Me.rdbGaki2.BackColor = System.Drawing.Color.White
        Me.rdbGaki2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbGaki2.ForeColor = System.Drawing.Color.Black
        Me.rdbGaki2.Location = New System.Drawing.Point(402, 330)
        Me.rdbGaki2.Name = "rdbGaki2"
        Me.rdbGaki2.Size = New System.Drawing.Size(169, 19)
        Me.rdbGaki2.TabIndex = 141
        Me.rdbGaki2.Text = "２学期制(前・後期)"
        Me.rdbGaki2.UseVisualStyleBackColor = False
        '
        'rdbGaki3
        '
        Me.rdbGaki3.AutoSize = True
        Me.rdbGaki3.BackColor = System.Drawing.Color.White
        Me.rdbGaki3.Checked = True
        Me.rdbGaki3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbGaki3.ForeColor = System.Drawing.Color.Black
        Me.rdbGaki3.Location = New System.Drawing.Point(285, 330)
        Me.rdbGaki3.Name = "rdbGaki3"
        Me.rdbGaki3.Size = New System.Drawing.Size(89, 19)
        Me.rdbGaki3.TabIndex = 140
        Me.rdbGaki3.TabStop = True
        Me.rdbGaki3.Text = "３学期制"
        Me.rdbGaki3.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(228, 152)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(494, 25)
        Me.Label13.TabIndex = 143
        Me.Label13.Text = "※処理に数分かかります。"
        '
        'F_DataCreate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.EXCELボタン = False
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.集計
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.全校成績データ作成
        Me.Name = "F_DataCreate"
        Me.ShowIcon = False
        Me.Title = "全校成績データの作成・更新"
        Me.UseMaximumButton = False
        Me.全校年度コンボ使用 = False
        Me.全校管理 = True
        Me.全面使用 = True
        Me.印刷ボタン = ComControl.ComHimaFormB.印刷種類.全校印刷
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.無し
        Me.学級コンボ使用 = False
        Me.学級情報使用 = False
        Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.PROJECT呼出
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.無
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
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnRun As ComControl.ComButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents rdbGaki21 As ComControl.ComRadioButton
    Friend WithEvents rdbGaki2 As ComControl.ComRadioButton
    Friend WithEvents rdbGaki3 As ComControl.ComRadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
