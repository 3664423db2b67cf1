<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_PowerupInstall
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_PowerupInstall))
        Me.ComHimaPanel1 = New ComControl.ComHimaPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnAccess = New ComControl.ComButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnInstall = New ComControl.ComButton()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 504)
        Me.pnlBottom.Size = New System.Drawing.Size(570, 63)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(152, 16)
        '
        'btnClose
        '
        Me.btnClose.ImageName = "ポップアップ閉じる"
        Me.btnClose.Location = New System.Drawing.Point(240, 16)
        Me.btnClose.Size = New System.Drawing.Size(91, 33)
        '
        'ComHimaPanel1
        '
        Me.ComHimaPanel1.BackColor = System.Drawing.Color.Transparent
        Me.ComHimaPanel1.ImageName = "T_個別プリント_お知らせタイトル"
        Me.ComHimaPanel1.Location = New System.Drawing.Point(110, 59)
        Me.ComHimaPanel1.Name = "ComHimaPanel1"
        Me.ComHimaPanel1.Size = New System.Drawing.Size(321, 66)
        Me.ComHimaPanel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(29, 145)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(415, 46)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "個別パワーアッププリントの使用にあたり、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "①または②でプリントデータ" & _
            "をインストールしてください。"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(29, 216)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(464, 69)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "① Webからインストール   " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "光文書院のWebサイトからプリントデータをインストールします。" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Webサイトにアクセスし、インストールをおこなってください。"
        '
        'btnAccess
        '
        Me.btnAccess.BackColor = System.Drawing.SystemColors.Control
        Me.btnAccess.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAccess.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAccess.ForeColor = System.Drawing.Color.Black
        Me.btnAccess.Location = New System.Drawing.Point(229, 300)
        Me.btnAccess.Name = "btnAccess"
        Me.btnAccess.Size = New System.Drawing.Size(137, 34)
        Me.btnAccess.TabIndex = 13
        Me.btnAccess.Text = "アクセスする"
        Me.btnAccess.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(29, 355)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(467, 69)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "② ROMからインストール" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ひまわりROMからプリントデータをインストールします。" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ROMをパソコンにセットし、インストールをおこなってください。"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(231, 217)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(204, 18)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = " ※インターネット接続が必要です。"
        '
        'btnInstall
        '
        Me.btnInstall.BackColor = System.Drawing.SystemColors.Control
        Me.btnInstall.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInstall.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnInstall.ForeColor = System.Drawing.Color.Black
        Me.btnInstall.Location = New System.Drawing.Point(229, 437)
        Me.btnInstall.Name = "btnInstall"
        Me.btnInstall.Size = New System.Drawing.Size(137, 34)
        Me.btnInstall.TabIndex = 13
        Me.btnInstall.Text = "インストール"
        Me.btnInstall.UseVisualStyleBackColor = False
        '
        'F_PowerupInstall
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(578, 571)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnInstall)
        Me.Controls.Add(Me.btnAccess)
        Me.Controls.Add(Me.ComHimaPanel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_PowerupInstall"
        Me.Text = "個別パワーアッププリント"
        Me.TitleString = "個別パワーアッププリント"
        Me.ボタン = ComControl.ComHimaSubFormA.ボタン種類.OK
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.ComHimaPanel1, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.btnAccess, 0)
        Me.Controls.SetChildIndex(Me.btnInstall, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComHimaPanel1 As ComControl.ComHimaPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnAccess As ComControl.ComButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnInstall As ComControl.ComButton
End Class
