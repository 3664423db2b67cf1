Partial Class F_Seat
    Inherits ComControl.ComHimaFormC

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Seat))
        Me.Kyotaku_O = New ComControl.ComRadioButton()
        Me.Kyotaku_T = New ComControl.ComRadioButton()
        Me.Kyotaku_L = New ComControl.ComRadioButton()
        Me.Kyotaku_C = New ComControl.ComRadioButton()
        Me.Kyotaku_R = New ComControl.ComRadioButton()
        Me.pnlFill1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlListbox = New System.Windows.Forms.Panel()
        Me.lstJidou = New System.Windows.Forms.ListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GrpTukuJ = New System.Windows.Forms.Panel()
        Me.Tuk_14 = New System.Windows.Forms.Panel()
        Me.Tuk_49 = New System.Windows.Forms.Panel()
        Me.Tuk_56 = New System.Windows.Forms.Panel()
        Me.Tuk_42 = New System.Windows.Forms.Panel()
        Me.Tuk_35 = New System.Windows.Forms.Panel()
        Me.Tuk_28 = New System.Windows.Forms.Panel()
        Me.Tuk_21 = New System.Windows.Forms.Panel()
        Me.Tuk_7 = New System.Windows.Forms.Panel()
        Me.Tuk_20 = New System.Windows.Forms.Panel()
        Me.Tuk_48 = New System.Windows.Forms.Panel()
        Me.Tuk_55 = New System.Windows.Forms.Panel()
        Me.Tuk_41 = New System.Windows.Forms.Panel()
        Me.Tuk_34 = New System.Windows.Forms.Panel()
        Me.Tuk_27 = New System.Windows.Forms.Panel()
        Me.Tuk_13 = New System.Windows.Forms.Panel()
        Me.Tuk_6 = New System.Windows.Forms.Panel()
        Me.Tuk_54 = New System.Windows.Forms.Panel()
        Me.Tuk_47 = New System.Windows.Forms.Panel()
        Me.Tuk_40 = New System.Windows.Forms.Panel()
        Me.Tuk_33 = New System.Windows.Forms.Panel()
        Me.Tuk_19 = New System.Windows.Forms.Panel()
        Me.Tuk_26 = New System.Windows.Forms.Panel()
        Me.Tuk_12 = New System.Windows.Forms.Panel()
        Me.Tuk_5 = New System.Windows.Forms.Panel()
        Me.Tuk_11 = New System.Windows.Forms.Panel()
        Me.Tuk_53 = New System.Windows.Forms.Panel()
        Me.Tuk_46 = New System.Windows.Forms.Panel()
        Me.Tuk_39 = New System.Windows.Forms.Panel()
        Me.Tuk_32 = New System.Windows.Forms.Panel()
        Me.Tuk_25 = New System.Windows.Forms.Panel()
        Me.Tuk_18 = New System.Windows.Forms.Panel()
        Me.Tuk_4 = New System.Windows.Forms.Panel()
        Me.Tuk_45 = New System.Windows.Forms.Panel()
        Me.Tuk_52 = New System.Windows.Forms.Panel()
        Me.Tuk_38 = New System.Windows.Forms.Panel()
        Me.Tuk_31 = New System.Windows.Forms.Panel()
        Me.Tuk_24 = New System.Windows.Forms.Panel()
        Me.Tuk_17 = New System.Windows.Forms.Panel()
        Me.Tuk_10 = New System.Windows.Forms.Panel()
        Me.Tuk_3 = New System.Windows.Forms.Panel()
        Me.Tuk_37 = New System.Windows.Forms.Panel()
        Me.Tuk_44 = New System.Windows.Forms.Panel()
        Me.Tuk_51 = New System.Windows.Forms.Panel()
        Me.Tuk_30 = New System.Windows.Forms.Panel()
        Me.Tuk_23 = New System.Windows.Forms.Panel()
        Me.Tuk_16 = New System.Windows.Forms.Panel()
        Me.Tuk_9 = New System.Windows.Forms.Panel()
        Me.Tuk_2 = New System.Windows.Forms.Panel()
        Me.Tuk_43 = New System.Windows.Forms.Panel()
        Me.Tuk_50 = New System.Windows.Forms.Panel()
        Me.Tuk_36 = New System.Windows.Forms.Panel()
        Me.Tuk_29 = New System.Windows.Forms.Panel()
        Me.Tuk_22 = New System.Windows.Forms.Panel()
        Me.Tuk_15 = New System.Windows.Forms.Panel()
        Me.Tuk_8 = New System.Windows.Forms.Panel()
        Me.Tuk_1 = New System.Windows.Forms.Panel()
        Me.pnlFill2 = New System.Windows.Forms.Panel()
        Me.GrpTukuT = New System.Windows.Forms.Panel()
        Me.KyotakRight = New System.Windows.Forms.Panel()
        Me.KyotakLeft = New System.Windows.Forms.Panel()
        Me.KyotakCenter = New System.Windows.Forms.Panel()
        Me.pnlTop1 = New System.Windows.Forms.Panel()
        Me.pnlTop2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnListAllBack = New ComControl.ComHimaButton()
        Me.pnlKyotaku1 = New ComControl.ComHimaSubPanel()
        Me.pnlKyotaku2 = New ComControl.ComHimaSubPanel()
        Me.btnSetting = New ComControl.ComHimaButton()
        Me.pnlRight.SuspendLayout()
        Me.pnlFill.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        CType(Me.picSubject6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFill1.SuspendLayout()
        Me.pnlListbox.SuspendLayout()
        Me.GrpTukuJ.SuspendLayout()
        Me.pnlFill2.SuspendLayout()
        Me.GrpTukuT.SuspendLayout()
        Me.pnlKyotaku1.SuspendLayout()
        Me.pnlKyotaku2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.Controls.Add(Me.btnSetting)
        Me.pnlRight.Controls.Add(Me.pnlKyotaku2)
        Me.pnlRight.Controls.Add(Me.pnlKyotaku1)
        Me.pnlRight.Controls.Add(Me.btnListAllBack)
        '
        'btnClose
        '
        Me.btnClose.ImageName = "メニューに戻る"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(850, 12)
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.pnlFill2)
        Me.pnlFill.Controls.Add(Me.pnlFill1)
        Me.pnlFill.Controls.Add(Me.Label1)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(32, 7)
        '
        'Kyotaku_O
        '
        Me.Kyotaku_O.AutoSize = True
        Me.Kyotaku_O.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Kyotaku_O.Location = New System.Drawing.Point(20, 36)
        Me.Kyotaku_O.Name = "Kyotaku_O"
        Me.Kyotaku_O.Size = New System.Drawing.Size(41, 19)
        Me.Kyotaku_O.TabIndex = 1487
        Me.Kyotaku_O.Text = "奥"
        Me.Kyotaku_O.UseVisualStyleBackColor = True
        '
        'Kyotaku_T
        '
        Me.Kyotaku_T.AutoSize = True
        Me.Kyotaku_T.Checked = True
        Me.Kyotaku_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Kyotaku_T.Location = New System.Drawing.Point(20, 57)
        Me.Kyotaku_T.Name = "Kyotaku_T"
        Me.Kyotaku_T.Size = New System.Drawing.Size(57, 19)
        Me.Kyotaku_T.TabIndex = 1488
        Me.Kyotaku_T.TabStop = True
        Me.Kyotaku_T.Text = "手前"
        Me.Kyotaku_T.UseVisualStyleBackColor = True
        '
        'Kyotaku_L
        '
        Me.Kyotaku_L.AutoSize = True
        Me.Kyotaku_L.Checked = True
        Me.Kyotaku_L.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Kyotaku_L.Location = New System.Drawing.Point(20, 36)
        Me.Kyotaku_L.Name = "Kyotaku_L"
        Me.Kyotaku_L.Size = New System.Drawing.Size(41, 19)
        Me.Kyotaku_L.TabIndex = 1486
        Me.Kyotaku_L.TabStop = True
        Me.Kyotaku_L.Text = "左"
        Me.Kyotaku_L.UseVisualStyleBackColor = True
        '
        'Kyotaku_C
        '
        Me.Kyotaku_C.AutoSize = True
        Me.Kyotaku_C.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Kyotaku_C.Location = New System.Drawing.Point(20, 57)
        Me.Kyotaku_C.Name = "Kyotaku_C"
        Me.Kyotaku_C.Size = New System.Drawing.Size(57, 19)
        Me.Kyotaku_C.TabIndex = 1484
        Me.Kyotaku_C.Text = "中央"
        Me.Kyotaku_C.UseVisualStyleBackColor = True
        '
        'Kyotaku_R
        '
        Me.Kyotaku_R.AutoSize = True
        Me.Kyotaku_R.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Kyotaku_R.Location = New System.Drawing.Point(20, 78)
        Me.Kyotaku_R.Name = "Kyotaku_R"
        Me.Kyotaku_R.Size = New System.Drawing.Size(41, 19)
        Me.Kyotaku_R.TabIndex = 1485
        Me.Kyotaku_R.Text = "右"
        Me.Kyotaku_R.UseVisualStyleBackColor = True
        '
        'pnlFill1
        '
        Me.pnlFill1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlFill1.BackColor = System.Drawing.Color.FloralWhite
        Me.pnlFill1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFill1.Controls.Add(Me.Label2)
        Me.pnlFill1.Controls.Add(Me.pnlListbox)
        Me.pnlFill1.Controls.Add(Me.Label6)
        Me.pnlFill1.Location = New System.Drawing.Point(4, 17)
        Me.pnlFill1.Name = "pnlFill1"
        Me.pnlFill1.Size = New System.Drawing.Size(171, 536)
        Me.pnlFill1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(8, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 23)
        Me.Label2.TabIndex = 1486
        Me.Label2.Text = "▼"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlListbox
        '
        Me.pnlListbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlListbox.BackColor = System.Drawing.Color.LightYellow
        Me.pnlListbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlListbox.Controls.Add(Me.lstJidou)
        Me.pnlListbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlListbox.Location = New System.Drawing.Point(4, 30)
        Me.pnlListbox.Name = "pnlListbox"
        Me.pnlListbox.Size = New System.Drawing.Size(163, 502)
        Me.pnlListbox.TabIndex = 1480
        '
        'lstJidou
        '
        Me.lstJidou.AllowDrop = True
        Me.lstJidou.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstJidou.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstJidou.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.lstJidou.ForeColor = System.Drawing.Color.Black
        Me.lstJidou.FormattingEnabled = True
        Me.lstJidou.IntegralHeight = False
        Me.lstJidou.ItemHeight = 16
        Me.lstJidou.Location = New System.Drawing.Point(2, 2)
        Me.lstJidou.Margin = New System.Windows.Forms.Padding(2)
        Me.lstJidou.Name = "lstJidou"
        Me.lstJidou.Size = New System.Drawing.Size(159, 498)
        Me.lstJidou.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(4, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(163, 27)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "  児童を選択します"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrpTukuJ
        '
        Me.GrpTukuJ.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpTukuJ.BackColor = System.Drawing.Color.FloralWhite
        Me.GrpTukuJ.Controls.Add(Me.Tuk_14)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_49)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_56)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_42)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_35)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_28)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_21)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_7)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_20)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_48)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_55)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_41)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_34)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_27)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_13)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_6)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_54)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_47)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_40)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_33)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_19)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_26)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_12)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_5)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_11)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_53)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_46)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_39)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_32)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_25)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_18)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_4)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_45)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_52)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_38)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_31)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_24)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_17)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_10)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_3)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_37)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_44)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_51)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_30)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_23)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_16)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_9)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_2)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_43)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_50)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_36)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_29)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_22)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_15)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_8)
        Me.GrpTukuJ.Controls.Add(Me.Tuk_1)
        Me.GrpTukuJ.Location = New System.Drawing.Point(2, 62)
        Me.GrpTukuJ.Name = "GrpTukuJ"
        Me.GrpTukuJ.Size = New System.Drawing.Size(695, 472)
        Me.GrpTukuJ.TabIndex = 1488
        '
        'Tuk_14
        '
        Me.Tuk_14.AllowDrop = True
        Me.Tuk_14.BackgroundImage = CType(resources.GetObject("Tuk_14.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_14.Location = New System.Drawing.Point(104, 410)
        Me.Tuk_14.Name = "Tuk_14"
        Me.Tuk_14.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_14.TabIndex = 79
        '
        'Tuk_49
        '
        Me.Tuk_49.AllowDrop = True
        Me.Tuk_49.BackgroundImage = CType(resources.GetObject("Tuk_49.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_49.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_49.Location = New System.Drawing.Point(515, 410)
        Me.Tuk_49.Name = "Tuk_49"
        Me.Tuk_49.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_49.TabIndex = 68
        '
        'Tuk_56
        '
        Me.Tuk_56.AllowDrop = True
        Me.Tuk_56.BackgroundImage = CType(resources.GetObject("Tuk_56.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_56.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_56.Location = New System.Drawing.Point(597, 410)
        Me.Tuk_56.Name = "Tuk_56"
        Me.Tuk_56.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_56.TabIndex = 60
        '
        'Tuk_42
        '
        Me.Tuk_42.AllowDrop = True
        Me.Tuk_42.BackgroundImage = CType(resources.GetObject("Tuk_42.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_42.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_42.Location = New System.Drawing.Point(432, 410)
        Me.Tuk_42.Name = "Tuk_42"
        Me.Tuk_42.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_42.TabIndex = 77
        '
        'Tuk_35
        '
        Me.Tuk_35.AllowDrop = True
        Me.Tuk_35.BackgroundImage = CType(resources.GetObject("Tuk_35.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_35.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_35.Location = New System.Drawing.Point(350, 410)
        Me.Tuk_35.Name = "Tuk_35"
        Me.Tuk_35.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_35.TabIndex = 70
        '
        'Tuk_28
        '
        Me.Tuk_28.AllowDrop = True
        Me.Tuk_28.BackgroundImage = CType(resources.GetObject("Tuk_28.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_28.Location = New System.Drawing.Point(268, 410)
        Me.Tuk_28.Name = "Tuk_28"
        Me.Tuk_28.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_28.TabIndex = 57
        '
        'Tuk_21
        '
        Me.Tuk_21.AllowDrop = True
        Me.Tuk_21.BackgroundImage = CType(resources.GetObject("Tuk_21.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_21.Location = New System.Drawing.Point(186, 410)
        Me.Tuk_21.Name = "Tuk_21"
        Me.Tuk_21.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_21.TabIndex = 72
        '
        'Tuk_7
        '
        Me.Tuk_7.AllowDrop = True
        Me.Tuk_7.BackgroundImage = CType(resources.GetObject("Tuk_7.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_7.Location = New System.Drawing.Point(22, 410)
        Me.Tuk_7.Name = "Tuk_7"
        Me.Tuk_7.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_7.TabIndex = 63
        '
        'Tuk_20
        '
        Me.Tuk_20.AllowDrop = True
        Me.Tuk_20.BackgroundImage = CType(resources.GetObject("Tuk_20.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_20.Location = New System.Drawing.Point(186, 342)
        Me.Tuk_20.Name = "Tuk_20"
        Me.Tuk_20.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_20.TabIndex = 66
        '
        'Tuk_48
        '
        Me.Tuk_48.AllowDrop = True
        Me.Tuk_48.BackgroundImage = CType(resources.GetObject("Tuk_48.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_48.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_48.Location = New System.Drawing.Point(515, 342)
        Me.Tuk_48.Name = "Tuk_48"
        Me.Tuk_48.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_48.TabIndex = 67
        '
        'Tuk_55
        '
        Me.Tuk_55.AllowDrop = True
        Me.Tuk_55.BackgroundImage = CType(resources.GetObject("Tuk_55.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_55.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_55.Location = New System.Drawing.Point(597, 342)
        Me.Tuk_55.Name = "Tuk_55"
        Me.Tuk_55.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_55.TabIndex = 61
        '
        'Tuk_41
        '
        Me.Tuk_41.AllowDrop = True
        Me.Tuk_41.BackgroundImage = CType(resources.GetObject("Tuk_41.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_41.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_41.Location = New System.Drawing.Point(432, 342)
        Me.Tuk_41.Name = "Tuk_41"
        Me.Tuk_41.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_41.TabIndex = 76
        '
        'Tuk_34
        '
        Me.Tuk_34.AllowDrop = True
        Me.Tuk_34.BackgroundImage = CType(resources.GetObject("Tuk_34.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_34.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_34.Location = New System.Drawing.Point(350, 342)
        Me.Tuk_34.Name = "Tuk_34"
        Me.Tuk_34.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_34.TabIndex = 73
        '
        'Tuk_27
        '
        Me.Tuk_27.AllowDrop = True
        Me.Tuk_27.BackgroundImage = CType(resources.GetObject("Tuk_27.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_27.Location = New System.Drawing.Point(268, 342)
        Me.Tuk_27.Name = "Tuk_27"
        Me.Tuk_27.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_27.TabIndex = 58
        '
        'Tuk_13
        '
        Me.Tuk_13.AllowDrop = True
        Me.Tuk_13.BackgroundImage = CType(resources.GetObject("Tuk_13.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_13.Location = New System.Drawing.Point(104, 342)
        Me.Tuk_13.Name = "Tuk_13"
        Me.Tuk_13.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_13.TabIndex = 75
        '
        'Tuk_6
        '
        Me.Tuk_6.AllowDrop = True
        Me.Tuk_6.BackgroundImage = CType(resources.GetObject("Tuk_6.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_6.Location = New System.Drawing.Point(22, 342)
        Me.Tuk_6.Name = "Tuk_6"
        Me.Tuk_6.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_6.TabIndex = 64
        '
        'Tuk_54
        '
        Me.Tuk_54.AllowDrop = True
        Me.Tuk_54.BackgroundImage = CType(resources.GetObject("Tuk_54.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_54.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_54.Location = New System.Drawing.Point(597, 274)
        Me.Tuk_54.Name = "Tuk_54"
        Me.Tuk_54.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_54.TabIndex = 82
        '
        'Tuk_47
        '
        Me.Tuk_47.AllowDrop = True
        Me.Tuk_47.BackgroundImage = CType(resources.GetObject("Tuk_47.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_47.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_47.Location = New System.Drawing.Point(515, 274)
        Me.Tuk_47.Name = "Tuk_47"
        Me.Tuk_47.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_47.TabIndex = 101
        '
        'Tuk_40
        '
        Me.Tuk_40.AllowDrop = True
        Me.Tuk_40.BackgroundImage = CType(resources.GetObject("Tuk_40.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_40.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_40.Location = New System.Drawing.Point(432, 274)
        Me.Tuk_40.Name = "Tuk_40"
        Me.Tuk_40.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_40.TabIndex = 97
        '
        'Tuk_33
        '
        Me.Tuk_33.AllowDrop = True
        Me.Tuk_33.BackgroundImage = CType(resources.GetObject("Tuk_33.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_33.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_33.Location = New System.Drawing.Point(350, 274)
        Me.Tuk_33.Name = "Tuk_33"
        Me.Tuk_33.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_33.TabIndex = 95
        '
        'Tuk_19
        '
        Me.Tuk_19.AllowDrop = True
        Me.Tuk_19.BackgroundImage = CType(resources.GetObject("Tuk_19.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_19.Location = New System.Drawing.Point(186, 274)
        Me.Tuk_19.Name = "Tuk_19"
        Me.Tuk_19.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_19.TabIndex = 93
        '
        'Tuk_26
        '
        Me.Tuk_26.AllowDrop = True
        Me.Tuk_26.BackgroundImage = CType(resources.GetObject("Tuk_26.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_26.Location = New System.Drawing.Point(268, 274)
        Me.Tuk_26.Name = "Tuk_26"
        Me.Tuk_26.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_26.TabIndex = 92
        '
        'Tuk_12
        '
        Me.Tuk_12.AllowDrop = True
        Me.Tuk_12.BackgroundImage = CType(resources.GetObject("Tuk_12.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_12.Location = New System.Drawing.Point(104, 274)
        Me.Tuk_12.Name = "Tuk_12"
        Me.Tuk_12.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_12.TabIndex = 89
        '
        'Tuk_5
        '
        Me.Tuk_5.AllowDrop = True
        Me.Tuk_5.BackgroundImage = CType(resources.GetObject("Tuk_5.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_5.Location = New System.Drawing.Point(22, 274)
        Me.Tuk_5.Name = "Tuk_5"
        Me.Tuk_5.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_5.TabIndex = 88
        '
        'Tuk_11
        '
        Me.Tuk_11.AllowDrop = True
        Me.Tuk_11.BackgroundImage = CType(resources.GetObject("Tuk_11.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_11.Location = New System.Drawing.Point(104, 206)
        Me.Tuk_11.Name = "Tuk_11"
        Me.Tuk_11.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_11.TabIndex = 84
        '
        'Tuk_53
        '
        Me.Tuk_53.AllowDrop = True
        Me.Tuk_53.BackgroundImage = CType(resources.GetObject("Tuk_53.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_53.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_53.Location = New System.Drawing.Point(597, 206)
        Me.Tuk_53.Name = "Tuk_53"
        Me.Tuk_53.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_53.TabIndex = 103
        '
        'Tuk_46
        '
        Me.Tuk_46.AllowDrop = True
        Me.Tuk_46.BackgroundImage = CType(resources.GetObject("Tuk_46.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_46.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_46.Location = New System.Drawing.Point(515, 206)
        Me.Tuk_46.Name = "Tuk_46"
        Me.Tuk_46.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_46.TabIndex = 100
        '
        'Tuk_39
        '
        Me.Tuk_39.AllowDrop = True
        Me.Tuk_39.BackgroundImage = CType(resources.GetObject("Tuk_39.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_39.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_39.Location = New System.Drawing.Point(432, 206)
        Me.Tuk_39.Name = "Tuk_39"
        Me.Tuk_39.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_39.TabIndex = 98
        '
        'Tuk_32
        '
        Me.Tuk_32.AllowDrop = True
        Me.Tuk_32.BackgroundImage = CType(resources.GetObject("Tuk_32.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_32.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_32.Location = New System.Drawing.Point(350, 206)
        Me.Tuk_32.Name = "Tuk_32"
        Me.Tuk_32.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_32.TabIndex = 96
        '
        'Tuk_25
        '
        Me.Tuk_25.AllowDrop = True
        Me.Tuk_25.BackgroundImage = CType(resources.GetObject("Tuk_25.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_25.Location = New System.Drawing.Point(268, 206)
        Me.Tuk_25.Name = "Tuk_25"
        Me.Tuk_25.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_25.TabIndex = 91
        '
        'Tuk_18
        '
        Me.Tuk_18.AllowDrop = True
        Me.Tuk_18.BackgroundImage = CType(resources.GetObject("Tuk_18.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_18.Location = New System.Drawing.Point(186, 206)
        Me.Tuk_18.Name = "Tuk_18"
        Me.Tuk_18.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_18.TabIndex = 83
        '
        'Tuk_4
        '
        Me.Tuk_4.AllowDrop = True
        Me.Tuk_4.BackgroundImage = CType(resources.GetObject("Tuk_4.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_4.Location = New System.Drawing.Point(22, 206)
        Me.Tuk_4.Name = "Tuk_4"
        Me.Tuk_4.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_4.TabIndex = 81
        '
        'Tuk_45
        '
        Me.Tuk_45.AllowDrop = True
        Me.Tuk_45.BackgroundImage = CType(resources.GetObject("Tuk_45.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_45.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_45.Location = New System.Drawing.Point(515, 138)
        Me.Tuk_45.Name = "Tuk_45"
        Me.Tuk_45.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_45.TabIndex = 102
        '
        'Tuk_52
        '
        Me.Tuk_52.AllowDrop = True
        Me.Tuk_52.BackgroundImage = CType(resources.GetObject("Tuk_52.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_52.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_52.Location = New System.Drawing.Point(597, 138)
        Me.Tuk_52.Name = "Tuk_52"
        Me.Tuk_52.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_52.TabIndex = 104
        '
        'Tuk_38
        '
        Me.Tuk_38.AllowDrop = True
        Me.Tuk_38.BackgroundImage = CType(resources.GetObject("Tuk_38.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_38.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_38.Location = New System.Drawing.Point(432, 138)
        Me.Tuk_38.Name = "Tuk_38"
        Me.Tuk_38.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_38.TabIndex = 99
        '
        'Tuk_31
        '
        Me.Tuk_31.AllowDrop = True
        Me.Tuk_31.BackgroundImage = CType(resources.GetObject("Tuk_31.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_31.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_31.Location = New System.Drawing.Point(350, 138)
        Me.Tuk_31.Name = "Tuk_31"
        Me.Tuk_31.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_31.TabIndex = 94
        '
        'Tuk_24
        '
        Me.Tuk_24.AllowDrop = True
        Me.Tuk_24.BackgroundImage = CType(resources.GetObject("Tuk_24.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_24.Location = New System.Drawing.Point(268, 138)
        Me.Tuk_24.Name = "Tuk_24"
        Me.Tuk_24.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_24.TabIndex = 90
        '
        'Tuk_17
        '
        Me.Tuk_17.AllowDrop = True
        Me.Tuk_17.BackgroundImage = CType(resources.GetObject("Tuk_17.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_17.Location = New System.Drawing.Point(186, 138)
        Me.Tuk_17.Name = "Tuk_17"
        Me.Tuk_17.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_17.TabIndex = 86
        '
        'Tuk_10
        '
        Me.Tuk_10.AllowDrop = True
        Me.Tuk_10.BackgroundImage = CType(resources.GetObject("Tuk_10.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_10.Location = New System.Drawing.Point(104, 138)
        Me.Tuk_10.Name = "Tuk_10"
        Me.Tuk_10.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_10.TabIndex = 87
        '
        'Tuk_3
        '
        Me.Tuk_3.AllowDrop = True
        Me.Tuk_3.BackgroundImage = CType(resources.GetObject("Tuk_3.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_3.Location = New System.Drawing.Point(22, 138)
        Me.Tuk_3.Name = "Tuk_3"
        Me.Tuk_3.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_3.TabIndex = 85
        '
        'Tuk_37
        '
        Me.Tuk_37.AllowDrop = True
        Me.Tuk_37.BackgroundImage = CType(resources.GetObject("Tuk_37.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_37.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_37.Location = New System.Drawing.Point(432, 70)
        Me.Tuk_37.Name = "Tuk_37"
        Me.Tuk_37.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_37.TabIndex = 80
        '
        'Tuk_44
        '
        Me.Tuk_44.AllowDrop = True
        Me.Tuk_44.BackgroundImage = CType(resources.GetObject("Tuk_44.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_44.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_44.Location = New System.Drawing.Point(515, 70)
        Me.Tuk_44.Name = "Tuk_44"
        Me.Tuk_44.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_44.TabIndex = 69
        '
        'Tuk_51
        '
        Me.Tuk_51.AllowDrop = True
        Me.Tuk_51.BackgroundImage = CType(resources.GetObject("Tuk_51.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_51.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_51.Location = New System.Drawing.Point(597, 70)
        Me.Tuk_51.Name = "Tuk_51"
        Me.Tuk_51.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_51.TabIndex = 62
        '
        'Tuk_30
        '
        Me.Tuk_30.AllowDrop = True
        Me.Tuk_30.BackgroundImage = CType(resources.GetObject("Tuk_30.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_30.Location = New System.Drawing.Point(350, 70)
        Me.Tuk_30.Name = "Tuk_30"
        Me.Tuk_30.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_30.TabIndex = 71
        '
        'Tuk_23
        '
        Me.Tuk_23.AllowDrop = True
        Me.Tuk_23.BackgroundImage = CType(resources.GetObject("Tuk_23.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_23.Location = New System.Drawing.Point(268, 70)
        Me.Tuk_23.Name = "Tuk_23"
        Me.Tuk_23.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_23.TabIndex = 59
        '
        'Tuk_16
        '
        Me.Tuk_16.AllowDrop = True
        Me.Tuk_16.BackgroundImage = CType(resources.GetObject("Tuk_16.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_16.Location = New System.Drawing.Point(186, 70)
        Me.Tuk_16.Name = "Tuk_16"
        Me.Tuk_16.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_16.TabIndex = 74
        '
        'Tuk_9
        '
        Me.Tuk_9.AllowDrop = True
        Me.Tuk_9.BackgroundImage = CType(resources.GetObject("Tuk_9.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_9.Location = New System.Drawing.Point(104, 70)
        Me.Tuk_9.Name = "Tuk_9"
        Me.Tuk_9.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_9.TabIndex = 78
        '
        'Tuk_2
        '
        Me.Tuk_2.AllowDrop = True
        Me.Tuk_2.BackgroundImage = CType(resources.GetObject("Tuk_2.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_2.Location = New System.Drawing.Point(22, 70)
        Me.Tuk_2.Name = "Tuk_2"
        Me.Tuk_2.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_2.TabIndex = 65
        '
        'Tuk_43
        '
        Me.Tuk_43.AllowDrop = True
        Me.Tuk_43.BackgroundImage = CType(resources.GetObject("Tuk_43.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_43.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_43.Location = New System.Drawing.Point(515, 2)
        Me.Tuk_43.Name = "Tuk_43"
        Me.Tuk_43.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_43.TabIndex = 56
        '
        'Tuk_50
        '
        Me.Tuk_50.AllowDrop = True
        Me.Tuk_50.BackgroundImage = CType(resources.GetObject("Tuk_50.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_50.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_50.Location = New System.Drawing.Point(597, 2)
        Me.Tuk_50.Name = "Tuk_50"
        Me.Tuk_50.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_50.TabIndex = 51
        '
        'Tuk_36
        '
        Me.Tuk_36.AllowDrop = True
        Me.Tuk_36.BackgroundImage = CType(resources.GetObject("Tuk_36.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_36.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_36.Location = New System.Drawing.Point(432, 2)
        Me.Tuk_36.Name = "Tuk_36"
        Me.Tuk_36.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_36.TabIndex = 52
        '
        'Tuk_29
        '
        Me.Tuk_29.AllowDrop = True
        Me.Tuk_29.BackgroundImage = CType(resources.GetObject("Tuk_29.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_29.Location = New System.Drawing.Point(350, 2)
        Me.Tuk_29.Name = "Tuk_29"
        Me.Tuk_29.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_29.TabIndex = 53
        '
        'Tuk_22
        '
        Me.Tuk_22.AllowDrop = True
        Me.Tuk_22.BackgroundImage = CType(resources.GetObject("Tuk_22.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_22.Location = New System.Drawing.Point(268, 2)
        Me.Tuk_22.Name = "Tuk_22"
        Me.Tuk_22.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_22.TabIndex = 50
        '
        'Tuk_15
        '
        Me.Tuk_15.AllowDrop = True
        Me.Tuk_15.BackgroundImage = CType(resources.GetObject("Tuk_15.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_15.Location = New System.Drawing.Point(186, 2)
        Me.Tuk_15.Name = "Tuk_15"
        Me.Tuk_15.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_15.TabIndex = 55
        '
        'Tuk_8
        '
        Me.Tuk_8.AllowDrop = True
        Me.Tuk_8.BackgroundImage = CType(resources.GetObject("Tuk_8.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_8.Location = New System.Drawing.Point(104, 2)
        Me.Tuk_8.Name = "Tuk_8"
        Me.Tuk_8.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_8.TabIndex = 54
        '
        'Tuk_1
        '
        Me.Tuk_1.AllowDrop = True
        Me.Tuk_1.BackgroundImage = CType(resources.GetObject("Tuk_1.BackgroundImage"), System.Drawing.Image)
        Me.Tuk_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Tuk_1.Location = New System.Drawing.Point(22, 2)
        Me.Tuk_1.Name = "Tuk_1"
        Me.Tuk_1.Size = New System.Drawing.Size(76, 62)
        Me.Tuk_1.TabIndex = 49
        '
        'pnlFill2
        '
        Me.pnlFill2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFill2.BackColor = System.Drawing.Color.FloralWhite
        Me.pnlFill2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFill2.Controls.Add(Me.GrpTukuT)
        Me.pnlFill2.Controls.Add(Me.GrpTukuJ)
        Me.pnlFill2.Location = New System.Drawing.Point(175, 17)
        Me.pnlFill2.Name = "pnlFill2"
        Me.pnlFill2.Size = New System.Drawing.Size(699, 535)
        Me.pnlFill2.TabIndex = 1487
        '
        'GrpTukuT
        '
        Me.GrpTukuT.BackColor = System.Drawing.Color.FloralWhite
        Me.GrpTukuT.Controls.Add(Me.KyotakRight)
        Me.GrpTukuT.Controls.Add(Me.KyotakLeft)
        Me.GrpTukuT.Controls.Add(Me.KyotakCenter)
        Me.GrpTukuT.Location = New System.Drawing.Point(2, 2)
        Me.GrpTukuT.Name = "GrpTukuT"
        Me.GrpTukuT.Size = New System.Drawing.Size(695, 60)
        Me.GrpTukuT.TabIndex = 1489
        '
        'KyotakRight
        '
        Me.KyotakRight.BackgroundImage = My.Resources.Resources.教卓
        Me.KyotakRight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.KyotakRight.Location = New System.Drawing.Point(548, 0)
        Me.KyotakRight.Name = "KyotakRight"
        Me.KyotakRight.Size = New System.Drawing.Size(127, 60)
        Me.KyotakRight.TabIndex = 5
        Me.KyotakRight.Visible = False
        '
        'KyotakLeft
        '
        Me.KyotakLeft.BackgroundImage = My.Resources.Resources.教卓
        Me.KyotakLeft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.KyotakLeft.Location = New System.Drawing.Point(20, 0)
        Me.KyotakLeft.Name = "KyotakLeft"
        Me.KyotakLeft.Size = New System.Drawing.Size(127, 60)
        Me.KyotakLeft.TabIndex = 4
        Me.KyotakLeft.Visible = False
        '
        'KyotakCenter
        '
        Me.KyotakCenter.BackgroundImage = My.Resources.Resources.教卓
        Me.KyotakCenter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.KyotakCenter.Location = New System.Drawing.Point(284, 0)
        Me.KyotakCenter.Name = "KyotakCenter"
        Me.KyotakCenter.Size = New System.Drawing.Size(127, 60)
        Me.KyotakCenter.TabIndex = 3
        '
        'pnlTop1
        '
        Me.pnlTop1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTop1.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop1.Name = "pnlTop1"
        Me.pnlTop1.Size = New System.Drawing.Size(1154, 60)
        Me.pnlTop1.TabIndex = 0
        '
        'pnlTop2
        '
        Me.pnlTop2.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlTop2.Location = New System.Drawing.Point(888, 0)
        Me.pnlTop2.Name = "pnlTop2"
        Me.pnlTop2.Size = New System.Drawing.Size(266, 60)
        Me.pnlTop2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(733, 13)
        Me.Label1.TabIndex = 1494
        Me.Label1.Text = "左の児童名を選択して座席表の枠内にドラッグ＆ドロップまたはダブルクリックをします。配置後はドラッグ＆ドロップで児童の入れ替えがで" & _
            "きます。"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnListAllBack
        '
        Me.btnListAllBack.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnListAllBack.BackColor = System.Drawing.Color.Transparent
        Me.btnListAllBack.ImageName = "全員戻す"
        Me.btnListAllBack.Location = New System.Drawing.Point(14, 0)
        Me.btnListAllBack.Name = "btnListAllBack"
        Me.btnListAllBack.Size = New System.Drawing.Size(185, 33)
        Me.btnListAllBack.TabIndex = 2013
        '
        'pnlKyotaku1
        '
        Me.pnlKyotaku1.ArrangeValue = 1
        Me.pnlKyotaku1.BackColor = System.Drawing.Color.White
        Me.pnlKyotaku1.Controls.Add(Me.Kyotaku_R)
        Me.pnlKyotaku1.Controls.Add(Me.Kyotaku_C)
        Me.pnlKyotaku1.Controls.Add(Me.Kyotaku_L)
        Me.pnlKyotaku1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlKyotaku1.Location = New System.Drawing.Point(0, 43)
        Me.pnlKyotaku1.Name = "pnlKyotaku1"
        Me.pnlKyotaku1.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlKyotaku1.Size = New System.Drawing.Size(212, 108)
        Me.pnlKyotaku1.TabIndex = 2014
        Me.pnlKyotaku1.Title = "教卓の位置"
        '
        'pnlKyotaku2
        '
        Me.pnlKyotaku2.ArrangeValue = 1
        Me.pnlKyotaku2.BackColor = System.Drawing.Color.White
        Me.pnlKyotaku2.Controls.Add(Me.Kyotaku_T)
        Me.pnlKyotaku2.Controls.Add(Me.Kyotaku_O)
        Me.pnlKyotaku2.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlKyotaku2.Location = New System.Drawing.Point(0, 161)
        Me.pnlKyotaku2.Name = "pnlKyotaku2"
        Me.pnlKyotaku2.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlKyotaku2.Size = New System.Drawing.Size(212, 87)
        Me.pnlKyotaku2.TabIndex = 2015
        Me.pnlKyotaku2.Title = "教卓の位置"
        '
        'btnSetting
        '
        Me.btnSetting.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnSetting.BackColor = System.Drawing.Color.Transparent
        Me.btnSetting.ImageName = "B_座席表の設定"
        Me.btnSetting.Location = New System.Drawing.Point(14, 258)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Size = New System.Drawing.Size(185, 33)
        Me.btnSetting.TabIndex = 2016
        '
        'F_Seat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.教務系
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.Name = "F_Seat"
        Me.Tag = ""
        Me.Title = "座席表"
        Me.UseMaximumButton = False
        Me.全校学年コンボ使用 = False
        Me.全校年度コンボ使用 = False
        Me.全校組コンボ使用 = False
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.学期
        Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.データ送信
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.片側
        Me.pnlRight.ResumeLayout(False)
        Me.pnlFill.ResumeLayout(False)
        Me.pnlFill.PerformLayout()
        Me.pnlBase.ResumeLayout(False)
        CType(Me.picSubject6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFill1.ResumeLayout(False)
        Me.pnlListbox.ResumeLayout(False)
        Me.GrpTukuJ.ResumeLayout(False)
        Me.pnlFill2.ResumeLayout(False)
        Me.GrpTukuT.ResumeLayout(False)
        Me.pnlKyotaku1.ResumeLayout(False)
        Me.pnlKyotaku1.PerformLayout()
        Me.pnlKyotaku2.ResumeLayout(False)
        Me.pnlKyotaku2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
