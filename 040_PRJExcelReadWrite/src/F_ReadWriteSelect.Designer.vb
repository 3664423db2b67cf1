<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_ReadWriteSelect
    Inherits ComControl.ComHimaSubFormA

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblKubun = New System.Windows.Forms.Label()
        Me.pnlOption = New System.Windows.Forms.Panel()
        Me.rdbTangen = New System.Windows.Forms.RadioButton()
        Me.rdbKanten = New System.Windows.Forms.RadioButton()
        Me.chkNyujun = New System.Windows.Forms.CheckBox()
        Me.chkKanjiKotoba = New System.Windows.Forms.CheckBox()
        Me.lstSubject = New System.Windows.Forms.CheckedListBox()
        Me.chkMask = New System.Windows.Forms.CheckBox()
        Me.btnWrite = New ComControl.ComButton()
        Me.btnRead = New ComControl.ComButton()
        Me.pnlOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblKubun
        '
        Me.lblKubun.Font = New System.Drawing.Font("メイリオ", 11.25!)
        Me.lblKubun.Location = New System.Drawing.Point(20, 45)
        Me.lblKubun.Name = "lblKubun"
        Me.lblKubun.Size = New System.Drawing.Size(400, 26)
        '
        'pnlOption
        '
        Me.pnlOption.Controls.Add(Me.rdbTangen)
        Me.pnlOption.Controls.Add(Me.rdbKanten)
        Me.pnlOption.Controls.Add(Me.chkNyujun)
        Me.pnlOption.Controls.Add(Me.chkKanjiKotoba)
        Me.pnlOption.Controls.Add(Me.lstSubject)
        Me.pnlOption.Location = New System.Drawing.Point(20, 75)
        Me.pnlOption.Name = "pnlOption"
        Me.pnlOption.Size = New System.Drawing.Size(405, 190)
        '
        'rdbTangen
        '
        Me.rdbTangen.Checked = True
        Me.rdbTangen.Location = New System.Drawing.Point(0, 0)
        Me.rdbTangen.Name = "rdbTangen"
        Me.rdbTangen.Size = New System.Drawing.Size(90, 24)
        Me.rdbTangen.Text = "単元別"
        '
        'rdbKanten
        '
        Me.rdbKanten.Location = New System.Drawing.Point(95, 0)
        Me.rdbKanten.Name = "rdbKanten"
        Me.rdbKanten.Size = New System.Drawing.Size(90, 24)
        Me.rdbKanten.Text = "観点別"
        '
        'chkNyujun
        '
        Me.chkNyujun.Location = New System.Drawing.Point(0, 26)
        Me.chkNyujun.Name = "chkNyujun"
        Me.chkNyujun.Size = New System.Drawing.Size(180, 24)
        Me.chkNyujun.Text = "テスト順に並べる"
        '
        'chkKanjiKotoba
        '
        Me.chkKanjiKotoba.Location = New System.Drawing.Point(190, 26)
        Me.chkKanjiKotoba.Name = "chkKanjiKotoba"
        Me.chkKanjiKotoba.Size = New System.Drawing.Size(210, 24)
        Me.chkKanjiKotoba.Text = "国語を漢字・言葉に分ける"
        '
        'lstSubject
        '
        Me.lstSubject.CheckOnClick = True
        Me.lstSubject.Location = New System.Drawing.Point(0, 54)
        Me.lstSubject.Name = "lstSubject"
        Me.lstSubject.Size = New System.Drawing.Size(400, 130)
        '
        'chkMask
        '
        Me.chkMask.Location = New System.Drawing.Point(20, 270)
        Me.chkMask.Name = "chkMask"
        Me.chkMask.Size = New System.Drawing.Size(200, 24)
        Me.chkMask.Text = "氏名を隠す"
        '
        'btnWrite
        '
        Me.btnWrite.Location = New System.Drawing.Point(60, 300)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(150, 40)
        Me.btnWrite.Text = "Excelへ書出"
        '
        'btnRead
        '
        Me.btnRead.Location = New System.Drawing.Point(235, 300)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(150, 40)
        Me.btnRead.Text = "Excelから読込"
        '
        'F_ReadWriteSelect
        '
        Me.ClientSize = New System.Drawing.Size(445, 420)
        Me.Controls.Add(Me.lblKubun)
        Me.Controls.Add(Me.pnlOption)
        Me.Controls.Add(Me.chkMask)
        Me.Controls.Add(Me.btnWrite)
        Me.Controls.Add(Me.btnRead)
        Me.Name = "F_ReadWriteSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TitleString = "Excel書出・読込"
        Me.pnlOption.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblKubun As System.Windows.Forms.Label
    Friend WithEvents pnlOption As System.Windows.Forms.Panel
    Friend WithEvents rdbTangen As System.Windows.Forms.RadioButton
    Friend WithEvents rdbKanten As System.Windows.Forms.RadioButton
    Friend WithEvents chkNyujun As System.Windows.Forms.CheckBox
    Friend WithEvents chkKanjiKotoba As System.Windows.Forms.CheckBox
    Friend WithEvents lstSubject As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkMask As System.Windows.Forms.CheckBox
    Friend WithEvents btnWrite As ComControl.ComButton
    Friend WithEvents btnRead As ComControl.ComButton
End Class
