<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Where_JidouFamily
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
        Me.rdoList1 = New ComControl.ComRadioButton()
        Me.rdoList2 = New ComControl.ComRadioButton()
        Me.ComHimaSubPanel1 = New ComControl.ComHimaSubPanel()
        Me.pnlBottom.SuspendLayout()
        Me.ComHimaSubPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 143)
        Me.pnlBottom.Size = New System.Drawing.Size(358, 63)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(46, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(199, 16)
        '
        'rdoList1
        '
        Me.rdoList1.Checked = True
        Me.rdoList1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoList1.ForeColor = System.Drawing.Color.Black
        Me.rdoList1.Location = New System.Drawing.Point(20, 36)
        Me.rdoList1.Name = "rdoList1"
        Me.rdoList1.Size = New System.Drawing.Size(247, 26)
        Me.rdoList1.TabIndex = 111
        Me.rdoList1.TabStop = True
        Me.rdoList1.Text = "基本情報リスト"
        Me.rdoList1.UseVisualStyleBackColor = True
        '
        'rdoList2
        '
        Me.rdoList2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoList2.ForeColor = System.Drawing.Color.Black
        Me.rdoList2.Location = New System.Drawing.Point(20, 64)
        Me.rdoList2.Name = "rdoList2"
        Me.rdoList2.Size = New System.Drawing.Size(178, 26)
        Me.rdoList2.TabIndex = 121
        Me.rdoList2.Text = "緊急連絡先リスト"
        Me.rdoList2.UseVisualStyleBackColor = True
        '
        'ComHimaSubPanel1
        '
        Me.ComHimaSubPanel1.ArrangeValue = 1
        Me.ComHimaSubPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ComHimaSubPanel1.Controls.Add(Me.rdoList2)
        Me.ComHimaSubPanel1.Controls.Add(Me.rdoList1)
        Me.ComHimaSubPanel1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel1.Location = New System.Drawing.Point(4, 38)
        Me.ComHimaSubPanel1.Name = "ComHimaSubPanel1"
        Me.ComHimaSubPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.ComHimaSubPanel1.Size = New System.Drawing.Size(358, 99)
        Me.ComHimaSubPanel1.TabIndex = 122
        Me.ComHimaSubPanel1.Title = "リストの選択"
        '
        'F_Where_JidouFamily
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(366, 210)
        Me.ControlBox = False
        Me.Controls.Add(Me.ComHimaSubPanel1)
        Me.IconImage = "アイコン_印刷"
        Me.Name = "F_Where_JidouFamily"
        Me.ShowIcon = False
        Me.Text = "印刷の設定"
        Me.TitleString = "印刷の設定"
        Me.Controls.SetChildIndex(Me.ComHimaSubPanel1, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.ComHimaSubPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents rdoList1 As ComControl.ComRadioButton
    Friend WithEvents rdoList2 As ComControl.ComRadioButton
    Friend WithEvents ComHimaSubPanel1 As ComControl.ComHimaSubPanel
End Class
