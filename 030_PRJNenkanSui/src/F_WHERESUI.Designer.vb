<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_WHERESUI
    Inherits ComControl.ComHimaSubFormP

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
        Me.components = New System.ComponentModel.Container()
        Me.txtSheetName = New ComControl.ComEdit()
        Me.pnlSheet = New ComControl.ComHimaSubPanel()
        Me.pnlSubject = New ComControl.ComHimaSubPanel()
        Me.chkKokugo = New ComControl.ComCheckBox()
        Me.chkSansu = New ComControl.ComCheckBox()
        Me.chkSyakai = New ComControl.ComCheckBox()
        Me.chkRika = New ComControl.ComCheckBox()
        Me.chkEigo = New ComControl.ComCheckBox()
        Me.pnlSheet.SuspendLayout()
        Me.pnlSubject.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSheetName
        '
        Me.txtSheetName.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSheetName.Location = New System.Drawing.Point(20, 36)
        Me.txtSheetName.MaxLength = 30
        Me.txtSheetName.Name = "txtSheetName"
        Me.txtSheetName.Size = New System.Drawing.Size(299, 24)
        Me.txtSheetName.TabIndex = 10
        '
        'chkKokugo
        '
        Me.chkKokugo.AutoSize = True
        Me.chkKokugo.BackColor = System.Drawing.Color.Transparent
        Me.chkKokugo.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkKokugo.Location = New System.Drawing.Point(24, 36)
        Me.chkKokugo.Name = "chkKokugo"
        Me.chkKokugo.TabIndex = 20
        Me.chkKokugo.Text = "国　語"
        Me.chkKokugo.UseVisualStyleBackColor = False
        '
        'chkSansu
        '
        Me.chkSansu.AutoSize = True
        Me.chkSansu.BackColor = System.Drawing.Color.Transparent
        Me.chkSansu.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSansu.Location = New System.Drawing.Point(128, 36)
        Me.chkSansu.Name = "chkSansu"
        Me.chkSansu.TabIndex = 30
        Me.chkSansu.Text = "算　数"
        Me.chkSansu.UseVisualStyleBackColor = False
        '
        'chkSyakai
        '
        Me.chkSyakai.AutoSize = True
        Me.chkSyakai.BackColor = System.Drawing.Color.Transparent
        Me.chkSyakai.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyakai.Location = New System.Drawing.Point(232, 36)
        Me.chkSyakai.Name = "chkSyakai"
        Me.chkSyakai.TabIndex = 40
        Me.chkSyakai.Text = "社　会"
        Me.chkSyakai.UseVisualStyleBackColor = False
        '
        'chkRika
        '
        Me.chkRika.AutoSize = True
        Me.chkRika.BackColor = System.Drawing.Color.Transparent
        Me.chkRika.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkRika.Location = New System.Drawing.Point(336, 36)
        Me.chkRika.Name = "chkRika"
        Me.chkRika.TabIndex = 50
        Me.chkRika.Text = "理　科"
        Me.chkRika.UseVisualStyleBackColor = False
        '
        'chkEigo
        '
        Me.chkEigo.AutoSize = True
        Me.chkEigo.BackColor = System.Drawing.Color.Transparent
        Me.chkEigo.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkEigo.Location = New System.Drawing.Point(440, 36)
        Me.chkEigo.Name = "chkEigo"
        Me.chkEigo.TabIndex = 60
        Me.chkEigo.Text = "英　語"
        Me.chkEigo.UseVisualStyleBackColor = False
        '
        'pnlSheet
        '
        Me.pnlSheet.Controls.Add(Me.txtSheetName)
        Me.pnlSheet.Location = New System.Drawing.Point(4, 44)
        Me.pnlSheet.Name = "pnlSheet"
        Me.pnlSheet.Size = New System.Drawing.Size(537, 69)
        Me.pnlSheet.TabIndex = 1
        Me.pnlSheet.Title = "シート名"
        '
        'pnlSubject
        '
        Me.pnlSubject.Controls.Add(Me.chkKokugo)
        Me.pnlSubject.Controls.Add(Me.chkSansu)
        Me.pnlSubject.Controls.Add(Me.chkSyakai)
        Me.pnlSubject.Controls.Add(Me.chkRika)
        Me.pnlSubject.Controls.Add(Me.chkEigo)
        Me.pnlSubject.Location = New System.Drawing.Point(4, 117)
        Me.pnlSubject.Name = "pnlSubject"
        Me.pnlSubject.Size = New System.Drawing.Size(537, 69)
        Me.pnlSubject.TabIndex = 2
        Me.pnlSubject.Title = "教科の選択"
        '
        'pnlJido
        '
        Me.pnlJido.Location = New System.Drawing.Point(4, 190)
        Me.pnlJido.Size = New System.Drawing.Size(537, 149)
        '
        'btnOK, btnClose
        '
        Me.btnOK.Location = New System.Drawing.Point(136, 16)
        Me.btnClose.Location = New System.Drawing.Point(289, 16)
        '
        'F_WHERESUI
        '
        Me.ClientSize = New System.Drawing.Size(545, 410)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlSubject)
        Me.Controls.Add(Me.pnlSheet)
        Me.Name = "F_WHERESUI"
        Me.ShowIcon = False
        Me.TitleString = "印刷の設定"
        Me.pnlSheet.ResumeLayout(False)
        Me.pnlSubject.ResumeLayout(False)
        Me.pnlSubject.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSheetName As ComControl.ComEdit
    Friend WithEvents pnlSheet As ComControl.ComHimaSubPanel
    Friend WithEvents pnlSubject As ComControl.ComHimaSubPanel
    Friend WithEvents chkKokugo As ComControl.ComCheckBox
    Friend WithEvents chkSansu As ComControl.ComCheckBox
    Friend WithEvents chkSyakai As ComControl.ComCheckBox
    Friend WithEvents chkRika As ComControl.ComCheckBox
    Friend WithEvents chkEigo As ComControl.ComCheckBox
End Class
