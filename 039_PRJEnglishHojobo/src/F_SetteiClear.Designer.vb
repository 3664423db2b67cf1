<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SetteiClear
    Inherits ComControl.ComHimaSubFormA

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdoTangen = New System.Windows.Forms.RadioButton()
        Me.rdoGaki = New System.Windows.Forms.RadioButton()
        Me.pnlGaki = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        Me.rdoTangen.Location = New System.Drawing.Point(30, 50)
        Me.rdoTangen.Size = New System.Drawing.Size(380, 24)
        Me.rdoTangen.Name = "rdoTangen"
        Me.rdoTangen.Text = "選択中の単元の評価項目をクリアする"
        Me.rdoGaki.Location = New System.Drawing.Point(30, 90)
        Me.rdoGaki.Size = New System.Drawing.Size(380, 24)
        Me.rdoGaki.Name = "rdoGaki"
        Me.rdoGaki.Text = "次の学期の全単元の評価項目をクリアする"
        Me.pnlGaki.Location = New System.Drawing.Point(50, 120)
        Me.pnlGaki.Size = New System.Drawing.Size(370, 40)
        Me.pnlGaki.Name = "pnlGaki"
        Me.Controls.Add(Me.rdoTangen)
        Me.Controls.Add(Me.rdoGaki)
        Me.Controls.Add(Me.pnlGaki)
        Me.Name = "F_SetteiClear"
        Me.TitleString = "評価項目のクリア"
        Me.Text = "評価項目のクリア"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents rdoTangen As System.Windows.Forms.RadioButton
    Friend WithEvents rdoGaki As System.Windows.Forms.RadioButton
    Friend WithEvents pnlGaki As System.Windows.Forms.Panel
    Friend ReadOnly chkGaki As New List(Of System.Windows.Forms.CheckBox)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
