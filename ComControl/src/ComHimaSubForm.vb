Imports System.ComponentModel
Imports ComShare.GL

''' <summary>
''' 子画面の基底フォーム(色付きのタイトル帯とアイコン)
''' </summary>
Public Class ComHimaSubForm
    Inherits Form

    ''' <summary>タイトル帯の色</summary>
    Public Enum タイトルカラー
        青 = 0
        ＿青
        ブルー
        水色
        赤
        タイトル赤
        オレンジ
        ''' <summary>
        ''' Orange, Yellow and Gray are extra members. ToColor paints Orange and Yellow the same as
        ''' オレンジ and 黄色, while Gray gets its own colour.
        ''' </summary>
        Orange
        黄色
        Yellow
        黄緑
        グリーン
        金
        パープル
        ピンク
        Gray
    End Enum

    ''' <summary>
    ''' Each setter below stores the value and calls Invalidate, so the title band is repainted by
    ''' OnPaint.
    ''' </summary>
    Private _TitleString As String = String.Empty
    Private _TitleBackColor As タイトルカラー = タイトルカラー.青
    Private _TitleForeColor As Color = Color.White
    ''' <summary>
    ''' The 40-pixel default band height matches ComHimaSubFormW, whose pnlBase starts at y 44 just
    ''' below the band.
    ''' </summary>
    Private _TitleHeight As Integer = 40
    Private _IconImage As String = String.Empty

    Public Sub New()
        MyBase.New()
        ' Double buffering with all painting in WM_PAINT keeps the band from flickering, since
        ' OnPaint redraws it on every invalidate.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.BackColor = Color.FromArgb(250, 250, 240)
        Me.Font = ComFont.共有フォント("メイリオ", 9.0!)
    End Sub

    ''' <summary>タイトル帯の文字</summary>
    <DefaultValue("")>
    Public Property TitleString As String
        Get
            Return _TitleString
        End Get
        Set(value As String)
            ' Nothing is stored as an empty string. The text is also copied to Text, so the window
            ' caption matches the band.
            _TitleString = If(value, String.Empty)
            Me.Text = _TitleString
            Me.Invalidate()
        End Set
    End Property

    Public Property TitleBackColor As タイトルカラー
        Get
            Return _TitleBackColor
        End Get
        Set(value As タイトルカラー)
            _TitleBackColor = value
            Me.Invalidate()
        End Set
    End Property

    Public Property TitleForeColor As Color
        Get
            Return _TitleForeColor
        End Get
        Set(value As Color)
            _TitleForeColor = value
            Me.Invalidate()
        End Set
    End Property

    Public Property TitleHeight As Integer
        Get
            Return _TitleHeight
        End Get
        Set(value As Integer)
            ' There is no range check here. A height of 0 makes OnPaint fill an empty rectangle,
            ' so no band appears.
            _TitleHeight = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>タイトルアイコンの画像キー</summary>
    <DefaultValue("")>
    Public Property IconImage As String
        Get
            Return _IconImage
        End Get
        Set(value As String)
            _IconImage = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>タイトル色の実際の色</summary>
    Friend Shared Function ToColor(ByVal kind As タイトルカラー) As Color
        ' 赤 and タイトル赤 share one colour, and so do the yellow/gold and green groups. 青, ＿青 and ブルー
        ' are not listed, so they fall to Case Else and get (50, 100, 190), as does any value
        ' outside the enum.
        Select Case kind
            Case タイトルカラー.赤, タイトルカラー.タイトル赤 : Return Color.FromArgb(220, 80, 80)
            Case タイトルカラー.オレンジ, タイトルカラー.Orange : Return Color.FromArgb(240, 150, 40)
            Case タイトルカラー.黄色, タイトルカラー.Yellow, タイトルカラー.金 : Return Color.FromArgb(230, 190, 40)
            Case タイトルカラー.黄緑, タイトルカラー.グリーン : Return Color.FromArgb(120, 180, 60)
            Case タイトルカラー.水色 : Return Color.FromArgb(80, 170, 220)
            Case タイトルカラー.パープル : Return Color.FromArgb(140, 90, 180)
            Case タイトルカラー.ピンク : Return Color.FromArgb(235, 120, 160)
            Case タイトルカラー.Gray : Return Color.Gray
            Case Else : Return Color.FromArgb(50, 100, 190)
        End Select
    End Function

    ''' <summary>画面の初期化(表示時)</summary>
    Protected Overridable Sub ModuleInitialize()
    End Sub

    ''' <summary>
    ''' コントロールを intTop から上から順に並べ、画面の高さを合わせる。items は (コントロール, 次との間隔) の組の並び
    ''' </summary>
    Protected Sub ArrangeControlEx(ByVal intTop As Integer, ByVal ParamArray items() As Object)
        ' Worked example: intTop 10 with items (a, 5, b, 8), where a is 30 high and b is 20. Then
        ' a.Top = 10 and y = 45; b.Top = 45 and y = 73; the client height becomes 73. A docked
        ' control keeps its position, but its height and gap still advance y. An odd trailing item
        ' is ignored, and an empty list sets the height to intTop. A non-Control in an even slot
        ' or a non-number in an odd slot throws.
        Dim y As Integer = intTop
        For i As Integer = 0 To items.Length - 2 Step 2
            Dim c As Control = DirectCast(items(i), Control)
            If c.Dock = DockStyle.None Then c.Top = y
            y += c.Height + CInt(items(i + 1))
        Next
        ' Only the height changes; the client width is kept.
        Me.ClientSize = New Size(Me.ClientSize.Width, y)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        ' The base load runs first, so Load handlers finish before ModuleInitialize. Label line
        ' limits are lifted before it too.
        MyBase.OnLoad(e)
        ComFont.ラベルの行制限を外す(Me)
        If Not Me.DesignMode Then ModuleInitialize()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' The band spans the full client width and is painted over the form background after the
        ' base paint.
        Dim rc As New Rectangle(0, 0, Me.ClientSize.Width, _TitleHeight)
        Using br As New SolidBrush(ToColor(_TitleBackColor))
            e.Graphics.FillRectangle(br, rc)
        End Using
        ' A 12pt bold font in the form's family is created and disposed on every paint.
        Using f As New Font(Me.Font.FontFamily, 12.0!, FontStyle.Bold)
            ' Text starts 12 pixels from the left edge and is centred vertically in the band.
            TextRenderer.DrawText(e.Graphics, _TitleString, f, New Rectangle(12, 0, rc.Width - 12, rc.Height), _TitleForeColor,
                                  TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
        End Using
    End Sub
End Class

''' <summary>
''' OK/閉じるボタン(pnlBottom)を持つ子画面
''' </summary>
Public Class ComHimaSubFormA
    Inherits ComHimaSubForm

    ''' <summary>下段のボタンの組合せ</summary>
    Public Enum ボタン種類
        OKと取消 = 0
        OK
        ボタン1
        おわる
        閉じる
        閉じるのみ
    End Enum

    Protected Friend WithEvents pnlBottom As Panel
    Protected Friend WithEvents btnOK As ComHimaButton
    Protected Friend WithEvents btnClose As ComHimaButton
    ''' <summary>
    ''' The constructor does not run the ボタン setter, so both buttons keep their constructor captions
    ''' and visibility until ボタン is assigned.
    ''' </summary>
    Private _ボタン As ボタン種類 = ボタン種類.OKと取消

    Public Sub New()
        MyBase.New()
        Me.ClientSize = New Size(445, 300)
        pnlBottom = New Panel With {.Name = "pnlBottom", .Dock = DockStyle.Bottom, .Height = 63}
        btnOK = New ComHimaButton With {.Name = "btnOK", .ImageName = "OK", .Caption = "OK", .Location = New Point(86, 16), .Size = New Size(120, 36)}
        btnClose = New ComHimaButton With {.Name = "btnClose", .ImageName = "キャンセル", .Caption = "キャンセル", .Location = New Point(239, 16), .Size = New Size(120, 36)}
        pnlBottom.Controls.AddRange(New Control() {btnOK, btnClose})
        Me.Controls.Add(pnlBottom)
    End Sub

    ''' <summary>下段のボタンどうしの間隔の目安(画面側が設定し、ボタンの位置は画面側で詰める)</summary>
    Public Property ArrangeValue As Integer

    ''' <summary>下段のボタン(閉じるのみ等は OK を出さない)</summary>
    Public Property ボタン As ボタン種類
        Get
            Return _ボタン
        End Get
        Set(value As ボタン種類)
            _ボタン = value
            ' Examples: OK shows btnOK and hides btnClose; ボタン1 shows both, with close captioned
            ' キャンセル; 閉じる hides btnOK and captions close "閉じる" from the enum name.
            Dim blnOk As Boolean = value = ボタン種類.OKと取消 OrElse value = ボタン種類.OK OrElse value = ボタン種類.ボタン1
            btnOK.Visible = blnOk
            btnClose.Visible = value <> ボタン種類.OK
            btnClose.Caption = If(blnOk, "キャンセル", value.ToString)
        End Set
    End Property

    ''' <summary>OK ボタン。True で DialogResult.OK にして閉じる</summary>
    Protected Overridable Function OnOkButton() As Boolean
        Return True
    End Function

    ''' <summary>閉じるボタン。False で閉じない</summary>
    Protected Overridable Function OnCloseButton() As Boolean
        Return True
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' When the override returns False the dialog stays open and DialogResult is not changed.
        If OnOkButton() Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' An override returning False keeps the dialog open. Otherwise the result is Cancel.
        If OnCloseButton() Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
    End Sub
End Class

''' <summary>
''' 本体パネル(pnlBase)を持つ子画面
''' </summary>
Public Class ComHimaSubFormW
    Inherits ComHimaSubFormA

    Protected Friend WithEvents pnlBase As Panel

    Public Sub New()
        MyBase.New()
        ' Sits below the 40-pixel title band; with height 190 it ends at y 234, just above
        ' pnlBottom, which starts at 300 − 63 = 237.
        pnlBase = New Panel With {.Name = "pnlBase", .Location = New Point(4, 44), .Size = New Size(437, 190)}
        Me.Controls.Add(pnlBase)
    End Sub
