<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_MimamoriNote
    Inherits ComControl.ComHimaForm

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
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClose = New ComControl.ComHimaButton()
        Me.picToko = New ComControl.ComHimaPicture()
        Me.btnTokou = New ComControl.ComHimaButton()
        Me.btnSelectJido = New ComControl.ComHimaButton()
        Me.btnKensakuJido = New ComControl.ComHimaButton()
        Me.lblNenKumi = New System.Windows.Forms.Label()
        Me.txtComment = New ComControl.ComEdit()
        Me.picJidoIcon = New ComControl.ComHimaPicture()
        Me.picSenseiIcon = New ComControl.ComHimaPicture()
        Me.btnSelectSensei = New ComControl.ComHimaButton()
        Me.ComHimaPicture1 = New ComControl.ComHimaPicture()
        Me.ComHimaPicture3 = New ComControl.ComHimaPicture()
        Me.btnClass = New ComControl.ComHimaButton()
        Me.btnPrev = New ComControl.ComHimaButton()
        Me.btnNext = New ComControl.ComHimaButton()
        Me.lblPage = New System.Windows.Forms.Label()
        Me.cmbRange = New ComControl.ComHimaCombobox()
        Me.btnExcel = New ComControl.ComHimaButton()
        Me.btnPrint = New ComControl.ComHimaButton()
        Me.btnFilter = New ComControl.ComHimaButton()
        Me.TokoPanel1 = New TokoPanel()
        CType(Me.picToko, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtComment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picJidoIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSenseiIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComHimaPicture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComHimaPicture3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.ImageName = "戻る"
        Me.btnClose.Location = New System.Drawing.Point(985, 12)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(139, 33)
        Me.btnClose.TabIndex = 2
        Me.btnClose.TabStop = False
        '
        'picToko
        '
        Me.picToko.BackColor = System.Drawing.Color.Transparent
        Me.picToko.FontSize = 9.0!
        Me.picToko.ImageName = "G_みまもりノート投稿背景"
        Me.picToko.Location = New System.Drawing.Point(732, 104)
        Me.picToko.Name = "picToko"
        Me.picToko.Size = New System.Drawing.Size(396, 510)
        Me.picToko.TabIndex = 3
        Me.picToko.TabStop = False
        '
        'btnTokou
        '
        Me.btnTokou.BackColor = System.Drawing.Color.Transparent
        Me.btnTokou.ImageName = "B_投稿する"
        Me.btnTokou.Location = New System.Drawing.Point(874, 622)
        Me.btnTokou.Name = "btnTokou"
        Me.btnTokou.Size = New System.Drawing.Size(135, 43)
        Me.btnTokou.TabIndex = 4
        '
        'btnSelectJido
        '
        Me.btnSelectJido.BackColor = System.Drawing.Color.Transparent
        Me.btnSelectJido.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelectJido.ForeColor = System.Drawing.Color.White
        Me.btnSelectJido.ImageName = "B_名前入力ボタン_未入力"
        Me.btnSelectJido.Location = New System.Drawing.Point(836, 207)
        Me.btnSelectJido.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnSelectJido.Name = "btnSelectJido"
        Me.btnSelectJido.Size = New System.Drawing.Size(189, 33)
        Me.btnSelectJido.TabIndex = 5
        '
        'btnKensakuJido
        '
        Me.btnKensakuJido.BackColor = System.Drawing.Color.Transparent
        Me.btnKensakuJido.ImageName = "B_検索"
        Me.btnKensakuJido.Location = New System.Drawing.Point(1035, 207)
        Me.btnKensakuJido.Name = "btnKensakuJido"
        Me.btnKensakuJido.Size = New System.Drawing.Size(33, 33)
        Me.btnKensakuJido.TabIndex = 6
        '
        'lblNenKumi
        '
        Me.lblNenKumi.AutoSize = True
        Me.lblNenKumi.BackColor = System.Drawing.Color.Transparent
        Me.lblNenKumi.Font = New System.Drawing.Font("メイリオ", 10.5!, System.Drawing.FontStyle.Bold)
        Me.lblNenKumi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.lblNenKumi.Location = New System.Drawing.Point(837, 185)
        Me.lblNenKumi.Name = "lblNenKumi"
        Me.lblNenKumi.Size = New System.Drawing.Size(56, 21)
        Me.lblNenKumi.TabIndex = 7
        Me.lblNenKumi.Text = "1年1組"
        '
        'txtComment
        '
        Me.txtComment.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtComment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComment.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtComment.Font = New System.Drawing.Font("メイリオ", 13.5!)
        Me.txtComment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.txtComment.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtComment.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtComment.LengthAsByte = True
        Me.txtComment.Location = New System.Drawing.Point(791, 257)
        Me.txtComment.MaxLength = 300
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.NoChangeBackColor = False
        Me.txtComment.ScrollBarControl = False
        Me.txtComment.ShowContextMenu = False
        Me.txtComment.Size = New System.Drawing.Size(278, 274)
        Me.txtComment.TabIndex = 8
        Me.txtComment.TagSave = False
        Me.txtComment.Text = "１２３４５６７８９０１２３４５６７８９０１２３４５６７８９０"
        Me.txtComment.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.General
        Me.txtComment.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtComment.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Top
        Me.txtComment.WordWrapEx = True
        Me.txtComment.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.CharWrap
        '
        'picJidoIcon
        '
        Me.picJidoIcon.BackColor = System.Drawing.Color.Transparent
        Me.picJidoIcon.FontSize = 9.0!
        Me.picJidoIcon.FrameImage = "I_児童アイコン_枠"
        Me.picJidoIcon.Location = New System.Drawing.Point(785, 201)
        Me.picJidoIcon.Name = "picJidoIcon"
        Me.picJidoIcon.Size = New System.Drawing.Size(42, 42)
        Me.picJidoIcon.TabIndex = 9
        Me.picJidoIcon.TabStop = False
        Me.picJidoIcon.イメージ固定 = False
        '
        'picSenseiIcon
        '
        Me.picSenseiIcon.BackColor = System.Drawing.Color.Transparent
        Me.picSenseiIcon.FontSize = 9.0!
        Me.picSenseiIcon.FrameImage = "I_児童アイコン_枠"
        Me.picSenseiIcon.Location = New System.Drawing.Point(1032, 535)
        Me.picSenseiIcon.Name = "picSenseiIcon"
        Me.picSenseiIcon.Size = New System.Drawing.Size(42, 42)
        Me.picSenseiIcon.TabIndex = 9
        Me.picSenseiIcon.TabStop = False
        Me.picSenseiIcon.イメージ固定 = False
        '
        'btnSelectSensei
        '
        Me.btnSelectSensei.BackColor = System.Drawing.Color.Transparent
        Me.btnSelectSensei.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelectSensei.ForeColor = System.Drawing.Color.White
        Me.btnSelectSensei.ImageName = "B_名前入力ボタン_未入力"
        Me.btnSelectSensei.Location = New System.Drawing.Point(836, 539)
        Me.btnSelectSensei.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.btnSelectSensei.Name = "btnSelectSensei"
        Me.btnSelectSensei.Size = New System.Drawing.Size(189, 33)
        Me.btnSelectSensei.TabIndex = 5
        '
        'ComHimaPicture1
        '
        Me.ComHimaPicture1.BackColor = System.Drawing.Color.Transparent
        Me.ComHimaPicture1.FontSize = 9.0!
        Me.ComHimaPicture1.ImageName = "G_みまもりノート枠背景_全校"
        Me.ComHimaPicture1.Location = New System.Drawing.Point(12, 64)
        Me.ComHimaPicture1.Name = "ComHimaPicture1"
        Me.ComHimaPicture1.Size = New System.Drawing.Size(684, 620)
        Me.ComHimaPicture1.TabIndex = 10
        Me.ComHimaPicture1.TabStop = False
        '
        'ComHimaPicture3
        '
        Me.ComHimaPicture3.BackColor = System.Drawing.Color.Transparent
        Me.ComHimaPicture3.FontSize = 9.0!
        Me.ComHimaPicture3.ImageName = "G_三角形_みまもりノート"
        Me.ComHimaPicture3.Location = New System.Drawing.Point(703, 199)
        Me.ComHimaPicture3.Name = "ComHimaPicture3"
        Me.ComHimaPicture3.Size = New System.Drawing.Size(20, 60)
        Me.ComHimaPicture3.TabIndex = 11
        Me.ComHimaPicture3.TabStop = False
        '
        'btnClass
        '
        Me.btnClass.BackColor = System.Drawing.Color.Transparent
        Me.btnClass.ImageName = "B_クラスごと"
        Me.btnClass.Location = New System.Drawing.Point(228, 72)
        Me.btnClass.Name = "btnClass"
        Me.btnClass.Size = New System.Drawing.Size(179, 33)
        Me.btnClass.TabIndex = 13
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.Transparent
        Me.btnPrev.ImageName = "P_利用手順前送り"
        Me.btnPrev.Location = New System.Drawing.Point(113, 632)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(30, 33)
        Me.btnPrev.TabIndex = 14
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.ImageName = "P_利用手順後送り"
        Me.btnNext.Location = New System.Drawing.Point(532, 632)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, 33)
        Me.btnNext.TabIndex = 16
        '
        'lblPage
        '
        Me.lblPage.BackColor = System.Drawing.Color.Transparent
        Me.lblPage.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblPage.Location = New System.Drawing.Point(149, 637)
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Size = New System.Drawing.Size(377, 23)
        Me.lblPage.TabIndex = 15
        Me.lblPage.Text = "1/1"
        Me.lblPage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbRange
        '
        Me.cmbRange.BackColor = System.Drawing.Color.Transparent
        Me.cmbRange.BorderColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.cmbRange.BorderWidth = 2
        Me.cmbRange.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold)
        Me.cmbRange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.cmbRange.Location = New System.Drawing.Point(47, 72)
        Me.cmbRange.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cmbRange.Name = "cmbRange"
        Me.cmbRange.Radius = 10
        Me.cmbRange.SelectedIndex = -1
        Me.cmbRange.SelectedItem = Nothing
        Me.cmbRange.Size = New System.Drawing.Size(136, 33)
        Me.cmbRange.TabIndex = 17
        '
        'btnExcel
        '
        Me.btnExcel.BackColor = System.Drawing.Color.Transparent
        Me.btnExcel.ImageName = "Excel出力"
        Me.btnExcel.Location = New System.Drawing.Point(451, 72)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(123, 33)
        Me.btnExcel.TabIndex = 18
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.ImageName = "印刷"
        Me.btnPrint.Location = New System.Drawing.Point(591, 72)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(83, 33)
        Me.btnPrint.TabIndex = 19
        '
        'btnFilter
        '
        Me.btnFilter.BackColor = System.Drawing.SystemColors.Control
        Me.btnFilter.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFilter.ForeColor = System.Drawing.Color.Black
        Me.btnFilter.ImageName = "B_絞り込み"
        Me.btnFilter.Location = New System.Drawing.Point(583, 637)
        Me.btnFilter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(90, 24)
        Me.btnFilter.TabIndex = 20
        '
        'TokoPanel1
        '
        Me.TokoPanel1.AutoScroll = True
        Me.TokoPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TokoPanel1.L_JD_MIMAMORI = Nothing
        Me.TokoPanel1.LastNo = ""
        Me.TokoPanel1.Location = New System.Drawing.Point(76, 115)
        Me.TokoPanel1.Name = "TokoPanel1"
        Me.TokoPanel1.NextButton = Nothing
        Me.TokoPanel1.PageText = Nothing
        Me.TokoPanel1.PreviousButton = Nothing
        Me.TokoPanel1.Size = New System.Drawing.Size(600, 511)
        Me.TokoPanel1.TabIndex = 12
        Me.TokoPanel1.貼り付け = False
        '
        'F_MimamoriNote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.cmbRange)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.lblPage)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnClass)
        Me.Controls.Add(Me.TokoPanel1)
        Me.Controls.Add(Me.ComHimaPicture3)
        Me.Controls.Add(Me.ComHimaPicture1)
        Me.Controls.Add(Me.picSenseiIcon)
        Me.Controls.Add(Me.picJidoIcon)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.btnKensakuJido)
        Me.Controls.Add(Me.btnSelectSensei)
        Me.Controls.Add(Me.btnSelectJido)
        Me.Controls.Add(Me.lblNenKumi)
        Me.Controls.Add(Me.btnTokou)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.picToko)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.みまもり
        Me.ImageName = "メインメニュー背景"
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.Name = "F_MimamoriNote"
        Me.Opacity = 1.0R
        Me.Text = "ひまわり先生"
        Me.Title = "みまもりノート"
        Me.UseMaximumButton = False
        Me.タイトル = ComControl.ComHimaForm.タイトル種類.児童
        CType(Me.picToko, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtComment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picJidoIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSenseiIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComHimaPicture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComHimaPicture3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents btnClose As ComControl.ComHimaButton
    Friend WithEvents picToko As ComControl.ComHimaPicture
    Friend WithEvents btnTokou As ComControl.ComHimaButton
    Friend WithEvents btnSelectJido As ComControl.ComHimaButton
    Friend WithEvents btnKensakuJido As ComControl.ComHimaButton
    Friend WithEvents lblNenKumi As System.Windows.Forms.Label
    Friend WithEvents txtComment As ComControl.ComEdit
    Friend WithEvents picJidoIcon As ComControl.ComHimaPicture
    Friend WithEvents picSenseiIcon As ComControl.ComHimaPicture
    Friend WithEvents btnSelectSensei As ComControl.ComHimaButton
    Friend WithEvents ComHimaPicture1 As ComControl.ComHimaPicture
    Friend WithEvents ComHimaPicture3 As ComControl.ComHimaPicture
    Friend WithEvents TokoPanel1 As TokoPanel
    Friend WithEvents btnClass As ComControl.ComHimaButton
    Friend WithEvents btnPrev As ComControl.ComHimaButton
    Friend WithEvents btnNext As ComControl.ComHimaButton
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents cmbRange As ComControl.ComHimaCombobox
    Friend WithEvents btnExcel As ComControl.ComHimaButton
    Friend WithEvents btnPrint As ComControl.ComHimaButton
    Friend WithEvents btnFilter As ComControl.ComHimaButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
