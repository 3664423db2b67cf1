<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_CloudRenkei
    Inherits ComControl.ComHimaFormB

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
        Me.btnWrite = New ComControl.ComButton()
        Me.pnlMain = New ComControl.ComHimaSubPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnRead = New ComControl.ComButton()
        Me.btnCsv = New ComControl.ComButton()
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
        Me.pnlMain.SuspendLayout()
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
        Me.pnlFill.Controls.Add(Me.btnCsv)
        Me.pnlFill.Controls.Add(Me.pnlMain)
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
        'btnWrite
        '
        Me.btnWrite.BackColor = System.Drawing.SystemColors.Control
        Me.btnWrite.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnWrite.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnWrite.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnWrite.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnWrite.Location = New System.Drawing.Point(32, 31)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(345, 52)
        Me.btnWrite.TabIndex = 0
        Me.btnWrite.Text = "通知表　評価・評定設定データの書き出し"
        Me.btnWrite.UseVisualStyleBackColor = False
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Controls.Add(Me.btnRead)
        Me.pnlMain.Controls.Add(Me.btnWrite)
        Me.pnlMain.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlMain.Location = New System.Drawing.Point(123, 45)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlMain.Size = New System.Drawing.Size(841, 192)
        Me.pnlMain.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(417, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(406, 55)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "ひまわり先生クラウド用の評価・評定，所見のデータを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "読み込みます。"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(417, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(406, 55)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ひまわり先生クラウド用の評価・評定設定データを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "書き出します。"
        '
        'btnRead
        '
        Me.btnRead.BackColor = System.Drawing.SystemColors.Control
        Me.btnRead.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnRead.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnRead.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnRead.Location = New System.Drawing.Point(32, 107)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(345, 52)
        Me.btnRead.TabIndex = 1
        Me.btnRead.Text = "通知表　評価・評定，所見の読み込み"
        Me.btnRead.UseVisualStyleBackColor = False
        '
        'btnCsv
        '
        Me.btnCsv.BackColor = System.Drawing.SystemColors.Control
        Me.btnCsv.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnCsv.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnCsv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCsv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnCsv.Location = New System.Drawing.Point(156, 263)
        Me.btnCsv.Name = "btnCsv"
        Me.btnCsv.Size = New System.Drawing.Size(345, 52)
        Me.btnCsv.TabIndex = 2
        Me.btnCsv.Text = "通知表　評価・評定，所見の読み込み　Excel出力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btnCsv.UseVisualStyleBackColor = False
        Me.btnCsv.Visible = False
        '
        'F_CloudRenkei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 689)
        Me.EXCELボタン = False
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.カスタム
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.メニューNO_ひまわり先生クラウドデータ連携
        Me.Name = "F_CloudRenkei"
        Me.Title = "ひまわり先生クラウドデータ連携"
        Me.UseMaximumButton = False
        Me.全校年度コンボ使用 = False
        Me.全面使用 = True
        Me.印刷ボタン = ComControl.ComHimaFormB.印刷種類.表示設定
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.使用しない
        Me.学級コンボ使用 = False
        Me.学級情報使用 = False
        Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.メニューへ
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.使用しない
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
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlMain As ComControl.ComHimaSubPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRead As ComControl.ComButton
    Friend WithEvents btnWrite As ComControl.ComButton
    Friend WithEvents btnCsv As ComControl.ComButton
End Class
