<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_InputAll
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_InputAll))
        Me.pnlSettei = New ComControl.ComHimaSubPanel()
        Me.cmbHyoka = New ComControl.ComClassicComboBox()
        Me.cmbKanten = New ComControl.ComClassicComboBox()
        Me.lblSubject = New System.Windows.Forms.Label()
        Me.lblHyoka = New System.Windows.Forms.Label()
        Me.lblMsg2 = New System.Windows.Forms.Label()
        Me.numHyoka = New ComControl.ComNumber()
        Me.pnlBottom.SuspendLayout()
        Me.pnlSettei.SuspendLayout()
        CType(Me.numHyoka, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 187)
        Me.pnlBottom.Size = New System.Drawing.Size(476, 63)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(105, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(258, 16)
        '
        'pnlSettei
        '
        Me.pnlSettei.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlSettei.Controls.Add(Me.numHyoka)
        Me.pnlSettei.Controls.Add(Me.cmbHyoka)
        Me.pnlSettei.Controls.Add(Me.cmbKanten)
        Me.pnlSettei.Controls.Add(Me.lblSubject)
        Me.pnlSettei.Controls.Add(Me.lblHyoka)
        Me.pnlSettei.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlSettei.Location = New System.Drawing.Point(8, 39)
        Me.pnlSettei.Name = "pnlSettei"
        Me.pnlSettei.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlSettei.Size = New System.Drawing.Size(468, 96)
        Me.pnlSettei.TabIndex = 2010
        Me.pnlSettei.Title = "観点と評価の選択"
        Me.pnlSettei.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.青
        '
        'cmbHyoka
        '
        Me.cmbHyoka.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHyoka.FirstBrank = False
        Me.cmbHyoka.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbHyoka.FormattingEnabled = True
        Me.cmbHyoka.IntegralHeight = False
        Me.cmbHyoka.Items.AddRange(New Object() {"国語", "社会", "算数", "理科"})
        Me.cmbHyoka.Location = New System.Drawing.Point(344, 46)
        Me.cmbHyoka.Name = "cmbHyoka"
        Me.cmbHyoka.Size = New System.Drawing.Size(105, 23)
        Me.cmbHyoka.TabIndex = 1
        Me.cmbHyoka.Value = ""
        '
        'cmbKanten
        '
        Me.cmbKanten.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKanten.FirstBrank = False
        Me.cmbKanten.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbKanten.FormattingEnabled = True
        Me.cmbKanten.IntegralHeight = False
        Me.cmbKanten.Items.AddRange(New Object() {"国語", "社会", "算数", "理科"})
        Me.cmbKanten.Location = New System.Drawing.Point(87, 46)
        Me.cmbKanten.Name = "cmbKanten"
        Me.cmbKanten.Size = New System.Drawing.Size(167, 23)
        Me.cmbKanten.TabIndex = 0
        Me.cmbKanten.Value = ""
        '
        'lblSubject
        '
        Me.lblSubject.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSubject.Location = New System.Drawing.Point(9, 45)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(90, 25)
        Me.lblSubject.TabIndex = 2002
        Me.lblSubject.Text = "【観点】"
        Me.lblSubject.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyoka
        '
        Me.lblHyoka.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyoka.Location = New System.Drawing.Point(268, 45)
        Me.lblHyoka.Name = "lblHyoka"
        Me.lblHyoka.Size = New System.Drawing.Size(90, 25)
        Me.lblHyoka.TabIndex = 2005
        Me.lblHyoka.Text = "【評価】"
        Me.lblHyoka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMsg2
        '
        Me.lblMsg2.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg2.ForeColor = System.Drawing.Color.Red
        Me.lblMsg2.Location = New System.Drawing.Point(20, 138)
        Me.lblMsg2.Name = "lblMsg2"
        Me.lblMsg2.Size = New System.Drawing.Size(460, 46)
        Me.lblMsg2.TabIndex = 2015
        Me.lblMsg2.Text = "(注意)すでに補助簿の評価を編集している場合は上書きされます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " " & Global.Microsoft.VisualBasic.ChrW(12288) & Global.Microsoft.VisualBasic.ChrW(12288) & " テストの態" & _
    "度評価は入力されません。 "
        '
        'numHyoka
        '
        Me.numHyoka.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.numHyoka.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("##0", "", "", "-", "", "", "")
        Me.numHyoka.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Inside, True, GrapeCity.Win.Input.Interop.Visibility.NotShown)
        Me.numHyoka.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.numHyoka.Format = New GrapeCity.Win.Input.Interop.NumberFormat("##0", "", "", "-", "", "", "")
        Me.numHyoka.HighlightText = True
        Me.numHyoka.Location = New System.Drawing.Point(344, 46)
        Me.numHyoka.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.numHyoka.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numHyoka.MoveType = ComControl.ComNumber.遷移タイプ.TAB
        Me.numHyoka.Name = "numHyoka"
        Me.numHyoka.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numHyoka.Size = New System.Drawing.Size(49, 24)
        Spin1.Enabled = False
        Me.numHyoka.Spin = Spin1
        Me.numHyoka.TabIndex = 2006
        Me.numHyoka.Tag = ""
        Me.numHyoka.TagSave = False
        Me.numHyoka.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.numHyoka.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.numHyoka.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numHyoka.ValueSign = GrapeCity.Win.Input.Interop.ValueSign.Plus
        '
        'F_InputAll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 254)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblMsg2)
        Me.Controls.Add(Me.pnlSettei)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_InputAll"
        Me.Text = "一括入力"
        Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.青
        Me.TitleString = "一括入力"
        Me.Controls.SetChildIndex(Me.pnlSettei, 0)
        Me.Controls.SetChildIndex(Me.lblMsg2, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlSettei.ResumeLayout(False)
        CType(Me.numHyoka, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSettei As ComControl.ComHimaSubPanel
    Friend WithEvents cmbHyoka As ComControl.ComClassicComboBox
    Friend WithEvents cmbKanten As ComControl.ComClassicComboBox
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents lblHyoka As System.Windows.Forms.Label
    Friend WithEvents lblMsg2 As System.Windows.Forms.Label
    Friend WithEvents numHyoka As ComControl.ComNumber
End Class
