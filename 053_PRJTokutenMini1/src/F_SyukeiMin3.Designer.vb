<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SyukeiMin3
    Inherits ComControl.ComHimaFormC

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
        Me.XlsCreator1 = New ComControl.ComExcel(Me.components)
        Me.lstJido = New ComControl.ComListJido()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lblSansuSoukan2 = New System.Windows.Forms.Label()
        Me.lblSansuSoukan1 = New System.Windows.Forms.Label()
        Me.lblKokugoSoukan5 = New System.Windows.Forms.Label()
        Me.lblSansuSoukan3 = New System.Windows.Forms.Label()
        Me.lblSansuSoukan4 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.lblSansuTest1 = New System.Windows.Forms.Label()
        Me.lblSansuTest2 = New System.Windows.Forms.Label()
        Me.lblSansuTest3 = New System.Windows.Forms.Label()
        Me.lblSansuTest4 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblSansuKanten1 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblSansuPrint1 = New System.Windows.Forms.Label()
        Me.lblSansuPrint2 = New System.Windows.Forms.Label()
        Me.lblKokugoSoukan6 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.lblSansuKanten2 = New System.Windows.Forms.Label()
        Me.lblSansuKanten3 = New System.Windows.Forms.Label()
        Me.lblSansuPrint3 = New System.Windows.Forms.Label()
        Me.lblKokugoSoukan4 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.lblSansuPrint4 = New System.Windows.Forms.Label()
        Me.linePrint = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lblKokugoSoukan1 = New System.Windows.Forms.Label()
        Me.lblKokugoSoukan2 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.lineTest = New System.Windows.Forms.TextBox()
        Me.lblKokugoSoukan3 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblSansuKanten4 = New System.Windows.Forms.Label()
        Me.lblKokugoTest6 = New System.Windows.Forms.Label()
        Me.lblKokugoTest1 = New System.Windows.Forms.Label()
        Me.lblKokugoTest2 = New System.Windows.Forms.Label()
        Me.lblKokugoTest3 = New System.Windows.Forms.Label()
        Me.lblKokugoTest4 = New System.Windows.Forms.Label()
        Me.lblKokugoTest5 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblKokugoPrint6 = New System.Windows.Forms.Label()
        Me.lblKokugoKanten6 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.lblKokugoKanten1 = New System.Windows.Forms.Label()
        Me.pnlGakkiSansu1 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.picSansu = New System.Windows.Forms.PictureBox()
        Me.lblKokugoKanten2 = New System.Windows.Forms.Label()
        Me.lblKokugoKanten3 = New System.Windows.Forms.Label()
        Me.lblKokugoKanten4 = New System.Windows.Forms.Label()
        Me.lblKokugoKanten5 = New System.Windows.Forms.Label()
        Me.lblKokugoPrint1 = New System.Windows.Forms.Label()
        Me.lblKokugoPrint2 = New System.Windows.Forms.Label()
        Me.pnlGakkiKokugo1 = New System.Windows.Forms.Panel()
        Me.picKokugo = New System.Windows.Forms.PictureBox()
        Me.lblKokugoPrint3 = New System.Windows.Forms.Label()
        Me.lblAvg = New System.Windows.Forms.Label()
        Me.lblKokugoPrint4 = New System.Windows.Forms.Label()
        Me.lblKokugoPrint5 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.pnlGengo = New ComControl.ComHimaSubPanel()
        Me.chkGengo = New System.Windows.Forms.CheckBox()
        Me.btnChartSettei = New ComControl.ComHimaButton()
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
        Me.pnlGakkiSansu1.SuspendLayout()
        CType(Me.picSansu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGakkiKokugo1.SuspendLayout()
        CType(Me.picKokugo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGengo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.btnChartSettei)
        Me.pnlRight.Controls.Add(Me.pnlGengo)
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.Label37)
        Me.pnlFill.Controls.Add(Me.lblSansuSoukan2)
        Me.pnlFill.Controls.Add(Me.lblSansuSoukan1)
        Me.pnlFill.Controls.Add(Me.lblKokugoSoukan5)
        Me.pnlFill.Controls.Add(Me.lblSansuSoukan3)
        Me.pnlFill.Controls.Add(Me.lblSansuSoukan4)
        Me.pnlFill.Controls.Add(Me.Label36)
        Me.pnlFill.Controls.Add(Me.lblSansuTest1)
        Me.pnlFill.Controls.Add(Me.lblSansuTest2)
        Me.pnlFill.Controls.Add(Me.lblSansuTest3)
        Me.pnlFill.Controls.Add(Me.lblSansuTest4)
        Me.pnlFill.Controls.Add(Me.Label31)
        Me.pnlFill.Controls.Add(Me.lblSansuKanten1)
        Me.pnlFill.Controls.Add(Me.lblSansuPrint1)
        Me.pnlFill.Controls.Add(Me.lblSansuPrint2)
        Me.pnlFill.Controls.Add(Me.lblKokugoSoukan6)
        Me.pnlFill.Controls.Add(Me.Label49)
        Me.pnlFill.Controls.Add(Me.lblSansuKanten2)
        Me.pnlFill.Controls.Add(Me.lblSansuKanten3)
        Me.pnlFill.Controls.Add(Me.lblSansuPrint3)
        Me.pnlFill.Controls.Add(Me.lblKokugoSoukan4)
        Me.pnlFill.Controls.Add(Me.Label38)
        Me.pnlFill.Controls.Add(Me.lblSansuPrint4)
        Me.pnlFill.Controls.Add(Me.linePrint)
        Me.pnlFill.Controls.Add(Me.Label39)
        Me.pnlFill.Controls.Add(Me.lblKokugoSoukan1)
        Me.pnlFill.Controls.Add(Me.lblKokugoSoukan2)
        Me.pnlFill.Controls.Add(Me.Label54)
        Me.pnlFill.Controls.Add(Me.lineTest)
        Me.pnlFill.Controls.Add(Me.lblKokugoSoukan3)
        Me.pnlFill.Controls.Add(Me.Label26)
        Me.pnlFill.Controls.Add(Me.lblSansuKanten4)
        Me.pnlFill.Controls.Add(Me.lblKokugoTest6)
        Me.pnlFill.Controls.Add(Me.lblKokugoTest1)
        Me.pnlFill.Controls.Add(Me.lblKokugoTest2)
        Me.pnlFill.Controls.Add(Me.lblKokugoTest3)
        Me.pnlFill.Controls.Add(Me.lblKokugoTest4)
        Me.pnlFill.Controls.Add(Me.lblKokugoTest5)
        Me.pnlFill.Controls.Add(Me.Label19)
        Me.pnlFill.Controls.Add(Me.lblKokugoPrint6)
        Me.pnlFill.Controls.Add(Me.lblKokugoKanten6)
        Me.pnlFill.Controls.Add(Me.Label50)
        Me.pnlFill.Controls.Add(Me.lblKokugoKanten1)
        Me.pnlFill.Controls.Add(Me.pnlGakkiSansu1)
        Me.pnlFill.Controls.Add(Me.lblKokugoKanten2)
        Me.pnlFill.Controls.Add(Me.lblKokugoKanten3)
        Me.pnlFill.Controls.Add(Me.lblKokugoKanten4)
        Me.pnlFill.Controls.Add(Me.lblKokugoKanten5)
        Me.pnlFill.Controls.Add(Me.lblKokugoPrint1)
        Me.pnlFill.Controls.Add(Me.lblKokugoPrint2)
        Me.pnlFill.Controls.Add(Me.pnlGakkiKokugo1)
        Me.pnlFill.Controls.Add(Me.lblKokugoPrint3)
        Me.pnlFill.Controls.Add(Me.lblAvg)
        Me.pnlFill.Controls.Add(Me.lblKokugoPrint4)
        Me.pnlFill.Controls.Add(Me.lblKokugoPrint5)
        Me.pnlFill.Controls.Add(Me.Label58)
        Me.pnlFill.Controls.Add(Me.lstJido)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(168, 7)
        '
        'XlsCreator1
        '
        Me.XlsCreator1.AppParams = Nothing
        Me.XlsCreator1.ChangeNameAddressMode = False
        Me.XlsCreator1.ChangeRefSheetAddressMode = False
        Me.XlsCreator1.DoubleMode = False
        Me.XlsCreator1.TemporaryPath = ""
        '
        'lstJido
        '
        Me.lstJido.Location = New System.Drawing.Point(25, 13)
        Me.lstJido.Name = "lstJido"
        Me.lstJido.SelectedIndex = -1
        Me.lstJido.SelectedValue = ""
        Me.lstJido.Size = New System.Drawing.Size(162, 536)
        Me.lstJido.TabIndex = 0
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label37.Location = New System.Drawing.Point(569, 472)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(167, 15)
        Me.Label37.TabIndex = 1688
        Me.Label37.Text = "（各数値は到達率％）"
        '
        'lblSansuSoukan2
        '
        Me.lblSansuSoukan2.BackColor = System.Drawing.Color.White
        Me.lblSansuSoukan2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuSoukan2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuSoukan2.ForeColor = System.Drawing.Color.Black
        Me.lblSansuSoukan2.Location = New System.Drawing.Point(666, 334)
        Me.lblSansuSoukan2.Name = "lblSansuSoukan2"
        Me.lblSansuSoukan2.Size = New System.Drawing.Size(56, 39)
        Me.lblSansuSoukan2.TabIndex = 1684
        Me.lblSansuSoukan2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSansuSoukan1
        '
        Me.lblSansuSoukan1.BackColor = System.Drawing.Color.White
        Me.lblSansuSoukan1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuSoukan1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuSoukan1.ForeColor = System.Drawing.Color.Black
        Me.lblSansuSoukan1.Location = New System.Drawing.Point(666, 296)
        Me.lblSansuSoukan1.Name = "lblSansuSoukan1"
        Me.lblSansuSoukan1.Size = New System.Drawing.Size(56, 39)
        Me.lblSansuSoukan1.TabIndex = 1683
        Me.lblSansuSoukan1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoSoukan5
        '
        Me.lblKokugoSoukan5.BackColor = System.Drawing.Color.White
        Me.lblKokugoSoukan5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoSoukan5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoSoukan5.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoSoukan5.Location = New System.Drawing.Point(666, 187)
        Me.lblKokugoSoukan5.Name = "lblKokugoSoukan5"
        Me.lblKokugoSoukan5.Size = New System.Drawing.Size(56, 39)
        Me.lblKokugoSoukan5.TabIndex = 1702
        Me.lblKokugoSoukan5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSansuSoukan3
        '
        Me.lblSansuSoukan3.BackColor = System.Drawing.Color.White
        Me.lblSansuSoukan3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuSoukan3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuSoukan3.ForeColor = System.Drawing.Color.Black
        Me.lblSansuSoukan3.Location = New System.Drawing.Point(666, 372)
        Me.lblSansuSoukan3.Name = "lblSansuSoukan3"
        Me.lblSansuSoukan3.Size = New System.Drawing.Size(56, 39)
        Me.lblSansuSoukan3.TabIndex = 1685
        Me.lblSansuSoukan3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSansuSoukan4
        '
        Me.lblSansuSoukan4.BackColor = System.Drawing.Color.White
        Me.lblSansuSoukan4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuSoukan4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuSoukan4.ForeColor = System.Drawing.Color.Black
        Me.lblSansuSoukan4.Location = New System.Drawing.Point(666, 412)
        Me.lblSansuSoukan4.Name = "lblSansuSoukan4"
        Me.lblSansuSoukan4.Size = New System.Drawing.Size(56, 41)
        Me.lblSansuSoukan4.TabIndex = 1686
        Me.lblSansuSoukan4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label36.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(666, 274)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(56, 23)
        Me.Label36.TabIndex = 1687
        Me.Label36.Text = "相関"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSansuTest1
        '
        Me.lblSansuTest1.BackColor = System.Drawing.Color.White
        Me.lblSansuTest1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuTest1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuTest1.ForeColor = System.Drawing.Color.Black
        Me.lblSansuTest1.Location = New System.Drawing.Point(591, 296)
        Me.lblSansuTest1.Name = "lblSansuTest1"
        Me.lblSansuTest1.Size = New System.Drawing.Size(76, 39)
        Me.lblSansuTest1.TabIndex = 1677
        Me.lblSansuTest1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSansuTest2
        '
        Me.lblSansuTest2.BackColor = System.Drawing.Color.White
        Me.lblSansuTest2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuTest2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuTest2.ForeColor = System.Drawing.Color.Black
        Me.lblSansuTest2.Location = New System.Drawing.Point(591, 334)
        Me.lblSansuTest2.Name = "lblSansuTest2"
        Me.lblSansuTest2.Size = New System.Drawing.Size(76, 39)
        Me.lblSansuTest2.TabIndex = 1679
        Me.lblSansuTest2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSansuTest3
        '
        Me.lblSansuTest3.BackColor = System.Drawing.Color.White
        Me.lblSansuTest3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuTest3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuTest3.ForeColor = System.Drawing.Color.Black
        Me.lblSansuTest3.Location = New System.Drawing.Point(591, 372)
        Me.lblSansuTest3.Name = "lblSansuTest3"
        Me.lblSansuTest3.Size = New System.Drawing.Size(76, 39)
        Me.lblSansuTest3.TabIndex = 1680
        Me.lblSansuTest3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSansuTest4
        '
        Me.lblSansuTest4.BackColor = System.Drawing.Color.White
        Me.lblSansuTest4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuTest4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuTest4.ForeColor = System.Drawing.Color.Black
        Me.lblSansuTest4.Location = New System.Drawing.Point(591, 412)
        Me.lblSansuTest4.Name = "lblSansuTest4"
        Me.lblSansuTest4.Size = New System.Drawing.Size(76, 41)
        Me.lblSansuTest4.TabIndex = 1681
        Me.lblSansuTest4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label31.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(591, 274)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(76, 23)
        Me.Label31.TabIndex = 1682
        Me.Label31.Text = "テスト"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSansuKanten1
        '
        Me.lblSansuKanten1.BackColor = System.Drawing.Color.White
        Me.lblSansuKanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuKanten1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuKanten1.ForeColor = System.Drawing.Color.Black
        Me.lblSansuKanten1.Location = New System.Drawing.Point(427, 296)
        Me.lblSansuKanten1.Name = "lblSansuKanten1"
        Me.lblSansuKanten1.Size = New System.Drawing.Size(90, 39)
        Me.lblSansuKanten1.TabIndex = 1666
        Me.lblSansuKanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(-1, -1)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(225, 23)
        Me.Label16.TabIndex = 1547
        Me.Label16.Text = "国語"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSansuPrint1
        '
        Me.lblSansuPrint1.BackColor = System.Drawing.Color.White
        Me.lblSansuPrint1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuPrint1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuPrint1.ForeColor = System.Drawing.Color.Black
        Me.lblSansuPrint1.Location = New System.Drawing.Point(516, 296)
        Me.lblSansuPrint1.Name = "lblSansuPrint1"
        Me.lblSansuPrint1.Size = New System.Drawing.Size(76, 39)
        Me.lblSansuPrint1.TabIndex = 1670
        Me.lblSansuPrint1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSansuPrint2
        '
        Me.lblSansuPrint2.BackColor = System.Drawing.Color.White
        Me.lblSansuPrint2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuPrint2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuPrint2.ForeColor = System.Drawing.Color.Black
        Me.lblSansuPrint2.Location = New System.Drawing.Point(516, 334)
        Me.lblSansuPrint2.Name = "lblSansuPrint2"
        Me.lblSansuPrint2.Size = New System.Drawing.Size(76, 39)
        Me.lblSansuPrint2.TabIndex = 1671
        Me.lblSansuPrint2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoSoukan6
        '
        Me.lblKokugoSoukan6.BackColor = System.Drawing.Color.White
        Me.lblKokugoSoukan6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoSoukan6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoSoukan6.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoSoukan6.Location = New System.Drawing.Point(666, 227)
        Me.lblKokugoSoukan6.Name = "lblKokugoSoukan6"
        Me.lblKokugoSoukan6.Size = New System.Drawing.Size(56, 41)
        Me.lblKokugoSoukan6.TabIndex = 1704
        Me.lblKokugoSoukan6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label49.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.Location = New System.Drawing.Point(427, 274)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(90, 23)
        Me.Label49.TabIndex = 1674
        Me.Label49.Text = "観点"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSansuKanten2
        '
        Me.lblSansuKanten2.BackColor = System.Drawing.Color.White
        Me.lblSansuKanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuKanten2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuKanten2.ForeColor = System.Drawing.Color.Black
        Me.lblSansuKanten2.Location = New System.Drawing.Point(427, 334)
        Me.lblSansuKanten2.Name = "lblSansuKanten2"
        Me.lblSansuKanten2.Size = New System.Drawing.Size(90, 39)
        Me.lblSansuKanten2.TabIndex = 1667
        Me.lblSansuKanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSansuKanten3
        '
        Me.lblSansuKanten3.BackColor = System.Drawing.Color.White
        Me.lblSansuKanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuKanten3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuKanten3.ForeColor = System.Drawing.Color.Black
        Me.lblSansuKanten3.Location = New System.Drawing.Point(427, 372)
        Me.lblSansuKanten3.Name = "lblSansuKanten3"
        Me.lblSansuKanten3.Size = New System.Drawing.Size(90, 39)
        Me.lblSansuKanten3.TabIndex = 1668
        Me.lblSansuKanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSansuPrint3
        '
        Me.lblSansuPrint3.BackColor = System.Drawing.Color.White
        Me.lblSansuPrint3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuPrint3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuPrint3.ForeColor = System.Drawing.Color.Black
        Me.lblSansuPrint3.Location = New System.Drawing.Point(516, 372)
        Me.lblSansuPrint3.Name = "lblSansuPrint3"
        Me.lblSansuPrint3.Size = New System.Drawing.Size(76, 39)
        Me.lblSansuPrint3.TabIndex = 1672
        Me.lblSansuPrint3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoSoukan4
        '
        Me.lblKokugoSoukan4.BackColor = System.Drawing.Color.White
        Me.lblKokugoSoukan4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoSoukan4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoSoukan4.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoSoukan4.Location = New System.Drawing.Point(666, 149)
        Me.lblKokugoSoukan4.Name = "lblKokugoSoukan4"
        Me.lblKokugoSoukan4.Size = New System.Drawing.Size(56, 39)
        Me.lblKokugoSoukan4.TabIndex = 1701
        Me.lblKokugoSoukan4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.Location = New System.Drawing.Point(286, 539)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(71, 15)
        Me.Label38.TabIndex = 1652
        Me.Label38.Text = "プリント"
        '
        'lblSansuPrint4
        '
        Me.lblSansuPrint4.BackColor = System.Drawing.Color.White
        Me.lblSansuPrint4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuPrint4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuPrint4.ForeColor = System.Drawing.Color.Black
        Me.lblSansuPrint4.Location = New System.Drawing.Point(516, 412)
        Me.lblSansuPrint4.Name = "lblSansuPrint4"
        Me.lblSansuPrint4.Size = New System.Drawing.Size(76, 41)
        Me.lblSansuPrint4.TabIndex = 1673
        Me.lblSansuPrint4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'linePrint
        '
        Me.linePrint.BackColor = System.Drawing.Color.Fuchsia
        Me.linePrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.linePrint.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.linePrint.ForeColor = System.Drawing.Color.Fuchsia
        Me.linePrint.Location = New System.Drawing.Point(245, 544)
        Me.linePrint.Multiline = True
        Me.linePrint.Name = "linePrint"
        Me.linePrint.Size = New System.Drawing.Size(35, 5)
        Me.linePrint.TabIndex = 1651
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label39.Location = New System.Drawing.Point(193, 539)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(55, 15)
        Me.Label39.TabIndex = 1649
        Me.Label39.Text = "凡例："
        '
        'lblKokugoSoukan1
        '
        Me.lblKokugoSoukan1.BackColor = System.Drawing.Color.White
        Me.lblKokugoSoukan1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoSoukan1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoSoukan1.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoSoukan1.Location = New System.Drawing.Point(666, 35)
        Me.lblKokugoSoukan1.Name = "lblKokugoSoukan1"
        Me.lblKokugoSoukan1.Size = New System.Drawing.Size(56, 39)
        Me.lblKokugoSoukan1.TabIndex = 1698
        Me.lblKokugoSoukan1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoSoukan2
        '
        Me.lblKokugoSoukan2.BackColor = System.Drawing.Color.White
        Me.lblKokugoSoukan2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoSoukan2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoSoukan2.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoSoukan2.Location = New System.Drawing.Point(666, 73)
        Me.lblKokugoSoukan2.Name = "lblKokugoSoukan2"
        Me.lblKokugoSoukan2.Size = New System.Drawing.Size(56, 39)
        Me.lblKokugoSoukan2.TabIndex = 1699
        Me.lblKokugoSoukan2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label54.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.Location = New System.Drawing.Point(516, 274)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(76, 23)
        Me.Label54.TabIndex = 1676
        Me.Label54.Text = "プリント"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lineTest
        '
        Me.lineTest.BackColor = System.Drawing.Color.Blue
        Me.lineTest.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lineTest.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lineTest.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lineTest.Location = New System.Drawing.Point(362, 544)
        Me.lineTest.Multiline = True
        Me.lineTest.Name = "lineTest"
        Me.lineTest.Size = New System.Drawing.Size(35, 5)
        Me.lineTest.TabIndex = 1650
        '
        'lblKokugoSoukan3
        '
        Me.lblKokugoSoukan3.BackColor = System.Drawing.Color.White
        Me.lblKokugoSoukan3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoSoukan3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoSoukan3.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoSoukan3.Location = New System.Drawing.Point(666, 111)
        Me.lblKokugoSoukan3.Name = "lblKokugoSoukan3"
        Me.lblKokugoSoukan3.Size = New System.Drawing.Size(56, 39)
        Me.lblKokugoSoukan3.TabIndex = 1700
        Me.lblKokugoSoukan3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label26.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(666, 13)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(56, 23)
        Me.Label26.TabIndex = 1703
        Me.Label26.Text = "相関"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSansuKanten4
        '
        Me.lblSansuKanten4.BackColor = System.Drawing.Color.White
        Me.lblSansuKanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansuKanten4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansuKanten4.ForeColor = System.Drawing.Color.Black
        Me.lblSansuKanten4.Location = New System.Drawing.Point(427, 412)
        Me.lblSansuKanten4.Name = "lblSansuKanten4"
        Me.lblSansuKanten4.Size = New System.Drawing.Size(90, 41)
        Me.lblSansuKanten4.TabIndex = 1669
        Me.lblSansuKanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoTest6
        '
        Me.lblKokugoTest6.BackColor = System.Drawing.Color.White
        Me.lblKokugoTest6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoTest6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoTest6.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoTest6.Location = New System.Drawing.Point(591, 227)
        Me.lblKokugoTest6.Name = "lblKokugoTest6"
        Me.lblKokugoTest6.Size = New System.Drawing.Size(76, 41)
        Me.lblKokugoTest6.TabIndex = 1697
        Me.lblKokugoTest6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoTest1
        '
        Me.lblKokugoTest1.BackColor = System.Drawing.Color.White
        Me.lblKokugoTest1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoTest1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoTest1.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoTest1.Location = New System.Drawing.Point(591, 35)
        Me.lblKokugoTest1.Name = "lblKokugoTest1"
        Me.lblKokugoTest1.Size = New System.Drawing.Size(76, 39)
        Me.lblKokugoTest1.TabIndex = 1691
        Me.lblKokugoTest1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoTest2
        '
        Me.lblKokugoTest2.BackColor = System.Drawing.Color.White
        Me.lblKokugoTest2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoTest2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoTest2.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoTest2.Location = New System.Drawing.Point(591, 73)
        Me.lblKokugoTest2.Name = "lblKokugoTest2"
        Me.lblKokugoTest2.Size = New System.Drawing.Size(76, 39)
        Me.lblKokugoTest2.TabIndex = 1692
        Me.lblKokugoTest2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoTest3
        '
        Me.lblKokugoTest3.BackColor = System.Drawing.Color.White
        Me.lblKokugoTest3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoTest3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoTest3.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoTest3.Location = New System.Drawing.Point(591, 111)
        Me.lblKokugoTest3.Name = "lblKokugoTest3"
        Me.lblKokugoTest3.Size = New System.Drawing.Size(76, 39)
        Me.lblKokugoTest3.TabIndex = 1693
        Me.lblKokugoTest3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoTest4
        '
        Me.lblKokugoTest4.BackColor = System.Drawing.Color.White
        Me.lblKokugoTest4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoTest4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoTest4.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoTest4.Location = New System.Drawing.Point(591, 149)
        Me.lblKokugoTest4.Name = "lblKokugoTest4"
        Me.lblKokugoTest4.Size = New System.Drawing.Size(76, 39)
        Me.lblKokugoTest4.TabIndex = 1694
        Me.lblKokugoTest4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoTest5
        '
        Me.lblKokugoTest5.BackColor = System.Drawing.Color.White
        Me.lblKokugoTest5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoTest5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoTest5.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoTest5.Location = New System.Drawing.Point(591, 187)
        Me.lblKokugoTest5.Name = "lblKokugoTest5"
        Me.lblKokugoTest5.Size = New System.Drawing.Size(76, 39)
        Me.lblKokugoTest5.TabIndex = 1695
        Me.lblKokugoTest5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(591, 13)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(76, 23)
        Me.Label19.TabIndex = 1696
        Me.Label19.Text = "テスト"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoPrint6
        '
        Me.lblKokugoPrint6.BackColor = System.Drawing.Color.White
        Me.lblKokugoPrint6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoPrint6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoPrint6.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoPrint6.Location = New System.Drawing.Point(516, 227)
        Me.lblKokugoPrint6.Name = "lblKokugoPrint6"
        Me.lblKokugoPrint6.Size = New System.Drawing.Size(76, 41)
        Me.lblKokugoPrint6.TabIndex = 1690
        Me.lblKokugoPrint6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoKanten6
        '
        Me.lblKokugoKanten6.BackColor = System.Drawing.Color.White
        Me.lblKokugoKanten6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoKanten6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoKanten6.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoKanten6.Location = New System.Drawing.Point(427, 227)
        Me.lblKokugoKanten6.Name = "lblKokugoKanten6"
        Me.lblKokugoKanten6.Size = New System.Drawing.Size(90, 41)
        Me.lblKokugoKanten6.TabIndex = 1689
        Me.lblKokugoKanten6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label50.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Black
        Me.Label50.Location = New System.Drawing.Point(427, 13)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(90, 23)
        Me.Label50.TabIndex = 1675
        Me.Label50.Text = "観点"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoKanten1
        '
        Me.lblKokugoKanten1.BackColor = System.Drawing.Color.White
        Me.lblKokugoKanten1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoKanten1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.lblKokugoKanten1.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoKanten1.Location = New System.Drawing.Point(427, 35)
        Me.lblKokugoKanten1.Name = "lblKokugoKanten1"
        Me.lblKokugoKanten1.Size = New System.Drawing.Size(90, 39)
        Me.lblKokugoKanten1.TabIndex = 1656
        Me.lblKokugoKanten1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlGakkiSansu1
        '
        Me.pnlGakkiSansu1.BackColor = System.Drawing.Color.White
        Me.pnlGakkiSansu1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGakkiSansu1.Controls.Add(Me.Label13)
        Me.pnlGakkiSansu1.Controls.Add(Me.picSansu)
        Me.pnlGakkiSansu1.Location = New System.Drawing.Point(193, 274)
        Me.pnlGakkiSansu1.Name = "pnlGakkiSansu1"
        Me.pnlGakkiSansu1.Size = New System.Drawing.Size(225, 255)
        Me.pnlGakkiSansu1.TabIndex = 1655
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(-1, -1)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(225, 23)
        Me.Label13.TabIndex = 1546
        Me.Label13.Text = "算数"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picSansu
        '
        Me.picSansu.BackColor = System.Drawing.Color.White
        Me.picSansu.Location = New System.Drawing.Point(-1, 21)
        Me.picSansu.Name = "picSansu"
        Me.picSansu.Size = New System.Drawing.Size(225, 233)
        Me.picSansu.TabIndex = 1542
        Me.picSansu.TabStop = False
        '
        'lblKokugoKanten2
        '
        Me.lblKokugoKanten2.BackColor = System.Drawing.Color.White
        Me.lblKokugoKanten2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoKanten2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoKanten2.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoKanten2.Location = New System.Drawing.Point(427, 73)
        Me.lblKokugoKanten2.Name = "lblKokugoKanten2"
        Me.lblKokugoKanten2.Size = New System.Drawing.Size(90, 39)
        Me.lblKokugoKanten2.TabIndex = 1657
        Me.lblKokugoKanten2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoKanten3
        '
        Me.lblKokugoKanten3.BackColor = System.Drawing.Color.White
        Me.lblKokugoKanten3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoKanten3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoKanten3.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoKanten3.Location = New System.Drawing.Point(427, 111)
        Me.lblKokugoKanten3.Name = "lblKokugoKanten3"
        Me.lblKokugoKanten3.Size = New System.Drawing.Size(90, 39)
        Me.lblKokugoKanten3.TabIndex = 1658
        Me.lblKokugoKanten3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoKanten4
        '
        Me.lblKokugoKanten4.BackColor = System.Drawing.Color.White
        Me.lblKokugoKanten4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoKanten4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoKanten4.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoKanten4.Location = New System.Drawing.Point(427, 149)
        Me.lblKokugoKanten4.Name = "lblKokugoKanten4"
        Me.lblKokugoKanten4.Size = New System.Drawing.Size(90, 39)
        Me.lblKokugoKanten4.TabIndex = 1659
        Me.lblKokugoKanten4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoKanten5
        '
        Me.lblKokugoKanten5.BackColor = System.Drawing.Color.White
        Me.lblKokugoKanten5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoKanten5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoKanten5.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoKanten5.Location = New System.Drawing.Point(427, 187)
        Me.lblKokugoKanten5.Name = "lblKokugoKanten5"
        Me.lblKokugoKanten5.Size = New System.Drawing.Size(90, 39)
        Me.lblKokugoKanten5.TabIndex = 1660
        Me.lblKokugoKanten5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoPrint1
        '
        Me.lblKokugoPrint1.BackColor = System.Drawing.Color.White
        Me.lblKokugoPrint1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoPrint1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoPrint1.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoPrint1.Location = New System.Drawing.Point(516, 35)
        Me.lblKokugoPrint1.Name = "lblKokugoPrint1"
        Me.lblKokugoPrint1.Size = New System.Drawing.Size(76, 39)
        Me.lblKokugoPrint1.TabIndex = 1661
        Me.lblKokugoPrint1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoPrint2
        '
        Me.lblKokugoPrint2.BackColor = System.Drawing.Color.White
        Me.lblKokugoPrint2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoPrint2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoPrint2.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoPrint2.Location = New System.Drawing.Point(516, 73)
        Me.lblKokugoPrint2.Name = "lblKokugoPrint2"
        Me.lblKokugoPrint2.Size = New System.Drawing.Size(76, 39)
        Me.lblKokugoPrint2.TabIndex = 1662
        Me.lblKokugoPrint2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlGakkiKokugo1
        '
        Me.pnlGakkiKokugo1.BackColor = System.Drawing.Color.White
        Me.pnlGakkiKokugo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGakkiKokugo1.Controls.Add(Me.Label16)
        Me.pnlGakkiKokugo1.Controls.Add(Me.picKokugo)
        Me.pnlGakkiKokugo1.Location = New System.Drawing.Point(193, 13)
        Me.pnlGakkiKokugo1.Name = "pnlGakkiKokugo1"
        Me.pnlGakkiKokugo1.Size = New System.Drawing.Size(225, 255)
        Me.pnlGakkiKokugo1.TabIndex = 1654
        '
        'picKokugo
        '
        Me.picKokugo.BackColor = System.Drawing.Color.White
        Me.picKokugo.Location = New System.Drawing.Point(-1, 21)
        Me.picKokugo.Name = "picKokugo"
        Me.picKokugo.Size = New System.Drawing.Size(225, 233)
        Me.picKokugo.TabIndex = 1537
        Me.picKokugo.TabStop = False
        '
        'lblKokugoPrint3
        '
        Me.lblKokugoPrint3.BackColor = System.Drawing.Color.White
        Me.lblKokugoPrint3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoPrint3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoPrint3.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoPrint3.Location = New System.Drawing.Point(516, 111)
        Me.lblKokugoPrint3.Name = "lblKokugoPrint3"
        Me.lblKokugoPrint3.Size = New System.Drawing.Size(76, 39)
        Me.lblKokugoPrint3.TabIndex = 1663
        Me.lblKokugoPrint3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAvg
        '
        Me.lblAvg.AutoSize = True
        Me.lblAvg.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAvg.Location = New System.Drawing.Point(403, 539)
        Me.lblAvg.Name = "lblAvg"
        Me.lblAvg.Size = New System.Drawing.Size(55, 15)
        Me.lblAvg.TabIndex = 1653
        Me.lblAvg.Text = "テスト"
        '
        'lblKokugoPrint4
        '
        Me.lblKokugoPrint4.BackColor = System.Drawing.Color.White
        Me.lblKokugoPrint4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoPrint4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoPrint4.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoPrint4.Location = New System.Drawing.Point(516, 149)
        Me.lblKokugoPrint4.Name = "lblKokugoPrint4"
        Me.lblKokugoPrint4.Size = New System.Drawing.Size(76, 39)
        Me.lblKokugoPrint4.TabIndex = 1664
        Me.lblKokugoPrint4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugoPrint5
        '
        Me.lblKokugoPrint5.BackColor = System.Drawing.Color.White
        Me.lblKokugoPrint5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugoPrint5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugoPrint5.ForeColor = System.Drawing.Color.Black
        Me.lblKokugoPrint5.Location = New System.Drawing.Point(516, 187)
        Me.lblKokugoPrint5.Name = "lblKokugoPrint5"
        Me.lblKokugoPrint5.Size = New System.Drawing.Size(76, 39)
        Me.lblKokugoPrint5.TabIndex = 1665
        Me.lblKokugoPrint5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Label58.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label58.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Location = New System.Drawing.Point(516, 13)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(76, 23)
        Me.Label58.TabIndex = 1678
        Me.Label58.Text = "プリント"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlGengo
        '
        Me.pnlGengo.ArrangeValue = 1
        Me.pnlGengo.BackColor = System.Drawing.Color.White
        Me.pnlGengo.Controls.Add(Me.chkGengo)
        Me.pnlGengo.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlGengo.Location = New System.Drawing.Point(0, 0)
        Me.pnlGengo.Name = "pnlGengo"
        Me.pnlGengo.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlGengo.Size = New System.Drawing.Size(212, 91)
        Me.pnlGengo.TabIndex = 1484
        Me.pnlGengo.Title = "言語の表示"
        '
        'chkGengo
        '
        Me.chkGengo.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkGengo.Location = New System.Drawing.Point(13, 30)
        Me.chkGengo.Name = "chkGengo"
        Me.chkGengo.Size = New System.Drawing.Size(172, 57)
        Me.chkGengo.TabIndex = 3
        Me.chkGengo.Text = "【言語】を[漢字]と[言葉]に分けて表示する。"
        Me.chkGengo.UseVisualStyleBackColor = True
        '
        'btnChartSettei
        '
        Me.btnChartSettei.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnChartSettei.BackColor = System.Drawing.Color.Transparent
        Me.btnChartSettei.ImageName = "レーダーチャートの設定"
        Me.btnChartSettei.Location = New System.Drawing.Point(14, 101)
        Me.btnChartSettei.Name = "btnChartSettei"
        Me.btnChartSettei.Size = New System.Drawing.Size(185, 33)
        Me.btnChartSettei.TabIndex = 1485
        '
        'F_SyukeiMin3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.SYUKEI
        Me.IsSubDialog = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.Name = "F_SyukeiMin3"
        Me.Opacity = 1.0R
        Me.Tag = ""
        Me.Title = "成績相関シート（形成プリント・テスト）"
        Me.UseMaximumButton = False
        Me.体育表示 = False
        Me.図工表示 = False
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.観点表付き
        Me.家庭表示 = False
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.すべて
        Me.理科表示 = False
        Me.生活表示 = False
        Me.社会表示 = False
        Me.音楽表示 = False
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
        Me.pnlGakkiSansu1.ResumeLayout(False)
        CType(Me.picSansu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGakkiKokugo1.ResumeLayout(False)
        CType(Me.picKokugo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGengo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents XlsCreator1 As ComControl.ComExcel
    Friend WithEvents btnChartSettei As ComControl.ComHimaButton
    Friend WithEvents pnlGengo As ComControl.ComHimaSubPanel
    Friend WithEvents chkGengo As System.Windows.Forms.CheckBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents lblSansuSoukan2 As System.Windows.Forms.Label
    Friend WithEvents lblSansuSoukan1 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoSoukan5 As System.Windows.Forms.Label
    Friend WithEvents lblSansuSoukan3 As System.Windows.Forms.Label
    Friend WithEvents lblSansuSoukan4 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblSansuTest1 As System.Windows.Forms.Label
    Friend WithEvents lblSansuTest2 As System.Windows.Forms.Label
    Friend WithEvents lblSansuTest3 As System.Windows.Forms.Label
    Friend WithEvents lblSansuTest4 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lblSansuKanten1 As System.Windows.Forms.Label
    Friend WithEvents lblSansuPrint1 As System.Windows.Forms.Label
    Friend WithEvents lblSansuPrint2 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoSoukan6 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents lblSansuKanten2 As System.Windows.Forms.Label
    Friend WithEvents lblSansuKanten3 As System.Windows.Forms.Label
    Friend WithEvents lblSansuPrint3 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoSoukan4 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents lblSansuPrint4 As System.Windows.Forms.Label
    Friend WithEvents linePrint As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoSoukan1 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoSoukan2 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents lineTest As System.Windows.Forms.TextBox
    Friend WithEvents lblKokugoSoukan3 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lblSansuKanten4 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoTest6 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoTest1 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoTest2 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoTest3 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoTest4 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoTest5 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoPrint6 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoKanten6 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoKanten1 As System.Windows.Forms.Label
    Friend WithEvents pnlGakkiSansu1 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents picSansu As System.Windows.Forms.PictureBox
    Friend WithEvents lblKokugoKanten2 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoKanten3 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoKanten4 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoKanten5 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoPrint1 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoPrint2 As System.Windows.Forms.Label
    Friend WithEvents pnlGakkiKokugo1 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents picKokugo As System.Windows.Forms.PictureBox
    Friend WithEvents lblKokugoPrint3 As System.Windows.Forms.Label
    Friend WithEvents lblAvg As System.Windows.Forms.Label
    Friend WithEvents lblKokugoPrint4 As System.Windows.Forms.Label
    Friend WithEvents lblKokugoPrint5 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents lstJido As ComControl.ComListJido
End Class
