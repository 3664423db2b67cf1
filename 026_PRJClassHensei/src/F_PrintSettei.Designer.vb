<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_PrintSettei
    Inherits ComControl.ComMelvoraSubFormA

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
        Dim Spin1 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_PrintSettei))
        Me.lblcmbPaperSize = New System.Windows.Forms.Label()
        Me.rdbBairitsu2 = New System.Windows.Forms.RadioButton()
        Me.rdbBairitsu1 = New System.Windows.Forms.RadioButton()
        Me.lblScale = New System.Windows.Forms.Label()
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
        Me.numScale = New ComControl.ComNumber()
        Me.cmbPaperSize = New ComControl.ComClassicComboBox()
        Me.pnlIchiran = New ComControl.ComMelvoraSubPanel()
        Me.pnlKojinCard = New ComControl.ComMelvoraSubPanel()
        Me.cmbSex = New ComControl.ComClassicComboBox()
        Me.cmbNen = New ComControl.ComClassicComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rdbKojin = New System.Windows.Forms.RadioButton()
        Me.rdbIchiran = New System.Windows.Forms.RadioButton()
        Me.pnlBase = New ComControl.ComMelvoraSubPanel()
        Me.pnlBottom.SuspendLayout()
        CType(Me.numScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlIchiran.SuspendLayout()
        Me.pnlKojinCard.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.Location = New System.Drawing.Point(4, 276)
        Me.pnlBottom.Size = New System.Drawing.Size(409, 63)
        Me.pnlBottom.TabIndex = 6
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(72, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(225, 16)
        '
        'lblcmbPaperSize
        '
        Me.lblcmbPaperSize.AutoSize = True
        Me.lblcmbPaperSize.BackColor = System.Drawing.Color.Transparent
        Me.lblcmbPaperSize.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblcmbPaperSize.Location = New System.Drawing.Point(11, 16)
        Me.lblcmbPaperSize.Name = "lblcmbPaperSize"
        Me.lblcmbPaperSize.Size = New System.Drawing.Size(87, 15)
        Me.lblcmbPaperSize.TabIndex = 152
        Me.lblcmbPaperSize.Text = "用紙サイズ"
        '
        'rdbBairitsu2
        '
        Me.rdbBairitsu2.AutoSize = True
        Me.rdbBairitsu2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbBairitsu2.Location = New System.Drawing.Point(14, 84)
        Me.rdbBairitsu2.Name = "rdbBairitsu2"
        Me.rdbBairitsu2.Size = New System.Drawing.Size(153, 19)
        Me.rdbBairitsu2.TabIndex = 4
        Me.rdbBairitsu2.Text = "１ページに収める"
        Me.rdbBairitsu2.UseVisualStyleBackColor = True
        '
        'rdbBairitsu1
        '
        Me.rdbBairitsu1.AutoSize = True
        Me.rdbBairitsu1.Checked = True
        Me.rdbBairitsu1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbBairitsu1.Location = New System.Drawing.Point(14, 51)
        Me.rdbBairitsu1.Name = "rdbBairitsu1"
        Me.rdbBairitsu1.Size = New System.Drawing.Size(137, 19)
        Me.rdbBairitsu1.TabIndex = 3
        Me.rdbBairitsu1.TabStop = True
        Me.rdbBairitsu1.Text = "倍率を指定する"
        Me.rdbBairitsu1.UseVisualStyleBackColor = True
        '
        'lblScale
        '
        Me.lblScale.AutoSize = True
        Me.lblScale.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblScale.Location = New System.Drawing.Point(256, 55)
        Me.lblScale.Name = "lblScale"
        Me.lblScale.Size = New System.Drawing.Size(17, 12)
        Me.lblScale.TabIndex = 165
        Me.lblScale.Text = "％"
        '
        'numScale
        '
        Me.numScale.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.numScale.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("##0", "", "", "-", "", "", "")
        Me.numScale.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Right, False, GrapeCity.Win.Input.Interop.Visibility.NotShown)
        Me.numScale.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numScale.Format = New GrapeCity.Win.Input.Interop.NumberFormat("##0", "", "", "-", "", "", "")
        Me.numScale.Location = New System.Drawing.Point(185, 48)
        Me.numScale.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numScale.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numScale.Name = "numScale"
        Me.numScale.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numScale.Size = New System.Drawing.Size(63, 28)
        Spin1.Visible = GrapeCity.Win.Input.Interop.Visibility.Automatic
        Spin1.Wrap = False
        Me.numScale.Spin = Spin1
        Me.numScale.TabIndex = 5
        Me.numScale.TagSave = False
        Me.numScale.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.numScale.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.numScale.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.numScale.ValueSign = GrapeCity.Win.Input.Interop.ValueSign.Plus
        '
        'cmbPaperSize
        '
        Me.cmbPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaperSize.FirstBrank = False
        Me.cmbPaperSize.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbPaperSize.IntegralHeight = False
        Me.cmbPaperSize.Location = New System.Drawing.Point(118, 13)
        Me.cmbPaperSize.Name = "cmbPaperSize"
        Me.cmbPaperSize.Size = New System.Drawing.Size(149, 23)
        Me.cmbPaperSize.TabIndex = 2
        Me.cmbPaperSize.Value = ""
        '
        'pnlIchiran
        '
        Me.pnlIchiran.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlIchiran.Controls.Add(Me.cmbPaperSize)
        Me.pnlIchiran.Controls.Add(Me.lblcmbPaperSize)
        Me.pnlIchiran.Controls.Add(Me.numScale)
        Me.pnlIchiran.Controls.Add(Me.lblScale)
        Me.pnlIchiran.Controls.Add(Me.rdbBairitsu1)
        Me.pnlIchiran.Controls.Add(Me.rdbBairitsu2)
        Me.pnlIchiran.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlIchiran.Location = New System.Drawing.Point(20, 111)
        Me.pnlIchiran.Name = "pnlIchiran"
        Me.pnlIchiran.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlIchiran.Size = New System.Drawing.Size(363, 115)
        Me.pnlIchiran.TabIndex = 166
        '
        'pnlKojinCard
        '
        Me.pnlKojinCard.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlKojinCard.Controls.Add(Me.cmbSex)
        Me.pnlKojinCard.Controls.Add(Me.cmbNen)
        Me.pnlKojinCard.Controls.Add(Me.Label2)
        Me.pnlKojinCard.Controls.Add(Me.Label1)
        Me.pnlKojinCard.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlKojinCard.Location = New System.Drawing.Point(20, 37)
        Me.pnlKojinCard.Name = "pnlKojinCard"
        Me.pnlKojinCard.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlKojinCard.Size = New System.Drawing.Size(363, 51)
        Me.pnlKojinCard.TabIndex = 167
        '
        'cmbSex
        '
        Me.cmbSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSex.FirstBrank = False
        Me.cmbSex.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSex.IntegralHeight = False
        Me.cmbSex.Location = New System.Drawing.Point(225, 11)
        Me.cmbSex.Name = "cmbSex"
        Me.cmbSex.Size = New System.Drawing.Size(118, 23)
        Me.cmbSex.TabIndex = 2
        Me.cmbSex.Value = ""
        '
        'cmbNen
        '
        Me.cmbNen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNen.FirstBrank = False
        Me.cmbNen.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbNen.IntegralHeight = False
        Me.cmbNen.Location = New System.Drawing.Point(58, 11)
        Me.cmbNen.Name = "cmbNen"
        Me.cmbNen.Size = New System.Drawing.Size(98, 23)
        Me.cmbNen.TabIndex = 2
        Me.cmbNen.Value = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(180, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 15)
        Me.Label2.TabIndex = 152
        Me.Label2.Text = "性別"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 15)
        Me.Label1.TabIndex = 152
        Me.Label1.Text = "学年"
        '
        'rdbKojin
        '
        Me.rdbKojin.AutoSize = True
        Me.rdbKojin.Checked = True
        Me.rdbKojin.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbKojin.Location = New System.Drawing.Point(20, 16)
        Me.rdbKojin.Name = "rdbKojin"
        Me.rdbKojin.Size = New System.Drawing.Size(105, 19)
        Me.rdbKojin.TabIndex = 3
        Me.rdbKojin.TabStop = True
        Me.rdbKojin.Text = "個人カード"
        Me.rdbKojin.UseVisualStyleBackColor = True
        '
        'rdbIchiran
        '
        Me.rdbIchiran.AutoSize = True
        Me.rdbIchiran.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbIchiran.Location = New System.Drawing.Point(20, 90)
        Me.rdbIchiran.Name = "rdbIchiran"
        Me.rdbIchiran.Size = New System.Drawing.Size(105, 19)
        Me.rdbIchiran.TabIndex = 3
        Me.rdbIchiran.Text = "成績一覧表"
        Me.rdbIchiran.UseVisualStyleBackColor = True
        '
        'pnlBase
        '
        Me.pnlBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlBase.Controls.Add(Me.pnlIchiran)
        Me.pnlBase.Controls.Add(Me.rdbIchiran)
        Me.pnlBase.Controls.Add(Me.pnlKojinCard)
        Me.pnlBase.Controls.Add(Me.rdbKojin)
        Me.pnlBase.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlBase.Location = New System.Drawing.Point(4, 38)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlBase.Size = New System.Drawing.Size(409, 232)
        Me.pnlBase.TabIndex = 168
        '
        'F_PrintSettei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(417, 346)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlBase)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IconImage = "アイコン_印刷"
        Me.Name = "F_PrintSettei"
        Me.Text = "印刷の設定"
        Me.TitleString = "印刷の設定"
        Me.Controls.SetChildIndex(Me.pnlBase, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.numScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlIchiran.ResumeLayout(False)
        Me.pnlIchiran.PerformLayout()
        Me.pnlKojinCard.ResumeLayout(False)
        Me.pnlKojinCard.PerformLayout()
        Me.pnlBase.ResumeLayout(False)
        Me.pnlBase.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblcmbPaperSize As System.Windows.Forms.Label
    Friend WithEvents rdbBairitsu2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbBairitsu1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblScale As System.Windows.Forms.Label
    Friend WithEvents cmbPaperSize As ComControl.ComClassicComboBox
    Friend WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
    Friend WithEvents numScale As ComControl.ComNumber
    Friend WithEvents pnlIchiran As ComControl.ComMelvoraSubPanel
    Friend WithEvents pnlKojinCard As ComControl.ComMelvoraSubPanel
    Friend WithEvents cmbSex As ComControl.ComClassicComboBox
    Friend WithEvents cmbNen As ComControl.ComClassicComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rdbKojin As System.Windows.Forms.RadioButton
    Friend WithEvents rdbIchiran As System.Windows.Forms.RadioButton
    Friend WithEvents pnlBase As ComControl.ComMelvoraSubPanel
End Class
