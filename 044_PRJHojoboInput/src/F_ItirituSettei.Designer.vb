<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_ItirituSettei
    Inherits ComControl.ComHimaSubFormA

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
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
        Dim Spin2 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Dim Spin3 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Dim Spin4 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_ItirituSettei))
        Me.pnlABC = New ComControl.ComHimaSubPanel()
        Me.rdbNum = New ComControl.ComRadioButton()
        Me.rdbCode = New ComControl.ComRadioButton()
        Me.numM = New ComControl.ComNumber()
        Me.numC = New ComControl.ComNumber()
        Me.numB = New ComControl.ComNumber()
        Me.numA = New ComControl.ComNumber()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.pnlBottom.SuspendLayout()
        Me.pnlABC.SuspendLayout()
        CType(Me.numM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 274)
        Me.pnlBottom.Size = New System.Drawing.Size(336, 63)
        Me.pnlBottom.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(35, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(188, 16)
        '
        'pnlABC
        '
        Me.pnlABC.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlABC.Controls.Add(Me.rdbNum)
        Me.pnlABC.Controls.Add(Me.rdbCode)
        Me.pnlABC.Controls.Add(Me.numM)
        Me.pnlABC.Controls.Add(Me.numC)
        Me.pnlABC.Controls.Add(Me.numB)
        Me.pnlABC.Controls.Add(Me.numA)
        Me.pnlABC.Controls.Add(Me.Label2)
        Me.pnlABC.Controls.Add(Me.Label3)
        Me.pnlABC.Controls.Add(Me.Label8)
        Me.pnlABC.Controls.Add(Me.Label1)
        Me.pnlABC.Controls.Add(Me.Label17)
        Me.pnlABC.Controls.Add(Me.Label9)
        Me.pnlABC.Controls.Add(Me.Label18)
        Me.pnlABC.Controls.Add(Me.Label19)
        Me.pnlABC.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlABC.Location = New System.Drawing.Point(39, 38)
        Me.pnlABC.Name = "pnlABC"
        Me.pnlABC.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlABC.Size = New System.Drawing.Size(236, 213)
        Me.pnlABC.TabIndex = 1
        Me.pnlABC.Title = "入力方法の設定"
        Me.pnlABC.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.青
        '
        'rdbNum
        '
        Me.rdbNum.AutoSize = True
        Me.rdbNum.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.rdbNum.Location = New System.Drawing.Point(131, 39)
        Me.rdbNum.Name = "rdbNum"
        Me.rdbNum.Size = New System.Drawing.Size(57, 19)
        Me.rdbNum.TabIndex = 152
        Me.rdbNum.Text = "数値"
        Me.rdbNum.UseVisualStyleBackColor = True
        '
        'rdbCode
        '
        Me.rdbCode.AutoSize = True
        Me.rdbCode.Checked = True
        Me.rdbCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.rdbCode.Location = New System.Drawing.Point(55, 39)
        Me.rdbCode.Name = "rdbCode"
        Me.rdbCode.Size = New System.Drawing.Size(57, 19)
        Me.rdbCode.TabIndex = 152
        Me.rdbCode.TabStop = True
        Me.rdbCode.Text = "記号"
        Me.rdbCode.UseVisualStyleBackColor = True
        '
        'numM
        '
        Me.numM.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.numM.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("##0", "", "", "-", "", "", "")
        Me.numM.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Right, True, CType(0, GrapeCity.Win.Input.Interop.Visibility))
        Me.numM.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.numM.Format = New GrapeCity.Win.Input.Interop.NumberFormat("##0", "", "", "-", "", "", "")
        Me.numM.HighlightText = True
        Me.numM.Location = New System.Drawing.Point(108, 170)
        Me.numM.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.numM.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numM.MoveType = ComControl.ComNumber.遷移タイプ.標準
        Me.numM.Name = "numM"
        Me.numM.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numM.Size = New System.Drawing.Size(49, 24)
        Spin1.Enabled = False
        Me.numM.Spin = Spin1
        Me.numM.TabIndex = 2
        Me.numM.Tag = ""
        Me.numM.TagSave = False
        Me.numM.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Right
        Me.numM.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.numM.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numM.ValueSign = GrapeCity.Win.Input.Interop.ValueSign.Plus
        '
        'numC
        '
        Me.numC.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.numC.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("##0", "", "", "-", "", "", "")
        Me.numC.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Right, True, CType(0, GrapeCity.Win.Input.Interop.Visibility))
        Me.numC.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.numC.Format = New GrapeCity.Win.Input.Interop.NumberFormat("##0", "", "", "-", "", "", "")
        Me.numC.HighlightText = True
        Me.numC.Location = New System.Drawing.Point(108, 137)
        Me.numC.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.numC.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numC.MoveType = ComControl.ComNumber.遷移タイプ.標準
        Me.numC.Name = "numC"
        Me.numC.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numC.Size = New System.Drawing.Size(49, 24)
        Spin2.Enabled = False
        Me.numC.Spin = Spin2
        Me.numC.TabIndex = 2
        Me.numC.Tag = ""
        Me.numC.TagSave = False
        Me.numC.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Right
        Me.numC.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.numC.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numC.ValueSign = GrapeCity.Win.Input.Interop.ValueSign.Plus
        '
        'numB
        '
        Me.numB.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.numB.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("##0", "", "", "-", "", "", "")
        Me.numB.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Right, True, CType(0, GrapeCity.Win.Input.Interop.Visibility))
        Me.numB.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.numB.Format = New GrapeCity.Win.Input.Interop.NumberFormat("##0", "", "", "-", "", "", "")
        Me.numB.HighlightText = True
        Me.numB.Location = New System.Drawing.Point(108, 104)
        Me.numB.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.numB.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numB.MoveType = ComControl.ComNumber.遷移タイプ.標準
        Me.numB.Name = "numB"
        Me.numB.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numB.Size = New System.Drawing.Size(49, 24)
        Spin3.Enabled = False
        Me.numB.Spin = Spin3
        Me.numB.TabIndex = 1
        Me.numB.Tag = ""
        Me.numB.TagSave = False
        Me.numB.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Right
        Me.numB.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.numB.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numB.ValueSign = GrapeCity.Win.Input.Interop.ValueSign.Plus
        '
        'numA
        '
        Me.numA.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.numA.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("##0", "", "", "-", "", "", "")
        Me.numA.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Right, True, CType(0, GrapeCity.Win.Input.Interop.Visibility))
        Me.numA.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.numA.Format = New GrapeCity.Win.Input.Interop.NumberFormat("##0", "", "", "-", "", "", "")
        Me.numA.HighlightText = True
        Me.numA.Location = New System.Drawing.Point(108, 72)
        Me.numA.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.numA.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numA.MoveType = ComControl.ComNumber.遷移タイプ.標準
        Me.numA.Name = "numA"
        Me.numA.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numA.Size = New System.Drawing.Size(49, 24)
        Spin4.Enabled = False
        Me.numA.Spin = Spin4
        Me.numA.TabIndex = 0
        Me.numA.Tag = ""
        Me.numA.TagSave = False
        Me.numA.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Right
        Me.numA.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.numA.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numA.ValueSign = GrapeCity.Win.Input.Interop.ValueSign.Plus
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(56, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 17)
        Me.Label2.TabIndex = 135
        Me.Label2.Text = "Ａ＝"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(168, 173)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 17)
        Me.Label3.TabIndex = 151
        Me.Label3.Text = "点"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Location = New System.Drawing.Point(56, 108)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 17)
        Me.Label8.TabIndex = 136
        Me.Label8.Text = "Ｂ＝"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(56, 173)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 17)
        Me.Label1.TabIndex = 137
        Me.Label1.Text = "満点＝"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label17.Location = New System.Drawing.Point(168, 140)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(20, 17)
        Me.Label17.TabIndex = 151
        Me.Label17.Text = "点"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.Location = New System.Drawing.Point(56, 140)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 17)
        Me.Label9.TabIndex = 137
        Me.Label9.Text = "Ｃ＝"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label18.Location = New System.Drawing.Point(168, 108)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(20, 17)
        Me.Label18.TabIndex = 150
        Me.Label18.Text = "点"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label19.Location = New System.Drawing.Point(168, 75)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(20, 17)
        Me.Label19.TabIndex = 149
        Me.Label19.Text = "点"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'F_ItirituSettei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 341)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlABC)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_ItirituSettei"
        Me.Text = "入力方法の一括設定(全教科)"
        Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.青
        Me.TitleString = "入力方法の一括設定(全教科)"
        Me.Controls.SetChildIndex(Me.pnlABC, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlABC.ResumeLayout(False)
        Me.pnlABC.PerformLayout()
        CType(Me.numM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlABC As ComControl.ComHimaSubPanel
    Friend WithEvents numC As ComControl.ComNumber
    Friend WithEvents numB As ComControl.ComNumber
    Friend WithEvents numA As ComControl.ComNumber
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents rdbNum As ComControl.ComRadioButton
    Friend WithEvents rdbCode As ComControl.ComRadioButton
    Friend WithEvents numM As ComControl.ComNumber
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
