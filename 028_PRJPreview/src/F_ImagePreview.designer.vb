<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_ImagePreview
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlSample = New System.Windows.Forms.Panel()
        Me.pnlPreview = New PRJ_TsutiSakusei.TsutiPanel()
        Me.lblNoformat = New System.Windows.Forms.Label()
        Me.pnlSample.SuspendLayout()
        Me.pnlPreview.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSample
        '
        Me.pnlSample.BackColor = System.Drawing.Color.Gray
        Me.pnlSample.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSample.Controls.Add(Me.pnlPreview)
        Me.pnlSample.Location = New System.Drawing.Point(0, 0)
        Me.pnlSample.Name = "pnlSample"
        Me.pnlSample.Size = New System.Drawing.Size(848, 264)
        Me.pnlSample.TabIndex = 2
        '
        'pnlPreview
        '
        Me.pnlPreview.BackColor = System.Drawing.Color.White
        Me.pnlPreview.BackgroundPanel = Me.pnlSample
        Me.pnlPreview.Controls.Add(Me.lblNoformat)
        Me.pnlPreview.DisplayPosition = New System.Drawing.Point(20, 20)
        Me.pnlPreview.Entity1 = Nothing
        Me.pnlPreview.Entity2 = Nothing
        Me.pnlPreview.Entity3 = Nothing
        Me.pnlPreview.Entity4 = Nothing
        Me.pnlPreview.Location = New System.Drawing.Point(10, 10)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Rate = 4
        Me.pnlPreview.Size = New System.Drawing.Size(824, 240)
        Me.pnlPreview.TabIndex = 1
        '
        'lblNoformat
        '
        Me.lblNoformat.AutoSize = True
        Me.lblNoformat.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNoformat.ForeColor = System.Drawing.Color.Black
        Me.lblNoformat.Location = New System.Drawing.Point(287, 111)
        Me.lblNoformat.Name = "lblNoformat"
        Me.lblNoformat.Size = New System.Drawing.Size(251, 19)
        Me.lblNoformat.TabIndex = 2
        Me.lblNoformat.Text = "通知表に表示されない項目です"
        '
        'F_ImagePreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(848, 264)
        Me.Controls.Add(Me.pnlSample)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_ImagePreview"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.pnlSample.ResumeLayout(False)
        Me.pnlPreview.ResumeLayout(False)
        Me.pnlPreview.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSample As System.Windows.Forms.Panel
    Friend WithEvents pnlPreview As PRJ_TsutiSakusei.TsutiPanel
    Friend WithEvents lblNoformat As System.Windows.Forms.Label
End Class
