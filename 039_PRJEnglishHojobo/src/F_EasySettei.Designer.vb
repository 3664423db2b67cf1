<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_EasySettei
    Inherits ComControl.ComHimaSubFormA

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdoTangen = New System.Windows.Forms.RadioButton()
        Me.rdoGaki = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        Me.rdoTangen.Location = New System.Drawing.Point(30, 60)
        Me.rdoTangen.Size = New System.Drawing.Size(380, 24)
        Me.rdoTangen.Name = "rdoTangen"
        Me.rdoTangen.Text = "選択中の単元にデフォルトの評価項目を設定する"
        Me.rdoGaki.Location = New System.Drawing.Point(30, 110)
        Me.rdoGaki.Size = New System.Drawing.Size(380, 24)
        Me.rdoGaki.Name = "rdoGaki"
        Me.rdoGaki.Text = "この学期の全単元にデフォルトの評価項目を設定する"
        Me.Controls.Add(Me.rdoTangen)
        Me.Controls.Add(Me.rdoGaki)
        Me.Name = "F_EasySettei"
        Me.TitleString = "評価項目の簡単設定"
        Me.Text = "評価項目の簡単設定"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents rdoTangen As System.Windows.Forms.RadioButton
    Friend WithEvents rdoGaki As System.Windows.Forms.RadioButton

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
