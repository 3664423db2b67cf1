<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_Where
	Inherits ComControl.ComHimaSubFormP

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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Where))
		Me.txtSheetName = New ComControl.ComEdit()
		Me.chkSubject1 = New ComControl.ComCheckBox()
		Me.chkSubject3 = New ComControl.ComCheckBox()
		Me.chkSubject4 = New ComControl.ComCheckBox()
		Me.chkSubject2 = New ComControl.ComCheckBox()
		Me.rdbSelect3 = New ComControl.ComRadioButton()
		Me.rdbSelect2 = New ComControl.ComRadioButton()
		Me.rdbSelect1 = New ComControl.ComRadioButton()
		Me.ComHimaSubPanel1 = New ComControl.ComHimaSubPanel()
		Me.pnlHukugo = New ComControl.ComHimaSubPanel()
		Me.pnlSubject = New ComControl.ComHimaSubPanel()
		Me.chkSubject5 = New ComControl.ComCheckBox()
		Me.pnlType = New ComControl.ComHimaSubPanel()
		Me.pnlJido.SuspendLayout()
		CType(Me.txtSyusekiT, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtSyusekiF, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlBottom.SuspendLayout()
		CType(Me.txtSheetName, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ComHimaSubPanel1.SuspendLayout()
		Me.pnlHukugo.SuspendLayout()
		Me.pnlSubject.SuspendLayout()
		Me.pnlType.SuspendLayout()
		Me.SuspendLayout()
		'
		'pnlJido
		'
		Me.pnlJido.Location = New System.Drawing.Point(4, 244)
		Me.pnlJido.Size = New System.Drawing.Size(526, 149)
		'
		'txtSyusekiT
		'
		Me.txtSyusekiT.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'txtSyusekiF
		'
		Me.txtSyusekiF.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
		'
		'pnlBottom
		'
		Me.pnlBottom.Location = New System.Drawing.Point(4, 398)
		Me.pnlBottom.Size = New System.Drawing.Size(526, 63)
		'
		'btnOK
		'
		Me.btnOK.Location = New System.Drawing.Point(130, 16)
		'
		'btnClose
		'
		Me.btnClose.Location = New System.Drawing.Point(283, 16)
		'
		'txtSheetName
		'
		Me.txtSheetName.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.txtSheetName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSheetName.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
		Me.txtSheetName.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtSheetName.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.Default, System.Drawing.Color.Empty)
		Me.txtSheetName.HighlightText = True
		Me.txtSheetName.LengthAsByte = True
		Me.txtSheetName.Location = New System.Drawing.Point(20, 36)
		Me.txtSheetName.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
		Me.txtSheetName.MaxLength = 30
		Me.txtSheetName.Name = "txtSheetName"
		Me.txtSheetName.NoChangeBackColor = False
		Me.txtSheetName.ScrollBarControl = True
		Me.txtSheetName.ShowContextMenu = False
		Me.txtSheetName.Size = New System.Drawing.Size(299, 24)
		Me.txtSheetName.TabIndex = 0
		Me.txtSheetName.TagSave = False
		Me.txtSheetName.Text = "成績相関シート(プレテスト用)"
		Me.txtSheetName.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
		Me.txtSheetName.WordWrap = False
		Me.txtSheetName.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
		'
		'chkSubject1
		'
		Me.chkSubject1.AutoSize = True
		Me.chkSubject1.BackColor = System.Drawing.Color.Transparent
		Me.chkSubject1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.chkSubject1.ForeColor = System.Drawing.Color.Black
		Me.chkSubject1.Location = New System.Drawing.Point(20, 36)
		Me.chkSubject1.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
		Me.chkSubject1.Name = "chkSubject1"
		Me.chkSubject1.Size = New System.Drawing.Size(74, 19)
		Me.chkSubject1.TabIndex = 0
		Me.chkSubject1.Text = "国　語"
		Me.chkSubject1.UseVisualStyleBackColor = False
		'
		'chkSubject3
		'
		Me.chkSubject3.AutoSize = True
		Me.chkSubject3.BackColor = System.Drawing.Color.Transparent
		Me.chkSubject3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.chkSubject3.ForeColor = System.Drawing.Color.Black
		Me.chkSubject3.Location = New System.Drawing.Point(105, 35)
		Me.chkSubject3.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
		Me.chkSubject3.Name = "chkSubject3"
		Me.chkSubject3.Size = New System.Drawing.Size(74, 19)
		Me.chkSubject3.TabIndex = 1
		Me.chkSubject3.Text = "算　数"
		Me.chkSubject3.UseVisualStyleBackColor = False
		'
		'chkSubject4
		'
		Me.chkSubject4.AutoSize = True
		Me.chkSubject4.BackColor = System.Drawing.Color.Transparent
		Me.chkSubject4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.chkSubject4.ForeColor = System.Drawing.Color.Black
		Me.chkSubject4.Location = New System.Drawing.Point(105, 64)
		Me.chkSubject4.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
		Me.chkSubject4.Name = "chkSubject4"
		Me.chkSubject4.Size = New System.Drawing.Size(74, 19)
		Me.chkSubject4.TabIndex = 3
		Me.chkSubject4.Text = "理　科"
		Me.chkSubject4.UseVisualStyleBackColor = False
		'
		'chkSubject2
		'
		Me.chkSubject2.AutoSize = True
		Me.chkSubject2.BackColor = System.Drawing.Color.Transparent
		Me.chkSubject2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.chkSubject2.ForeColor = System.Drawing.Color.Black
		Me.chkSubject2.Location = New System.Drawing.Point(20, 63)
		Me.chkSubject2.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
		Me.chkSubject2.Name = "chkSubject2"
		Me.chkSubject2.Size = New System.Drawing.Size(74, 19)
		Me.chkSubject2.TabIndex = 2
		Me.chkSubject2.Text = "社　会"
		Me.chkSubject2.UseVisualStyleBackColor = False
		'
		'rdbSelect3
		'
		Me.rdbSelect3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.rdbSelect3.ForeColor = System.Drawing.Color.Black
		Me.rdbSelect3.Location = New System.Drawing.Point(20, 84)
		Me.rdbSelect3.Name = "rdbSelect3"
		Me.rdbSelect3.Size = New System.Drawing.Size(278, 22)
		Me.rdbSelect3.TabIndex = 2
		Me.rdbSelect3.Text = "年　間　　　　【国語】"
		Me.rdbSelect3.UseVisualStyleBackColor = True
		'
		'rdbSelect2
		'
		Me.rdbSelect2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.rdbSelect2.ForeColor = System.Drawing.Color.Black
		Me.rdbSelect2.Location = New System.Drawing.Point(20, 60)
		Me.rdbSelect2.Name = "rdbSelect2"
		Me.rdbSelect2.Size = New System.Drawing.Size(278, 22)
		Me.rdbSelect2.TabIndex = 1
		Me.rdbSelect2.Text = "学期別(１学期あ)【国語/クラス】"
		Me.rdbSelect2.UseVisualStyleBackColor = True
		'
		'rdbSelect1
		'
		Me.rdbSelect1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.rdbSelect1.ForeColor = System.Drawing.Color.Black
		Me.rdbSelect1.Location = New System.Drawing.Point(20, 36)
		Me.rdbSelect1.Name = "rdbSelect1"
		Me.rdbSelect1.Size = New System.Drawing.Size(278, 22)
		Me.rdbSelect1.TabIndex = 0
		Me.rdbSelect1.Text = "学期別(１学期)【５教科】"
		Me.rdbSelect1.UseVisualStyleBackColor = True
		'
		'ComHimaSubPanel1
		'
		Me.ComHimaSubPanel1.ArrangeValue = 1
		Me.ComHimaSubPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
		Me.ComHimaSubPanel1.Controls.Add(Me.txtSheetName)
		Me.ComHimaSubPanel1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
		Me.ComHimaSubPanel1.Location = New System.Drawing.Point(4, 38)
		Me.ComHimaSubPanel1.Name = "ComHimaSubPanel1"
		Me.ComHimaSubPanel1.Padding = New System.Windows.Forms.Padding(10)
		Me.ComHimaSubPanel1.Size = New System.Drawing.Size(526, 71)
		Me.ComHimaSubPanel1.TabIndex = 153
		Me.ComHimaSubPanel1.Title = "シート名"
		'
		'pnlHukugo
		'
		Me.pnlHukugo.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
		Me.pnlHukugo.Controls.Add(Me.pnlSubject)
		Me.pnlHukugo.Controls.Add(Me.pnlType)
		Me.pnlHukugo.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
		Me.pnlHukugo.Location = New System.Drawing.Point(4, 113)
		Me.pnlHukugo.Name = "pnlHukugo"
		Me.pnlHukugo.Padding = New System.Windows.Forms.Padding(10)
		Me.pnlHukugo.Size = New System.Drawing.Size(526, 125)
		Me.pnlHukugo.TabIndex = 154
		'
		'pnlSubject
		'
		Me.pnlSubject.ArrangeValue = 1
		Me.pnlSubject.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
		Me.pnlSubject.Controls.Add(Me.chkSubject5)
		Me.pnlSubject.Controls.Add(Me.chkSubject4)
		Me.pnlSubject.Controls.Add(Me.chkSubject2)
		Me.pnlSubject.Controls.Add(Me.chkSubject3)
		Me.pnlSubject.Controls.Add(Me.chkSubject1)
		Me.pnlSubject.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
		Me.pnlSubject.Location = New System.Drawing.Point(321, 2)
		Me.pnlSubject.Name = "pnlSubject"
		Me.pnlSubject.Padding = New System.Windows.Forms.Padding(10)
		Me.pnlSubject.Size = New System.Drawing.Size(205, 117)
		Me.pnlSubject.TabIndex = 1
		Me.pnlSubject.Title = "教科の選択"
		'
		'chkSubject5
		'
		Me.chkSubject5.AutoSize = True
		Me.chkSubject5.BackColor = System.Drawing.Color.Transparent
		Me.chkSubject5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.chkSubject5.ForeColor = System.Drawing.Color.Black
		Me.chkSubject5.Location = New System.Drawing.Point(20, 90)
		Me.chkSubject5.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
		Me.chkSubject5.Name = "chkSubject5"
		Me.chkSubject5.Size = New System.Drawing.Size(74, 19)
		Me.chkSubject5.TabIndex = 3
		Me.chkSubject5.Text = "理　科"
		Me.chkSubject5.UseVisualStyleBackColor = False
		'
		'pnlType
		'
		Me.pnlType.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
		Me.pnlType.Controls.Add(Me.rdbSelect3)
		Me.pnlType.Controls.Add(Me.rdbSelect2)
		Me.pnlType.Controls.Add(Me.rdbSelect1)
		Me.pnlType.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
		Me.pnlType.Location = New System.Drawing.Point(0, 2)
		Me.pnlType.Name = "pnlType"
		Me.pnlType.Padding = New System.Windows.Forms.Padding(10)
		Me.pnlType.Size = New System.Drawing.Size(315, 117)
		Me.pnlType.TabIndex = 0
		Me.pnlType.Title = "シートの選択"
		'
		'F_Where
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(534, 465)
		Me.Controls.Add(Me.pnlHukugo)
		Me.Controls.Add(Me.ComHimaSubPanel1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "F_Where"
		Me.Controls.SetChildIndex(Me.ComHimaSubPanel1, 0)
		Me.Controls.SetChildIndex(Me.pnlHukugo, 0)
		Me.Controls.SetChildIndex(Me.pnlJido, 0)
		Me.Controls.SetChildIndex(Me.pnlBottom, 0)
		Me.pnlJido.ResumeLayout(False)
		CType(Me.txtSyusekiT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtSyusekiF, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlBottom.ResumeLayout(False)
		CType(Me.txtSheetName, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ComHimaSubPanel1.ResumeLayout(False)
		Me.pnlHukugo.ResumeLayout(False)
		Me.pnlSubject.ResumeLayout(False)
		Me.pnlSubject.PerformLayout()
		Me.pnlType.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents txtSheetName As ComControl.ComEdit
	Friend WithEvents chkSubject1 As ComControl.ComCheckBox
	Friend WithEvents chkSubject3 As ComControl.ComCheckBox
	Friend WithEvents chkSubject4 As ComControl.ComCheckBox
	Friend WithEvents chkSubject2 As ComControl.ComCheckBox
	Friend WithEvents rdbSelect2 As ComControl.ComRadioButton
	Friend WithEvents rdbSelect1 As ComControl.ComRadioButton
	Friend WithEvents rdbSelect3 As ComControl.ComRadioButton
	Friend WithEvents ComHimaSubPanel1 As ComControl.ComHimaSubPanel
	Friend WithEvents pnlHukugo As ComControl.ComHimaSubPanel
	Friend WithEvents pnlSubject As ComControl.ComHimaSubPanel
	Friend WithEvents pnlType As ComControl.ComHimaSubPanel
    Friend WithEvents chkSubject5 As ComControl.ComCheckBox
End Class
