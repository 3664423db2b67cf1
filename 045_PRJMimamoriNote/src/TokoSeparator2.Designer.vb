<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TokoSeparator2
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.lblDate2 = New System.Windows.Forms.Label()
        Me.lblDate1 = New System.Windows.Forms.Label()
        Me.ComHimaPicture1 = New ComControl.ComHimaPicture()
        CType(Me.ComHimaPicture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDate2
        '
        Me.lblDate2.AutoSize = True
        Me.lblDate2.BackColor = System.Drawing.Color.Transparent
        Me.lblDate2.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblDate2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.lblDate2.Location = New System.Drawing.Point(408, 30)
        Me.lblDate2.Name = "lblDate2"
        Me.lblDate2.Size = New System.Drawing.Size(134, 24)
        Me.lblDate2.TabIndex = 3
        Me.lblDate2.Text = "12月31日（月）"
        Me.lblDate2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDate1
        '
        Me.lblDate1.AutoSize = True
        Me.lblDate1.BackColor = System.Drawing.Color.Transparent
        Me.lblDate1.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblDate1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.lblDate1.Location = New System.Drawing.Point(0, 0)
        Me.lblDate1.Name = "lblDate1"
        Me.lblDate1.Size = New System.Drawing.Size(134, 24)
        Me.lblDate1.TabIndex = 3
        Me.lblDate1.Text = "12月31日（月）"
        Me.lblDate1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComHimaPicture1
        '
        Me.ComHimaPicture1.BackColor = System.Drawing.Color.Transparent
        Me.ComHimaPicture1.ImageName = "G_ライン_みまもりノート日付"
        Me.ComHimaPicture1.Location = New System.Drawing.Point(0, 25)
        Me.ComHimaPicture1.Name = "ComHimaPicture1"
        Me.ComHimaPicture1.Size = New System.Drawing.Size(529, 3)
        Me.ComHimaPicture1.TabIndex = 0
        Me.ComHimaPicture1.TabStop = False
        '
        'TokoSeparator2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.ComHimaPicture1)
        Me.Controls.Add(Me.lblDate1)
        Me.Controls.Add(Me.lblDate2)
        Me.Name = "TokoSeparator2"
        Me.Size = New System.Drawing.Size(529, 55)
        CType(Me.ComHimaPicture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComHimaPicture1 As ComControl.ComHimaPicture
    Friend WithEvents lblDate2 As System.Windows.Forms.Label
    Friend WithEvents lblDate1 As System.Windows.Forms.Label

End Class
