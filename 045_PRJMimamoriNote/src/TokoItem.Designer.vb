<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TokoItem
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.pnlHaikei = New ComControl.ComHimaPanel()
        Me.lblTag10 = New ComControl.ComHimaPicture()
        Me.lblTag5 = New ComControl.ComHimaPicture()
        Me.lblTag9 = New ComControl.ComHimaPicture()
        Me.lblTag8 = New ComControl.ComHimaPicture()
        Me.lblTag4 = New ComControl.ComHimaPicture()
        Me.lblTag7 = New ComControl.ComHimaPicture()
        Me.lblTag3 = New ComControl.ComHimaPicture()
        Me.lblTag6 = New ComControl.ComHimaPicture()
        Me.lblTag2 = New ComControl.ComHimaPicture()
        Me.lblTag1 = New ComControl.ComHimaPicture()
        Me.btnAddTag = New ComControl.ComHimaButton()
        Me.btnPaste = New ComControl.ComHimaButton()
        Me.btnDelete = New ComControl.ComHimaButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSan = New System.Windows.Forms.Label()
        Me.lblTokobi = New System.Windows.Forms.Label()
        Me.lblSenseiName = New System.Windows.Forms.Label()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.lblJidoName = New ComControl.ComHimaLabel()
        Me.lblNenKumi = New System.Windows.Forms.Label()
        Me.picSenseiIcon = New ComControl.ComHimaPicture()
        Me.picJidoIcon = New ComControl.ComHimaPicture()
        Me.pnlHaikei.SuspendLayout()
        CType(Me.lblTag10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTag5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTag9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTag8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTag4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTag7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTag3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTag6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTag2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTag1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSenseiIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picJidoIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlHaikei
        '
        Me.pnlHaikei.BackColor = System.Drawing.Color.Transparent
        Me.pnlHaikei.Controls.Add(Me.lblTag10)
        Me.pnlHaikei.Controls.Add(Me.lblTag5)
        Me.pnlHaikei.Controls.Add(Me.lblTag9)
        Me.pnlHaikei.Controls.Add(Me.lblTag8)
        Me.pnlHaikei.Controls.Add(Me.lblTag4)
        Me.pnlHaikei.Controls.Add(Me.lblTag7)
        Me.pnlHaikei.Controls.Add(Me.lblTag3)
        Me.pnlHaikei.Controls.Add(Me.lblTag6)
        Me.pnlHaikei.Controls.Add(Me.lblTag2)
        Me.pnlHaikei.Controls.Add(Me.lblTag1)
        Me.pnlHaikei.Controls.Add(Me.btnAddTag)
        Me.pnlHaikei.Controls.Add(Me.btnPaste)
        Me.pnlHaikei.Controls.Add(Me.btnDelete)
        Me.pnlHaikei.Controls.Add(Me.Label2)
        Me.pnlHaikei.Controls.Add(Me.lblSan)
        Me.pnlHaikei.Controls.Add(Me.lblTokobi)
        Me.pnlHaikei.Controls.Add(Me.lblSenseiName)
        Me.pnlHaikei.Controls.Add(Me.lblComment)
        Me.pnlHaikei.Controls.Add(Me.lblJidoName)
        Me.pnlHaikei.Controls.Add(Me.lblNenKumi)
        Me.pnlHaikei.Controls.Add(Me.picSenseiIcon)
        Me.pnlHaikei.Controls.Add(Me.picJidoIcon)
        Me.pnlHaikei.ImageName = "G_みまもりノートコメント背景"
        Me.pnlHaikei.Location = New System.Drawing.Point(0, 0)
        Me.pnlHaikei.Name = "pnlHaikei"
        Me.pnlHaikei.Size = New System.Drawing.Size(456, 328)
        Me.pnlHaikei.TabIndex = 0
        '
        'lblTag10
        '
        Me.lblTag10.BackColor = System.Drawing.Color.Transparent
        Me.lblTag10.Caption = "外国語"
        Me.lblTag10.DisplayPositionX = -6
        Me.lblTag10.DisplayPositionY = -12
        Me.lblTag10.FontSize = 9!
        Me.lblTag10.ImageName = "タグ_絞込時"
        Me.lblTag10.Location = New System.Drawing.Point(344, 272)
        Me.lblTag10.Name = "lblTag10"
        Me.lblTag10.Size = New System.Drawing.Size(74, 25)
        Me.lblTag10.TabIndex = 6
        Me.lblTag10.TabStop = False
        '
        'lblTag5
        '
        Me.lblTag5.BackColor = System.Drawing.Color.Transparent
        Me.lblTag5.Caption = "外国語"
        Me.lblTag5.DisplayPositionX = -6
        Me.lblTag5.DisplayPositionY = -12
        Me.lblTag5.FontSize = 9!
        Me.lblTag5.ImageName = "タグ_絞込時"
        Me.lblTag5.Location = New System.Drawing.Point(344, 298)
        Me.lblTag5.Name = "lblTag5"
        Me.lblTag5.Size = New System.Drawing.Size(74, 25)
        Me.lblTag5.TabIndex = 6
        Me.lblTag5.TabStop = False
        '
        'lblTag9
        '
        Me.lblTag9.BackColor = System.Drawing.Color.Transparent
        Me.lblTag9.Caption = "外国語"
        Me.lblTag9.DisplayPositionX = -6
        Me.lblTag9.DisplayPositionY = -12
        Me.lblTag9.FontSize = 9!
        Me.lblTag9.ImageName = "タグ_絞込時"
        Me.lblTag9.Location = New System.Drawing.Point(264, 272)
        Me.lblTag9.Name = "lblTag9"
        Me.lblTag9.Size = New System.Drawing.Size(74, 25)
        Me.lblTag9.TabIndex = 6
        Me.lblTag9.TabStop = False
        '
        'lblTag8
        '
        Me.lblTag8.BackColor = System.Drawing.Color.Transparent
        Me.lblTag8.Caption = "外国語"
        Me.lblTag8.DisplayPositionX = -6
        Me.lblTag8.DisplayPositionY = -12
        Me.lblTag8.FontSize = 9!
        Me.lblTag8.ImageName = "タグ_絞込時"
        Me.lblTag8.Location = New System.Drawing.Point(185, 272)
        Me.lblTag8.Name = "lblTag8"
        Me.lblTag8.Size = New System.Drawing.Size(74, 25)
        Me.lblTag8.TabIndex = 6
        Me.lblTag8.TabStop = False
        '
        'lblTag4
        '
        Me.lblTag4.BackColor = System.Drawing.Color.Transparent
        Me.lblTag4.Caption = "外国語"
        Me.lblTag4.DisplayPositionX = -6
        Me.lblTag4.DisplayPositionY = -12
        Me.lblTag4.FontSize = 9!
        Me.lblTag4.ImageName = "タグ_絞込時"
        Me.lblTag4.Location = New System.Drawing.Point(264, 298)
        Me.lblTag4.Name = "lblTag4"
        Me.lblTag4.Size = New System.Drawing.Size(74, 25)
        Me.lblTag4.TabIndex = 6
        Me.lblTag4.TabStop = False
        '
        'lblTag7
        '
        Me.lblTag7.BackColor = System.Drawing.Color.Transparent
        Me.lblTag7.Caption = "外国語"
        Me.lblTag7.DisplayPositionX = -6
        Me.lblTag7.DisplayPositionY = -12
        Me.lblTag7.FontSize = 9!
        Me.lblTag7.ImageName = "タグ_絞込時"
        Me.lblTag7.Location = New System.Drawing.Point(105, 272)
        Me.lblTag7.Name = "lblTag7"
        Me.lblTag7.Size = New System.Drawing.Size(74, 25)
        Me.lblTag7.TabIndex = 6
        Me.lblTag7.TabStop = False
        '
        'lblTag3
        '
        Me.lblTag3.BackColor = System.Drawing.Color.Transparent
        Me.lblTag3.Caption = "外国語"
        Me.lblTag3.DisplayPositionX = -6
        Me.lblTag3.DisplayPositionY = -12
        Me.lblTag3.FontSize = 9!
        Me.lblTag3.ImageName = "タグ_絞込時"
        Me.lblTag3.Location = New System.Drawing.Point(185, 298)
        Me.lblTag3.Name = "lblTag3"
        Me.lblTag3.Size = New System.Drawing.Size(74, 25)
        Me.lblTag3.TabIndex = 6
        Me.lblTag3.TabStop = False
        '
        'lblTag6
        '
        Me.lblTag6.BackColor = System.Drawing.Color.Transparent
        Me.lblTag6.Caption = "外国語"
        Me.lblTag6.DisplayPositionX = -6
        Me.lblTag6.DisplayPositionY = -12
        Me.lblTag6.FontSize = 9!
        Me.lblTag6.ImageName = "タグ_絞込時"
        Me.lblTag6.Location = New System.Drawing.Point(25, 272)
        Me.lblTag6.Name = "lblTag6"
        Me.lblTag6.Size = New System.Drawing.Size(74, 25)
        Me.lblTag6.TabIndex = 6
        Me.lblTag6.TabStop = False
        '
        'lblTag2
        '
        Me.lblTag2.BackColor = System.Drawing.Color.Transparent
        Me.lblTag2.Caption = "外国語"
        Me.lblTag2.DisplayPositionX = -6
        Me.lblTag2.DisplayPositionY = -12
        Me.lblTag2.FontSize = 9!
        Me.lblTag2.ImageName = "タグ_絞込時"
        Me.lblTag2.Location = New System.Drawing.Point(105, 298)
        Me.lblTag2.Name = "lblTag2"
        Me.lblTag2.Size = New System.Drawing.Size(74, 25)
        Me.lblTag2.TabIndex = 6
        Me.lblTag2.TabStop = False
        '
        'lblTag1
        '
        Me.lblTag1.BackColor = System.Drawing.Color.Transparent
        Me.lblTag1.Caption = "外国語"
        Me.lblTag1.DisplayPositionX = -6
        Me.lblTag1.DisplayPositionY = -12
        Me.lblTag1.FontSize = 9!
        Me.lblTag1.ImageName = "タグ_絞込時"
        Me.lblTag1.Location = New System.Drawing.Point(25, 298)
        Me.lblTag1.Name = "lblTag1"
        Me.lblTag1.Size = New System.Drawing.Size(74, 25)
        Me.lblTag1.TabIndex = 6
        Me.lblTag1.TabStop = False
        '
        'btnAddTag
        '
        Me.btnAddTag.BackColor = System.Drawing.Color.Transparent
        Me.btnAddTag.CausesValidation = False
        Me.btnAddTag.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAddTag.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.btnAddTag.ImageName = "B_タグ追加"
        Me.btnAddTag.Location = New System.Drawing.Point(80, 224)
        Me.btnAddTag.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnAddTag.Name = "btnAddTag"
        Me.btnAddTag.Size = New System.Drawing.Size(46, 46)
        Me.btnAddTag.TabIndex = 5
        '
        'btnPaste
        '
        Me.btnPaste.BackColor = System.Drawing.Color.Transparent
        Me.btnPaste.CausesValidation = False
        Me.btnPaste.ImageName = "B_貼り付け"
        Me.btnPaste.Location = New System.Drawing.Point(383, 13)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(46, 46)
        Me.btnPaste.TabIndex = 4
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.CausesValidation = False
        Me.btnDelete.ImageName = "B_削除"
        Me.btnDelete.Location = New System.Drawing.Point(23, 224)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(46, 46)
        Me.btnDelete.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(343, 228)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "先生"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSan
        '
        Me.lblSan.AutoSize = True
        Me.lblSan.BackColor = System.Drawing.Color.Transparent
        Me.lblSan.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.lblSan.Location = New System.Drawing.Point(223, 35)
        Me.lblSan.Name = "lblSan"
        Me.lblSan.Size = New System.Drawing.Size(42, 24)
        Me.lblSan.TabIndex = 2
        Me.lblSan.Text = "さん"
        Me.lblSan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTokobi
        '
        Me.lblTokobi.BackColor = System.Drawing.Color.Transparent
        Me.lblTokobi.Font = New System.Drawing.Font("メイリオ", 10.5!, System.Drawing.FontStyle.Bold)
        Me.lblTokobi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.lblTokobi.Location = New System.Drawing.Point(112, 250)
        Me.lblTokobi.Name = "lblTokobi"
        Me.lblTokobi.Size = New System.Drawing.Size(262, 21)
        Me.lblTokobi.TabIndex = 2
        Me.lblTokobi.Text = "2016年 12月21日（月) 12:30 送信"
        Me.lblTokobi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSenseiName
        '
        Me.lblSenseiName.BackColor = System.Drawing.Color.Transparent
        Me.lblSenseiName.Font = New System.Drawing.Font("メイリオ", 13.5!, System.Drawing.FontStyle.Bold)
        Me.lblSenseiName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.lblSenseiName.Location = New System.Drawing.Point(135, 224)
        Me.lblSenseiName.Name = "lblSenseiName"
        Me.lblSenseiName.Size = New System.Drawing.Size(203, 27)
        Me.lblSenseiName.TabIndex = 2
        Me.lblSenseiName.Text = "１２３４５６７８９０１２３４５"
        Me.lblSenseiName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblComment
        '
        Me.lblComment.BackColor = System.Drawing.Color.Transparent
        Me.lblComment.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblComment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.lblComment.Location = New System.Drawing.Point(22, 72)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(431, 148)
        Me.lblComment.TabIndex = 2
        Me.lblComment.Text = "あいうえお"
        '
        'lblJidoName
        '
        Me.lblJidoName.AutoSize = True
        Me.lblJidoName.BackColor = System.Drawing.Color.Transparent
        Me.lblJidoName.Font = New System.Drawing.Font("メイリオ", 15.0!, System.Drawing.FontStyle.Bold)
        Me.lblJidoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.lblJidoName.Location = New System.Drawing.Point(106, 32)
        Me.lblJidoName.MaximumWidth = 222
        Me.lblJidoName.Name = "lblJidoName"
        Me.lblJidoName.Size = New System.Drawing.Size(113, 30)
        Me.lblJidoName.TabIndex = 2
        Me.lblJidoName.Text = "あいうえお"
        Me.lblJidoName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNenKumi
        '
        Me.lblNenKumi.BackColor = System.Drawing.Color.Transparent
        Me.lblNenKumi.Font = New System.Drawing.Font("メイリオ", 10.5!, System.Drawing.FontStyle.Bold)
        Me.lblNenKumi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.lblNenKumi.Location = New System.Drawing.Point(81, 12)
        Me.lblNenKumi.Name = "lblNenKumi"
        Me.lblNenKumi.Size = New System.Drawing.Size(333, 20)
        Me.lblNenKumi.TabIndex = 2
        Me.lblNenKumi.Text = "Label1"
        Me.lblNenKumi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picSenseiIcon
        '
        Me.picSenseiIcon.BackColor = System.Drawing.Color.Transparent
        Me.picSenseiIcon.FontSize = 9!
        Me.picSenseiIcon.FrameImage = "I_児童アイコン_枠"
        Me.picSenseiIcon.Location = New System.Drawing.Point(385, 227)
        Me.picSenseiIcon.Name = "picSenseiIcon"
        Me.picSenseiIcon.Size = New System.Drawing.Size(42, 42)
        Me.picSenseiIcon.TabIndex = 1
        Me.picSenseiIcon.TabStop = False
        Me.picSenseiIcon.イメージ固定 = False
        '
        'picJidoIcon
        '
        Me.picJidoIcon.BackColor = System.Drawing.Color.Transparent
        Me.picJidoIcon.FontSize = 9!
        Me.picJidoIcon.FrameImage = "I_児童アイコン_枠"
        Me.picJidoIcon.Location = New System.Drawing.Point(23, 13)
        Me.picJidoIcon.Name = "picJidoIcon"
        Me.picJidoIcon.Size = New System.Drawing.Size(42, 42)
        Me.picJidoIcon.TabIndex = 1
        Me.picJidoIcon.TabStop = False
        Me.picJidoIcon.イメージ固定 = False
        '
        'TokoItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.pnlHaikei)
        Me.Name = "TokoItem"
        Me.Size = New System.Drawing.Size(456, 328)
        Me.pnlHaikei.ResumeLayout(False)
        Me.pnlHaikei.PerformLayout()
        CType(Me.lblTag10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTag5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTag9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTag8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTag4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTag7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTag3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTag6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTag2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTag1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSenseiIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picJidoIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlHaikei As ComControl.ComHimaPanel
    Friend WithEvents picJidoIcon As ComControl.ComHimaPicture
    Friend WithEvents lblNenKumi As System.Windows.Forms.Label
    Friend WithEvents lblJidoName As ComControl.ComHimaLabel
    Friend WithEvents lblSan As System.Windows.Forms.Label
    Friend WithEvents lblSenseiName As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picSenseiIcon As ComControl.ComHimaPicture
    Friend WithEvents lblTokobi As System.Windows.Forms.Label
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents btnDelete As ComControl.ComHimaButton
    Friend WithEvents btnPaste As ComControl.ComHimaButton
    Friend WithEvents btnAddTag As ComControl.ComHimaButton
    Friend WithEvents lblTag1 As ComControl.ComHimaPicture
    Friend WithEvents lblTag5 As ComControl.ComHimaPicture
    Friend WithEvents lblTag4 As ComControl.ComHimaPicture
    Friend WithEvents lblTag3 As ComControl.ComHimaPicture
    Friend WithEvents lblTag2 As ComControl.ComHimaPicture
    Friend WithEvents lblTag10 As ComControl.ComHimaPicture
    Friend WithEvents lblTag9 As ComControl.ComHimaPicture
    Friend WithEvents lblTag8 As ComControl.ComHimaPicture
    Friend WithEvents lblTag7 As ComControl.ComHimaPicture
    Friend WithEvents lblTag6 As ComControl.ComHimaPicture
End Class
