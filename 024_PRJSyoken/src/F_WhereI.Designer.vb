<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_WhereI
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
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
        Me.pnlJido.Size = New System.Drawing.Size(434, 149)
        '
        'txtSyusekiT
        '
        Me.txtSyusekiT.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'txtSyusekiF
        '
        Me.txtSyusekiF.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'rdbDisp1
        '
        Me.rdbDisp1.Text = "現在選択中の児童"
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 192)
        Me.pnlBottom.Size = New System.Drawing.Size(434, 63)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(84, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(237, 16)
        '
        'F_WhereSyokenI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 259)
        Me.MaximizeBox = False
        Me.Name = "F_WhereSyokenI"
        Me.ShowIcon = False
        Me.pnlJido.ResumeLayout(False)
        CType(Me.txtSyusekiT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSyusekiF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
