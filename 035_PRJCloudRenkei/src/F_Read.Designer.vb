<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Read
    Inherits ComControl.ComHimaSubFormA

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dgvList = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.dgvList.Location = New System.Drawing.Point(12, 50)
        Me.dgvList.Size = New System.Drawing.Size(760, 380)
        Me.dgvList.Name = "dgvList"
        Me.dgvList.ReadOnly = True
        Me.dgvList.AllowUserToAddRows = False
        Me.dgvList.RowHeadersVisible = False
        Me.dgvList.ColumnCount = 5
        Me.dgvList.Columns(0).HeaderText = "学期"
        Me.dgvList.Columns(1).HeaderText = "番号"
        Me.dgvList.Columns(2).HeaderText = "氏名"
        Me.dgvList.Columns(3).HeaderText = "項目"
        Me.dgvList.Columns(4).HeaderText = "内容"
        Me.dgvList.Columns(3).Width = 220
        Me.dgvList.Columns(4).Width = 240
        Me.Controls.Add(Me.dgvList)
        Me.ClientSize = New System.Drawing.Size(784, 520)
        Me.Name = "F_Read"
        Me.TitleString = "ひまわり先生クラウドデータの読込"
        Me.Text = "ひまわり先生クラウドデータの読込"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents dgvList As System.Windows.Forms.DataGridView
End Class
