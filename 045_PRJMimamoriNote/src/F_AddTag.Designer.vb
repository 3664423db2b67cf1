<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_AddTag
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_AddTag))
        Me.pnlTags = New ComControl.ComHimaSubPanel()
        Me.chkTag10 = New ComControl.ComCheckBox()
        Me.chkTag9 = New ComControl.ComCheckBox()
        Me.chkTag8 = New ComControl.ComCheckBox()
        Me.chkTag7 = New ComControl.ComCheckBox()
        Me.chkTag6 = New ComControl.ComCheckBox()
        Me.chkTag5 = New ComControl.ComCheckBox()
        Me.chkTag4 = New ComControl.ComCheckBox()
        Me.chkTag3 = New ComControl.ComCheckBox()
        Me.chkTag2 = New ComControl.ComCheckBox()
        Me.chkTag1 = New ComControl.ComCheckBox()
        Me.pnlBottom.SuspendLayout()
        Me.pnlTags.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.Location = New System.Drawing.Point(4, 316)
        Me.pnlBottom.Size = New System.Drawing.Size(279, 63)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(20, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(145, 16)
        '
        'pnlTags
        '
        Me.pnlTags.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlTags.Controls.Add(Me.chkTag10)
        Me.pnlTags.Controls.Add(Me.chkTag9)
        Me.pnlTags.Controls.Add(Me.chkTag8)
        Me.pnlTags.Controls.Add(Me.chkTag7)
        Me.pnlTags.Controls.Add(Me.chkTag6)
        Me.pnlTags.Controls.Add(Me.chkTag5)
        Me.pnlTags.Controls.Add(Me.chkTag4)
        Me.pnlTags.Controls.Add(Me.chkTag3)
        Me.pnlTags.Controls.Add(Me.chkTag2)
        Me.pnlTags.Controls.Add(Me.chkTag1)
        Me.pnlTags.Font = New System.Drawing.Font("メイリオ", 10.0!, System.Drawing.FontStyle.Bold)
        Me.pnlTags.Location = New System.Drawing.Point(4, 14)
        Me.pnlTags.Name = "pnlTags"
        Me.pnlTags.Padding = New System.Windows.Forms.Padding(12, 11, 12, 11)
        Me.pnlTags.Size = New System.Drawing.Size(279, 297)
        Me.pnlTags.TabIndex = 0
        Me.pnlTags.Title = "タグの追加"
        '
        'chkTag10
        '
        Me.chkTag10.AutoSize = True
        Me.chkTag10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkTag10.Location = New System.Drawing.Point(29, 272)
        Me.chkTag10.Name = "chkTag10"
        Me.chkTag10.Size = New System.Drawing.Size(122, 19)
        Me.chkTag10.TabIndex = 9
        Me.chkTag10.Text = "ComCheckBox1"
        Me.chkTag10.UseVisualStyleBackColor = True
        '
        'chkTag9
        '
        Me.chkTag9.AutoSize = True
        Me.chkTag9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkTag9.Location = New System.Drawing.Point(29, 247)
        Me.chkTag9.Name = "chkTag9"
        Me.chkTag9.Size = New System.Drawing.Size(122, 19)
        Me.chkTag9.TabIndex = 8
        Me.chkTag9.Text = "ComCheckBox1"
        Me.chkTag9.UseVisualStyleBackColor = True
        '
        'chkTag8
        '
        Me.chkTag8.AutoSize = True
        Me.chkTag8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkTag8.Location = New System.Drawing.Point(29, 220)
        Me.chkTag8.Name = "chkTag8"
        Me.chkTag8.Size = New System.Drawing.Size(122, 19)
        Me.chkTag8.TabIndex = 7
        Me.chkTag8.Text = "ComCheckBox1"
        Me.chkTag8.UseVisualStyleBackColor = True
        '
        'chkTag7
        '
        Me.chkTag7.AutoSize = True
        Me.chkTag7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkTag7.Location = New System.Drawing.Point(29, 193)
        Me.chkTag7.Name = "chkTag7"
        Me.chkTag7.Size = New System.Drawing.Size(122, 19)
        Me.chkTag7.TabIndex = 6
        Me.chkTag7.Text = "ComCheckBox1"
        Me.chkTag7.UseVisualStyleBackColor = True
        '
        'chkTag6
        '
        Me.chkTag6.AutoSize = True
        Me.chkTag6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkTag6.Location = New System.Drawing.Point(29, 166)
        Me.chkTag6.Name = "chkTag6"
        Me.chkTag6.Size = New System.Drawing.Size(122, 19)
        Me.chkTag6.TabIndex = 5
        Me.chkTag6.Text = "ComCheckBox1"
        Me.chkTag6.UseVisualStyleBackColor = True
        '
        'chkTag5
        '
        Me.chkTag5.AutoSize = True
        Me.chkTag5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkTag5.Location = New System.Drawing.Point(29, 139)
        Me.chkTag5.Name = "chkTag5"
        Me.chkTag5.Size = New System.Drawing.Size(122, 19)
        Me.chkTag5.TabIndex = 4
        Me.chkTag5.Text = "ComCheckBox1"
        Me.chkTag5.UseVisualStyleBackColor = True
        '
        'chkTag4
        '
        Me.chkTag4.AutoSize = True
        Me.chkTag4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkTag4.Location = New System.Drawing.Point(29, 112)
        Me.chkTag4.Name = "chkTag4"
        Me.chkTag4.Size = New System.Drawing.Size(122, 19)
        Me.chkTag4.TabIndex = 3
        Me.chkTag4.Text = "ComCheckBox1"
        Me.chkTag4.UseVisualStyleBackColor = True
        '
        'chkTag3
        '
        Me.chkTag3.AutoSize = True
        Me.chkTag3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkTag3.Location = New System.Drawing.Point(29, 85)
        Me.chkTag3.Name = "chkTag3"
        Me.chkTag3.Size = New System.Drawing.Size(122, 19)
        Me.chkTag3.TabIndex = 2
        Me.chkTag3.Text = "ComCheckBox1"
        Me.chkTag3.UseVisualStyleBackColor = True
        '
        'chkTag2
        '
        Me.chkTag2.AutoSize = True
        Me.chkTag2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkTag2.Location = New System.Drawing.Point(29, 58)
        Me.chkTag2.Name = "chkTag2"
        Me.chkTag2.Size = New System.Drawing.Size(122, 19)
        Me.chkTag2.TabIndex = 1
        Me.chkTag2.Text = "ComCheckBox1"
        Me.chkTag2.UseVisualStyleBackColor = True
        '
        'chkTag1
        '
        Me.chkTag1.AutoSize = True
        Me.chkTag1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkTag1.Location = New System.Drawing.Point(29, 32)
        Me.chkTag1.Name = "chkTag1"
        Me.chkTag1.Size = New System.Drawing.Size(122, 19)
        Me.chkTag1.TabIndex = 0
        Me.chkTag1.Text = "ComCheckBox1"
        Me.chkTag1.UseVisualStyleBackColor = True
        '
        'F_AddTag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(287, 383)
        Me.Controls.Add(Me.pnlTags)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_AddTag"
        Me.Text = ""
        Me.TitleHeight = 14
        Me.TitleString = ""
        Me.Controls.SetChildIndex(Me.pnlTags, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlTags.ResumeLayout(False)
        Me.pnlTags.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTags As ComControl.ComHimaSubPanel
    Friend WithEvents chkTag10 As ComControl.ComCheckBox
    Friend WithEvents chkTag9 As ComControl.ComCheckBox
    Friend WithEvents chkTag8 As ComControl.ComCheckBox
    Friend WithEvents chkTag7 As ComControl.ComCheckBox
    Friend WithEvents chkTag6 As ComControl.ComCheckBox
    Friend WithEvents chkTag5 As ComControl.ComCheckBox
    Friend WithEvents chkTag4 As ComControl.ComCheckBox
    Friend WithEvents chkTag3 As ComControl.ComCheckBox
    Friend WithEvents chkTag2 As ComControl.ComCheckBox
    Friend WithEvents chkTag1 As ComControl.ComCheckBox

End Class
