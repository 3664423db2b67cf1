<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_KyotsuSetteiEnglish
    Inherits ComControl.ComHimaSubFormA

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlGaki = New System.Windows.Forms.Panel()
        Me.cmbKanten = New System.Windows.Forms.ComboBox()
        Me.txtHyoka1 = New System.Windows.Forms.TextBox()
        Me.txtHyoka2 = New System.Windows.Forms.TextBox()
        Me.txtHyoka3 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        Me.pnlGaki.Location = New System.Drawing.Point(20, 45)
        Me.pnlGaki.Size = New System.Drawing.Size(400, 40)
        Me.pnlGaki.Name = "pnlGaki"
        Me.cmbKanten.Location = New System.Drawing.Point(30, 95)
        Me.cmbKanten.Size = New System.Drawing.Size(380, 24)
        Me.cmbKanten.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKanten.Name = "cmbKanten"
        Me.txtHyoka1.Location = New System.Drawing.Point(30, 135)
        Me.txtHyoka1.Size = New System.Drawing.Size(380, 24)
        Me.txtHyoka1.Name = "txtHyoka1"
        Me.txtHyoka2.Location = New System.Drawing.Point(30, 165)
        Me.txtHyoka2.Size = New System.Drawing.Size(380, 24)
        Me.txtHyoka2.Name = "txtHyoka2"
        Me.txtHyoka3.Location = New System.Drawing.Point(30, 195)
        Me.txtHyoka3.Size = New System.Drawing.Size(380, 24)
        Me.txtHyoka3.Name = "txtHyoka3"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlGaki, Me.cmbKanten, Me.txtHyoka1, Me.txtHyoka2, Me.txtHyoka3})
        Me.Name = "F_KyotsuSetteiEnglish"
        Me.TitleString = "共通の評価項目の設定"
        Me.Text = "共通の評価項目の設定"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlGaki As System.Windows.Forms.Panel
    Friend WithEvents cmbKanten As System.Windows.Forms.ComboBox
    Friend WithEvents txtHyoka1 As System.Windows.Forms.TextBox
    Friend WithEvents txtHyoka2 As System.Windows.Forms.TextBox
    Friend WithEvents txtHyoka3 As System.Windows.Forms.TextBox
    Friend ReadOnly chkGaki As New List(Of System.Windows.Forms.CheckBox)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
