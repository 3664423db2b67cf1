<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SETTEIXYZ_NAME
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_SETTEIXYZ_NAME))
        Me.txtKumi8 = New ComControl.ComEdit()
        Me.chkKumi8 = New ComControl.ComCheckBox()
        Me.txtKumi7 = New ComControl.ComEdit()
        Me.chkKumi7 = New ComControl.ComCheckBox()
        Me.txtKumi6 = New ComControl.ComEdit()
        Me.chkKumi6 = New ComControl.ComCheckBox()
        Me.txtKumi5 = New ComControl.ComEdit()
        Me.chkKumi5 = New ComControl.ComCheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtKumi4 = New ComControl.ComEdit()
        Me.chkKumi4 = New ComControl.ComCheckBox()
        Me.txtKumi3 = New ComControl.ComEdit()
        Me.chkKumi3 = New ComControl.ComCheckBox()
        Me.txtKumi2 = New ComControl.ComEdit()
        Me.chkKumi2 = New ComControl.ComCheckBox()
        Me.txtKumi1 = New ComControl.ComEdit()
        Me.chkKumi1 = New ComControl.ComCheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComHimaSubPanel1 = New ComControl.ComHimaSubPanel()
        Me.pnlBottom.SuspendLayout()
        CType(Me.txtKumi8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKumi7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKumi6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKumi5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKumi4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKumi3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKumi2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKumi1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ComHimaSubPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(5, 331)
        Me.pnlBottom.Size = New System.Drawing.Size(510, 63)
        '
        'txtKumi8
        '
        Me.txtKumi8.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKumi8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKumi8.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKumi8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.txtKumi8.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKumi8.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKumi8.Location = New System.Drawing.Point(320, 172)
        Me.txtKumi8.MaxLength = 10
        Me.txtKumi8.MoveType = ComControl.ComEdit.遷移タイプ.Space
        Me.txtKumi8.Name = "txtKumi8"
        Me.txtKumi8.NoChangeBackColor = False
        Me.txtKumi8.ScrollBarControl = True
        Me.txtKumi8.ShowContextMenu = False
        Me.txtKumi8.Size = New System.Drawing.Size(161, 21)
        Me.txtKumi8.TabIndex = 15
        Me.txtKumi8.TagSave = False
        Me.txtKumi8.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKumi8.WordWrap = False
        Me.txtKumi8.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'chkKumi8
        '
        Me.chkKumi8.AutoSize = True
        Me.chkKumi8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkKumi8.Location = New System.Drawing.Point(273, 172)
        Me.chkKumi8.MoveType = ComControl.ComCheckBox.遷移タイプ.Space
        Me.chkKumi8.Name = "chkKumi8"
        Me.chkKumi8.Size = New System.Drawing.Size(34, 19)
        Me.chkKumi8.TabIndex = 14
        Me.chkKumi8.Text = "8"
        Me.chkKumi8.UseVisualStyleBackColor = True
        '
        'txtKumi7
        '
        Me.txtKumi7.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKumi7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKumi7.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKumi7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.txtKumi7.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKumi7.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKumi7.Location = New System.Drawing.Point(320, 139)
        Me.txtKumi7.MaxLength = 10
        Me.txtKumi7.MoveType = ComControl.ComEdit.遷移タイプ.Space
        Me.txtKumi7.Name = "txtKumi7"
        Me.txtKumi7.NoChangeBackColor = False
        Me.txtKumi7.ScrollBarControl = True
        Me.txtKumi7.ShowContextMenu = False
        Me.txtKumi7.Size = New System.Drawing.Size(161, 21)
        Me.txtKumi7.TabIndex = 13
        Me.txtKumi7.TagSave = False
        Me.txtKumi7.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKumi7.WordWrap = False
        Me.txtKumi7.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'chkKumi7
        '
        Me.chkKumi7.AutoSize = True
        Me.chkKumi7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkKumi7.Location = New System.Drawing.Point(273, 139)
        Me.chkKumi7.MoveType = ComControl.ComCheckBox.遷移タイプ.Space
        Me.chkKumi7.Name = "chkKumi7"
        Me.chkKumi7.Size = New System.Drawing.Size(34, 19)
        Me.chkKumi7.TabIndex = 12
        Me.chkKumi7.Text = "7"
        Me.chkKumi7.UseVisualStyleBackColor = True
        '
        'txtKumi6
        '
        Me.txtKumi6.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKumi6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKumi6.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKumi6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.txtKumi6.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKumi6.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKumi6.Location = New System.Drawing.Point(320, 106)
        Me.txtKumi6.MaxLength = 10
        Me.txtKumi6.MoveType = ComControl.ComEdit.遷移タイプ.Space
        Me.txtKumi6.Name = "txtKumi6"
        Me.txtKumi6.NoChangeBackColor = False
        Me.txtKumi6.ScrollBarControl = True
        Me.txtKumi6.ShowContextMenu = False
        Me.txtKumi6.Size = New System.Drawing.Size(161, 21)
        Me.txtKumi6.TabIndex = 11
        Me.txtKumi6.TagSave = False
        Me.txtKumi6.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKumi6.WordWrap = False
        Me.txtKumi6.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'chkKumi6
        '
        Me.chkKumi6.AutoSize = True
        Me.chkKumi6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkKumi6.Location = New System.Drawing.Point(273, 106)
        Me.chkKumi6.MoveType = ComControl.ComCheckBox.遷移タイプ.Space
        Me.chkKumi6.Name = "chkKumi6"
        Me.chkKumi6.Size = New System.Drawing.Size(34, 19)
        Me.chkKumi6.TabIndex = 10
        Me.chkKumi6.Text = "6"
        Me.chkKumi6.UseVisualStyleBackColor = True
        '
        'txtKumi5
        '
        Me.txtKumi5.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKumi5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKumi5.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKumi5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.txtKumi5.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKumi5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKumi5.Location = New System.Drawing.Point(320, 74)
        Me.txtKumi5.MaxLength = 10
        Me.txtKumi5.MoveType = ComControl.ComEdit.遷移タイプ.Space
        Me.txtKumi5.Name = "txtKumi5"
        Me.txtKumi5.NoChangeBackColor = False
        Me.txtKumi5.ScrollBarControl = True
        Me.txtKumi5.ShowContextMenu = False
        Me.txtKumi5.Size = New System.Drawing.Size(161, 21)
        Me.txtKumi5.TabIndex = 9
        Me.txtKumi5.TagSave = False
        Me.txtKumi5.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKumi5.WordWrap = False
        Me.txtKumi5.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'chkKumi5
        '
        Me.chkKumi5.AutoSize = True
        Me.chkKumi5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkKumi5.Location = New System.Drawing.Point(273, 74)
        Me.chkKumi5.MoveType = ComControl.ComCheckBox.遷移タイプ.Space
        Me.chkKumi5.Name = "chkKumi5"
        Me.chkKumi5.Size = New System.Drawing.Size(34, 19)
        Me.chkKumi5.TabIndex = 8
        Me.chkKumi5.Text = "5"
        Me.chkKumi5.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label7.Location = New System.Drawing.Point(23, 212)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(359, 30)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "※児童の登録後にクラスのチェックをはずすと、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  その" & _
    "クラスの児童は未設定に戻ります。"
        '
        'txtKumi4
        '
        Me.txtKumi4.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKumi4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKumi4.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKumi4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.txtKumi4.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKumi4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKumi4.Location = New System.Drawing.Point(73, 172)
        Me.txtKumi4.MaxLength = 10
        Me.txtKumi4.MoveType = ComControl.ComEdit.遷移タイプ.Space
        Me.txtKumi4.Name = "txtKumi4"
        Me.txtKumi4.NoChangeBackColor = False
        Me.txtKumi4.ScrollBarControl = True
        Me.txtKumi4.ShowContextMenu = False
        Me.txtKumi4.Size = New System.Drawing.Size(161, 21)
        Me.txtKumi4.TabIndex = 7
        Me.txtKumi4.TagSave = False
        Me.txtKumi4.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKumi4.WordWrap = False
        Me.txtKumi4.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'chkKumi4
        '
        Me.chkKumi4.AutoSize = True
        Me.chkKumi4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkKumi4.Location = New System.Drawing.Point(26, 172)
        Me.chkKumi4.MoveType = ComControl.ComCheckBox.遷移タイプ.Space
        Me.chkKumi4.Name = "chkKumi4"
        Me.chkKumi4.Size = New System.Drawing.Size(34, 19)
        Me.chkKumi4.TabIndex = 6
        Me.chkKumi4.Text = "4"
        Me.chkKumi4.UseVisualStyleBackColor = True
        '
        'txtKumi3
        '
        Me.txtKumi3.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKumi3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKumi3.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKumi3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.txtKumi3.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKumi3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKumi3.Location = New System.Drawing.Point(73, 139)
        Me.txtKumi3.MaxLength = 10
        Me.txtKumi3.MoveType = ComControl.ComEdit.遷移タイプ.Space
        Me.txtKumi3.Name = "txtKumi3"
        Me.txtKumi3.NoChangeBackColor = False
        Me.txtKumi3.ScrollBarControl = True
        Me.txtKumi3.ShowContextMenu = False
        Me.txtKumi3.Size = New System.Drawing.Size(161, 21)
        Me.txtKumi3.TabIndex = 5
        Me.txtKumi3.TagSave = False
        Me.txtKumi3.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKumi3.WordWrap = False
        Me.txtKumi3.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'chkKumi3
        '
        Me.chkKumi3.AutoSize = True
        Me.chkKumi3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkKumi3.Location = New System.Drawing.Point(26, 139)
        Me.chkKumi3.MoveType = ComControl.ComCheckBox.遷移タイプ.Space
        Me.chkKumi3.Name = "chkKumi3"
        Me.chkKumi3.Size = New System.Drawing.Size(34, 19)
        Me.chkKumi3.TabIndex = 4
        Me.chkKumi3.Text = "3"
        Me.chkKumi3.UseVisualStyleBackColor = True
        '
        'txtKumi2
        '
        Me.txtKumi2.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKumi2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKumi2.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKumi2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.txtKumi2.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKumi2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKumi2.Location = New System.Drawing.Point(73, 106)
        Me.txtKumi2.MaxLength = 10
        Me.txtKumi2.MoveType = ComControl.ComEdit.遷移タイプ.Space
        Me.txtKumi2.Name = "txtKumi2"
        Me.txtKumi2.NoChangeBackColor = False
        Me.txtKumi2.ScrollBarControl = True
        Me.txtKumi2.ShowContextMenu = False
        Me.txtKumi2.Size = New System.Drawing.Size(161, 21)
        Me.txtKumi2.TabIndex = 3
        Me.txtKumi2.TagSave = False
        Me.txtKumi2.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKumi2.WordWrap = False
        Me.txtKumi2.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'chkKumi2
        '
        Me.chkKumi2.AutoSize = True
        Me.chkKumi2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkKumi2.Location = New System.Drawing.Point(26, 106)
        Me.chkKumi2.MoveType = ComControl.ComCheckBox.遷移タイプ.Space
        Me.chkKumi2.Name = "chkKumi2"
        Me.chkKumi2.Size = New System.Drawing.Size(34, 19)
        Me.chkKumi2.TabIndex = 2
        Me.chkKumi2.Text = "2"
        Me.chkKumi2.UseVisualStyleBackColor = True
        '
        'txtKumi1
        '
        Me.txtKumi1.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKumi1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKumi1.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKumi1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.txtKumi1.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKumi1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKumi1.Location = New System.Drawing.Point(73, 74)
        Me.txtKumi1.MaxLength = 10
        Me.txtKumi1.MoveType = ComControl.ComEdit.遷移タイプ.Space
        Me.txtKumi1.Name = "txtKumi1"
        Me.txtKumi1.NoChangeBackColor = False
        Me.txtKumi1.ScrollBarControl = True
        Me.txtKumi1.ShowContextMenu = False
        Me.txtKumi1.Size = New System.Drawing.Size(161, 21)
        Me.txtKumi1.TabIndex = 1
        Me.txtKumi1.TagSave = False
        Me.txtKumi1.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKumi1.WordWrap = False
        Me.txtKumi1.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'chkKumi1
        '
        Me.chkKumi1.AutoSize = True
        Me.chkKumi1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkKumi1.Location = New System.Drawing.Point(26, 74)
        Me.chkKumi1.MoveType = ComControl.ComCheckBox.遷移タイプ.Space
        Me.chkKumi1.Name = "chkKumi1"
        Me.chkKumi1.Size = New System.Drawing.Size(34, 19)
        Me.chkKumi1.TabIndex = 0
        Me.chkKumi1.Text = "1"
        Me.chkKumi1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label6.Location = New System.Drawing.Point(23, 41)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(327, 15)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "チェックを入れるとクラスが表示されます。"
        '
        'ComHimaSubPanel1
        '
        Me.ComHimaSubPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKumi8)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label6)
        Me.ComHimaSubPanel1.Controls.Add(Me.chkKumi8)
        Me.ComHimaSubPanel1.Controls.Add(Me.chkKumi1)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKumi7)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKumi1)
        Me.ComHimaSubPanel1.Controls.Add(Me.chkKumi7)
        Me.ComHimaSubPanel1.Controls.Add(Me.chkKumi2)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKumi6)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKumi2)
        Me.ComHimaSubPanel1.Controls.Add(Me.chkKumi6)
        Me.ComHimaSubPanel1.Controls.Add(Me.chkKumi3)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKumi5)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKumi3)
        Me.ComHimaSubPanel1.Controls.Add(Me.chkKumi5)
        Me.ComHimaSubPanel1.Controls.Add(Me.chkKumi4)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label7)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKumi4)
        Me.ComHimaSubPanel1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel1.Location = New System.Drawing.Point(5, 39)
        Me.ComHimaSubPanel1.Name = "ComHimaSubPanel1"
        Me.ComHimaSubPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.ComHimaSubPanel1.Size = New System.Drawing.Size(510, 286)
        Me.ComHimaSubPanel1.TabIndex = 1
        Me.ComHimaSubPanel1.Title = "クラス名の変更"
        Me.ComHimaSubPanel1.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.オレンジ
        '
        'F_SETTEIXYZ_NAME
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(520, 399)
        Me.ControlBox = False
        Me.Controls.Add(Me.ComHimaSubPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_SETTEIXYZ_NAME"
        Me.Tag = ""
        Me.Text = "クラス名の変更"
        Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.オレンジ
        Me.TitleString = "クラス名の変更"
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.ComHimaSubPanel1, 0)
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.txtKumi8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKumi7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKumi6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKumi5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKumi4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKumi3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKumi2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKumi1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ComHimaSubPanel1.ResumeLayout(False)
        Me.ComHimaSubPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtKumi8 As ComControl.ComEdit
    Friend WithEvents chkKumi8 As ComControl.ComCheckBox
    Friend WithEvents txtKumi7 As ComControl.ComEdit
    Friend WithEvents chkKumi7 As ComControl.ComCheckBox
    Friend WithEvents txtKumi6 As ComControl.ComEdit
    Friend WithEvents chkKumi6 As ComControl.ComCheckBox
    Friend WithEvents txtKumi5 As ComControl.ComEdit
    Friend WithEvents chkKumi5 As ComControl.ComCheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtKumi4 As ComControl.ComEdit
    Friend WithEvents chkKumi4 As ComControl.ComCheckBox
    Friend WithEvents txtKumi3 As ComControl.ComEdit
    Friend WithEvents chkKumi3 As ComControl.ComCheckBox
    Friend WithEvents txtKumi2 As ComControl.ComEdit
    Friend WithEvents chkKumi2 As ComControl.ComCheckBox
    Friend WithEvents txtKumi1 As ComControl.ComEdit
    Friend WithEvents chkKumi1 As ComControl.ComCheckBox
    Friend WithEvents ComHimaSubPanel1 As ComControl.ComHimaSubPanel
End Class
