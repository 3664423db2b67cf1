<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_WhereMini1
    Inherits ComControl.ComHimaSubFormP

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
        Me.pnlJido.SuspendLayout()
        CType(Me.txtSyusekiT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSyusekiF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlJido
        '
        Me.pnlJido.Location = New System.Drawing.Point(4, 38)
        Me.pnlJido.Size = New System.Drawing.Size(431, 148)
        '
        'txtSyusekiT
        '
        Me.txtSyusekiT.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'txtSyusekiF
        '
        Me.txtSyusekiF.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 192)
        Me.pnlBottom.Size = New System.Drawing.Size(431, 63)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(82, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(235, 16)
        '
        'F_WhereMini1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(439, 259)
        Me.ControlBox = False
        Me.MaximizeBox = False
        Me.Name = "F_WhereMini1"
        Me.ShowIcon = False
        Me.Text = "印刷の設定"
        Me.TitleString = "印刷の設定"
        Me.pnlJido.ResumeLayout(False)
        CType(Me.txtSyusekiT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSyusekiF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
