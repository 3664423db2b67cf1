<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_HYOKAHEN
    Inherits ComControl.ComHimaFormB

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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblKanten4 = New System.Windows.Forms.Label()
        Me.lblKanten3 = New System.Windows.Forms.Label()
        Me.lblKanten2 = New System.Windows.Forms.Label()
        Me.lblKanten1 = New System.Windows.Forms.Label()
        Me.lblKanten0 = New System.Windows.Forms.Label()
        Me.btnRead4 = New ComControl.ComButton()
        Me.lblBtnBack4 = New System.Windows.Forms.Label()
        Me.btnRead3 = New ComControl.ComButton()
        Me.lblBtnBack3 = New System.Windows.Forms.Label()
        Me.btnRead2 = New ComControl.ComButton()
        Me.lblBtnBack2 = New System.Windows.Forms.Label()
        Me.btnRead1 = New ComControl.ComButton()
        Me.lblBtnBack1 = New System.Windows.Forms.Label()
        Me.btnRead0 = New ComControl.ComButton()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblBtnBack0 = New System.Windows.Forms.Label()
        Me.txtKanten0 = New ComControl.ComEdit()
        Me.txtKanten1 = New ComControl.ComEdit()
        Me.txtKanten2 = New ComControl.ComEdit()
        Me.txtKanten3 = New ComControl.ComEdit()
        Me.txtKanten4 = New ComControl.ComEdit()
        Me.btnAllRead = New ComControl.ComButton()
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
        CType(Me.txtKanten0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKanten1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKanten2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKanten3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKanten4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(989, 12)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(854, 12)
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.btnAllRead)
        Me.pnlFill.Controls.Add(Me.Label3)
        Me.pnlFill.Controls.Add(Me.lblKanten4)
        Me.pnlFill.Controls.Add(Me.lblKanten3)
        Me.pnlFill.Controls.Add(Me.lblKanten2)
        Me.pnlFill.Controls.Add(Me.lblKanten1)
        Me.pnlFill.Controls.Add(Me.lblKanten0)
        Me.pnlFill.Controls.Add(Me.btnRead4)
        Me.pnlFill.Controls.Add(Me.lblBtnBack4)
        Me.pnlFill.Controls.Add(Me.btnRead3)
        Me.pnlFill.Controls.Add(Me.lblBtnBack3)
        Me.pnlFill.Controls.Add(Me.btnRead2)
        Me.pnlFill.Controls.Add(Me.lblBtnBack2)
        Me.pnlFill.Controls.Add(Me.btnRead1)
        Me.pnlFill.Controls.Add(Me.lblBtnBack1)
        Me.pnlFill.Controls.Add(Me.btnRead0)
        Me.pnlFill.Controls.Add(Me.Label25)
        Me.pnlFill.Controls.Add(Me.Label27)
        Me.pnlFill.Controls.Add(Me.lblBtnBack0)
        Me.pnlFill.Controls.Add(Me.txtKanten4)
        Me.pnlFill.Controls.Add(Me.txtKanten3)
        Me.pnlFill.Controls.Add(Me.txtKanten2)
        Me.pnlFill.Controls.Add(Me.txtKanten1)
        Me.pnlFill.Controls.Add(Me.txtKanten0)
        Me.pnlFill.Size = New System.Drawing.Size(1090, 558)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(32, 7)
        '
        'pnlBase
        '
        Me.pnlBase.MinimumSize = New System.Drawing.Size(1118, 620)
        Me.pnlBase.Size = New System.Drawing.Size(1118, 620)
        '
        'picSubject7
        '
        Me.picSubject7.Size = New System.Drawing.Size(1052, 47)
        '
        'picSubject8
        '
        Me.picSubject8.Location = New System.Drawing.Point(1083, 571)
        '
        'btnExcel
        '
        Me.btnExcel.Location = New System.Drawing.Point(960, 7)
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(1000, 7)
        '
        'picSubject9
        '
        Me.picSubject9.Size = New System.Drawing.Size(1052, 526)
        '
        'picSubject2
        '
        Me.picSubject2.Size = New System.Drawing.Size(1052, 47)
        '
        'picSubject3
        '
        Me.picSubject3.Location = New System.Drawing.Point(1083, 0)
        '
        'picSubject5
        '
        Me.picSubject5.Location = New System.Drawing.Point(1083, 46)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(642, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(427, 13)
        Me.Label3.TabIndex = 1504
        Me.Label3.Text = "※光文書院の文例を再読み込みするときは「再読込」を押します。"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKanten4
        '
        Me.lblKanten4.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.lblKanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKanten4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKanten4.Location = New System.Drawing.Point(11, 243)
        Me.lblKanten4.Name = "lblKanten4"
        Me.lblKanten4.Size = New System.Drawing.Size(145, 42)
        Me.lblKanten4.TabIndex = 1503
        Me.lblKanten4.Text = "言語"
        Me.lblKanten4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKanten3
        '
        Me.lblKanten3.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.lblKanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKanten3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKanten3.Location = New System.Drawing.Point(11, 202)
        Me.lblKanten3.Name = "lblKanten3"
        Me.lblKanten3.Size = New System.Drawing.Size(145, 42)
        Me.lblKanten3.TabIndex = 1502
        Me.lblKanten3.Text = "読む"
        Me.lblKanten3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKanten2
        '
        Me.lblKanten2.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.lblKanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKanten2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKanten2.Location = New System.Drawing.Point(11, 161)
        Me.lblKanten2.Name = "lblKanten2"
        Me.lblKanten2.Size = New System.Drawing.Size(145, 42)
        Me.lblKanten2.TabIndex = 1501
        Me.lblKanten2.Text = "書く"
        Me.lblKanten2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKanten1
        '
        Me.lblKanten1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.lblKanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKanten1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKanten1.Location = New System.Drawing.Point(11, 120)
        Me.lblKanten1.Name = "lblKanten1"
        Me.lblKanten1.Size = New System.Drawing.Size(145, 42)
        Me.lblKanten1.TabIndex = 1500
        Me.lblKanten1.Text = "話す・聞く"
        Me.lblKanten1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKanten0
        '
        Me.lblKanten0.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.lblKanten0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKanten0.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKanten0.Location = New System.Drawing.Point(11, 79)
        Me.lblKanten0.Name = "lblKanten0"
        Me.lblKanten0.Size = New System.Drawing.Size(145, 42)
        Me.lblKanten0.TabIndex = 1499
        Me.lblKanten0.Text = "関心・意欲・態度"
        Me.lblKanten0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRead4
        '
        Me.btnRead4.BackColor = System.Drawing.SystemColors.Control
        Me.btnRead4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRead4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRead4.ForeColor = System.Drawing.Color.Black
        Me.btnRead4.Location = New System.Drawing.Point(1009, 246)
        Me.btnRead4.Name = "btnRead4"
        Me.btnRead4.Size = New System.Drawing.Size(64, 37)
        Me.btnRead4.TabIndex = 9
        Me.btnRead4.TabStop = False
        Me.btnRead4.Text = "再読込"
        Me.btnRead4.UseVisualStyleBackColor = False
        '
        'lblBtnBack4
        '
        Me.lblBtnBack4.BackColor = System.Drawing.Color.White
        Me.lblBtnBack4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBtnBack4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBtnBack4.ForeColor = System.Drawing.Color.Green
        Me.lblBtnBack4.Location = New System.Drawing.Point(1003, 243)
        Me.lblBtnBack4.Name = "lblBtnBack4"
        Me.lblBtnBack4.Size = New System.Drawing.Size(76, 42)
        Me.lblBtnBack4.TabIndex = 1497
        Me.lblBtnBack4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRead3
        '
        Me.btnRead3.BackColor = System.Drawing.SystemColors.Control
        Me.btnRead3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRead3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRead3.ForeColor = System.Drawing.Color.Black
        Me.btnRead3.Location = New System.Drawing.Point(1009, 205)
        Me.btnRead3.Name = "btnRead3"
        Me.btnRead3.Size = New System.Drawing.Size(64, 37)
        Me.btnRead3.TabIndex = 7
        Me.btnRead3.TabStop = False
        Me.btnRead3.Text = "再読込"
        Me.btnRead3.UseVisualStyleBackColor = False
        '
        'lblBtnBack3
        '
        Me.lblBtnBack3.BackColor = System.Drawing.Color.White
        Me.lblBtnBack3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBtnBack3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBtnBack3.ForeColor = System.Drawing.Color.Green
        Me.lblBtnBack3.Location = New System.Drawing.Point(1003, 202)
        Me.lblBtnBack3.Name = "lblBtnBack3"
        Me.lblBtnBack3.Size = New System.Drawing.Size(76, 42)
        Me.lblBtnBack3.TabIndex = 1495
        Me.lblBtnBack3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRead2
        '
        Me.btnRead2.BackColor = System.Drawing.SystemColors.Control
        Me.btnRead2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRead2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRead2.ForeColor = System.Drawing.Color.Black
        Me.btnRead2.Location = New System.Drawing.Point(1009, 164)
        Me.btnRead2.Name = "btnRead2"
        Me.btnRead2.Size = New System.Drawing.Size(64, 37)
        Me.btnRead2.TabIndex = 5
        Me.btnRead2.TabStop = False
        Me.btnRead2.Text = "再読込"
        Me.btnRead2.UseVisualStyleBackColor = False
        '
        'lblBtnBack2
        '
        Me.lblBtnBack2.BackColor = System.Drawing.Color.White
        Me.lblBtnBack2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBtnBack2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBtnBack2.ForeColor = System.Drawing.Color.Green
        Me.lblBtnBack2.Location = New System.Drawing.Point(1003, 161)
        Me.lblBtnBack2.Name = "lblBtnBack2"
        Me.lblBtnBack2.Size = New System.Drawing.Size(76, 42)
        Me.lblBtnBack2.TabIndex = 1493
        Me.lblBtnBack2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRead1
        '
        Me.btnRead1.BackColor = System.Drawing.SystemColors.Control
        Me.btnRead1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRead1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRead1.ForeColor = System.Drawing.Color.Black
        Me.btnRead1.Location = New System.Drawing.Point(1009, 123)
        Me.btnRead1.Name = "btnRead1"
        Me.btnRead1.Size = New System.Drawing.Size(64, 37)
        Me.btnRead1.TabIndex = 3
        Me.btnRead1.TabStop = False
        Me.btnRead1.Text = "再読込"
        Me.btnRead1.UseVisualStyleBackColor = False
        '
        'lblBtnBack1
        '
        Me.lblBtnBack1.BackColor = System.Drawing.Color.White
        Me.lblBtnBack1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBtnBack1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBtnBack1.ForeColor = System.Drawing.Color.Green
        Me.lblBtnBack1.Location = New System.Drawing.Point(1003, 120)
        Me.lblBtnBack1.Name = "lblBtnBack1"
        Me.lblBtnBack1.Size = New System.Drawing.Size(76, 42)
        Me.lblBtnBack1.TabIndex = 1491
        Me.lblBtnBack1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRead0
        '
        Me.btnRead0.BackColor = System.Drawing.SystemColors.Control
        Me.btnRead0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRead0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRead0.ForeColor = System.Drawing.Color.Black
        Me.btnRead0.Location = New System.Drawing.Point(1009, 82)
        Me.btnRead0.Name = "btnRead0"
        Me.btnRead0.Size = New System.Drawing.Size(64, 37)
        Me.btnRead0.TabIndex = 1
        Me.btnRead0.TabStop = False
        Me.btnRead0.Text = "再読込"
        Me.btnRead0.UseVisualStyleBackColor = False
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label25.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.Location = New System.Drawing.Point(11, 48)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(145, 32)
        Me.Label25.TabIndex = 1486
        Me.Label25.Text = "観点"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label27.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.Location = New System.Drawing.Point(155, 48)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(924, 32)
        Me.Label27.TabIndex = 1487
        Me.Label27.Text = "評価の観点(全角40文字まで)"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBtnBack0
        '
        Me.lblBtnBack0.BackColor = System.Drawing.Color.White
        Me.lblBtnBack0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBtnBack0.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBtnBack0.ForeColor = System.Drawing.Color.Green
        Me.lblBtnBack0.Location = New System.Drawing.Point(1003, 79)
        Me.lblBtnBack0.Name = "lblBtnBack0"
        Me.lblBtnBack0.Size = New System.Drawing.Size(76, 42)
        Me.lblBtnBack0.TabIndex = 1489
        Me.lblBtnBack0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtKanten0
        '
        Me.txtKanten0.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKanten0.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKanten0.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKanten0.Location = New System.Drawing.Point(155, 79)
        Me.txtKanten0.MoveType = ComControl.ComEdit.遷移タイプ.キー
        Me.txtKanten0.Name = "txtKanten0"
        Me.txtKanten0.NoChangeBackColor = False
        Me.txtKanten0.ScrollBarControl = True
        Me.txtKanten0.Size = New System.Drawing.Size(849, 42)
        Me.txtKanten0.TabIndex = 0
        Me.txtKanten0.TagSave = False
        Me.txtKanten0.Text = "ComEdit1"
        '
        'txtKanten1
        '
        Me.txtKanten1.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKanten1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKanten1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKanten1.Location = New System.Drawing.Point(155, 120)
        Me.txtKanten1.MoveType = ComControl.ComEdit.遷移タイプ.キー
        Me.txtKanten1.Name = "txtKanten1"
        Me.txtKanten1.NoChangeBackColor = False
        Me.txtKanten1.ScrollBarControl = True
        Me.txtKanten1.Size = New System.Drawing.Size(849, 42)
        Me.txtKanten1.TabIndex = 1
        Me.txtKanten1.TagSave = False
        Me.txtKanten1.Text = "ComEdit1"
        '
        'txtKanten2
        '
        Me.txtKanten2.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKanten2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKanten2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKanten2.Location = New System.Drawing.Point(155, 161)
        Me.txtKanten2.MoveType = ComControl.ComEdit.遷移タイプ.キー
        Me.txtKanten2.Name = "txtKanten2"
        Me.txtKanten2.NoChangeBackColor = False
        Me.txtKanten2.ScrollBarControl = True
        Me.txtKanten2.Size = New System.Drawing.Size(849, 42)
        Me.txtKanten2.TabIndex = 2
        Me.txtKanten2.TagSave = False
        Me.txtKanten2.Text = "ComEdit1"
        '
        'txtKanten3
        '
        Me.txtKanten3.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKanten3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKanten3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKanten3.Location = New System.Drawing.Point(155, 202)
        Me.txtKanten3.MoveType = ComControl.ComEdit.遷移タイプ.キー
        Me.txtKanten3.Name = "txtKanten3"
        Me.txtKanten3.NoChangeBackColor = False
        Me.txtKanten3.ScrollBarControl = True
        Me.txtKanten3.Size = New System.Drawing.Size(849, 42)
        Me.txtKanten3.TabIndex = 3
        Me.txtKanten3.TagSave = False
        Me.txtKanten3.Text = "ComEdit1"
        '
        'txtKanten4
        '
        Me.txtKanten4.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKanten4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKanten4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKanten4.Location = New System.Drawing.Point(155, 243)
        Me.txtKanten4.MoveType = ComControl.ComEdit.遷移タイプ.キー
        Me.txtKanten4.Name = "txtKanten4"
        Me.txtKanten4.NoChangeBackColor = False
        Me.txtKanten4.ScrollBarControl = True
        Me.txtKanten4.Size = New System.Drawing.Size(849, 42)
        Me.txtKanten4.TabIndex = 4
        Me.txtKanten4.TagSave = False
        Me.txtKanten4.Text = "ComEdit1"
        '
        'btnAllRead
        '
        Me.btnAllRead.BackColor = System.Drawing.SystemColors.Control
        Me.btnAllRead.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAllRead.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAllRead.ForeColor = System.Drawing.Color.Black
        Me.btnAllRead.Location = New System.Drawing.Point(968, 293)
        Me.btnAllRead.Name = "btnAllRead"
        Me.btnAllRead.Size = New System.Drawing.Size(110, 36)
        Me.btnAllRead.TabIndex = 10
        Me.btnAllRead.TabStop = False
        Me.btnAllRead.Text = "一括再読込"
        Me.btnAllRead.UseVisualStyleBackColor = False
        '
        'F_HYOKAHEN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.EXCELボタン = False
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.編集
        Me.IsSubDialog = True
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.Name = "F_HYOKAHEN"
        Me.Tag = ""
        Me.Title = "観点の編集"
        Me.UseMaximumButton = False
        Me.全面使用 = True
        Me.印刷ボタン = ComControl.ComHimaFormB.印刷種類.印刷不可
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.学期指定なし
        Me.学級コンボ使用 = False
        Me.学級情報使用 = False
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
        CType(Me.txtKanten0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKanten1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKanten2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKanten3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKanten4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblKanten4 As System.Windows.Forms.Label
    Friend WithEvents lblKanten3 As System.Windows.Forms.Label
    Friend WithEvents lblKanten2 As System.Windows.Forms.Label
    Friend WithEvents lblKanten1 As System.Windows.Forms.Label
    Friend WithEvents lblKanten0 As System.Windows.Forms.Label
    Friend WithEvents btnRead4 As ComControl.ComButton
    Friend WithEvents lblBtnBack4 As System.Windows.Forms.Label
    Friend WithEvents btnRead3 As ComControl.ComButton
    Friend WithEvents lblBtnBack3 As System.Windows.Forms.Label
    Friend WithEvents btnRead2 As ComControl.ComButton
    Friend WithEvents lblBtnBack2 As System.Windows.Forms.Label
    Friend WithEvents btnRead1 As ComControl.ComButton
    Friend WithEvents lblBtnBack1 As System.Windows.Forms.Label
    Friend WithEvents btnRead0 As ComControl.ComButton
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblBtnBack0 As System.Windows.Forms.Label
    Friend WithEvents txtKanten4 As ComControl.ComEdit
    Friend WithEvents txtKanten3 As ComControl.ComEdit
    Friend WithEvents txtKanten2 As ComControl.ComEdit
    Friend WithEvents txtKanten1 As ComControl.ComEdit
    Friend WithEvents txtKanten0 As ComControl.ComEdit
    Friend WithEvents btnAllRead As ComControl.ComButton
End Class
