<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Class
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Class))
        Me.pnlJoken = New System.Windows.Forms.Panel()
        Me.cmbJido = New ComControl.ComHimaCombobox()
        Me.lblText = New System.Windows.Forms.Label()
        Me.cmbClass = New ComControl.ComHimaClassCombo()
        Me.ComHimaPanel1 = New ComControl.ComHimaPanel()
        Me.btnFilter = New ComControl.ComHimaButton()
        Me.btnPrev = New ComControl.ComHimaButton()
        Me.btnNext = New ComControl.ComHimaButton()
        Me.lblPage = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TokoPanel1 = New PRJ_MimamoriNote.TokoPanel()
        Me.pnlBottom.SuspendLayout()
        Me.pnlJoken.SuspendLayout()
        Me.ComHimaPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 564)
        Me.pnlBottom.Size = New System.Drawing.Size(642, 63)
        '
        'btnClose
        '
        Me.btnClose.ImageName = "ポップアップ閉じる"
        Me.btnClose.Location = New System.Drawing.Point(276, 16)
        Me.btnClose.Size = New System.Drawing.Size(91, 33)
        '
        'pnlJoken
        '
        Me.pnlJoken.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.pnlJoken.Controls.Add(Me.cmbJido)
        Me.pnlJoken.Controls.Add(Me.lblText)
        Me.pnlJoken.Controls.Add(Me.cmbClass)
        Me.pnlJoken.Location = New System.Drawing.Point(4, 38)
        Me.pnlJoken.Name = "pnlJoken"
        Me.pnlJoken.Size = New System.Drawing.Size(642, 59)
        Me.pnlJoken.TabIndex = 5
        '
        'cmbJido
        '
        Me.cmbJido.BackColor = System.Drawing.Color.Transparent
        Me.cmbJido.BorderColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.cmbJido.BorderWidth = 2
        Me.cmbJido.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold)
        Me.cmbJido.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.cmbJido.Location = New System.Drawing.Point(326, 13)
        Me.cmbJido.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cmbJido.Name = "cmbJido"
        Me.cmbJido.Radius = 10
        Me.cmbJido.SelectedIndex = -1
        Me.cmbJido.SelectedItem = Nothing
        Me.cmbJido.Size = New System.Drawing.Size(293, 33)
        Me.cmbJido.TabIndex = 4
        '
        'lblText
        '
        Me.lblText.AutoSize = True
        Me.lblText.BackColor = System.Drawing.Color.Transparent
        Me.lblText.Font = New System.Drawing.Font("メイリオ", 10.5!, System.Drawing.FontStyle.Bold)
        Me.lblText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.lblText.Location = New System.Drawing.Point(34, 19)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(108, 21)
        Me.lblText.TabIndex = 3
        Me.lblText.Text = "絞り込み条件："
        Me.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbClass
        '
        Me.cmbClass.BackColor = System.Drawing.Color.Transparent
        Me.cmbClass.BorderColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.cmbClass.BorderWidth = 2
        Me.cmbClass.DisplayItems = 8
        Me.cmbClass.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold)
        Me.cmbClass.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.cmbClass.Location = New System.Drawing.Point(149, 13)
        Me.cmbClass.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cmbClass.Name = "cmbClass"
        Me.cmbClass.Radius = 10
        Me.cmbClass.SelectedIndex = -1
        Me.cmbClass.SelectedItem = Nothing
        Me.cmbClass.SelectedValue = ""
        Me.cmbClass.Size = New System.Drawing.Size(161, 33)
        Me.cmbClass.TabIndex = 1
        '
        'ComHimaPanel1
        '
        Me.ComHimaPanel1.BackColor = System.Drawing.Color.Transparent
        Me.ComHimaPanel1.Controls.Add(Me.btnFilter)
        Me.ComHimaPanel1.Controls.Add(Me.btnPrev)
        Me.ComHimaPanel1.Controls.Add(Me.btnNext)
        Me.ComHimaPanel1.Controls.Add(Me.TokoPanel1)
        Me.ComHimaPanel1.Controls.Add(Me.lblPage)
        Me.ComHimaPanel1.ImageName = "G_みまもりノート背景_クラス別"
        Me.ComHimaPanel1.Location = New System.Drawing.Point(4, 97)
        Me.ComHimaPanel1.Name = "ComHimaPanel1"
        Me.ComHimaPanel1.Size = New System.Drawing.Size(642, 468)
        Me.ComHimaPanel1.TabIndex = 6
        '
        'btnFilter
        '
        Me.btnFilter.BackColor = System.Drawing.SystemColors.Control
        Me.btnFilter.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFilter.ForeColor = System.Drawing.Color.Black
        Me.btnFilter.ImageName = "B_絞り込み"
        Me.btnFilter.Location = New System.Drawing.Point(542, 435)
        Me.btnFilter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(90, 24)
        Me.btnFilter.TabIndex = 21
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.Transparent
        Me.btnPrev.ImageName = "P_利用手順前送り"
        Me.btnPrev.Location = New System.Drawing.Point(79, 433)
        Me.btnPrev.Margin = New System.Windows.Forms.Padding(6)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(30, 33)
        Me.btnPrev.TabIndex = 17
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.ImageName = "P_利用手順後送り"
        Me.btnNext.Location = New System.Drawing.Point(499, 433)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(6)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, 33)
        Me.btnNext.TabIndex = 19
        '
        'lblPage
        '
        Me.lblPage.BackColor = System.Drawing.Color.Transparent
        Me.lblPage.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblPage.Location = New System.Drawing.Point(117, 438)
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Size = New System.Drawing.Size(377, 23)
        Me.lblPage.TabIndex = 18
        Me.lblPage.Text = "1/1"
        Me.lblPage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TokoPanel1
        '
        Me.TokoPanel1.AutoScroll = True
        Me.TokoPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TokoPanel1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TokoPanel1.L_JD_MIMAMORI = Nothing
        Me.TokoPanel1.LastNo = ""
        Me.TokoPanel1.Location = New System.Drawing.Point(41, 0)
        Me.TokoPanel1.Name = "TokoPanel1"
        Me.TokoPanel1.NextButton = Nothing
        Me.TokoPanel1.PageText = Nothing
        Me.TokoPanel1.PreviousButton = Nothing
        Me.TokoPanel1.Size = New System.Drawing.Size(600, 424)
        Me.TokoPanel1.TabIndex = 13
        Me.TokoPanel1.貼り付け = False
        '
        'F_Class
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(650, 631)
        Me.Controls.Add(Me.ComHimaPanel1)
        Me.Controls.Add(Me.pnlJoken)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IconImage = "I_アイコン_みまもりクラス表示"
        Me.Name = "F_Class"
        Me.Text = "クラス別表示"
        Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.黄色
        Me.TitleForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.TitleString = "クラス別表示"
        Me.ボタン = ComControl.ComHimaSubFormA.ボタン種類.ボタン1
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.pnlJoken, 0)
        Me.Controls.SetChildIndex(Me.ComHimaPanel1, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlJoken.ResumeLayout(False)
        Me.pnlJoken.PerformLayout()
        Me.ComHimaPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlJoken As System.Windows.Forms.Panel
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents cmbClass As ComControl.ComHimaClassCombo
    Friend WithEvents ComHimaPanel1 As ComControl.ComHimaPanel
    Friend WithEvents TokoPanel1 As PRJ_MimamoriNote.TokoPanel
    Friend WithEvents cmbJido As ComControl.ComHimaCombobox
    Friend WithEvents btnPrev As ComControl.ComHimaButton
    Friend WithEvents btnNext As ComControl.ComHimaButton
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents btnFilter As ComControl.ComHimaButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
