<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Seat_Print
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Seat_Print))
        Me.rdbKeisenHyouka = New ComControl.ComRadioButton()
        Me.rdbKeisen = New ComControl.ComRadioButton()
        Me.rdbIcon = New ComControl.ComRadioButton()
        Me.ChkTime = New ComControl.ComCheckBox()
        Me.chkJido = New ComControl.ComCheckBox()
        Me.chkdate = New ComControl.ComCheckBox()
        Me.PanelKeisen = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkKyoka = New ComControl.ComCheckBox()
        Me.lblOngaku = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkTangen = New ComControl.ComCheckBox()
        Me.gbxKyouka = New System.Windows.Forms.GroupBox()
        Me.HYO_Dotoku = New ComControl.ComRadioButton()
        Me.HYO_English = New ComControl.ComRadioButton()
        Me.HYO_Taiik = New ComControl.ComRadioButton()
        Me.HYO_Katei = New ComControl.ComRadioButton()
        Me.HYO_Zukou = New ComControl.ComRadioButton()
        Me.HYO_Ongak = New ComControl.ComRadioButton()
        Me.HYO_Seikatu = New ComControl.ComRadioButton()
        Me.HYO_Rika = New ComControl.ComRadioButton()
        Me.HYO_Sansu = New ComControl.ComRadioButton()
        Me.HYO_Shakai = New ComControl.ComRadioButton()
        Me.HYO_Kokugo = New ComControl.ComRadioButton()
        Me.cmbTangen = New ComControl.ComClassicComboBox()
        Me.cmbJido = New ComControl.ComClassicComboBox()
        Me.cmbTime = New ComControl.ComClassicComboBox()
        Me.pnlHaichi = New ComControl.ComHimaSubPanel()
        Me.pnlPrint = New ComControl.ComHimaSubPanel()
        Me.pnlBottom.SuspendLayout()
        Me.PanelKeisen.SuspendLayout()
        Me.gbxKyouka.SuspendLayout()
        Me.pnlHaichi.SuspendLayout()
        Me.pnlPrint.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 465)
        Me.pnlBottom.Size = New System.Drawing.Size(510, 63)
        '
        'rdbKeisenHyouka
        '
        Me.rdbKeisenHyouka.AutoSize = True
        Me.rdbKeisenHyouka.BackColor = System.Drawing.Color.Transparent
        Me.rdbKeisenHyouka.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.rdbKeisenHyouka.ForeColor = System.Drawing.Color.Black
        Me.rdbKeisenHyouka.Location = New System.Drawing.Point(277, 43)
        Me.rdbKeisenHyouka.Name = "rdbKeisenHyouka"
        Me.rdbKeisenHyouka.Size = New System.Drawing.Size(109, 17)
        Me.rdbKeisenHyouka.TabIndex = 2
        Me.rdbKeisenHyouka.Text = "罫線＋評価欄"
        Me.rdbKeisenHyouka.UseVisualStyleBackColor = False
        '
        'rdbKeisen
        '
        Me.rdbKeisen.AutoSize = True
        Me.rdbKeisen.BackColor = System.Drawing.Color.Transparent
        Me.rdbKeisen.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.rdbKeisen.ForeColor = System.Drawing.Color.Black
        Me.rdbKeisen.Location = New System.Drawing.Point(147, 43)
        Me.rdbKeisen.Name = "rdbKeisen"
        Me.rdbKeisen.Size = New System.Drawing.Size(81, 17)
        Me.rdbKeisen.TabIndex = 1
        Me.rdbKeisen.Text = "罫線のみ"
        Me.rdbKeisen.UseVisualStyleBackColor = False
        '
        'rdbIcon
        '
        Me.rdbIcon.AutoSize = True
        Me.rdbIcon.BackColor = System.Drawing.Color.Transparent
        Me.rdbIcon.Checked = True
        Me.rdbIcon.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.rdbIcon.ForeColor = System.Drawing.Color.Black
        Me.rdbIcon.Location = New System.Drawing.Point(20, 43)
        Me.rdbIcon.Name = "rdbIcon"
        Me.rdbIcon.Size = New System.Drawing.Size(95, 17)
        Me.rdbIcon.TabIndex = 0
        Me.rdbIcon.TabStop = True
        Me.rdbIcon.Text = "机アイコン"
        Me.rdbIcon.UseVisualStyleBackColor = False
        '
        'ChkTime
        '
        Me.ChkTime.AutoSize = True
        Me.ChkTime.BackColor = System.Drawing.Color.Transparent
        Me.ChkTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.ChkTime.ForeColor = System.Drawing.Color.Black
        Me.ChkTime.Location = New System.Drawing.Point(13, 93)
        Me.ChkTime.Name = "ChkTime"
        Me.ChkTime.Size = New System.Drawing.Size(68, 17)
        Me.ChkTime.TabIndex = 4
        Me.ChkTime.Text = "時間："
        Me.ChkTime.UseVisualStyleBackColor = False
        '
        'chkJido
        '
        Me.chkJido.AutoSize = True
        Me.chkJido.BackColor = System.Drawing.Color.Transparent
        Me.chkJido.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkJido.ForeColor = System.Drawing.Color.Black
        Me.chkJido.Location = New System.Drawing.Point(13, 63)
        Me.chkJido.Name = "chkJido"
        Me.chkJido.Size = New System.Drawing.Size(82, 17)
        Me.chkJido.TabIndex = 2
        Me.chkJido.Text = "児童名："
        Me.chkJido.UseVisualStyleBackColor = False
        '
        'chkdate
        '
        Me.chkdate.AutoSize = True
        Me.chkdate.BackColor = System.Drawing.Color.Transparent
        Me.chkdate.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkdate.ForeColor = System.Drawing.Color.Black
        Me.chkdate.Location = New System.Drawing.Point(13, 34)
        Me.chkdate.Name = "chkdate"
        Me.chkdate.Size = New System.Drawing.Size(54, 17)
        Me.chkdate.TabIndex = 0
        Me.chkdate.Text = "日付"
        Me.chkdate.UseVisualStyleBackColor = False
        '
        'PanelKeisen
        '
        Me.PanelKeisen.Controls.Add(Me.Label5)
        Me.PanelKeisen.Controls.Add(Me.chkKyoka)
        Me.PanelKeisen.Controls.Add(Me.lblOngaku)
        Me.PanelKeisen.Controls.Add(Me.Label4)
        Me.PanelKeisen.Controls.Add(Me.chkTangen)
        Me.PanelKeisen.Controls.Add(Me.gbxKyouka)
        Me.PanelKeisen.Controls.Add(Me.cmbTangen)
        Me.PanelKeisen.Location = New System.Drawing.Point(8, 128)
        Me.PanelKeisen.Name = "PanelKeisen"
        Me.PanelKeisen.Size = New System.Drawing.Size(494, 202)
        Me.PanelKeisen.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(3, 167)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(473, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "※外国語・道徳は外国語補助簿・道徳補助簿で設定した単元・教材名が表示されます。"
        '
        'chkKyoka
        '
        Me.chkKyoka.AutoSize = True
        Me.chkKyoka.BackColor = System.Drawing.Color.Transparent
        Me.chkKyoka.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkKyoka.ForeColor = System.Drawing.Color.Black
        Me.chkKyoka.Location = New System.Drawing.Point(14, 16)
        Me.chkKyoka.Name = "chkKyoka"
        Me.chkKyoka.Size = New System.Drawing.Size(54, 17)
        Me.chkKyoka.TabIndex = 0
        Me.chkKyoka.Text = "教科"
        Me.chkKyoka.UseVisualStyleBackColor = False
        '
        'lblOngaku
        '
        Me.lblOngaku.AutoSize = True
        Me.lblOngaku.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.lblOngaku.ForeColor = System.Drawing.Color.Red
        Me.lblOngaku.Location = New System.Drawing.Point(3, 184)
        Me.lblOngaku.Name = "lblOngaku"
        Me.lblOngaku.Size = New System.Drawing.Size(485, 12)
        Me.lblOngaku.TabIndex = 5
        Me.lblOngaku.Text = "※テストの設定の『教科書』で「自作」以外を選択した場合は単元名は表示されません" & _
            "。"
        Me.lblOngaku.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(3, 150)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(461, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "※単元名はテスト設定の設定内容が表示されます。未設定教科では表示されません。"
        '
        'chkTangen
        '
        Me.chkTangen.AutoSize = True
        Me.chkTangen.BackColor = System.Drawing.Color.Transparent
        Me.chkTangen.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkTangen.ForeColor = System.Drawing.Color.Black
        Me.chkTangen.Location = New System.Drawing.Point(7, 122)
        Me.chkTangen.Name = "chkTangen"
        Me.chkTangen.Size = New System.Drawing.Size(82, 17)
        Me.chkTangen.TabIndex = 1
        Me.chkTangen.Text = "単元名："
        Me.chkTangen.UseVisualStyleBackColor = False
        '
        'gbxKyouka
        '
        Me.gbxKyouka.Controls.Add(Me.HYO_Dotoku)
        Me.gbxKyouka.Controls.Add(Me.HYO_English)
        Me.gbxKyouka.Controls.Add(Me.HYO_Taiik)
        Me.gbxKyouka.Controls.Add(Me.HYO_Katei)
        Me.gbxKyouka.Controls.Add(Me.HYO_Zukou)
        Me.gbxKyouka.Controls.Add(Me.HYO_Ongak)
        Me.gbxKyouka.Controls.Add(Me.HYO_Seikatu)
        Me.gbxKyouka.Controls.Add(Me.HYO_Rika)
        Me.gbxKyouka.Controls.Add(Me.HYO_Sansu)
        Me.gbxKyouka.Controls.Add(Me.HYO_Shakai)
        Me.gbxKyouka.Controls.Add(Me.HYO_Kokugo)
        Me.gbxKyouka.Location = New System.Drawing.Point(3, 13)
        Me.gbxKyouka.Name = "gbxKyouka"
        Me.gbxKyouka.Size = New System.Drawing.Size(460, 99)
        Me.gbxKyouka.TabIndex = 0
        Me.gbxKyouka.TabStop = False
        '
        'HYO_Dotoku
        '
        Me.HYO_Dotoku.AutoSize = True
        Me.HYO_Dotoku.BackColor = System.Drawing.Color.Transparent
        Me.HYO_Dotoku.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.HYO_Dotoku.ForeColor = System.Drawing.Color.Black
        Me.HYO_Dotoku.Location = New System.Drawing.Point(302, 57)
        Me.HYO_Dotoku.Name = "HYO_Dotoku"
        Me.HYO_Dotoku.Size = New System.Drawing.Size(53, 17)
        Me.HYO_Dotoku.TabIndex = 11
        Me.HYO_Dotoku.Text = "道徳"
        Me.HYO_Dotoku.UseVisualStyleBackColor = False
        '
        'HYO_English
        '
        Me.HYO_English.AutoSize = True
        Me.HYO_English.BackColor = System.Drawing.Color.Transparent
        Me.HYO_English.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.HYO_English.ForeColor = System.Drawing.Color.Black
        Me.HYO_English.Location = New System.Drawing.Point(372, 57)
        Me.HYO_English.Name = "HYO_English"
        Me.HYO_English.Size = New System.Drawing.Size(67, 17)
        Me.HYO_English.TabIndex = 14
        Me.HYO_English.Text = "外国語"
        Me.HYO_English.UseVisualStyleBackColor = False
        '
        'HYO_Taiik
        '
        Me.HYO_Taiik.AutoSize = True
        Me.HYO_Taiik.BackColor = System.Drawing.Color.Transparent
        Me.HYO_Taiik.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.HYO_Taiik.ForeColor = System.Drawing.Color.Black
        Me.HYO_Taiik.Location = New System.Drawing.Point(232, 57)
        Me.HYO_Taiik.Name = "HYO_Taiik"
        Me.HYO_Taiik.Size = New System.Drawing.Size(53, 17)
        Me.HYO_Taiik.TabIndex = 9
        Me.HYO_Taiik.Text = "体育"
        Me.HYO_Taiik.UseVisualStyleBackColor = False
        '
        'HYO_Katei
        '
        Me.HYO_Katei.AutoSize = True
        Me.HYO_Katei.BackColor = System.Drawing.Color.Transparent
        Me.HYO_Katei.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.HYO_Katei.ForeColor = System.Drawing.Color.Black
        Me.HYO_Katei.Location = New System.Drawing.Point(162, 57)
        Me.HYO_Katei.Name = "HYO_Katei"
        Me.HYO_Katei.Size = New System.Drawing.Size(53, 17)
        Me.HYO_Katei.TabIndex = 8
        Me.HYO_Katei.Text = "家庭"
        Me.HYO_Katei.UseVisualStyleBackColor = False
        '
        'HYO_Zukou
        '
        Me.HYO_Zukou.AutoSize = True
        Me.HYO_Zukou.BackColor = System.Drawing.Color.Transparent
        Me.HYO_Zukou.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.HYO_Zukou.ForeColor = System.Drawing.Color.Black
        Me.HYO_Zukou.Location = New System.Drawing.Point(92, 57)
        Me.HYO_Zukou.Name = "HYO_Zukou"
        Me.HYO_Zukou.Size = New System.Drawing.Size(53, 17)
        Me.HYO_Zukou.TabIndex = 7
        Me.HYO_Zukou.Text = "図工"
        Me.HYO_Zukou.UseVisualStyleBackColor = False
        '
        'HYO_Ongak
        '
        Me.HYO_Ongak.AutoSize = True
        Me.HYO_Ongak.BackColor = System.Drawing.Color.Transparent
        Me.HYO_Ongak.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.HYO_Ongak.ForeColor = System.Drawing.Color.Black
        Me.HYO_Ongak.Location = New System.Drawing.Point(22, 57)
        Me.HYO_Ongak.Name = "HYO_Ongak"
        Me.HYO_Ongak.Size = New System.Drawing.Size(53, 17)
        Me.HYO_Ongak.TabIndex = 6
        Me.HYO_Ongak.Text = "音楽"
        Me.HYO_Ongak.UseVisualStyleBackColor = False
        '
        'HYO_Seikatu
        '
        Me.HYO_Seikatu.AutoSize = True
        Me.HYO_Seikatu.BackColor = System.Drawing.Color.Transparent
        Me.HYO_Seikatu.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.HYO_Seikatu.ForeColor = System.Drawing.Color.Black
        Me.HYO_Seikatu.Location = New System.Drawing.Point(302, 25)
        Me.HYO_Seikatu.Name = "HYO_Seikatu"
        Me.HYO_Seikatu.Size = New System.Drawing.Size(53, 17)
        Me.HYO_Seikatu.TabIndex = 5
        Me.HYO_Seikatu.Text = "生活"
        Me.HYO_Seikatu.UseVisualStyleBackColor = False
        '
        'HYO_Rika
        '
        Me.HYO_Rika.AutoSize = True
        Me.HYO_Rika.BackColor = System.Drawing.Color.Transparent
        Me.HYO_Rika.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.HYO_Rika.ForeColor = System.Drawing.Color.Black
        Me.HYO_Rika.Location = New System.Drawing.Point(232, 25)
        Me.HYO_Rika.Name = "HYO_Rika"
        Me.HYO_Rika.Size = New System.Drawing.Size(53, 17)
        Me.HYO_Rika.TabIndex = 4
        Me.HYO_Rika.Text = "理科"
        Me.HYO_Rika.UseVisualStyleBackColor = False
        '
        'HYO_Sansu
        '
        Me.HYO_Sansu.AutoSize = True
        Me.HYO_Sansu.BackColor = System.Drawing.Color.Transparent
        Me.HYO_Sansu.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.HYO_Sansu.ForeColor = System.Drawing.Color.Black
        Me.HYO_Sansu.Location = New System.Drawing.Point(162, 25)
        Me.HYO_Sansu.Name = "HYO_Sansu"
        Me.HYO_Sansu.Size = New System.Drawing.Size(53, 17)
        Me.HYO_Sansu.TabIndex = 3
        Me.HYO_Sansu.Text = "算数"
        Me.HYO_Sansu.UseVisualStyleBackColor = False
        '
        'HYO_Shakai
        '
        Me.HYO_Shakai.AutoSize = True
        Me.HYO_Shakai.BackColor = System.Drawing.Color.Transparent
        Me.HYO_Shakai.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.HYO_Shakai.ForeColor = System.Drawing.Color.Black
        Me.HYO_Shakai.Location = New System.Drawing.Point(92, 25)
        Me.HYO_Shakai.Name = "HYO_Shakai"
        Me.HYO_Shakai.Size = New System.Drawing.Size(53, 17)
        Me.HYO_Shakai.TabIndex = 2
        Me.HYO_Shakai.Text = "社会"
        Me.HYO_Shakai.UseVisualStyleBackColor = False
        '
        'HYO_Kokugo
        '
        Me.HYO_Kokugo.AutoSize = True
        Me.HYO_Kokugo.BackColor = System.Drawing.Color.Transparent
        Me.HYO_Kokugo.Checked = True
        Me.HYO_Kokugo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.HYO_Kokugo.ForeColor = System.Drawing.Color.Black
        Me.HYO_Kokugo.Location = New System.Drawing.Point(22, 25)
        Me.HYO_Kokugo.Name = "HYO_Kokugo"
        Me.HYO_Kokugo.Size = New System.Drawing.Size(53, 17)
        Me.HYO_Kokugo.TabIndex = 1
        Me.HYO_Kokugo.TabStop = True
        Me.HYO_Kokugo.Text = "国語"
        Me.HYO_Kokugo.UseVisualStyleBackColor = False
        '
        'cmbTangen
        '
        Me.cmbTangen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTangen.FirstBrank = False
        Me.cmbTangen.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.cmbTangen.FormattingEnabled = True
        Me.cmbTangen.IntegralHeight = False
        Me.cmbTangen.Location = New System.Drawing.Point(114, 120)
        Me.cmbTangen.Name = "cmbTangen"
        Me.cmbTangen.Size = New System.Drawing.Size(349, 23)
        Me.cmbTangen.TabIndex = 2
        Me.cmbTangen.Value = ""
        '
        'cmbJido
        '
        Me.cmbJido.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJido.FirstBrank = False
        Me.cmbJido.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.cmbJido.FormattingEnabled = True
        Me.cmbJido.IntegralHeight = False
        Me.cmbJido.Location = New System.Drawing.Point(158, 180)
        Me.cmbJido.Name = "cmbJido"
        Me.cmbJido.Size = New System.Drawing.Size(160, 23)
        Me.cmbJido.TabIndex = 3
        Me.cmbJido.Value = ""
        '
        'cmbTime
        '
        Me.cmbTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTime.FirstBrank = False
        Me.cmbTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.cmbTime.FormattingEnabled = True
        Me.cmbTime.IntegralHeight = False
        Me.cmbTime.Location = New System.Drawing.Point(154, 91)
        Me.cmbTime.Name = "cmbTime"
        Me.cmbTime.Size = New System.Drawing.Size(160, 23)
        Me.cmbTime.TabIndex = 5
        Me.cmbTime.Value = ""
        '
        'pnlHaichi
        '
        Me.pnlHaichi.ArrangeType = ComControl.ComHimaSubPanel.整列.配置並び
        Me.pnlHaichi.ArrangeValue = 1
        Me.pnlHaichi.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlHaichi.Controls.Add(Me.rdbKeisenHyouka)
        Me.pnlHaichi.Controls.Add(Me.rdbKeisen)
        Me.pnlHaichi.Controls.Add(Me.rdbIcon)
        Me.pnlHaichi.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlHaichi.Location = New System.Drawing.Point(4, 38)
        Me.pnlHaichi.Name = "pnlHaichi"
        Me.pnlHaichi.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlHaichi.Size = New System.Drawing.Size(510, 75)
        Me.pnlHaichi.TabIndex = 102
        Me.pnlHaichi.Title = "机の配置"
        '
        'pnlPrint
        '
        Me.pnlPrint.ArrangeType = ComControl.ComHimaSubPanel.整列.配置並び
        Me.pnlPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlPrint.Controls.Add(Me.cmbTime)
        Me.pnlPrint.Controls.Add(Me.chkdate)
        Me.pnlPrint.Controls.Add(Me.ChkTime)
        Me.pnlPrint.Controls.Add(Me.PanelKeisen)
        Me.pnlPrint.Controls.Add(Me.chkJido)
        Me.pnlPrint.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlPrint.Location = New System.Drawing.Point(4, 119)
        Me.pnlPrint.Name = "pnlPrint"
        Me.pnlPrint.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlPrint.Size = New System.Drawing.Size(510, 341)
        Me.pnlPrint.TabIndex = 103
        Me.pnlPrint.Title = "印刷項目の指定"
        '
        'F_Seat_Print
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(518, 532)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmbJido)
        Me.Controls.Add(Me.pnlPrint)
        Me.Controls.Add(Me.pnlHaichi)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IconImage = "アイコン_印刷"
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "F_Seat_Print"
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.pnlHaichi, 0)
        Me.Controls.SetChildIndex(Me.pnlPrint, 0)
        Me.Controls.SetChildIndex(Me.cmbJido, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.PanelKeisen.ResumeLayout(False)
        Me.PanelKeisen.PerformLayout()
        Me.gbxKyouka.ResumeLayout(False)
        Me.gbxKyouka.PerformLayout()
        Me.pnlHaichi.ResumeLayout(False)
        Me.pnlHaichi.PerformLayout()
        Me.pnlPrint.ResumeLayout(False)
        Me.pnlPrint.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rdbKeisenHyouka As ComControl.ComRadioButton
    Friend WithEvents rdbKeisen As ComControl.ComRadioButton
    Friend WithEvents rdbIcon As ComControl.ComRadioButton
    Friend WithEvents ChkTime As ComControl.ComCheckBox
    Friend WithEvents chkJido As ComControl.ComCheckBox
    Friend WithEvents chkdate As ComControl.ComCheckBox
    Friend WithEvents PanelKeisen As System.Windows.Forms.Panel
    Friend WithEvents lblOngaku As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkTangen As ComControl.ComCheckBox
    Friend WithEvents gbxKyouka As System.Windows.Forms.GroupBox
    Friend WithEvents HYO_Taiik As ComControl.ComRadioButton
    Friend WithEvents HYO_Katei As ComControl.ComRadioButton
    Friend WithEvents HYO_Zukou As ComControl.ComRadioButton
    Friend WithEvents HYO_Ongak As ComControl.ComRadioButton
    Friend WithEvents HYO_Seikatu As ComControl.ComRadioButton
    Friend WithEvents HYO_Rika As ComControl.ComRadioButton
    Friend WithEvents HYO_Sansu As ComControl.ComRadioButton
    Friend WithEvents HYO_Shakai As ComControl.ComRadioButton
    Friend WithEvents chkKyoka As ComControl.ComCheckBox
    Friend WithEvents HYO_Kokugo As ComControl.ComRadioButton
    Friend WithEvents cmbTangen As ComControl.ComClassicComboBox
    Friend WithEvents cmbJido As ComControl.ComClassicComboBox
    Friend WithEvents cmbTime As ComControl.ComClassicComboBox
    Friend WithEvents pnlHaichi As ComControl.ComHimaSubPanel
    Friend WithEvents pnlPrint As ComControl.ComHimaSubPanel
    Friend WithEvents HYO_English As ComControl.ComRadioButton
    Friend WithEvents HYO_Dotoku As ComControl.ComRadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
