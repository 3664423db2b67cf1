<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class F_Menu
    Inherits System.Windows.Forms.Form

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
        Me.lblTeacher = New System.Windows.Forms.Label()
        Me.cmbTeacher = New System.Windows.Forms.ComboBox()
        Me.lblNendo = New System.Windows.Forms.Label()
        Me.numNendo = New System.Windows.Forms.NumericUpDown()
        Me.lblClass = New System.Windows.Forms.Label()
        Me.cmbClass = New System.Windows.Forms.ComboBox()
        Me.lvwMenu = New System.Windows.Forms.ListView()
        Me.colNo = New System.Windows.Forms.ColumnHeader()
        Me.colTitle = New System.Windows.Forms.ColumnHeader()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.cmbGaki = New System.Windows.Forms.ComboBox()
        CType(Me.numNendo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTeacher
        '
        Me.lblTeacher.Location = New System.Drawing.Point(12, 15)
        Me.lblTeacher.Size = New System.Drawing.Size(60, 20)
        Me.lblTeacher.Text = "先生"
        '
        'cmbTeacher
        '
        Me.cmbTeacher.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTeacher.Location = New System.Drawing.Point(75, 12)
        Me.cmbTeacher.Size = New System.Drawing.Size(160, 24)
        '
        'lblNendo
        '
        Me.lblNendo.Location = New System.Drawing.Point(250, 15)
        Me.lblNendo.Size = New System.Drawing.Size(50, 20)
        Me.lblNendo.Text = "年度"
        '
        'numNendo
        '
        Me.numNendo.Location = New System.Drawing.Point(300, 12)
        Me.numNendo.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.numNendo.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.numNendo.Size = New System.Drawing.Size(70, 24)
        Me.numNendo.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'lblClass
        '
        Me.lblClass.Location = New System.Drawing.Point(385, 15)
        Me.lblClass.Size = New System.Drawing.Size(50, 20)
        Me.lblClass.Text = "学級"
        '
        'cmbClass
        '
        Me.cmbClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClass.FormattingEnabled = True
        Me.cmbClass.Location = New System.Drawing.Point(435, 12)
        Me.cmbClass.Size = New System.Drawing.Size(140, 24)
        '
        'lvwMenu
        '
        Me.lvwMenu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colNo, Me.colTitle})
        Me.lvwMenu.FullRowSelect = True
        Me.lvwMenu.HideSelection = False
        Me.lvwMenu.Location = New System.Drawing.Point(12, 48)
        Me.lvwMenu.MultiSelect = False
        Me.lvwMenu.Size = New System.Drawing.Size(563, 400)
        Me.lvwMenu.View = System.Windows.Forms.View.Details
        '
        'colNo
        '
        Me.colNo.Text = "No"
        Me.colNo.Width = 60
        '
        'colTitle
        '
        Me.colTitle.Text = "画面"
        Me.colTitle.Width = 480
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(380, 458)
        Me.btnOpen.Size = New System.Drawing.Size(95, 30)
        Me.btnOpen.Text = "開く"
        '
        'cmbGaki（学期。学年 = 9 も選べる）
        '
        Me.cmbGaki.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGaki.DisplayMember = "NmGaki"
        Me.cmbGaki.Location = New System.Drawing.Point(12, 461)
        Me.cmbGaki.Size = New System.Drawing.Size(120, 24)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(480, 458)
        Me.btnClose.Size = New System.Drawing.Size(95, 30)
        Me.btnClose.Text = "終了"
        '
        'F_Menu
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(590, 500)
        Me.Controls.Add(Me.lblTeacher)
        Me.Controls.Add(Me.cmbTeacher)
        Me.Controls.Add(Me.lblNendo)
        Me.Controls.Add(Me.numNendo)
        Me.Controls.Add(Me.lblClass)
        Me.Controls.Add(Me.cmbClass)
        Me.Controls.Add(Me.lvwMenu)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.cmbGaki)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "メニュー"
        CType(Me.numNendo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblTeacher As System.Windows.Forms.Label
    Friend WithEvents cmbTeacher As System.Windows.Forms.ComboBox
    Friend WithEvents lblNendo As System.Windows.Forms.Label
    Friend WithEvents numNendo As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblClass As System.Windows.Forms.Label
    Friend WithEvents cmbClass As System.Windows.Forms.ComboBox
    Friend WithEvents lvwMenu As System.Windows.Forms.ListView
    Friend WithEvents colNo As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cmbGaki As System.Windows.Forms.ComboBox
End Class
