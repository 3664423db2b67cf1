<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Seat_Settei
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TukueHaiti_P = New ComControl.ComRadioButton()
        Me.TukueHaiti_S = New ComControl.ComRadioButton()
        Me.TukueKazu_T = New ComControl.ComClassicComboBox()
        Me.TukueKazu_Y = New ComControl.ComClassicComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LblAlign = New System.Windows.Forms.Label()
        Me.LblRow = New System.Windows.Forms.Label()
        Me.LblVertical = New System.Windows.Forms.Label()
        Me.TukueHaiti_T = New ComControl.ComRadioButton()
        Me.pnlDeskCount = New ComControl.ComHimaSubPanel()
        Me.pnlJointCount = New ComControl.ComHimaSubPanel()
        Me.pnlBottom.SuspendLayout()
        Me.pnlDeskCount.SuspendLayout()
        Me.pnlJointCount.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 188)
        Me.pnlBottom.Size = New System.Drawing.Size(300, 63)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(20, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(167, 16)
        '
        'TukueHaiti_P
        '
        Me.TukueHaiti_P.AutoSize = True
        Me.TukueHaiti_P.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.TukueHaiti_P.Location = New System.Drawing.Point(104, 36)
        Me.TukueHaiti_P.Name = "TukueHaiti_P"
        Me.TukueHaiti_P.Size = New System.Drawing.Size(65, 19)
        Me.TukueHaiti_P.TabIndex = 111
        Me.TukueHaiti_P.Text = "2人席"
        Me.TukueHaiti_P.UseVisualStyleBackColor = True
        '
        'TukueHaiti_S
        '
        Me.TukueHaiti_S.AutoSize = True
        Me.TukueHaiti_S.Checked = True
        Me.TukueHaiti_S.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.TukueHaiti_S.Location = New System.Drawing.Point(20, 36)
        Me.TukueHaiti_S.Name = "TukueHaiti_S"
        Me.TukueHaiti_S.Size = New System.Drawing.Size(65, 19)
        Me.TukueHaiti_S.TabIndex = 110
        Me.TukueHaiti_S.TabStop = True
        Me.TukueHaiti_S.Text = "1人席"
        Me.TukueHaiti_S.UseVisualStyleBackColor = True
        '
        'TukueKazu_T
        '
        Me.TukueKazu_T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TukueKazu_T.FirstBrank = False
        Me.TukueKazu_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.TukueKazu_T.FormattingEnabled = True
        Me.TukueKazu_T.IntegralHeight = False
        Me.TukueKazu_T.Location = New System.Drawing.Point(53, 33)
        Me.TukueKazu_T.Name = "TukueKazu_T"
        Me.TukueKazu_T.Size = New System.Drawing.Size(46, 23)
        Me.TukueKazu_T.TabIndex = 112
        Me.TukueKazu_T.Value = ""
        '
        'TukueKazu_Y
        '
        Me.TukueKazu_Y.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TukueKazu_Y.FirstBrank = False
        Me.TukueKazu_Y.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.TukueKazu_Y.FormattingEnabled = True
        Me.TukueKazu_Y.IntegralHeight = False
        Me.TukueKazu_Y.Location = New System.Drawing.Point(193, 33)
        Me.TukueKazu_Y.Name = "TukueKazu_Y"
        Me.TukueKazu_Y.Size = New System.Drawing.Size(46, 23)
        Me.TukueKazu_Y.TabIndex = 113
        Me.TukueKazu_Y.Value = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label8.Location = New System.Drawing.Point(247, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 15)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "列"
        '
        'LblAlign
        '
        Me.LblAlign.AutoSize = True
        Me.LblAlign.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.LblAlign.Location = New System.Drawing.Point(160, 36)
        Me.LblAlign.Name = "LblAlign"
        Me.LblAlign.Size = New System.Drawing.Size(23, 15)
        Me.LblAlign.TabIndex = 3
        Me.LblAlign.Text = "横"
        '
        'LblRow
        '
        Me.LblRow.AutoSize = True
        Me.LblRow.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.LblRow.Location = New System.Drawing.Point(107, 36)
        Me.LblRow.Name = "LblRow"
        Me.LblRow.Size = New System.Drawing.Size(23, 15)
        Me.LblRow.TabIndex = 0
        Me.LblRow.Text = "列"
        '
        'LblVertical
        '
        Me.LblVertical.AutoSize = True
        Me.LblVertical.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.LblVertical.Location = New System.Drawing.Point(20, 36)
        Me.LblVertical.Name = "LblVertical"
        Me.LblVertical.Size = New System.Drawing.Size(23, 15)
        Me.LblVertical.TabIndex = 0
        Me.LblVertical.Text = "縦"
        '
        'TukueHaiti_T
        '
        Me.TukueHaiti_T.AutoSize = True
        Me.TukueHaiti_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.TukueHaiti_T.Location = New System.Drawing.Point(187, 36)
        Me.TukueHaiti_T.Name = "TukueHaiti_T"
        Me.TukueHaiti_T.Size = New System.Drawing.Size(65, 19)
        Me.TukueHaiti_T.TabIndex = 112
        Me.TukueHaiti_T.Text = "3人席"
        Me.TukueHaiti_T.UseVisualStyleBackColor = True
        '
        'pnlDeskCount
        '
        Me.pnlDeskCount.ArrangeType = ComControl.ComHimaSubPanel.整列.VerticalGyo
        Me.pnlDeskCount.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlDeskCount.Controls.Add(Me.TukueKazu_T)
        Me.pnlDeskCount.Controls.Add(Me.TukueKazu_Y)
        Me.pnlDeskCount.Controls.Add(Me.Label8)
        Me.pnlDeskCount.Controls.Add(Me.LblVertical)
        Me.pnlDeskCount.Controls.Add(Me.LblAlign)
        Me.pnlDeskCount.Controls.Add(Me.LblRow)
        Me.pnlDeskCount.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlDeskCount.Location = New System.Drawing.Point(4, 118)
        Me.pnlDeskCount.Name = "pnlDeskCount"
        Me.pnlDeskCount.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlDeskCount.Size = New System.Drawing.Size(300, 65)
        Me.pnlDeskCount.TabIndex = 113
        Me.pnlDeskCount.Title = "机の数"
        '
        'pnlJointCount
        '
        Me.pnlJointCount.ArrangeType = ComControl.ComHimaSubPanel.整列.VerticalGyo
        Me.pnlJointCount.ArrangeValue = 1
        Me.pnlJointCount.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlJointCount.Controls.Add(Me.TukueHaiti_T)
        Me.pnlJointCount.Controls.Add(Me.TukueHaiti_S)
        Me.pnlJointCount.Controls.Add(Me.TukueHaiti_P)
        Me.pnlJointCount.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlJointCount.Location = New System.Drawing.Point(4, 38)
        Me.pnlJointCount.Name = "pnlJointCount"
        Me.pnlJointCount.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlJointCount.Size = New System.Drawing.Size(300, 74)
        Me.pnlJointCount.TabIndex = 112
        Me.pnlJointCount.Title = "机の配置"
        '
        'F_Seat_Settei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(308, 255)
        Me.Controls.Add(Me.pnlDeskCount)
        Me.Controls.Add(Me.pnlJointCount)
        Me.Name = "F_Seat_Settei"
        Me.ShowIcon = False
        Me.Text = "座席表の設定"
        Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.Gray
        Me.TitleString = "座席表の設定"
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.pnlJointCount, 0)
        Me.Controls.SetChildIndex(Me.pnlDeskCount, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlDeskCount.ResumeLayout(False)
        Me.pnlDeskCount.PerformLayout()
        Me.pnlJointCount.ResumeLayout(False)
        Me.pnlJointCount.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TukueHaiti_P As ComControl.ComRadioButton
    Friend WithEvents TukueHaiti_S As ComControl.ComRadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LblAlign As System.Windows.Forms.Label
    Friend WithEvents LblRow As System.Windows.Forms.Label
    Friend WithEvents LblVertical As System.Windows.Forms.Label
    Friend WithEvents TukueHaiti_T As ComControl.ComRadioButton
    Friend WithEvents TukueKazu_T As ComControl.ComClassicComboBox
    Friend WithEvents TukueKazu_Y As ComControl.ComClassicComboBox
    Friend WithEvents pnlDeskCount As ComControl.ComHimaSubPanel
    Friend WithEvents pnlJointCount As ComControl.ComHimaSubPanel
End Class
