<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_ListCreate
    Inherits ComControl.ComHimaSubForm

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnEnd = New ComControl.ComButton()
        Me.btnInsatsu = New ComControl.ComButton()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnd.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEnd.ForeColor = System.Drawing.Color.Black
        Me.btnEnd.Location = New System.Drawing.Point(379, 224)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(131, 35)
        Me.btnEnd.TabIndex = 1
        Me.btnEnd.Text = "戻る"
        Me.btnEnd.UseVisualStyleBackColor = False
        '
        'btnInsatsu
        '
        Me.btnInsatsu.BackColor = System.Drawing.Color.Bisque
        Me.btnInsatsu.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.btnInsatsu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnInsatsu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInsatsu.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnInsatsu.ForeColor = System.Drawing.Color.Black
        Me.btnInsatsu.Location = New System.Drawing.Point(78, 224)
        Me.btnInsatsu.Name = "btnInsatsu"
        Me.btnInsatsu.Size = New System.Drawing.Size(271, 35)
        Me.btnInsatsu.TabIndex = 0
        Me.btnInsatsu.Text = "前年度児童名簿を配布する"
        Me.btnInsatsu.UseVisualStyleBackColor = False
        '
        'lbl1
        '
        Me.lbl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl1.ForeColor = System.Drawing.Color.Red
        Me.lbl1.Location = New System.Drawing.Point(47, 52)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(28, 26)
        Me.lbl1.TabIndex = 27
        Me.lbl1.Text = "■"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl4
        '
        Me.lbl4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl4.Location = New System.Drawing.Point(75, 139)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(617, 52)
        Me.lbl4.TabIndex = 35
        Me.lbl4.Text = "②配布された前年度児童名簿を、学級担任の先生がサーバまたは、ＵＳＢメモリー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　などを使って、自分のパソコンのひまわり先生" &
    "の「児童の登録」で取り込んで" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　反映させます。"
        '
        'lbl2
        '
        Me.lbl2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl2.ForeColor = System.Drawing.Color.Black
        Me.lbl2.Location = New System.Drawing.Point(75, 52)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(448, 26)
        Me.lbl2.TabIndex = 31
        Me.lbl2.Text = "全校成績の児童名簿を学級担任に配布します。"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl3
        '
        Me.lbl3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl3.Location = New System.Drawing.Point(75, 87)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(540, 35)
        Me.lbl3.TabIndex = 33
        Me.lbl3.Text = "①前年度児童名簿の保存先を選択します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  [ＯＫ]を押すと、前年度児童名簿が保存されます。"
        '
        'F_ListCreate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(730, 303)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnInsatsu)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_ListCreate"
        Me.ShowIcon = False
        Me.Text = "前年度児童名簿書き出し"
        Me.TitleString = "前年度児童名簿書き出し"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnEnd As ComControl.ComButton
    Friend WithEvents btnInsatsu As ComControl.ComButton
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
End Class
