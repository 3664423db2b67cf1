<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_IconSettei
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ComHimaSubPanel1 = New ComControl.ComHimaSubPanel()
        Me.pcbIcon = New ComControl.ComHimaPicture()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.btnFile = New ComControl.ComButton()
        Me.btnClear = New ComControl.ComButton()
        Me.ComHimaSubPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComHimaSubPanel1
        '
        Me.ComHimaSubPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ComHimaSubPanel1.Controls.Add(Me.pcbIcon)
        Me.ComHimaSubPanel1.Controls.Add(Me.lblFile)
        Me.ComHimaSubPanel1.Controls.Add(Me.btnFile)
        Me.ComHimaSubPanel1.Controls.Add(Me.btnClear)
        Me.ComHimaSubPanel1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel1.Location = New System.Drawing.Point(4, 44)
        Me.ComHimaSubPanel1.Name = "ComHimaSubPanel1"
        Me.ComHimaSubPanel1.Size = New System.Drawing.Size(358, 170)
        Me.ComHimaSubPanel1.TabIndex = 0
        Me.ComHimaSubPanel1.Title = "画像の選択"
        '
        'pcbIcon
        '
        Me.pcbIcon.BackColor = System.Drawing.Color.White
        Me.pcbIcon.Location = New System.Drawing.Point(20, 40)
        Me.pcbIcon.Name = "pcbIcon"
        Me.pcbIcon.Size = New System.Drawing.Size(100, 100)
        Me.pcbIcon.TabStop = False
        '
        'lblFile
        '
        Me.lblFile.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.lblFile.Location = New System.Drawing.Point(20, 144)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(320, 18)
        '
        'btnFile
        '
        Me.btnFile.Font = New System.Drawing.Font("メイリオ", 9.75!)
        Me.btnFile.Location = New System.Drawing.Point(150, 50)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(120, 30)
        Me.btnFile.TabIndex = 1
        Me.btnFile.Text = "ファイル選択"
        '
        'btnClear
        '
        Me.btnClear.Font = New System.Drawing.Font("メイリオ", 9.75!)
        Me.btnClear.Location = New System.Drawing.Point(150, 95)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(120, 30)
        Me.btnClear.TabIndex = 2
        Me.btnClear.Text = "クリア"
        '
        'F_IconSettei
        '
        Me.ClientSize = New System.Drawing.Size(366, 283)
        Me.ControlBox = False
        Me.Controls.Add(Me.ComHimaSubPanel1)
        Me.IconImage = "アイコン_画像"
        Me.Name = "F_IconSettei"
        Me.ShowIcon = False
        Me.TitleString = "画像の設定"
        Me.ComHimaSubPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ComHimaSubPanel1 As ComControl.ComHimaSubPanel
    Friend WithEvents pcbIcon As ComControl.ComHimaPicture
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents btnFile As ComControl.ComButton
    Friend WithEvents btnClear As ComControl.ComButton
End Class
