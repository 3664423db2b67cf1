<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Where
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmbGaki = New ComControl.ComClassicComboBox()
        Me.rdbSelectKojin = New ComControl.ComRadioButton()
        Me.rdbSelectGaki = New ComControl.ComRadioButton()
        Me.pnlSheet = New ComControl.ComHimaSubPanel()
        Me.pnlJido.SuspendLayout()
        CType(Me.txtSyusekiT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSyusekiF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.pnlSheet.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlJido
        '
        Me.pnlJido.Location = New System.Drawing.Point(4, 150)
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
        Me.pnlBottom.Location = New System.Drawing.Point(4, 304)
        Me.pnlBottom.Size = New System.Drawing.Size(417, 63)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(76, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(229, 16)
        '
        'cmbGaki
        '
        Me.cmbGaki.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGaki.FirstBrank = False
        Me.cmbGaki.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.cmbGaki.IntegralHeight = False
        Me.cmbGaki.Location = New System.Drawing.Point(124, 39)
        Me.cmbGaki.Name = "cmbGaki"
        Me.cmbGaki.Size = New System.Drawing.Size(116, 23)
        Me.cmbGaki.TabIndex = 2
        Me.cmbGaki.Value = ""
        '
        'rdbSelectKojin
        '
        Me.rdbSelectKojin.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbSelectKojin.ForeColor = System.Drawing.Color.Black
        Me.rdbSelectKojin.Location = New System.Drawing.Point(20, 64)
        Me.rdbSelectKojin.Name = "rdbSelectKojin"
        Me.rdbSelectKojin.Size = New System.Drawing.Size(98, 26)
        Me.rdbSelectKojin.TabIndex = 1
        Me.rdbSelectKojin.Text = "個人別"
        Me.rdbSelectKojin.UseVisualStyleBackColor = True
        '
        'rdbSelectGaki
        '
        Me.rdbSelectGaki.Checked = True
        Me.rdbSelectGaki.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbSelectGaki.ForeColor = System.Drawing.Color.Black
        Me.rdbSelectGaki.Location = New System.Drawing.Point(20, 36)
        Me.rdbSelectGaki.Name = "rdbSelectGaki"
        Me.rdbSelectGaki.Size = New System.Drawing.Size(98, 26)
        Me.rdbSelectGaki.TabIndex = 0
        Me.rdbSelectGaki.TabStop = True
        Me.rdbSelectGaki.Text = "学期別"
        Me.rdbSelectGaki.UseVisualStyleBackColor = True
        '
        'pnlSheet
        '
        Me.pnlSheet.ArrangeValue = 1
        Me.pnlSheet.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlSheet.Controls.Add(Me.cmbGaki)
        Me.pnlSheet.Controls.Add(Me.rdbSelectKojin)
        Me.pnlSheet.Controls.Add(Me.rdbSelectGaki)
        Me.pnlSheet.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlSheet.Location = New System.Drawing.Point(4, 38)
        Me.pnlSheet.Name = "pnlSheet"
        Me.pnlSheet.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlSheet.Size = New System.Drawing.Size(417, 106)
        Me.pnlSheet.TabIndex = 153
        Me.pnlSheet.Title = "形式の選択"
        '
        'F_Where
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(425, 371)
        Me.Controls.Add(Me.pnlSheet)
        Me.Name = "F_Where"
        Me.ShowIcon = False
        Me.Text = "印刷の設定"
        Me.TitleString = "印刷の設定"
        Me.Controls.SetChildIndex(Me.pnlSheet, 0)
        Me.Controls.SetChildIndex(Me.pnlJido, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlJido.ResumeLayout(False)
        CType(Me.txtSyusekiT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSyusekiF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlSheet.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rdbSelectKojin As ComControl.ComRadioButton
    Friend WithEvents rdbSelectGaki As ComControl.ComRadioButton
    Public WithEvents cmbGaki As ComControl.ComClassicComboBox
    Friend WithEvents pnlSheet As ComControl.ComHimaSubPanel
End Class
