<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_WHEREGAKUSYU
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chkGakki9 = New ComControl.ComCheckBox()
        Me.chkGakki3 = New ComControl.ComCheckBox()
        Me.chkSubject5 = New ComControl.ComCheckBox()
        Me.chkSubject9 = New ComControl.ComCheckBox()
        Me.chkSubject8 = New ComControl.ComCheckBox()
        Me.chkSubject7 = New ComControl.ComCheckBox()
        Me.chkSubject6 = New ComControl.ComCheckBox()
        Me.chkGakki2 = New ComControl.ComCheckBox()
        Me.chkGakki1 = New ComControl.ComCheckBox()
        Me.chkSubject4 = New ComControl.ComCheckBox()
        Me.chkSubject2 = New ComControl.ComCheckBox()
        Me.chkSubject3 = New ComControl.ComCheckBox()
        Me.chkSubject1 = New ComControl.ComCheckBox()
        Me.txtSheetName = New ComControl.ComEdit()
        Me.pnlSheet = New ComControl.ComHimaSubPanel()
        Me.pnlSubject = New ComControl.ComHimaSubPanel()
        Me.pnlGaki = New ComControl.ComHimaSubPanel()
        Me.pnlJido.SuspendLayout()
        CType(Me.txtSyusekiT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSyusekiF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        CType(Me.txtSheetName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSheet.SuspendLayout()
        Me.pnlSubject.SuspendLayout()
        Me.pnlGaki.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlJido
        '
        Me.pnlJido.Location = New System.Drawing.Point(4, 223)
        Me.pnlJido.Size = New System.Drawing.Size(559, 149)
        '
        'txtSyusekiT
        '
        Me.txtSyusekiT.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'txtSyusekiF
        '
        Me.txtSyusekiF.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 447)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(146, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(299, 16)
        '
        'chkGakki9
        '
        Me.chkGakki9.AutoSize = True
        Me.chkGakki9.BackColor = System.Drawing.Color.Transparent
        Me.chkGakki9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkGakki9.ForeColor = System.Drawing.Color.Black
        Me.chkGakki9.Location = New System.Drawing.Point(352, 36)
        Me.chkGakki9.Name = "chkGakki9"
        Me.chkGakki9.Size = New System.Drawing.Size(90, 19)
        Me.chkGakki9.TabIndex = 180
        Me.chkGakki9.Text = "年間評価"
        Me.chkGakki9.UseVisualStyleBackColor = False
        '
        'chkGakki3
        '
        Me.chkGakki3.AutoSize = True
        Me.chkGakki3.BackColor = System.Drawing.Color.Transparent
        Me.chkGakki3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkGakki3.ForeColor = System.Drawing.Color.Black
        Me.chkGakki3.Location = New System.Drawing.Point(188, 36)
        Me.chkGakki3.Name = "chkGakki3"
        Me.chkGakki3.Size = New System.Drawing.Size(74, 19)
        Me.chkGakki3.TabIndex = 170
        Me.chkGakki3.Text = "３学期"
        Me.chkGakki3.UseVisualStyleBackColor = False
        '
        'chkSubject5
        '
        Me.chkSubject5.AutoSize = True
        Me.chkSubject5.BackColor = System.Drawing.Color.Transparent
        Me.chkSubject5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSubject5.ForeColor = System.Drawing.Color.Black
        Me.chkSubject5.Location = New System.Drawing.Point(467, 34)
        Me.chkSubject5.Name = "chkSubject5"
        Me.chkSubject5.Size = New System.Drawing.Size(74, 19)
        Me.chkSubject5.TabIndex = 60
        Me.chkSubject5.Text = "生　活"
        Me.chkSubject5.UseVisualStyleBackColor = False
        '
        'chkSubject9
        '
        Me.chkSubject9.AutoSize = True
        Me.chkSubject9.BackColor = System.Drawing.Color.Transparent
        Me.chkSubject9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSubject9.ForeColor = System.Drawing.Color.Black
        Me.chkSubject9.Location = New System.Drawing.Point(356, 62)
        Me.chkSubject9.Name = "chkSubject9"
        Me.chkSubject9.Size = New System.Drawing.Size(74, 19)
        Me.chkSubject9.TabIndex = 100
        Me.chkSubject9.Text = "体　育"
        Me.chkSubject9.UseVisualStyleBackColor = False
        '
        'chkSubject8
        '
        Me.chkSubject8.AutoSize = True
        Me.chkSubject8.BackColor = System.Drawing.Color.Transparent
        Me.chkSubject8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSubject8.ForeColor = System.Drawing.Color.Black
        Me.chkSubject8.Location = New System.Drawing.Point(246, 62)
        Me.chkSubject8.Name = "chkSubject8"
        Me.chkSubject8.Size = New System.Drawing.Size(74, 19)
        Me.chkSubject8.TabIndex = 90
        Me.chkSubject8.Text = "家　庭"
        Me.chkSubject8.UseVisualStyleBackColor = False
        '
        'chkSubject7
        '
        Me.chkSubject7.AutoSize = True
        Me.chkSubject7.BackColor = System.Drawing.Color.Transparent
        Me.chkSubject7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSubject7.ForeColor = System.Drawing.Color.Black
        Me.chkSubject7.Location = New System.Drawing.Point(135, 62)
        Me.chkSubject7.Name = "chkSubject7"
        Me.chkSubject7.Size = New System.Drawing.Size(74, 19)
        Me.chkSubject7.TabIndex = 80
        Me.chkSubject7.Text = "図　工"
        Me.chkSubject7.UseVisualStyleBackColor = False
        '
        'chkSubject6
        '
        Me.chkSubject6.AutoSize = True
        Me.chkSubject6.BackColor = System.Drawing.Color.Transparent
        Me.chkSubject6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSubject6.ForeColor = System.Drawing.Color.Black
        Me.chkSubject6.Location = New System.Drawing.Point(24, 62)
        Me.chkSubject6.Name = "chkSubject6"
        Me.chkSubject6.Size = New System.Drawing.Size(74, 19)
        Me.chkSubject6.TabIndex = 70
        Me.chkSubject6.Text = "音　楽"
        Me.chkSubject6.UseVisualStyleBackColor = False
        '
        'chkGakki2
        '
        Me.chkGakki2.AutoSize = True
        Me.chkGakki2.BackColor = System.Drawing.Color.Transparent
        Me.chkGakki2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkGakki2.ForeColor = System.Drawing.Color.Black
        Me.chkGakki2.Location = New System.Drawing.Point(104, 36)
        Me.chkGakki2.Name = "chkGakki2"
        Me.chkGakki2.Size = New System.Drawing.Size(74, 19)
        Me.chkGakki2.TabIndex = 160
        Me.chkGakki2.Text = "２学期"
        Me.chkGakki2.UseVisualStyleBackColor = False
        '
        'chkGakki1
        '
        Me.chkGakki1.AutoSize = True
        Me.chkGakki1.BackColor = System.Drawing.Color.Transparent
        Me.chkGakki1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkGakki1.ForeColor = System.Drawing.Color.Black
        Me.chkGakki1.Location = New System.Drawing.Point(21, 36)
        Me.chkGakki1.Name = "chkGakki1"
        Me.chkGakki1.Size = New System.Drawing.Size(74, 19)
        Me.chkGakki1.TabIndex = 150
        Me.chkGakki1.Text = "１学期"
        Me.chkGakki1.UseVisualStyleBackColor = False
        '
        'chkSubject4
        '
        Me.chkSubject4.AutoSize = True
        Me.chkSubject4.BackColor = System.Drawing.Color.Transparent
        Me.chkSubject4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSubject4.ForeColor = System.Drawing.Color.Black
        Me.chkSubject4.Location = New System.Drawing.Point(356, 34)
        Me.chkSubject4.Name = "chkSubject4"
        Me.chkSubject4.Size = New System.Drawing.Size(74, 19)
        Me.chkSubject4.TabIndex = 50
        Me.chkSubject4.Text = "理　科"
        Me.chkSubject4.UseVisualStyleBackColor = False
        '
        'chkSubject2
        '
        Me.chkSubject2.AutoSize = True
        Me.chkSubject2.BackColor = System.Drawing.Color.Transparent
        Me.chkSubject2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSubject2.ForeColor = System.Drawing.Color.Black
        Me.chkSubject2.Location = New System.Drawing.Point(246, 34)
        Me.chkSubject2.Name = "chkSubject2"
        Me.chkSubject2.Size = New System.Drawing.Size(74, 19)
        Me.chkSubject2.TabIndex = 40
        Me.chkSubject2.Text = "社　会"
        Me.chkSubject2.UseVisualStyleBackColor = False
        '
        'chkSubject3
        '
        Me.chkSubject3.AutoSize = True
        Me.chkSubject3.BackColor = System.Drawing.Color.Transparent
        Me.chkSubject3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSubject3.ForeColor = System.Drawing.Color.Black
        Me.chkSubject3.Location = New System.Drawing.Point(135, 34)
        Me.chkSubject3.Name = "chkSubject3"
        Me.chkSubject3.Size = New System.Drawing.Size(74, 19)
        Me.chkSubject3.TabIndex = 30
        Me.chkSubject3.Text = "算　数"
        Me.chkSubject3.UseVisualStyleBackColor = False
        '
        'chkSubject1
        '
        Me.chkSubject1.AutoSize = True
        Me.chkSubject1.BackColor = System.Drawing.Color.Transparent
        Me.chkSubject1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSubject1.ForeColor = System.Drawing.Color.Black
        Me.chkSubject1.Location = New System.Drawing.Point(24, 34)
        Me.chkSubject1.Name = "chkSubject1"
        Me.chkSubject1.Size = New System.Drawing.Size(74, 19)
        Me.chkSubject1.TabIndex = 20
        Me.chkSubject1.Text = "国　語"
        Me.chkSubject1.UseVisualStyleBackColor = False
        '
        'txtSheetName
        '
        Me.txtSheetName.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSheetName.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSheetName.HighlightText = True
        Me.txtSheetName.LengthAsByte = True
        Me.txtSheetName.Location = New System.Drawing.Point(20, 36)
        Me.txtSheetName.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSheetName.MaxLength = 30
        Me.txtSheetName.Name = "txtSheetName"
        Me.txtSheetName.NoChangeBackColor = False
        Me.txtSheetName.ScrollBarControl = True
        Me.txtSheetName.Size = New System.Drawing.Size(299, 24)
        Me.txtSheetName.TabIndex = 10
        Me.txtSheetName.TagSave = False
        Me.txtSheetName.Text = "学習の記録"
        '
        'pnlSheet
        '
        Me.pnlSheet.ArrangeValue = 1
        Me.pnlSheet.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlSheet.Controls.Add(Me.txtSheetName)
        Me.pnlSheet.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlSheet.Location = New System.Drawing.Point(4, 38)
        Me.pnlSheet.Name = "pnlSheet"
        Me.pnlSheet.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlSheet.Size = New System.Drawing.Size(559, 69)
        Me.pnlSheet.TabIndex = 181
        Me.pnlSheet.Title = "シート名"
        '
        'pnlSubject
        '
        Me.pnlSubject.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlSubject.Controls.Add(Me.chkSubject9)
        Me.pnlSubject.Controls.Add(Me.chkSubject8)
        Me.pnlSubject.Controls.Add(Me.chkSubject7)
        Me.pnlSubject.Controls.Add(Me.chkSubject6)
        Me.pnlSubject.Controls.Add(Me.chkSubject5)
        Me.pnlSubject.Controls.Add(Me.chkSubject4)
        Me.pnlSubject.Controls.Add(Me.chkSubject2)
        Me.pnlSubject.Controls.Add(Me.chkSubject3)
        Me.pnlSubject.Controls.Add(Me.chkSubject1)
        Me.pnlSubject.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlSubject.Location = New System.Drawing.Point(4, 113)
        Me.pnlSubject.Name = "pnlSubject"
        Me.pnlSubject.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlSubject.Size = New System.Drawing.Size(559, 104)
        Me.pnlSubject.TabIndex = 182
        Me.pnlSubject.Title = "教科の選択"
        '
        'pnlGaki
        '
        Me.pnlGaki.ArrangeType = ComControl.ComHimaSubPanel.整列.横
        Me.pnlGaki.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlGaki.Controls.Add(Me.chkGakki9)
        Me.pnlGaki.Controls.Add(Me.chkGakki3)
        Me.pnlGaki.Controls.Add(Me.chkGakki2)
        Me.pnlGaki.Controls.Add(Me.chkGakki1)
        Me.pnlGaki.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlGaki.Location = New System.Drawing.Point(4, 377)
        Me.pnlGaki.Name = "pnlGaki"
        Me.pnlGaki.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlGaki.Size = New System.Drawing.Size(559, 64)
        Me.pnlGaki.TabIndex = 183
        Me.pnlGaki.Title = "印刷項目の指定"
        '
        'F_WHEREGAKUSYU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(567, 514)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlGaki)
        Me.Controls.Add(Me.pnlSubject)
        Me.Controls.Add(Me.pnlSheet)
        Me.Name = "F_WHEREGAKUSYU"
        Me.ShowIcon = False
        Me.Text = "印刷の設定"
        Me.TitleString = "印刷の設定"
        Me.Controls.SetChildIndex(Me.pnlSheet, 0)
        Me.Controls.SetChildIndex(Me.pnlSubject, 0)
        Me.Controls.SetChildIndex(Me.pnlJido, 0)
        Me.Controls.SetChildIndex(Me.pnlGaki, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlJido.ResumeLayout(False)
        CType(Me.txtSyusekiT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSyusekiF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.txtSheetName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSheet.ResumeLayout(False)
        Me.pnlSubject.ResumeLayout(False)
        Me.pnlSubject.PerformLayout()
        Me.pnlGaki.ResumeLayout(False)
        Me.pnlGaki.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSheetName As ComControl.ComEdit
    Friend WithEvents chkSubject1 As ComControl.ComCheckBox
    Friend WithEvents chkSubject3 As ComControl.ComCheckBox
    Friend WithEvents chkSubject4 As ComControl.ComCheckBox
    Friend WithEvents chkSubject2 As ComControl.ComCheckBox
    Friend WithEvents chkGakki2 As ComControl.ComCheckBox
    Friend WithEvents chkGakki1 As ComControl.ComCheckBox
    Friend WithEvents chkSubject9 As ComControl.ComCheckBox
    Friend WithEvents chkSubject8 As ComControl.ComCheckBox
    Friend WithEvents chkSubject7 As ComControl.ComCheckBox
    Friend WithEvents chkSubject6 As ComControl.ComCheckBox
    Friend WithEvents chkSubject5 As ComControl.ComCheckBox
    Friend WithEvents chkGakki3 As ComControl.ComCheckBox
    Friend WithEvents chkGakki9 As ComControl.ComCheckBox
    Friend WithEvents pnlSheet As ComControl.ComHimaSubPanel
    Friend WithEvents pnlSubject As ComControl.ComHimaSubPanel
    Friend WithEvents pnlGaki As ComControl.ComHimaSubPanel
End Class
