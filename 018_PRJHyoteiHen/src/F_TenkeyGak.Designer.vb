<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_TenkeyGak
    Inherits ComControl.ComHimaSubForm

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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnHyokaA = New ComControl.ComButton()
        Me.btnHyokaB = New ComControl.ComButton()
        Me.btnHyokaC = New ComControl.ComButton()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.btnHyotei1 = New ComControl.ComButton()
        Me.btnHyotei2 = New ComControl.ComButton()
        Me.btnHyotei3 = New ComControl.ComButton()
        Me.btnClose = New ComControl.ComHimaButton()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlMain.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHyokaA
        '
        Me.btnHyokaA.BackColor = System.Drawing.Color.White
        Me.btnHyokaA.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnHyokaA.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnHyokaA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHyokaA.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnHyokaA.ForeColor = System.Drawing.Color.Red
        Me.btnHyokaA.Location = New System.Drawing.Point(12, 12)
        Me.btnHyokaA.Name = "btnHyokaA"
        Me.btnHyokaA.Size = New System.Drawing.Size(59, 50)
        Me.btnHyokaA.TabIndex = 0
        Me.btnHyokaA.Text = "A"
        Me.btnHyokaA.UseVisualStyleBackColor = False
        '
        'btnHyokaB
        '
        Me.btnHyokaB.BackColor = System.Drawing.Color.White
        Me.btnHyokaB.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnHyokaB.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnHyokaB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHyokaB.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnHyokaB.ForeColor = System.Drawing.Color.Green
        Me.btnHyokaB.Location = New System.Drawing.Point(71, 12)
        Me.btnHyokaB.Name = "btnHyokaB"
        Me.btnHyokaB.Size = New System.Drawing.Size(59, 50)
        Me.btnHyokaB.TabIndex = 1
        Me.btnHyokaB.Text = "B"
        Me.btnHyokaB.UseVisualStyleBackColor = False
        '
        'btnHyokaC
        '
        Me.btnHyokaC.BackColor = System.Drawing.Color.White
        Me.btnHyokaC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnHyokaC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnHyokaC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHyokaC.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnHyokaC.ForeColor = System.Drawing.Color.Black
        Me.btnHyokaC.Location = New System.Drawing.Point(130, 12)
        Me.btnHyokaC.Name = "btnHyokaC"
        Me.btnHyokaC.Size = New System.Drawing.Size(59, 50)
        Me.btnHyokaC.TabIndex = 2
        Me.btnHyokaC.Text = "C"
        Me.btnHyokaC.UseVisualStyleBackColor = False
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.btnHyotei1)
        Me.pnlMain.Controls.Add(Me.btnHyotei2)
        Me.pnlMain.Controls.Add(Me.btnHyotei3)
        Me.pnlMain.Controls.Add(Me.btnHyokaC)
        Me.pnlMain.Controls.Add(Me.btnHyokaB)
        Me.pnlMain.Controls.Add(Me.btnHyokaA)
        Me.pnlMain.Location = New System.Drawing.Point(4, 39)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(202, 156)
        Me.pnlMain.TabIndex = 0
        '
        'btnHyotei1
        '
        Me.btnHyotei1.BackColor = System.Drawing.Color.White
        Me.btnHyotei1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnHyotei1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnHyotei1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHyotei1.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnHyotei1.ForeColor = System.Drawing.Color.Black
        Me.btnHyotei1.Location = New System.Drawing.Point(130, 68)
        Me.btnHyotei1.Name = "btnHyotei1"
        Me.btnHyotei1.Size = New System.Drawing.Size(59, 50)
        Me.btnHyotei1.TabIndex = 5
        Me.btnHyotei1.Text = "1"
        Me.btnHyotei1.UseVisualStyleBackColor = False
        '
        'btnHyotei2
        '
        Me.btnHyotei2.BackColor = System.Drawing.Color.White
        Me.btnHyotei2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnHyotei2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnHyotei2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHyotei2.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnHyotei2.ForeColor = System.Drawing.Color.Black
        Me.btnHyotei2.Location = New System.Drawing.Point(71, 68)
        Me.btnHyotei2.Name = "btnHyotei2"
        Me.btnHyotei2.Size = New System.Drawing.Size(59, 50)
        Me.btnHyotei2.TabIndex = 4
        Me.btnHyotei2.Text = "2"
        Me.btnHyotei2.UseVisualStyleBackColor = False
        '
        'btnHyotei3
        '
        Me.btnHyotei3.BackColor = System.Drawing.Color.White
        Me.btnHyotei3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkGray
        Me.btnHyotei3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnHyotei3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHyotei3.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnHyotei3.ForeColor = System.Drawing.Color.Black
        Me.btnHyotei3.Location = New System.Drawing.Point(12, 68)
        Me.btnHyotei3.Name = "btnHyotei3"
        Me.btnHyotei3.Size = New System.Drawing.Size(59, 50)
        Me.btnHyotei3.TabIndex = 3
        Me.btnHyotei3.Text = "3"
        Me.btnHyotei3.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.ImageName = "閉じる"
        Me.btnClose.Location = New System.Drawing.Point(56, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(91, 33)
        Me.btnClose.TabIndex = 106
        '
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.BackColor = System.Drawing.Color.White
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Location = New System.Drawing.Point(4, 201)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(202, 62)
        Me.pnlBottom.TabIndex = 1
        '
        'F_TenkeyGak
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(210, 268)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlMain)
        Me.IconImage = "タイトルアイコン_マウス用テンキー"
        Me.Name = "F_TenkeyGak"
        Me.Tag = ""
        Me.Text = "マウス用テンキー"
        Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.Gray
        Me.TitleString = "マウス用テンキー"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnHyokaA As ComControl.ComButton
    Friend WithEvents btnHyokaB As ComControl.ComButton
    Friend WithEvents btnHyokaC As ComControl.ComButton
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents btnClose As ComControl.ComHimaButton
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnHyotei1 As ComControl.ComButton
    Friend WithEvents btnHyotei2 As ComControl.ComButton
    Friend WithEvents btnHyotei3 As ComControl.ComButton

End Class
