<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Nerai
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Nerai))
        Me.pnlNerai = New ComControl.ComHimaSubPanel()
        Me.lblNerai = New System.Windows.Forms.Label()
        Me.pnlBottom.SuspendLayout()
        Me.pnlNerai.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.Location = New System.Drawing.Point(4, 311)
        Me.pnlBottom.Size = New System.Drawing.Size(765, 63)
        '
        'btnClose
        '
        Me.btnClose.ImageName = "ポップアップ閉じる"
        Me.btnClose.Location = New System.Drawing.Point(337, 16)
        Me.btnClose.Size = New System.Drawing.Size(91, 33)
        '
        'pnlNerai
        '
        Me.pnlNerai.AutoScroll = True
        Me.pnlNerai.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlNerai.Controls.Add(Me.lblNerai)
        Me.pnlNerai.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlNerai.Location = New System.Drawing.Point(4, 16)
        Me.pnlNerai.Name = "pnlNerai"
        Me.pnlNerai.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlNerai.Size = New System.Drawing.Size(765, 290)
        Me.pnlNerai.TabIndex = 1
        Me.pnlNerai.Title = "○○のねらい"
        Me.pnlNerai.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.水色
        '
        'lblNerai
        '
        Me.lblNerai.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNerai.AutoSize = True
        Me.lblNerai.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNerai.Location = New System.Drawing.Point(22, 41)
        Me.lblNerai.MaximumSize = New System.Drawing.Size(721, 0)
        Me.lblNerai.Name = "lblNerai"
        Me.lblNerai.Size = New System.Drawing.Size(58, 23)
        Me.lblNerai.TabIndex = 0
        Me.lblNerai.Text = "Label1"
        '
        'F_Nerai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(773, 378)
        Me.Controls.Add(Me.pnlNerai)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_Nerai"
        Me.Text = ""
        Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.水色
        Me.TitleHeight = 16
        Me.TitleString = ""
        Me.ボタン = ComControl.ComHimaSubFormA.ボタン種類.閉じるのみ
        Me.Controls.SetChildIndex(Me.pnlNerai, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlNerai.ResumeLayout(False)
        Me.pnlNerai.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlNerai As ComControl.ComHimaSubPanel
    Friend WithEvents lblNerai As System.Windows.Forms.Label
End Class
