<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class F_Setteikyo
    Inherits ComControl.ComHimaFormC

    <System.Diagnostics.DebuggerNonUserCode()>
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.grdTangen = New System.Windows.Forms.DataGridView()
        Me.colTangenNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGaki = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHaiten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRitsuA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTokutenA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.grdTangen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdTangen
        '
        Me.grdTangen.AllowUserToAddRows = False
        Me.grdTangen.AllowUserToDeleteRows = False
        Me.grdTangen.RowHeadersVisible = False
        Me.grdTangen.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTangenNm, Me.colGaki, Me.colHaiten, Me.colRitsuA, Me.colTokutenA})
        Me.grdTangen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTangen.Name = "grdTangen"
        Me.colTangenNm.HeaderText = "単元名"
        Me.colTangenNm.Width = 360
        Me.colTangenNm.ReadOnly = True
        Me.colGaki.HeaderText = "学期"
        Me.colGaki.Width = 60
        Me.colGaki.ReadOnly = True
        Me.colHaiten.HeaderText = "配点合計"
        Me.colHaiten.Width = 90
        Me.colHaiten.ReadOnly = True
        Me.colRitsuA.HeaderText = "目標の到達率(%)"
        Me.colRitsuA.Width = 130
        Me.colTokutenA.HeaderText = "目標の得点"
        Me.colTokutenA.Width = 100
        Me.colTokutenA.ReadOnly = True
        Me.pnlFill.Controls.Add(Me.grdTangen)
        '
        'F_Setteikyo
        '
        Me.Name = "F_Setteikyo"
        Me.Text = "目標得点・到達率の設定"
        Me.Title = "目標得点・到達率の設定"
        Me.EXCELボタン = False
        Me.印刷ボタン = ComControl.ComHimaFormB.印刷種類.なし
        CType(Me.grdTangen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents grdTangen As System.Windows.Forms.DataGridView
    Friend WithEvents colTangenNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGaki As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHaiten As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRitsuA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTokutenA As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
