<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SetteiHozon
    Inherits ComControl.ComHimaSubFormA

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_SetteiHozon))
        Me.rdbWrite = New ComControl.ComRadioButton()
        Me.rdbRead = New ComControl.ComRadioButton()
        Me.pnlRead = New System.Windows.Forms.Panel()
        Me.chkGaki3 = New ComControl.ComCheckBox()
        Me.chkGaki2 = New ComControl.ComCheckBox()
        Me.chkGaki1 = New ComControl.ComCheckBox()
        Me.lblGaki = New System.Windows.Forms.Label()
        Me.pnlBottom.SuspendLayout()
        Me.pnlRead.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 171)
        Me.pnlBottom.Size = New System.Drawing.Size(450, 63)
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
        Me.rdbWrite.Size = New System.Drawing.Size(201, 19)
        Me.rdbWrite.TabIndex = 0
        Me.rdbWrite.TabStop = True
        Me.rdbWrite.Text = "補助簿の設定の書き出し"
        Me.rdbWrite.UseVisualStyleBackColor = False
        '
        'rdbRead
        '
        Me.rdbRead.AutoSize = True
        Me.rdbRead.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbRead.Location = New System.Drawing.Point(24, 85)
        Me.rdbRead.Name = "rdbRead"
        Me.rdbRead.Size = New System.Drawing.Size(201, 19)
        Me.rdbRead.TabIndex = 1
        Me.rdbRead.Text = "補助簿の設定の読み込み"
        Me.rdbRead.UseVisualStyleBackColor = False
        '
        'pnlRead
        '
        Me.pnlRead.Controls.Add(Me.chkGaki3)
        Me.pnlRead.Controls.Add(Me.chkGaki2)
        Me.pnlRead.Controls.Add(Me.chkGaki1)
        Me.pnlRead.Controls.Add(Me.lblGaki)
        Me.pnlRead.Location = New System.Drawing.Point(44, 107)
        Me.pnlRead.Name = "pnlRead"
        Me.pnlRead.Size = New System.Drawing.Size(370, 46)
        Me.pnlRead.TabIndex = 10
        '
        'chkGaki3
        '
        Me.chkGaki3.AutoSize = True
        Me.chkGaki3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkGaki3.Location = New System.Drawing.Point(253, 12)
        Me.chkGaki3.Name = "chkGaki3"
        Me.chkGaki3.Size = New System.Drawing.Size(66, 19)
        Me.chkGaki3.TabIndex = 19
        Me.chkGaki3.Text = "3学期"
        Me.chkGaki3.UseVisualStyleBackColor = False
        '
        'chkGaki2
        '
        Me.chkGaki2.AutoSize = True
        Me.chkGaki2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkGaki2.Location = New System.Drawing.Point(169, 12)
        Me.chkGaki2.Name = "chkGaki2"
        Me.chkGaki2.Size = New System.Drawing.Size(66, 19)
        Me.chkGaki2.TabIndex = 18
        Me.chkGaki2.Text = "2学期"
        Me.chkGaki2.UseVisualStyleBackColor = False
        '
        'chkGaki1
        '
        Me.chkGaki1.AutoSize = True
        Me.chkGaki1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkGaki1.Location = New System.Drawing.Point(85, 12)
        Me.chkGaki1.Name = "chkGaki1"
        Me.chkGaki1.Size = New System.Drawing.Size(66, 19)
        Me.chkGaki1.TabIndex = 14
        Me.chkGaki1.Text = "1学期"
        Me.chkGaki1.UseVisualStyleBackColor = False
        '
        'lblGaki
        '
        Me.lblGaki.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGaki.Location = New System.Drawing.Point(12, 9)
        Me.lblGaki.Name = "lblGaki"
        Me.lblGaki.Size = New System.Drawing.Size(66, 25)
        Me.lblGaki.TabIndex = 10
        Me.lblGaki.Text = "学期："
        Me.lblGaki.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'F_SetteiHozon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 239)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlRead)
        Me.Controls.Add(Me.rdbRead)
        Me.Controls.Add(Me.rdbWrite)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_SetteiHozon"
        Me.Text = "設定の書出・読込"
        Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.ブルー
        Me.TitleString = "設定の書出・読込"
        Me.Controls.SetChildIndex(Me.rdbWrite, 0)
        Me.Controls.SetChildIndex(Me.rdbRead, 0)
        Me.Controls.SetChildIndex(Me.pnlRead, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlRead.ResumeLayout(False)
        Me.pnlRead.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdbWrite As ComControl.ComRadioButton
    Friend WithEvents rdbRead As ComControl.ComRadioButton
    Friend WithEvents pnlRead As System.Windows.Forms.Panel
    Friend WithEvents chkGaki3 As ComControl.ComCheckBox
    Friend WithEvents chkGaki2 As ComControl.ComCheckBox
    Friend WithEvents chkGaki1 As ComControl.ComCheckBox
    Friend WithEvents lblGaki As System.Windows.Forms.Label
End Class
