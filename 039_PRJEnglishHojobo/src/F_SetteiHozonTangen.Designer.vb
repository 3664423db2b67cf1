<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SetteiHozonTangen
    Inherits ComControl.ComHimaSubFormA

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso (Not components Is Nothing) Then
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_SetteiHozonTangen))
        Me.rdbWrite = New ComControl.ComRadioButton()
        Me.rdbRead = New ComControl.ComRadioButton()
        Me.pnlRead = New System.Windows.Forms.Panel()
        Me.cmbTeacherId = New ComControl.ComClassicComboBox()
        Me.lblClassId = New System.Windows.Forms.Label()
        Me.pnlBottom.SuspendLayout()
        Me.pnlRead.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 168)
        Me.pnlBottom.Size = New System.Drawing.Size(450, 63)
        Me.pnlBottom.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(92, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(245, 16)
        '
        'rdbWrite
        '
        Me.rdbWrite.AutoSize = True
        Me.rdbWrite.Checked = True
        Me.rdbWrite.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbWrite.Location = New System.Drawing.Point(24, 49)
        Me.rdbWrite.Name = "rdbWrite"
        Me.rdbWrite.Size = New System.Drawing.Size(185, 19)
        Me.rdbWrite.TabIndex = 0
        Me.rdbWrite.TabStop = True
        Me.rdbWrite.Text = "単元の設定の書き出し"
        Me.rdbWrite.UseVisualStyleBackColor = False
        '
        'rdbRead
        '
        Me.rdbRead.AutoSize = True
        Me.rdbRead.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbRead.Location = New System.Drawing.Point(24, 85)
        Me.rdbRead.Name = "rdbRead"
        Me.rdbRead.Size = New System.Drawing.Size(185, 19)
        Me.rdbRead.TabIndex = 1
        Me.rdbRead.Text = "単元の設定の読み込み"
        Me.rdbRead.UseVisualStyleBackColor = False
        '
        'pnlRead
        '
        Me.pnlRead.Controls.Add(Me.cmbTeacherId)
        Me.pnlRead.Controls.Add(Me.lblClassId)
        Me.pnlRead.Location = New System.Drawing.Point(44, 107)
        Me.pnlRead.Name = "pnlRead"
        Me.pnlRead.Size = New System.Drawing.Size(370, 46)
        Me.pnlRead.TabIndex = 2
        '
        'cmbTeacherId
        '
        Me.cmbTeacherId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTeacherId.DropDownWidth = 120
        Me.cmbTeacherId.FirstBrank = False
        Me.cmbTeacherId.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTeacherId.IntegralHeight = False
        Me.cmbTeacherId.ItemHeight = 15
        Me.cmbTeacherId.Location = New System.Drawing.Point(85, 9)
        Me.cmbTeacherId.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmbTeacherId.MoveType = ComControl.ComClassicComboBox.遷移タイプ.リターンキー
        Me.cmbTeacherId.Name = "cmbTeacherId"
        Me.cmbTeacherId.Size = New System.Drawing.Size(263, 23)
        Me.cmbTeacherId.TabIndex = 4
        Me.cmbTeacherId.Value = ""
        '
        'lblClassId
        '
        Me.lblClassId.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblClassId.Location = New System.Drawing.Point(3, 9)
        Me.lblClassId.Name = "lblClassId"
        Me.lblClassId.Size = New System.Drawing.Size(75, 25)
        Me.lblClassId.TabIndex = 21
        Me.lblClassId.Text = "クラス："
        Me.lblClassId.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'F_SetteiHozonTangen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 235)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlRead)
        Me.Controls.Add(Me.rdbRead)
        Me.Controls.Add(Me.rdbWrite)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_SetteiHozonTangen"
        Me.Text = "設定の書出・読込"
        Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.青
        Me.TitleString = "設定の書出・読込"
        Me.Controls.SetChildIndex(Me.rdbWrite, 0)
        Me.Controls.SetChildIndex(Me.rdbRead, 0)
        Me.Controls.SetChildIndex(Me.pnlRead, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlRead.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdbWrite As ComControl.ComRadioButton
    Friend WithEvents rdbRead As ComControl.ComRadioButton
    Friend WithEvents pnlRead As System.Windows.Forms.Panel
    Friend WithEvents cmbTeacherId As ComControl.ComClassicComboBox
    Friend WithEvents lblClassId As System.Windows.Forms.Label

End Class
