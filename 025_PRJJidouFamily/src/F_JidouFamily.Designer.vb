Partial Class F_JidouFamily
    Inherits ComControl.ComHimaFormC

    'メモ: 以下のプロシージャはフォーム デザイナで必要です。
    'フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Spin1 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Dim Spin2 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Dim Spin3 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Dim Spin4 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Dim Spin5 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Dim Spin6 As GrapeCity.Win.Input.Interop.Spin = New GrapeCity.Win.Input.Interop.Spin()
        Me.cmsMenuPic = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmClearFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClearPic = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.XlsCreator = New ComControl.ComExcel(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtSeitoNameF = New ComControl.ComEdit()
        Me.txtTensyutsuD = New ComControl.ComNumber()
        Me.txtTensyutsuM = New ComControl.ComNumber()
        Me.txtTensyutsuY = New ComControl.ComNumber()
        Me.txtBirthdayD = New ComControl.ComNumber()
        Me.txtBirthdayM = New ComControl.ComNumber()
        Me.txtBirthdayY = New ComControl.ComNumber()
        Me.cmbSex = New ComControl.ComClassicComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblSeitoName = New System.Windows.Forms.Label()
        Me.lblSyuseki = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnIconSentaku1 = New ComControl.ComButton()
        Me.btnGazoClear = New System.Windows.Forms.Button()
        Me.btnSentaku = New System.Windows.Forms.Button()
        Me.txtMemo = New ComControl.ComEdit()
        Me.txtAddr = New ComControl.ComEdit()
        Me.txtTel = New ComControl.ComEdit()
        Me.txtFamilyKan5 = New ComControl.ComEdit()
        Me.txtFamilyKan4 = New ComControl.ComEdit()
        Me.txtFamilyKan3 = New ComControl.ComEdit()
        Me.txtFamilyKan2 = New ComControl.ComEdit()
        Me.txtFamilyKan1 = New ComControl.ComEdit()
        Me.txtFamilyName5 = New ComControl.ComEdit()
        Me.txtFamilyName4 = New ComControl.ComEdit()
        Me.txtFamilyName3 = New ComControl.ComEdit()
        Me.txtFamilyName2 = New ComControl.ComEdit()
        Me.txtFamilyName1 = New ComControl.ComEdit()
        Me.txtHogosyaKan = New ComControl.ComEdit()
        Me.txtHogosyaName = New ComControl.ComEdit()
        Me.txtKinkyuName = New ComControl.ComEdit()
        Me.txtTelK2 = New ComControl.ComEdit()
        Me.txtTelK1 = New ComControl.ComEdit()
        Me.txtFax = New ComControl.ComEdit()
        Me.txtPost = New ComControl.ComMask()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.pcbJidoPicture = New ComControl.ComHimaPicture()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lstJido = New ComControl.ComListJido()
        Me.btnClear = New ComControl.ComHimaButton()
        Me.btnIchiranhyo = New ComControl.ComHimaButton()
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
        Me.cmsMenuPic.SuspendLayout()
        Me.cmsMenu.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.txtSeitoNameF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTensyutsuD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTensyutsuM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTensyutsuY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthdayD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthdayM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthdayY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.txtMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFamilyKan5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFamilyKan4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFamilyKan3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFamilyKan2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFamilyKan1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFamilyName5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFamilyName4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFamilyName3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFamilyName2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFamilyName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHogosyaKan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHogosyaName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKinkyuName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTelK2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTelK1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbJidoPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.btnIchiranhyo)
        Me.pnlRight.Controls.Add(Me.btnClear)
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
        Me.pnlFill.Controls.Add(Me.Panel3)
        Me.pnlFill.Controls.Add(Me.Panel2)
        Me.pnlFill.Controls.Add(Me.lstJido)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(32, 7)
        '
        'pnlUndoRedo
        '
        Me.pnlUndoRedo.Location = New System.Drawing.Point(932, 65)
        '
        'cmsMenuPic
        '
        Me.cmsMenuPic.Enabled = False
        Me.cmsMenuPic.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmClearFile, Me.tsmClearPic})
        Me.cmsMenuPic.Name = "cmsSyuuan"
        Me.cmsMenuPic.Size = New System.Drawing.Size(133, 48)
        '
        'tsmClearFile
        '
        Me.tsmClearFile.Enabled = False
        Me.tsmClearFile.Name = "tsmClearFile"
        Me.tsmClearFile.Size = New System.Drawing.Size(132, 22)
        Me.tsmClearFile.Text = "ファイル選択"
        '
        'tsmClearPic
        '
        Me.tsmClearPic.Enabled = False
        Me.tsmClearPic.Name = "tsmClearPic"
        Me.tsmClearPic.Size = New System.Drawing.Size(132, 22)
        Me.tsmClearPic.Text = "クリア"
        '
        'cmsMenu
        '
        Me.cmsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmCut, Me.tsmCopy, Me.tsmPaste, Me.tsmClear})
        Me.cmsMenu.Name = "cmsSyuuan"
        Me.cmsMenu.Size = New System.Drawing.Size(116, 92)
        '
        'tsmCut
        '
        Me.tsmCut.Name = "tsmCut"
        Me.tsmCut.Size = New System.Drawing.Size(115, 22)
        Me.tsmCut.Text = "切り取り"
        '
        'tsmCopy
        '
        Me.tsmCopy.Name = "tsmCopy"
        Me.tsmCopy.Size = New System.Drawing.Size(115, 22)
        Me.tsmCopy.Text = "コピー"
        '
        'tsmPaste
        '
        Me.tsmPaste.Name = "tsmPaste"
        Me.tsmPaste.Size = New System.Drawing.Size(115, 22)
        Me.tsmPaste.Text = "貼り付け"
        '
        'tsmClear
        '
        Me.tsmClear.Name = "tsmClear"
        Me.tsmClear.Size = New System.Drawing.Size(115, 22)
        Me.tsmClear.Text = "クリア"
        '
        'XlsCreator
        '
        Me.XlsCreator.TemporaryPath = ""
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.txtSeitoNameF)
        Me.Panel3.Controls.Add(Me.txtTensyutsuD)
        Me.Panel3.Controls.Add(Me.txtTensyutsuM)
        Me.Panel3.Controls.Add(Me.txtTensyutsuY)
        Me.Panel3.Controls.Add(Me.txtBirthdayD)
        Me.Panel3.Controls.Add(Me.txtBirthdayM)
        Me.Panel3.Controls.Add(Me.txtBirthdayY)
        Me.Panel3.Controls.Add(Me.cmbSex)
        Me.Panel3.Controls.Add(Me.Label27)
        Me.Panel3.Controls.Add(Me.lblSeitoName)
        Me.Panel3.Controls.Add(Me.lblSyuseki)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.Label26)
        Me.Panel3.Controls.Add(Me.Label28)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel3.Location = New System.Drawing.Point(170, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(704, 106)
        Me.Panel3.TabIndex = 1
        '
        'txtSeitoNameF
        '
        Me.txtSeitoNameF.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSeitoNameF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeitoNameF.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtSeitoNameF.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSeitoNameF.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtSeitoNameF.HighlightText = True
        Me.txtSeitoNameF.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSeitoNameF.LengthAsByte = True
        Me.txtSeitoNameF.Location = New System.Drawing.Point(437, 40)
        Me.txtSeitoNameF.MaxLength = 48
        Me.txtSeitoNameF.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtSeitoNameF.Name = "txtSeitoNameF"
        Me.txtSeitoNameF.NoChangeBackColor = False
        Me.txtSeitoNameF.ScrollBarControl = True
        Me.txtSeitoNameF.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtSeitoNameF.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSeitoNameF.ShowContextMenu = False
        Me.txtSeitoNameF.Size = New System.Drawing.Size(206, 26)
        Me.txtSeitoNameF.TabIndex = 4
        Me.txtSeitoNameF.TagSave = False
        Me.txtSeitoNameF.Text = "ふりがな"
        Me.txtSeitoNameF.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtSeitoNameF.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtSeitoNameF.WordWrap = False
        Me.txtSeitoNameF.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtTensyutsuD
        '
        Me.txtTensyutsuD.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTensyutsuD.ClearAction = GrapeCity.Win.Input.Interop.ClearAction.ClearValue
        Me.txtTensyutsuD.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("#", "", "", "-", "", "", "")
        Me.txtTensyutsuD.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Right, True, GrapeCity.Win.Input.Interop.Visibility.Automatic)
        Me.txtTensyutsuD.DropDownCalculator.ShowOutput = False
        Me.txtTensyutsuD.DropDownCalculator.Size = New System.Drawing.Size(296, 217)
        Me.txtTensyutsuD.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTensyutsuD.Format = New GrapeCity.Win.Input.Interop.NumberFormat("##", "", "", "-", "", "", "")
        Me.txtTensyutsuD.HighlightText = True
        Me.txtTensyutsuD.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTensyutsuD.Location = New System.Drawing.Point(575, 71)
        Me.txtTensyutsuD.MaxValue = New Decimal(New Integer() {31, 0, 0, 0})
        Me.txtTensyutsuD.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtTensyutsuD.MoveType = ComControl.ComNumber.遷移タイプ.Enter
        Me.txtTensyutsuD.Name = "txtTensyutsuD"
        Me.txtTensyutsuD.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTensyutsuD.Size = New System.Drawing.Size(31, 26)
        Spin1.Enabled = False
        Me.txtTensyutsuD.Spin = Spin1
        Me.txtTensyutsuD.TabIndex = 7
        Me.txtTensyutsuD.TagSave = False
        Me.txtTensyutsuD.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.txtTensyutsuD.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtTensyutsuD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtTensyutsuM
        '
        Me.txtTensyutsuM.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTensyutsuM.ClearAction = GrapeCity.Win.Input.Interop.ClearAction.ClearValue
        Me.txtTensyutsuM.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("#", "", "", "-", "", "", "")
        Me.txtTensyutsuM.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Right, True, GrapeCity.Win.Input.Interop.Visibility.Automatic)
        Me.txtTensyutsuM.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTensyutsuM.Format = New GrapeCity.Win.Input.Interop.NumberFormat("##", "", "", "-", "", "", "")
        Me.txtTensyutsuM.HighlightText = True
        Me.txtTensyutsuM.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTensyutsuM.Location = New System.Drawing.Point(518, 71)
        Me.txtTensyutsuM.MaxValue = New Decimal(New Integer() {12, 0, 0, 0})
        Me.txtTensyutsuM.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtTensyutsuM.MoveType = ComControl.ComNumber.遷移タイプ.Enter
        Me.txtTensyutsuM.Name = "txtTensyutsuM"
        Me.txtTensyutsuM.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTensyutsuM.Size = New System.Drawing.Size(31, 26)
        Spin2.Enabled = False
        Me.txtTensyutsuM.Spin = Spin2
        Me.txtTensyutsuM.TabIndex = 6
        Me.txtTensyutsuM.TagSave = False
        Me.txtTensyutsuM.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.txtTensyutsuM.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtTensyutsuM.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtTensyutsuY
        '
        Me.txtTensyutsuY.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTensyutsuY.ClearAction = GrapeCity.Win.Input.Interop.ClearAction.ClearValue
        Me.txtTensyutsuY.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("#", "", "", "-", "", "", "")
        Me.txtTensyutsuY.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Right, True, GrapeCity.Win.Input.Interop.Visibility.Automatic)
        Me.txtTensyutsuY.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTensyutsuY.Format = New GrapeCity.Win.Input.Interop.NumberFormat("####", "", "", "-", "", "", "")
        Me.txtTensyutsuY.HighlightText = True
        Me.txtTensyutsuY.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTensyutsuY.Location = New System.Drawing.Point(437, 71)
        Me.txtTensyutsuY.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtTensyutsuY.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtTensyutsuY.MoveType = ComControl.ComNumber.遷移タイプ.Enter
        Me.txtTensyutsuY.Name = "txtTensyutsuY"
        Me.txtTensyutsuY.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTensyutsuY.Size = New System.Drawing.Size(52, 26)
        Spin3.Enabled = False
        Me.txtTensyutsuY.Spin = Spin3
        Me.txtTensyutsuY.TabIndex = 5
        Me.txtTensyutsuY.TagSave = False
        Me.txtTensyutsuY.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.txtTensyutsuY.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtTensyutsuY.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'txtBirthdayD
        '
        Me.txtBirthdayD.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBirthdayD.ClearAction = GrapeCity.Win.Input.Interop.ClearAction.ClearValue
        Me.txtBirthdayD.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("#", "", "", "-", "", "", "")
        Me.txtBirthdayD.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Right, True, GrapeCity.Win.Input.Interop.Visibility.Automatic)
        Me.txtBirthdayD.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBirthdayD.Format = New GrapeCity.Win.Input.Interop.NumberFormat("##", "", "", "-", "", "", "")
        Me.txtBirthdayD.HighlightText = True
        Me.txtBirthdayD.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBirthdayD.Location = New System.Drawing.Point(248, 71)
        Me.txtBirthdayD.MaxValue = New Decimal(New Integer() {31, 0, 0, 0})
        Me.txtBirthdayD.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtBirthdayD.MoveType = ComControl.ComNumber.遷移タイプ.Enter
        Me.txtBirthdayD.Name = "txtBirthdayD"
        Me.txtBirthdayD.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBirthdayD.Size = New System.Drawing.Size(31, 26)
        Spin4.Enabled = False
        Me.txtBirthdayD.Spin = Spin4
        Me.txtBirthdayD.TabIndex = 2
        Me.txtBirthdayD.TagSave = False
        Me.txtBirthdayD.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.txtBirthdayD.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtBirthdayD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtBirthdayM
        '
        Me.txtBirthdayM.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBirthdayM.ClearAction = GrapeCity.Win.Input.Interop.ClearAction.ClearValue
        Me.txtBirthdayM.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("#", "", "", "-", "", "", "")
        Me.txtBirthdayM.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Right, True, GrapeCity.Win.Input.Interop.Visibility.Automatic)
        Me.txtBirthdayM.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBirthdayM.Format = New GrapeCity.Win.Input.Interop.NumberFormat("##", "", "", "-", "", "", "")
        Me.txtBirthdayM.HighlightText = True
        Me.txtBirthdayM.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBirthdayM.Location = New System.Drawing.Point(191, 71)
        Me.txtBirthdayM.MaxValue = New Decimal(New Integer() {12, 0, 0, 0})
        Me.txtBirthdayM.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtBirthdayM.MoveType = ComControl.ComNumber.遷移タイプ.Enter
        Me.txtBirthdayM.Name = "txtBirthdayM"
        Me.txtBirthdayM.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBirthdayM.Size = New System.Drawing.Size(31, 26)
        Spin5.Enabled = False
        Me.txtBirthdayM.Spin = Spin5
        Me.txtBirthdayM.TabIndex = 1
        Me.txtBirthdayM.TagSave = False
        Me.txtBirthdayM.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.txtBirthdayM.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtBirthdayM.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtBirthdayY
        '
        Me.txtBirthdayY.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBirthdayY.ClearAction = GrapeCity.Win.Input.Interop.ClearAction.ClearValue
        Me.txtBirthdayY.DisplayFormat = New GrapeCity.Win.Input.Interop.NumberDisplayFormat("#", "", "", "-", "", "", "")
        Me.txtBirthdayY.DropDown = New GrapeCity.Win.Input.Interop.DropDown(GrapeCity.Win.Input.Interop.ButtonPosition.Right, True, GrapeCity.Win.Input.Interop.Visibility.Automatic)
        Me.txtBirthdayY.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBirthdayY.Format = New GrapeCity.Win.Input.Interop.NumberFormat("####", "", "", "-", "", "", "")
        Me.txtBirthdayY.HighlightText = True
        Me.txtBirthdayY.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBirthdayY.Location = New System.Drawing.Point(110, 71)
        Me.txtBirthdayY.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtBirthdayY.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtBirthdayY.MoveType = ComControl.ComNumber.遷移タイプ.Enter
        Me.txtBirthdayY.Name = "txtBirthdayY"
        Me.txtBirthdayY.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBirthdayY.Size = New System.Drawing.Size(52, 26)
        Spin6.Enabled = False
        Me.txtBirthdayY.Spin = Spin6
        Me.txtBirthdayY.TabIndex = 0
        Me.txtBirthdayY.TagSave = False
        Me.txtBirthdayY.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Center
        Me.txtBirthdayY.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtBirthdayY.Value = New Decimal(New Integer() {1999, 0, 0, 0})
        '
        'cmbSex
        '
        Me.cmbSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSex.FirstBrank = False
        Me.cmbSex.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSex.FormattingEnabled = True
        Me.cmbSex.IntegralHeight = False
        Me.cmbSex.Items.AddRange(New Object() {"男", "女"})
        Me.cmbSex.Location = New System.Drawing.Point(437, 9)
        Me.cmbSex.MoveType = ComControl.ComClassicComboBox.遷移タイプ.Enter
        Me.cmbSex.Name = "cmbSex"
        Me.cmbSex.Size = New System.Drawing.Size(55, 24)
        Me.cmbSex.TabIndex = 3
        Me.cmbSex.Value = ""
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.Location = New System.Drawing.Point(334, 37)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(100, 26)
        Me.Label27.TabIndex = 112
        Me.Label27.Text = "ふりがな"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSeitoName
        '
        Me.lblSeitoName.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSeitoName.Location = New System.Drawing.Point(110, 38)
        Me.lblSeitoName.Name = "lblSeitoName"
        Me.lblSeitoName.Size = New System.Drawing.Size(234, 26)
        Me.lblSeitoName.TabIndex = 104
        Me.lblSeitoName.Text = "山田　花子"
        Me.lblSeitoName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSyuseki
        '
        Me.lblSyuseki.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSyuseki.Location = New System.Drawing.Point(110, 8)
        Me.lblSyuseki.Name = "lblSyuseki"
        Me.lblSyuseki.Size = New System.Drawing.Size(33, 26)
        Me.lblSyuseki.TabIndex = 103
        Me.lblSyuseki.Text = "1"
        Me.lblSyuseki.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(606, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 23)
        Me.Label7.TabIndex = 121
        Me.Label7.Text = "日"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(549, 73)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 23)
        Me.Label8.TabIndex = 119
        Me.Label8.Text = "月"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(490, 73)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(25, 23)
        Me.Label14.TabIndex = 117
        Me.Label14.Text = "年"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.Location = New System.Drawing.Point(334, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(100, 26)
        Me.Label26.TabIndex = 111
        Me.Label26.Text = "性　　別"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.Location = New System.Drawing.Point(334, 69)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(100, 26)
        Me.Label28.TabIndex = 113
        Me.Label28.Text = "転 出 日"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(279, 73)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 23)
        Me.Label9.TabIndex = 110
        Me.Label9.Text = "日"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(222, 73)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 23)
        Me.Label10.TabIndex = 108
        Me.Label10.Text = "月"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(163, 73)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(25, 23)
        Me.Label15.TabIndex = 106
        Me.Label15.Text = "年"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(7, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 26)
        Me.Label16.TabIndex = 100
        Me.Label16.Text = "出席番号"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(7, 37)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(100, 26)
        Me.Label17.TabIndex = 101
        Me.Label17.Text = "名  　前"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(7, 69)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(100, 26)
        Me.Label18.TabIndex = 102
        Me.Label18.Text = "生年月日"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.AutoScroll = True
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.btnIconSentaku1)
        Me.Panel2.Controls.Add(Me.btnGazoClear)
        Me.Panel2.Controls.Add(Me.btnSentaku)
        Me.Panel2.Controls.Add(Me.txtMemo)
        Me.Panel2.Controls.Add(Me.txtAddr)
        Me.Panel2.Controls.Add(Me.txtFamilyKan5)
        Me.Panel2.Controls.Add(Me.txtFamilyKan4)
        Me.Panel2.Controls.Add(Me.txtFamilyKan3)
        Me.Panel2.Controls.Add(Me.txtFamilyKan2)
        Me.Panel2.Controls.Add(Me.txtFamilyKan1)
        Me.Panel2.Controls.Add(Me.txtFamilyName5)
        Me.Panel2.Controls.Add(Me.txtFamilyName4)
        Me.Panel2.Controls.Add(Me.txtFamilyName3)
        Me.Panel2.Controls.Add(Me.txtFamilyName2)
        Me.Panel2.Controls.Add(Me.txtFamilyName1)
        Me.Panel2.Controls.Add(Me.txtHogosyaKan)
        Me.Panel2.Controls.Add(Me.txtHogosyaName)
        Me.Panel2.Controls.Add(Me.txtKinkyuName)
        Me.Panel2.Controls.Add(Me.txtTelK2)
        Me.Panel2.Controls.Add(Me.txtTelK1)
        Me.Panel2.Controls.Add(Me.txtFax)
        Me.Panel2.Controls.Add(Me.txtTel)
        Me.Panel2.Controls.Add(Me.txtPost)
        Me.Panel2.Controls.Add(Me.Label31)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.Label38)
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Controls.Add(Me.Label34)
        Me.Panel2.Controls.Add(Me.Label39)
        Me.Panel2.Controls.Add(Me.Label40)
        Me.Panel2.Controls.Add(Me.Label41)
        Me.Panel2.Controls.Add(Me.pcbJidoPicture)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Location = New System.Drawing.Point(170, 116)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(704, 439)
        Me.Panel2.TabIndex = 2
        '
        'btnIconSentaku1
        '
        Me.btnIconSentaku1.BackColor = System.Drawing.SystemColors.Control
        Me.btnIconSentaku1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIconSentaku1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnIconSentaku1.ForeColor = System.Drawing.Color.Black
        Me.btnIconSentaku1.Location = New System.Drawing.Point(583, 45)
        Me.btnIconSentaku1.Name = "btnIconSentaku1"
        Me.btnIconSentaku1.Size = New System.Drawing.Size(60, 27)
        Me.btnIconSentaku1.TabIndex = 2010
        Me.btnIconSentaku1.Text = "設定"
        Me.btnIconSentaku1.UseVisualStyleBackColor = True
        '
        'btnGazoClear
        '
        Me.btnGazoClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnGazoClear.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGazoClear.Location = New System.Drawing.Point(597, 3)
        Me.btnGazoClear.Name = "btnGazoClear"
        Me.btnGazoClear.Size = New System.Drawing.Size(73, 30)
        Me.btnGazoClear.TabIndex = 2006
        Me.btnGazoClear.TabStop = False
        Me.btnGazoClear.Text = "クリア"
        Me.btnGazoClear.UseVisualStyleBackColor = False
        Me.btnGazoClear.Visible = False
        '
        'btnSentaku
        '
        Me.btnSentaku.BackColor = System.Drawing.SystemColors.Control
        Me.btnSentaku.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSentaku.Location = New System.Drawing.Point(518, 3)
        Me.btnSentaku.Name = "btnSentaku"
        Me.btnSentaku.Size = New System.Drawing.Size(73, 30)
        Me.btnSentaku.TabIndex = 2005
        Me.btnSentaku.TabStop = False
        Me.btnSentaku.Text = "選択"
        Me.btnSentaku.UseVisualStyleBackColor = False
        Me.btnSentaku.Visible = False
        '
        'txtMemo
        '
        Me.txtMemo.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMemo.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtMemo.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMemo.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtMemo.HighlightText = True
        Me.txtMemo.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtMemo.Location = New System.Drawing.Point(49, 331)
        Me.txtMemo.MaxLength = 100
        Me.txtMemo.MoveType = ComControl.ComEdit.遷移タイプ.DownEnter
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.NextControl = Me.txtBirthdayY
        Me.txtMemo.NoChangeBackColor = False
        Me.txtMemo.ScrollBarControl = False
        Me.txtMemo.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtMemo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMemo.ShowContextMenu = False
        Me.txtMemo.Size = New System.Drawing.Size(579, 80)
        Me.txtMemo.TabIndex = 19
        Me.txtMemo.TagSave = False
        Me.txtMemo.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtMemo.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtAddr
        '
        Me.txtAddr.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtAddr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAddr.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtAddr.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAddr.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtAddr.HighlightText = True
        Me.txtAddr.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAddr.Location = New System.Drawing.Point(101, 83)
        Me.txtAddr.MaxLength = 100
        Me.txtAddr.MoveType = ComControl.ComEdit.遷移タイプ.DownEnter
        Me.txtAddr.Multiline = True
        Me.txtAddr.Name = "txtAddr"
        Me.txtAddr.NextControl = Me.txtTel
        Me.txtAddr.NoChangeBackColor = False
        Me.txtAddr.ScrollBarControl = False
        Me.txtAddr.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtAddr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddr.ShowContextMenu = False
        Me.txtAddr.Size = New System.Drawing.Size(201, 63)
        Me.txtAddr.TabIndex = 1
        Me.txtAddr.TagSave = False
        Me.txtAddr.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtAddr.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtTel
        '
        Me.txtTel.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTel.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtTel.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTel.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtTel.HighlightText = True
        Me.txtTel.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTel.Location = New System.Drawing.Point(101, 155)
        Me.txtTel.MaxLength = 20
        Me.txtTel.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtTel.Name = "txtTel"
        Me.txtTel.NoChangeBackColor = False
        Me.txtTel.ScrollBarControl = True
        Me.txtTel.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtTel.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTel.ShowContextMenu = False
        Me.txtTel.Size = New System.Drawing.Size(148, 24)
        Me.txtTel.TabIndex = 2
        Me.txtTel.TagSave = False
        Me.txtTel.Text = "03-XX34-45XX"
        Me.txtTel.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtTel.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtTel.WordWrap = False
        Me.txtTel.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtFamilyKan5
        '
        Me.txtFamilyKan5.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFamilyKan5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFamilyKan5.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtFamilyKan5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFamilyKan5.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtFamilyKan5.HighlightText = True
        Me.txtFamilyKan5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFamilyKan5.Location = New System.Drawing.Point(588, 292)
        Me.txtFamilyKan5.MaxLength = 10
        Me.txtFamilyKan5.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtFamilyKan5.Name = "txtFamilyKan5"
        Me.txtFamilyKan5.NoChangeBackColor = False
        Me.txtFamilyKan5.ScrollBarControl = True
        Me.txtFamilyKan5.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtFamilyKan5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFamilyKan5.ShowContextMenu = False
        Me.txtFamilyKan5.Size = New System.Drawing.Size(40, 24)
        Me.txtFamilyKan5.TabIndex = 18
        Me.txtFamilyKan5.TagSave = False
        Me.txtFamilyKan5.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtFamilyKan5.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtFamilyKan5.WordWrap = False
        Me.txtFamilyKan5.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtFamilyKan4
        '
        Me.txtFamilyKan4.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFamilyKan4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFamilyKan4.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtFamilyKan4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFamilyKan4.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtFamilyKan4.HighlightText = True
        Me.txtFamilyKan4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFamilyKan4.Location = New System.Drawing.Point(588, 265)
        Me.txtFamilyKan4.MaxLength = 10
        Me.txtFamilyKan4.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtFamilyKan4.Name = "txtFamilyKan4"
        Me.txtFamilyKan4.NoChangeBackColor = False
        Me.txtFamilyKan4.ScrollBarControl = True
        Me.txtFamilyKan4.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtFamilyKan4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFamilyKan4.ShowContextMenu = False
        Me.txtFamilyKan4.Size = New System.Drawing.Size(40, 24)
        Me.txtFamilyKan4.TabIndex = 16
        Me.txtFamilyKan4.TagSave = False
        Me.txtFamilyKan4.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtFamilyKan4.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtFamilyKan4.WordWrap = False
        Me.txtFamilyKan4.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtFamilyKan3
        '
        Me.txtFamilyKan3.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFamilyKan3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFamilyKan3.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtFamilyKan3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFamilyKan3.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtFamilyKan3.HighlightText = True
        Me.txtFamilyKan3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFamilyKan3.Location = New System.Drawing.Point(588, 239)
        Me.txtFamilyKan3.MaxLength = 10
        Me.txtFamilyKan3.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtFamilyKan3.Name = "txtFamilyKan3"
        Me.txtFamilyKan3.NoChangeBackColor = False
        Me.txtFamilyKan3.ScrollBarControl = True
        Me.txtFamilyKan3.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtFamilyKan3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFamilyKan3.ShowContextMenu = False
        Me.txtFamilyKan3.Size = New System.Drawing.Size(40, 24)
        Me.txtFamilyKan3.TabIndex = 14
        Me.txtFamilyKan3.TagSave = False
        Me.txtFamilyKan3.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtFamilyKan3.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtFamilyKan3.WordWrap = False
        Me.txtFamilyKan3.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtFamilyKan2
        '
        Me.txtFamilyKan2.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFamilyKan2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFamilyKan2.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtFamilyKan2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFamilyKan2.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtFamilyKan2.HighlightText = True
        Me.txtFamilyKan2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFamilyKan2.Location = New System.Drawing.Point(588, 213)
        Me.txtFamilyKan2.MaxLength = 10
        Me.txtFamilyKan2.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtFamilyKan2.Name = "txtFamilyKan2"
        Me.txtFamilyKan2.NoChangeBackColor = False
        Me.txtFamilyKan2.ScrollBarControl = True
        Me.txtFamilyKan2.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtFamilyKan2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFamilyKan2.ShowContextMenu = False
        Me.txtFamilyKan2.Size = New System.Drawing.Size(40, 24)
        Me.txtFamilyKan2.TabIndex = 12
        Me.txtFamilyKan2.TagSave = False
        Me.txtFamilyKan2.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtFamilyKan2.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtFamilyKan2.WordWrap = False
        Me.txtFamilyKan2.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtFamilyKan1
        '
        Me.txtFamilyKan1.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFamilyKan1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFamilyKan1.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtFamilyKan1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFamilyKan1.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtFamilyKan1.HighlightText = True
        Me.txtFamilyKan1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFamilyKan1.Location = New System.Drawing.Point(588, 187)
        Me.txtFamilyKan1.MaxLength = 10
        Me.txtFamilyKan1.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtFamilyKan1.Name = "txtFamilyKan1"
        Me.txtFamilyKan1.NoChangeBackColor = False
        Me.txtFamilyKan1.ScrollBarControl = True
        Me.txtFamilyKan1.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtFamilyKan1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFamilyKan1.ShowContextMenu = False
        Me.txtFamilyKan1.Size = New System.Drawing.Size(40, 24)
        Me.txtFamilyKan1.TabIndex = 10
        Me.txtFamilyKan1.TagSave = False
        Me.txtFamilyKan1.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtFamilyKan1.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtFamilyKan1.WordWrap = False
        Me.txtFamilyKan1.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtFamilyName5
        '
        Me.txtFamilyName5.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFamilyName5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFamilyName5.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtFamilyName5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFamilyName5.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtFamilyName5.HighlightText = True
        Me.txtFamilyName5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFamilyName5.LengthAsByte = True
        Me.txtFamilyName5.Location = New System.Drawing.Point(427, 292)
        Me.txtFamilyName5.MaxLength = 40
        Me.txtFamilyName5.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtFamilyName5.Name = "txtFamilyName5"
        Me.txtFamilyName5.NoChangeBackColor = False
        Me.txtFamilyName5.ScrollBarControl = True
        Me.txtFamilyName5.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtFamilyName5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFamilyName5.ShowContextMenu = False
        Me.txtFamilyName5.Size = New System.Drawing.Size(125, 24)
        Me.txtFamilyName5.TabIndex = 17
        Me.txtFamilyName5.TagSave = False
        Me.txtFamilyName5.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtFamilyName5.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtFamilyName5.WordWrap = False
        Me.txtFamilyName5.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtFamilyName4
        '
        Me.txtFamilyName4.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFamilyName4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFamilyName4.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtFamilyName4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFamilyName4.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtFamilyName4.HighlightText = True
        Me.txtFamilyName4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFamilyName4.LengthAsByte = True
        Me.txtFamilyName4.Location = New System.Drawing.Point(427, 265)
        Me.txtFamilyName4.MaxLength = 40
        Me.txtFamilyName4.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtFamilyName4.Name = "txtFamilyName4"
        Me.txtFamilyName4.NoChangeBackColor = False
        Me.txtFamilyName4.ScrollBarControl = True
        Me.txtFamilyName4.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtFamilyName4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFamilyName4.ShowContextMenu = False
        Me.txtFamilyName4.Size = New System.Drawing.Size(125, 24)
        Me.txtFamilyName4.TabIndex = 15
        Me.txtFamilyName4.TagSave = False
        Me.txtFamilyName4.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtFamilyName4.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtFamilyName4.WordWrap = False
        Me.txtFamilyName4.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtFamilyName3
        '
        Me.txtFamilyName3.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFamilyName3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFamilyName3.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtFamilyName3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFamilyName3.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtFamilyName3.HighlightText = True
        Me.txtFamilyName3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFamilyName3.LengthAsByte = True
        Me.txtFamilyName3.Location = New System.Drawing.Point(427, 239)
        Me.txtFamilyName3.MaxLength = 40
        Me.txtFamilyName3.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtFamilyName3.Name = "txtFamilyName3"
        Me.txtFamilyName3.NoChangeBackColor = False
        Me.txtFamilyName3.ScrollBarControl = True
        Me.txtFamilyName3.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtFamilyName3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFamilyName3.ShowContextMenu = False
        Me.txtFamilyName3.Size = New System.Drawing.Size(125, 24)
        Me.txtFamilyName3.TabIndex = 13
        Me.txtFamilyName3.TagSave = False
        Me.txtFamilyName3.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtFamilyName3.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtFamilyName3.WordWrap = False
        Me.txtFamilyName3.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtFamilyName2
        '
        Me.txtFamilyName2.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFamilyName2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFamilyName2.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtFamilyName2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFamilyName2.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtFamilyName2.HighlightText = True
        Me.txtFamilyName2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFamilyName2.LengthAsByte = True
        Me.txtFamilyName2.Location = New System.Drawing.Point(427, 213)
        Me.txtFamilyName2.MaxLength = 40
        Me.txtFamilyName2.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtFamilyName2.Name = "txtFamilyName2"
        Me.txtFamilyName2.NoChangeBackColor = False
        Me.txtFamilyName2.ScrollBarControl = True
        Me.txtFamilyName2.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtFamilyName2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFamilyName2.ShowContextMenu = False
        Me.txtFamilyName2.Size = New System.Drawing.Size(125, 24)
        Me.txtFamilyName2.TabIndex = 11
        Me.txtFamilyName2.TagSave = False
        Me.txtFamilyName2.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtFamilyName2.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtFamilyName2.WordWrap = False
        Me.txtFamilyName2.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtFamilyName1
        '
        Me.txtFamilyName1.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFamilyName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFamilyName1.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtFamilyName1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFamilyName1.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtFamilyName1.HighlightText = True
        Me.txtFamilyName1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFamilyName1.LengthAsByte = True
        Me.txtFamilyName1.Location = New System.Drawing.Point(427, 187)
        Me.txtFamilyName1.MaxLength = 40
        Me.txtFamilyName1.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtFamilyName1.Name = "txtFamilyName1"
        Me.txtFamilyName1.NoChangeBackColor = False
        Me.txtFamilyName1.ScrollBarControl = True
        Me.txtFamilyName1.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtFamilyName1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFamilyName1.ShowContextMenu = False
        Me.txtFamilyName1.Size = New System.Drawing.Size(125, 24)
        Me.txtFamilyName1.TabIndex = 9
        Me.txtFamilyName1.TagSave = False
        Me.txtFamilyName1.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtFamilyName1.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtFamilyName1.WordWrap = False
        Me.txtFamilyName1.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtHogosyaKan
        '
        Me.txtHogosyaKan.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHogosyaKan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHogosyaKan.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHogosyaKan.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtHogosyaKan.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHogosyaKan.HighlightText = True
        Me.txtHogosyaKan.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHogosyaKan.Location = New System.Drawing.Point(588, 153)
        Me.txtHogosyaKan.MaxLength = 10
        Me.txtHogosyaKan.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtHogosyaKan.Name = "txtHogosyaKan"
        Me.txtHogosyaKan.NoChangeBackColor = False
        Me.txtHogosyaKan.ScrollBarControl = True
        Me.txtHogosyaKan.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtHogosyaKan.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHogosyaKan.ShowContextMenu = False
        Me.txtHogosyaKan.Size = New System.Drawing.Size(40, 24)
        Me.txtHogosyaKan.TabIndex = 8
        Me.txtHogosyaKan.TagSave = False
        Me.txtHogosyaKan.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHogosyaKan.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtHogosyaKan.WordWrap = False
        Me.txtHogosyaKan.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtHogosyaName
        '
        Me.txtHogosyaName.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHogosyaName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHogosyaName.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHogosyaName.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtHogosyaName.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHogosyaName.HighlightText = True
        Me.txtHogosyaName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHogosyaName.LengthAsByte = True
        Me.txtHogosyaName.Location = New System.Drawing.Point(427, 154)
        Me.txtHogosyaName.MaxLength = 40
        Me.txtHogosyaName.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtHogosyaName.Name = "txtHogosyaName"
        Me.txtHogosyaName.NoChangeBackColor = False
        Me.txtHogosyaName.ScrollBarControl = True
        Me.txtHogosyaName.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtHogosyaName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHogosyaName.ShowContextMenu = False
        Me.txtHogosyaName.Size = New System.Drawing.Size(125, 24)
        Me.txtHogosyaName.TabIndex = 7
        Me.txtHogosyaName.TagSave = False
        Me.txtHogosyaName.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHogosyaName.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtHogosyaName.WordWrap = False
        Me.txtHogosyaName.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtKinkyuName
        '
        Me.txtKinkyuName.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKinkyuName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKinkyuName.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKinkyuName.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKinkyuName.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKinkyuName.HighlightText = True
        Me.txtKinkyuName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKinkyuName.Location = New System.Drawing.Point(101, 290)
        Me.txtKinkyuName.MaxLength = 20
        Me.txtKinkyuName.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtKinkyuName.Name = "txtKinkyuName"
        Me.txtKinkyuName.NoChangeBackColor = False
        Me.txtKinkyuName.ScrollBarControl = True
        Me.txtKinkyuName.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtKinkyuName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtKinkyuName.ShowContextMenu = False
        Me.txtKinkyuName.Size = New System.Drawing.Size(208, 24)
        Me.txtKinkyuName.TabIndex = 6
        Me.txtKinkyuName.TagSave = False
        Me.txtKinkyuName.Text = "（有）　○○商店"
        Me.txtKinkyuName.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKinkyuName.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtKinkyuName.WordWrap = False
        Me.txtKinkyuName.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtTelK2
        '
        Me.txtTelK2.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTelK2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTelK2.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtTelK2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTelK2.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtTelK2.HighlightText = True
        Me.txtTelK2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTelK2.Location = New System.Drawing.Point(101, 254)
        Me.txtTelK2.MaxLength = 20
        Me.txtTelK2.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtTelK2.Name = "txtTelK2"
        Me.txtTelK2.NoChangeBackColor = False
        Me.txtTelK2.ScrollBarControl = True
        Me.txtTelK2.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtTelK2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTelK2.ShowContextMenu = False
        Me.txtTelK2.Size = New System.Drawing.Size(148, 24)
        Me.txtTelK2.TabIndex = 5
        Me.txtTelK2.TagSave = False
        Me.txtTelK2.Text = "03-XX34-45XX"
        Me.txtTelK2.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtTelK2.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtTelK2.WordWrap = False
        Me.txtTelK2.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtTelK1
        '
        Me.txtTelK1.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTelK1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTelK1.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtTelK1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTelK1.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtTelK1.HighlightText = True
        Me.txtTelK1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTelK1.Location = New System.Drawing.Point(101, 223)
        Me.txtTelK1.MaxLength = 20
        Me.txtTelK1.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtTelK1.Name = "txtTelK1"
        Me.txtTelK1.NoChangeBackColor = False
        Me.txtTelK1.ScrollBarControl = True
        Me.txtTelK1.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtTelK1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTelK1.ShowContextMenu = False
        Me.txtTelK1.Size = New System.Drawing.Size(148, 24)
        Me.txtTelK1.TabIndex = 4
        Me.txtTelK1.TagSave = False
        Me.txtTelK1.Text = "03-XX34-45XX"
        Me.txtTelK1.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtTelK1.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtTelK1.WordWrap = False
        Me.txtTelK1.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtFax
        '
        Me.txtFax.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFax.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtFax.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFax.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtFax.HighlightText = True
        Me.txtFax.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtFax.Location = New System.Drawing.Point(101, 189)
        Me.txtFax.MaxLength = 20
        Me.txtFax.MoveType = ComControl.ComEdit.遷移タイプ.Enter
        Me.txtFax.Name = "txtFax"
        Me.txtFax.NoChangeBackColor = False
        Me.txtFax.ScrollBarControl = True
        Me.txtFax.ScrollBarMode = GrapeCity.Win.Input.Interop.ScrollBarMode.Always
        Me.txtFax.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFax.ShowContextMenu = False
        Me.txtFax.Size = New System.Drawing.Size(148, 24)
        Me.txtFax.TabIndex = 3
        Me.txtFax.TagSave = False
        Me.txtFax.Text = "03-XX34-45XX"
        Me.txtFax.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtFax.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtFax.WordWrap = False
        Me.txtFax.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
        '
        'txtPost
        '
        Me.txtPost.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPost.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPost.Format = New GrapeCity.Win.Input.Interop.MaskFormat("\D{3}-\D{4}", "", "")
        Me.txtPost.HighlightText = GrapeCity.Win.Input.Interop.HighlightText.All
        Me.txtPost.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPost.Location = New System.Drawing.Point(101, 51)
        Me.txtPost.MoveType = ComControl.ComMask.遷移タイプ.Enter
        Me.txtPost.Name = "txtPost"
        Me.txtPost.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtPost.Size = New System.Drawing.Size(74, 25)
        Me.txtPost.TabIndex = 0
        Me.txtPost.TagSave = False
        Me.txtPost.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Near
        Me.txtPost.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtPost.Value = ""
        '
        'Label31
        '
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label31.Location = New System.Drawing.Point(419, 149)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(158, 35)
        Me.Label31.TabIndex = 1968
        '
        'Label30
        '
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label30.Location = New System.Drawing.Point(97, 284)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(247, 37)
        Me.Label30.TabIndex = 1975
        '
        'Label29
        '
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label29.Location = New System.Drawing.Point(97, 217)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(247, 68)
        Me.Label29.TabIndex = 1973
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(97, 183)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(247, 35)
        Me.Label1.TabIndex = 1971
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(97, 149)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(247, 35)
        Me.Label2.TabIndex = 1969
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(97, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(247, 71)
        Me.Label3.TabIndex = 1966
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(97, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(247, 35)
        Me.Label6.TabIndex = 1963
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(7, 45)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(91, 35)
        Me.Label19.TabIndex = 1961
        Me.Label19.Text = "郵便番号"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Navy
        Me.Label23.Location = New System.Drawing.Point(8, 331)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(35, 23)
        Me.Label23.TabIndex = 1964
        Me.Label23.Text = "メモ"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(576, 128)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(67, 22)
        Me.Label21.TabIndex = 1962
        Me.Label21.Text = "関係"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label20.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(7, 79)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(91, 71)
        Me.Label20.TabIndex = 1965
        Me.Label20.Text = "住　　所"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label22.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(7, 149)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(91, 35)
        Me.Label22.TabIndex = 1967
        Me.Label22.Text = "電話番号"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(7, 183)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(91, 35)
        Me.Label24.TabIndex = 1970
        Me.Label24.Text = "FAX番号"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label25.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(343, 183)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(77, 138)
        Me.Label25.TabIndex = 1979
        Me.Label25.Text = "家族氏名"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label32.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(7, 217)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(91, 68)
        Me.Label32.TabIndex = 1972
        Me.Label32.Text = "緊急連絡先" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(携帯)"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label38.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(343, 45)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(77, 105)
        Me.Label38.TabIndex = 1976
        Me.Label38.Text = "画像"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label33.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(343, 149)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(77, 35)
        Me.Label33.TabIndex = 1977
        Me.Label33.Text = "保護者名"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label34.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(7, 284)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(91, 37)
        Me.Label34.TabIndex = 1974
        Me.Label34.Text = "緊急連絡先の名称"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label39
        '
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label39.Location = New System.Drawing.Point(419, 183)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(158, 138)
        Me.Label39.TabIndex = 1980
        '
        'Label40
        '
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label40.Location = New System.Drawing.Point(576, 183)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(67, 138)
        Me.Label40.TabIndex = 1981
        '
        'Label41
        '
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label41.Location = New System.Drawing.Point(576, 149)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(67, 35)
        Me.Label41.TabIndex = 1978
        '
        'pcbJidoPicture
        '
        Me.pcbJidoPicture.BackColor = System.Drawing.Color.Transparent
        Me.pcbJidoPicture.FontSize = 9.0!
        Me.pcbJidoPicture.FrameImage = "I_アバター枠_ログイン"
        Me.pcbJidoPicture.FrameSize = 5
        Me.pcbJidoPicture.ImageName = "I_アバターデフォルト"
        Me.pcbJidoPicture.Location = New System.Drawing.Point(448, 48)
        Me.pcbJidoPicture.Name = "pcbJidoPicture"
        Me.pcbJidoPicture.Size = New System.Drawing.Size(100, 100)
        Me.pcbJidoPicture.TabIndex = 2008
        Me.pcbJidoPicture.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(419, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(158, 105)
        Me.Label4.TabIndex = 2009
        '
        'lstJido
        '
        Me.lstJido.Location = New System.Drawing.Point(4, 4)
        Me.lstJido.Margin = New System.Windows.Forms.Padding(10)
        Me.lstJido.Name = "lstJido"
        Me.lstJido.SelectedIndex = -1
        Me.lstJido.SelectedValue = ""
        Me.lstJido.Size = New System.Drawing.Size(160, 551)
        Me.lstJido.TabIndex = 0
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.Transparent
        Me.btnClear.ImageName = "クリア"
        Me.btnClear.Location = New System.Drawing.Point(14, 0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(185, 33)
        Me.btnClear.TabIndex = 0
        '
        'btnIchiranhyo
        '
        Me.btnIchiranhyo.BackColor = System.Drawing.Color.Transparent
        Me.btnIchiranhyo.ImageName = "B_一覧表入力"
        Me.btnIchiranhyo.Location = New System.Drawing.Point(14, 531)
        Me.btnIchiranhyo.Name = "btnIchiranhyo"
        Me.btnIchiranhyo.Size = New System.Drawing.Size(185, 33)
        Me.btnIchiranhyo.TabIndex = 1
        '
        'F_JidouFamily
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 689)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.教卓ソフト
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.児童名簿
        Me.Name = "F_JidouFamily"
        Me.Tag = ""
        Me.Title = "家庭情報"
        Me.UNDOREDO使用 = True
        Me.UNDOREDO児童リスト = Me.lstJido
        Me.UseMaximumButton = False
        Me.全校年度コンボ使用 = False
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.なし
        Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.メニュー
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.なし
        Me.Controls.SetChildIndex(Me.btnTenkey, 0)
        Me.Controls.SetChildIndex(Me.pnlUndoRedo, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.cmbClass, 0)
        Me.Controls.SetChildIndex(Me.pnlBase, 0)
        Me.Controls.SetChildIndex(Me.pnlRight, 0)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlFill.ResumeLayout(False)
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
        Me.cmsMenuPic.ResumeLayout(False)
        Me.cmsMenu.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.txtSeitoNameF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTensyutsuD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTensyutsuM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTensyutsuY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBirthdayD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBirthdayM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBirthdayY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.txtMemo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFamilyKan5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFamilyKan4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFamilyKan3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFamilyKan2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFamilyKan1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFamilyName5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFamilyName4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFamilyName3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFamilyName2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFamilyName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHogosyaKan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHogosyaName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKinkyuName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTelK2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTelK1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbJidoPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
