<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_NENKANSUI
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
        Me.lstJido = New ComControl.ComListJido()
        Me.XlsCreator1 = New ComControl.ComExcel(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.picHanrei = New System.Windows.Forms.PictureBox()
        Me.picRika = New System.Windows.Forms.PictureBox()
        Me.lblRika = New System.Windows.Forms.Label()
        Me.lblEigo = New System.Windows.Forms.Label()
        Me.lblSyakai = New System.Windows.Forms.Label()
        Me.picSansu = New System.Windows.Forms.PictureBox()
        Me.picSyakai = New System.Windows.Forms.PictureBox()
        Me.lblSansu = New System.Windows.Forms.Label()
        Me.lblKokugo = New System.Windows.Forms.Label()
        Me.picKokugo = New System.Windows.Forms.PictureBox()
        Me.picEigo = New System.Windows.Forms.PictureBox()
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
        Me.Panel1.SuspendLayout()
        CType(Me.picHanrei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRika, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSansu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSyakai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picKokugo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEigo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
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
        Me.pnlFill.Controls.Add(Me.Panel1)
        Me.pnlFill.Controls.Add(Me.lstJido)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(32, 7)
        '
        'lstJido
        '
        Me.lstJido.Location = New System.Drawing.Point(7, 9)
        Me.lstJido.Name = "lstJido"
        Me.lstJido.SelectedIndex = -1
        Me.lstJido.SelectedValue = ""
        Me.lstJido.Size = New System.Drawing.Size(160, 549)
        Me.lstJido.TabIndex = 2
        '
        'XlsCreator1
        '
        Me.XlsCreator1.AppParams = Nothing
        Me.XlsCreator1.ChangeNameAddressMode = False
        Me.XlsCreator1.ChangeRefSheetAddressMode = False
        Me.XlsCreator1.TemporaryPath = ""
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.picHanrei)
        Me.Panel1.Controls.Add(Me.picRika)
        Me.Panel1.Controls.Add(Me.lblRika)
        Me.Panel1.Controls.Add(Me.lblEigo)
        Me.Panel1.Controls.Add(Me.lblSyakai)
        Me.Panel1.Controls.Add(Me.picSansu)
        Me.Panel1.Controls.Add(Me.picSyakai)
        Me.Panel1.Controls.Add(Me.lblSansu)
        Me.Panel1.Controls.Add(Me.lblKokugo)
        Me.Panel1.Controls.Add(Me.picKokugo)
        Me.Panel1.Controls.Add(Me.picEigo)
        Me.Panel1.Location = New System.Drawing.Point(173, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(725, 554)
        Me.Panel1.TabIndex = 1462
        '
        'picHanrei
        '
        Me.picHanrei.BackColor = System.Drawing.Color.White
        Me.picHanrei.Location = New System.Drawing.Point(362, 391)
        Me.picHanrei.Name = "picHanrei"
        Me.picHanrei.Size = New System.Drawing.Size(197, 78)
        Me.picHanrei.TabIndex = 1678
        Me.picHanrei.TabStop = False
        '
        'picRika
        '
        Me.picRika.BackColor = System.Drawing.Color.White
        Me.picRika.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picRika.Location = New System.Drawing.Point(362, 206)
        Me.picRika.Name = "picRika"
        Me.picRika.Size = New System.Drawing.Size(332, 162)
        Me.picRika.TabIndex = 1678
        Me.picRika.TabStop = False
        '
        'lblRika
        '
        Me.lblRika.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.lblRika.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRika.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRika.ForeColor = System.Drawing.Color.Black
        Me.lblRika.Location = New System.Drawing.Point(362, 187)
        Me.lblRika.Name = "lblRika"
        Me.lblRika.Size = New System.Drawing.Size(332, 20)
        Me.lblRika.TabIndex = 1682
        Me.lblRika.Text = "理科"
        Me.lblRika.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEigo
        '
        Me.lblEigo.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.lblEigo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEigo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblEigo.ForeColor = System.Drawing.Color.Black
        Me.lblEigo.Location = New System.Drawing.Point(13, 372)
        Me.lblEigo.Name = "lblEigo"
        Me.lblEigo.Size = New System.Drawing.Size(332, 20)
        Me.lblEigo.TabIndex = 1639
        Me.lblEigo.Text = "英語"
        Me.lblEigo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyakai
        '
        Me.lblSyakai.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.lblSyakai.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSyakai.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSyakai.ForeColor = System.Drawing.Color.Black
        Me.lblSyakai.Location = New System.Drawing.Point(13, 187)
        Me.lblSyakai.Name = "lblSyakai"
        Me.lblSyakai.Size = New System.Drawing.Size(332, 20)
        Me.lblSyakai.TabIndex = 1639
        Me.lblSyakai.Text = "社会"
        Me.lblSyakai.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picSansu
        '
        Me.picSansu.BackColor = System.Drawing.Color.White
        Me.picSansu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSansu.Location = New System.Drawing.Point(362, 22)
        Me.picSansu.Name = "picSansu"
        Me.picSansu.Size = New System.Drawing.Size(332, 162)
        Me.picSansu.TabIndex = 1542
        Me.picSansu.TabStop = False
        '
        'picSyakai
        '
        Me.picSyakai.BackColor = System.Drawing.Color.White
        Me.picSyakai.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSyakai.Location = New System.Drawing.Point(13, 206)
        Me.picSyakai.Name = "picSyakai"
        Me.picSyakai.Size = New System.Drawing.Size(332, 162)
        Me.picSyakai.TabIndex = 1635
        Me.picSyakai.TabStop = False
        '
        'lblSansu
        '
        Me.lblSansu.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.lblSansu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSansu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSansu.ForeColor = System.Drawing.Color.Black
        Me.lblSansu.Location = New System.Drawing.Point(362, 3)
        Me.lblSansu.Name = "lblSansu"
        Me.lblSansu.Size = New System.Drawing.Size(332, 20)
        Me.lblSansu.TabIndex = 1546
        Me.lblSansu.Text = "算数"
        Me.lblSansu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokugo
        '
        Me.lblKokugo.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.lblKokugo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKokugo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokugo.ForeColor = System.Drawing.Color.Black
        Me.lblKokugo.Location = New System.Drawing.Point(13, 3)
        Me.lblKokugo.Name = "lblKokugo"
        Me.lblKokugo.Size = New System.Drawing.Size(332, 20)
        Me.lblKokugo.TabIndex = 1547
        Me.lblKokugo.Text = "国語"
        Me.lblKokugo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picKokugo
        '
        Me.picKokugo.BackColor = System.Drawing.Color.White
        Me.picKokugo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picKokugo.Location = New System.Drawing.Point(13, 22)
        Me.picKokugo.Name = "picKokugo"
        Me.picKokugo.Size = New System.Drawing.Size(332, 162)
        Me.picKokugo.TabIndex = 1537
        Me.picKokugo.TabStop = False
        '
        'picEigo
        '
        Me.picEigo.BackColor = System.Drawing.Color.White
        Me.picEigo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picEigo.Location = New System.Drawing.Point(13, 391)
        Me.picEigo.Name = "picEigo"
        Me.picEigo.Size = New System.Drawing.Size(332, 162)
        Me.picEigo.TabIndex = 942
        Me.picEigo.TabStop = False
        '
        'F_NENKANSUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 690)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.CHART
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.年間成績推移
        Me.Name = "F_NENKANSUI"
        Me.Tag = ""
        Me.Title = "年間成績推移シート"
        Me.UseMaximumButton = False
        Me.体育表示 = False
        Me.図工表示 = False
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.なし
        Me.家庭表示 = False
        Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.メニューへ
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.印刷
        Me.生活表示 = False
        Me.音楽表示 = False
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
        Me.Panel1.ResumeLayout(False)
        CType(Me.picHanrei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRika, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSansu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSyakai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picKokugo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEigo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XlsCreator1 As ComControl.ComExcel
    Friend WithEvents lstJido As ComControl.ComListJido
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblRika As System.Windows.Forms.Label
    Friend WithEvents picRika As System.Windows.Forms.PictureBox
    Friend WithEvents lblSyakai As System.Windows.Forms.Label
    Friend WithEvents picSyakai As System.Windows.Forms.PictureBox
    Friend WithEvents lblSansu As System.Windows.Forms.Label
    Friend WithEvents lblKokugo As System.Windows.Forms.Label
    Friend WithEvents picKokugo As System.Windows.Forms.PictureBox
    Friend WithEvents picEigo As System.Windows.Forms.PictureBox
    Friend WithEvents picSansu As System.Windows.Forms.PictureBox
    Friend WithEvents lblEigo As System.Windows.Forms.Label
    Friend WithEvents picHanrei As System.Windows.Forms.PictureBox

End Class