End Class

''' <summary>
''' ComHimaSubFormA の別名の子画面
''' </summary>
Public Class ComMelvoraSubFormA
    Inherits ComHimaSubFormA
End Class

''' <summary>
''' 印刷条件の子画面。児童の範囲(選択中の児童のみ/出席番号の範囲)を選ばせ、
''' OK で SetTC_PRINT_DEFAULT の内容を M_PRINT_DEFAULT に保存する。
''' </summary>
Public Class ComHimaSubFormP
    Inherits ComHimaSubFormA

    Protected Friend WithEvents pnlJido As ComHimaSubPanel
    Protected Friend WithEvents rdbDisp1 As ComRadioButton
    Protected Friend WithEvents rdbDisp2 As ComRadioButton
    Protected Friend WithEvents txtSyusekiF As ComNumber
    Protected Friend WithEvents txtSyusekiT As ComNumber

    ''' <summary>呼出元の学級データ</summary>
    Public Property C_CL As ComClass.CL
    ''' <summary>呼出元の先生・教科データ</summary>
    Public Property C_TCN As ComTeacher.TCN
    ''' <summary>True: 印刷、False: 出力(Excel)</summary>
    Public Property PrintMode As Boolean = True
    ''' <summary>呼出元で選択中の児童</summary>
    Public Property JidoId As String = String.Empty

    Public Sub New()
        MyBase.New()
        Me.TitleString = "印刷の設定" ' 出力(Excel)では画面が「出力の設定」にする
        pnlJido = New ComHimaSubPanel With {.Name = "pnlJido", .Title = "印刷範囲の指定", .Location = New Point(4, 183), .Size = New Size(437, 149)}
        rdbDisp1 = New ComRadioButton With {.Name = "rdbDisp1", .Text = "選択中の児童のみ", .AutoSize = True, .Location = New Point(20, 40), .Checked = True}
        rdbDisp2 = New ComRadioButton With {.Name = "rdbDisp2", .Text = "出席番号", .AutoSize = True, .Location = New Point(20, 80)}
        txtSyusekiF = New ComNumber With {.Name = "txtSyusekiF", .Location = New Point(120, 78), .Size = New Size(50, 24)}
        txtSyusekiT = New ComNumber With {.Name = "txtSyusekiT", .Location = New Point(200, 78), .Size = New Size(50, 24)}
        ' Both fields accept 1 to 99, and by default they cover the whole range 1–99.
        txtSyusekiF.MinValue = 1 : txtSyusekiF.MaxValue = 99 : txtSyusekiF.Value = 1
        txtSyusekiT.MinValue = 1 : txtSyusekiT.MaxValue = 99 : txtSyusekiT.Value = 99
        pnlJido.Controls.AddRange(New Control() {rdbDisp1, rdbDisp2, txtSyusekiF, New Label With {.Text = "～", .AutoSize = True, .Location = New Point(175, 82)}, txtSyusekiT})
        Me.Controls.Add(pnlJido)
    End Sub

    ''' <summary>選択中の児童のみ</summary>
    Public ReadOnly Property SelectedJidoOnly As Boolean
        Get
            Return rdbDisp1.Checked
        End Get
    End Property

    ''' <summary>出席番号の範囲の下限</summary>
    Public ReadOnly Property MinMeiboNo As Integer
        Get
            ' An empty field counts as 0.
            Return CInt(If(txtSyusekiF.Value, 0))
        End Get
    End Property

    ''' <summary>出席番号の範囲の上限</summary>
    Public ReadOnly Property MaxMeiboNo As Integer
        Get
            Return CInt(If(txtSyusekiT.Value, 0))
        End Get
    End Property

    ''' <summary>保存する印刷条件(派生画面で作る)</summary>
    Protected Overridable Function SetTC_PRINT_DEFAULT() As ComTeacher.TC_PRINT_DEFAULT
        Return Nothing
    End Function

    ''' <summary>
    ''' 範囲の確認のあと印刷条件を保存する
    ''' </summary>
    Protected Overrides Function OnOkButton() As Boolean
        ' The range is checked only when the attendance-number option is chosen. For example, From
        ' 30 To 10 moves focus to the lower field and keeps the dialog open, while equal values
        ' pass.
        If rdbDisp2.Checked AndAlso MinMeiboNo > MaxMeiboNo Then
            txtSyusekiF.Focus()
            Return False
        End If
        Dim data As ComTeacher.TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()
        ' With no data to save, or no G_DB, the dialog closes without saving anything.
        If data Is Nothing OrElse G_DB Is Nothing Then Return True
        G_DB.Connect()
        Try
            ' SetData and updateM_PRINT_DEFAULT run in one transaction. On any error it is rolled
            ' back and the exception is rethrown, so btnOK_Click never sets DialogResult or
            ' closes. DisConnect runs in Finally on both paths.
            G_DB.BeginTransaction()
            G_TC.L_TC_PRINT_DEFAULT.SetData(data)
            G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
            G_DB.Commit()
        Catch
            G_DB.RollBack()
            Throw
        Finally
            G_DB.DisConnect(True)
        End Try
        Return True
    End Function
End Class
