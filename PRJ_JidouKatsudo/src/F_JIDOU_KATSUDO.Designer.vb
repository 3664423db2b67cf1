<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_JIDOU_KATSUDO
    Inherits ComControl.ComHimaFormC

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

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        ' 編集だけの子画面：印刷・Excel・教科は使わず、戻るボタンは「閉じる」
        Me.IsSubDialog = True
        Me.印刷ボタン = 印刷種類.なし
        Me.EXCELボタン = False
        Me.教科コンボ使用 = False
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstJido = New ComControl.ComListJido()
        Me.pnlEdit = New System.Windows.Forms.Panel()
        Me.pnlFill.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstJido
        '
        Me.lstJido.Location = New System.Drawing.Point(0, 0)
        Me.lstJido.Name = "lstJido"
        Me.lstJido.Size = New System.Drawing.Size(200, 550)
        Me.lstJido.TabIndex = 0
        '
        'pnlEdit
        '
        Me.pnlEdit.Location = New System.Drawing.Point(210, 0)
        Me.pnlEdit.Name = "pnlEdit"
        Me.pnlEdit.Size = New System.Drawing.Size(674, 550)
        Me.pnlEdit.TabIndex = 1
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.lstJido)
        Me.pnlFill.Controls.Add(Me.pnlEdit)
        '
        'F_JIDOU_KATSUDO
        '
        Me.Name = "F_JIDOU_KATSUDO"
        Me.Text = "特別活動・出欠・行動の所見"
        Me.pnlFill.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lstJido As ComControl.ComListJido
    Friend WithEvents pnlEdit As System.Windows.Forms.Panel
End Class
