Imports System.ComponentModel

''' <summary>
''' 画像ボタン(ImageName の画像の上にキャプション)。画像は代替の空画像なので、キャプションが無ければキー名を描く。
''' </summary>
Public Class ComHimaButton
    Inherits UserControl

    Private _ImageName As String = String.Empty
    Private _Caption As String = String.Empty
    Private _CaptionPosition As ComHimaForm.enumPosition = ComHimaForm.enumPosition.なし
    Private _Hover As Boolean

    Public Sub New()
        MyBase.New()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
        Me.Size = New Size(120, 40)
        Me.Cursor = Cursors.Hand
        Me.BackColor = Color.Transparent
    End Sub

    ''' <summary>画像のキー名</summary>
    <DefaultValue("")>
    Public Property ImageName As String
        Get
            Return _ImageName
        End Get
        Set(value As String)
            _ImageName = If(value, String.Empty)
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>画像の上に描く文字</summary>
    <DefaultValue("")>
    Public Property Caption As String
        Get
            Return _Caption
        End Get
        Set(value As String)
            _Caption = If(value, String.Empty)
            Me.Invalidate()
        End Set
    End Property

    Public Property CaptionPosition As ComHimaForm.enumPosition
        Get
            Return _CaptionPosition
        End Get
        Set(value As ComHimaForm.enumPosition)
            _CaptionPosition = value
            Me.Invalidate()
        End Set
    End Property

    Public Property CaptionOffsetY As Integer
    ''' <summary>キャプションの最大文字サイズ(ポイント、0 は制限なし)</summary>
    Public Property MaximumCaptionSize As Single
    Public Property UseVisualStyleBackColor As Boolean

    ''' <summary>
    ''' マウスで押した時のフォーカスの移動が検証で止められた(フォーカスが来ない。一覧の入力の誤りなど)なら、.NET のボタンと同じく Click を起こさない。
    ''' Mono の UserControl は起こし、検証のメッセージの間に離されたマウスを掴んだままになる。
    ''' フォームのどこにもフォーカスが無い(ウィンドウマネージャの無い X では閉じたダイアログの持ち主が活性に戻らず、押してもフォーカスが来ない)のは止められたのではない
    ''' </summary>
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        If Not Me.ContainsFocus AndAlso Me.FindForm()?.ContainsFocus Then Me.Capture = False
        MyBase.OnMouseDown(e)
    End Sub

    ''' <summary>
    ''' X の Mono は別の窓でも同じ位置を続けて押せば二度押し(WM_LBUTTONDBLCLK)にする(メニューから二度目に開いた画面の同じ位置のボタン、閉じたダイアログの OK の下のボタン)。
    ''' 二度押しはフォーカスを移さず Click も起こさないので、フォーカスの無いボタンへの二度押しは一度目の押下とする
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H203 AndAlso Not Me.ContainsFocus Then m.Msg = &H201
        MyBase.WndProc(m)
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        If TypeOf e Is MouseEventArgs AndAlso Not Me.ContainsFocus AndAlso Me.FindForm()?.ContainsFocus Then Return
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        MyBase.OnMouseEnter(e)
        _Hover = True : Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        MyBase.OnMouseLeave(e)
        _Hover = False : Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim rc As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        Dim img As Image = ComImage.GetImage(_ImageName)
        Using br As New SolidBrush(If(Not Me.Enabled, Color.Gainsboro, If(_Hover, Color.FromArgb(255, 236, 179), Color.FromArgb(255, 248, 225))))
            e.Graphics.FillRectangle(br, rc)
        End Using
        If img IsNot Nothing Then e.Graphics.DrawImage(img, rc)
        e.Graphics.DrawRectangle(Pens.DarkOrange, rc)
        Dim strText As String = If(_Caption <> String.Empty, _Caption.Replace("$", vbCrLf), System.Text.RegularExpressions.Regex.Replace(_ImageName, "^B_", "")) ' キー名はボタン画像の印 B_ を除いて描く。キャプションの $ は改行
        Dim sz As Single = Me.Font.Size
        If MaximumCaptionSize > 0 AndAlso sz > MaximumCaptionSize Then sz = MaximumCaptionSize
        Using f As New Font(Me.Font.FontFamily, sz, Me.Font.Style)
            Dim rcText As Rectangle = rc
            rcText.Offset(0, CaptionOffsetY)
            Dim flg As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak
            If _CaptionPosition = ComHimaForm.enumPosition.BottonRight Then flg = TextFormatFlags.Right Or TextFormatFlags.Bottom
            ' 白い文字は色の付いた画像の上に書くもの。代替の空画像（淡い地）の上では読めないので黒で描く
            TextRenderer.DrawText(e.Graphics, strText, f, rcText, If(Not Me.Enabled, Color.Gray, If(Me.ForeColor.GetBrightness() > 0.9F, Color.Black, Me.ForeColor)), flg)
        End Using
    End Sub
End Class

''' <summary>
''' 画面の土台のパネル。デザイナが BeginInit/EndInit を呼ぶ（CType(pnlBase, ISupportInitialize)）ので受けるだけ
''' </summary>
Public Class ComBasePanel
    Inherits Panel
    Implements System.ComponentModel.ISupportInitialize

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

''' <summary>
''' 画像(キー名 ImageName またはファイル ImageFile)とキャプションを出すピクチャ
''' </summary>
Public Class ComHimaPicture
    Inherits PictureBox

    Private _ImageName As String = String.Empty
    Private _ImageFile As String = String.Empty
    Private _Caption As String = String.Empty

    Public Sub New()
        MyBase.New()
        Me.SizeMode = PictureBoxSizeMode.StretchImage
    End Sub

    <DefaultValue("")>
    Public Property ImageName As String
        Get
            Return _ImageName
        End Get
        Set(value As String)
            _ImageName = If(value, String.Empty)
            Me.Image = ComImage.GetImage(_ImageName)
        End Set
    End Property

    ''' <summary>画像ファイルのパス(無いファイルは画像なし)</summary>
    <DefaultValue("")>
    Public Property ImageFile As String
        Get
            Return _ImageFile
        End Get
        Set(value As String)
            _ImageFile = If(value, String.Empty)
            If _ImageFile <> String.Empty AndAlso IO.File.Exists(_ImageFile) Then
                Using img As Image = Image.FromFile(_ImageFile)
                    Me.Image = New Bitmap(img)
                End Using
            Else
                Me.Image = Nothing
            End If
        End Set
    End Property

    <DefaultValue("")>
    Public Property Caption As String
        Get
            Return _Caption
        End Get
        Set(value As String)
            _Caption = If(value, String.Empty)
            Me.Invalidate()
        End Set
    End Property

    Public Property CaptionColor As Color = Color.Black
    Public Property FontSize As Single = 9.0!
    Public Property DisplayPositionX As Integer
    Public Property DisplayPositionY As Integer
    ''' <summary>枠の画像のキー名</summary>
    Public Property FrameImage As String
    Public Property FrameSize As Integer
    Public Property イメージ固定 As Boolean

    Protected Overrides Sub OnPaint(pe As PaintEventArgs)
        MyBase.OnPaint(pe)
        If _Caption = String.Empty Then Exit Sub
        Using f As New Font(Me.Font.FontFamily, FontSize)
            If DisplayPositionX = 0 AndAlso DisplayPositionY = 0 Then
                ComImage.DrawKeyText(pe.Graphics, Me.ClientRectangle, _Caption, f, CaptionColor)
            Else
                TextRenderer.DrawText(pe.Graphics, _Caption, f, New Point(DisplayPositionX, DisplayPositionY), CaptionColor)
            End If
        End Using
    End Sub
End Class

''' <summary>
''' 背景画像を持つパネル
''' </summary>
Public Class ComHimaPanel
    Inherits Panel

    Private _ImageName As String = String.Empty

    <DefaultValue("")>
    Public Property ImageName As String
        Get
            Return _ImageName
        End Get
        Set(value As String)
            _ImageName = If(value, String.Empty)
            Me.BackgroundImage = ComImage.GetImage(_ImageName)
        End Set
    End Property

    ''' <summary>パネル内の ComHimaPicture を前面へ</summary>
    Public Sub OverrapPicture()
        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is ComHimaPicture Then ctl.BringToFront()
        Next
    End Sub
End Class

''' <summary>
''' 見出し付きのパネル。ArrangeType に従って子コントロールを ArrangeValue の間隔で並べる。
''' </summary>
Public Class ComHimaSubPanel
    Inherits Panel

    ''' <summary>見出しの色</summary>
    Public Enum タイトルカラー
        青 = 0
        ＿青
        水色
        赤
        オレンジ
        Orange
        Yellow
        グリーン
        金
    End Enum

    ''' <summary>子コントロールの並べ方</summary>
    Public Enum 整列
        なし = 0
        縦
        縦整列
        上下
        高さ
        VerticalGyo
        横
        ArrangeToLeft
        左から詰める
        配置並び
    End Enum

    Private Const TITLE_HEIGHT As Integer = 24
    Private _Title As String = String.Empty
    Private _TitleColor As タイトルカラー = タイトルカラー.青

    Public Sub New()
        MyBase.New()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    <DefaultValue("")>
    Public Property Title As String
        Get
            Return _Title
        End Get
        Set(value As String)
            _Title = If(value, String.Empty)
            Me.Invalidate()
        End Set
    End Property

    Public Property TitleColor As タイトルカラー
        Get
            Return _TitleColor
        End Get
        Set(value As タイトルカラー)
            _TitleColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>並べるときの間隔</summary>
    Public Property ArrangeValue As Integer
    Public Property ArrangeType As 整列 = 整列.なし

    ''' <summary>
    ''' 表示中の子コントロールを見出しの下から上詰め(横系は左詰め)に並べ直す
    ''' </summary>
    Public Sub ArrangeTopToBottom()
        Dim lst = Me.Controls.Cast(Of Control).Where(Function(c) c.Visible).OrderBy(Function(c) c.Top).ThenBy(Function(c) c.Left).ToList
        Dim blnHorizontal As Boolean = ArrangeType = 整列.横 OrElse ArrangeType = 整列.ArrangeToLeft OrElse ArrangeType = 整列.左から詰める
        Dim intPos As Integer = If(blnHorizontal, Me.Padding.Left, If(_Title = String.Empty, 0, TITLE_HEIGHT) + Me.Padding.Top)
        For Each c As Control In lst
            If blnHorizontal Then
                c.Left = intPos : intPos += c.Width + ArrangeValue
            Else
                c.Top = intPos : intPos += c.Height + ArrangeValue
            End If
        Next
    End Sub

    ''' <summary>
    ''' 渡したコントロールを渡した順に、表示中のものだけ見出しの下から間隔 intSpace で上詰めに並べる(049 F_Syoken)
    ''' </summary>
    Public Sub ArrangeTopToBottom(ByVal intSpace As Integer, ByVal ctrls() As Control)
        Dim intPos As Integer = If(_Title = String.Empty, 0, TITLE_HEIGHT) + Me.Padding.Top
        For Each c As Control In ctrls
            If c Is Nothing OrElse Not c.Visible Then Continue For
            c.Top = intPos : intPos += c.Height + intSpace
        Next
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If _Title = String.Empty Then Exit Sub
        Dim clr As Color
        Select Case _TitleColor
            Case タイトルカラー.赤 : clr = Color.FromArgb(220, 80, 80)
            Case タイトルカラー.オレンジ, タイトルカラー.Orange : clr = Color.FromArgb(240, 150, 40)
            Case タイトルカラー.Yellow, タイトルカラー.金 : clr = Color.FromArgb(230, 190, 40)
            Case タイトルカラー.グリーン : clr = Color.FromArgb(120, 180, 60)
            Case タイトルカラー.水色 : clr = Color.FromArgb(80, 170, 220)
            Case Else : clr = Color.FromArgb(50, 100, 190)
        End Select
        Dim rc As New Rectangle(0, 0, Me.Width, TITLE_HEIGHT)
        Using br As New SolidBrush(clr)
            e.Graphics.FillRectangle(br, rc)
        End Using
        TextRenderer.DrawText(e.Graphics, _Title, Me.Font, New Rectangle(6, 0, rc.Width - 6, rc.Height), Color.White,
                              TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
    End Sub
End Class

''' <summary>
''' 子画面用のパネル
''' </summary>
Public Class ComMelvoraSubPanel
    Inherits Panel
End Class

''' <summary>
''' 幅に収まるように文字を縮めるラベル
''' </summary>
Public Class ComHimaLabel
    Inherits Label

    ''' <summary>この幅を超える文字は ShrinkFont で縮める(0 は制限なし)</summary>
    Public Property MaximumWidth As Integer

    ''' <summary>
    ''' 文字が MaximumWidth に収まるまでフォントを 0.5pt ずつ小さくする(AutoSize なら幅も縮む)
    ''' </summary>
    Public Sub ShrinkFont()
        If MaximumWidth <= 0 Then Exit Sub
        Dim sz As Single = Me.Font.Size
        Do While sz > 5 AndAlso TextRenderer.MeasureText(Me.Text, Me.Font).Width > MaximumWidth
            sz -= 0.5!
            Me.Font = ComFont.共有フォント(Me.Font.FontFamily, sz, Me.Font.Style)
        Loop
    End Sub
End Class

''' <summary>
''' 空の時に Caption を薄く出すテキストボックス。Enter で PressEnterKey を起こす。
''' </summary>
Public Class ComHimaEdit
    Inherits TextBox

    ''' <summary>Enter キーが押された</summary>
    Public Event PressEnterKey(ByVal sender As Object, ByVal e As EventArgs)

    Public Property Caption As String = String.Empty
    ''' <summary>Caption を描く左位置</summary>
    Public Property DrawX As Integer
    Public Property ImageName As String = String.Empty
    ''' <summary>入力させない文字(SQL の引用符など)</summary>
    Public Property ValidCharacter As String = String.Empty

    Public Property TextValue As String
        Get
            Return Me.Text
        End Get
        Set(value As String)
            Me.Text = value
        End Set
    End Property

    ''' <summary>背景色(設計の Transparent は、透明にできないテキストボックスなので白にする)</summary>
    Public Overrides Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(value As Color)
            MyBase.BackColor = If(value.A < 255, Color.White, value)
        End Set
    End Property

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        If Not String.IsNullOrEmpty(ValidCharacter) AndAlso ValidCharacter.IndexOf(e.KeyChar) >= 0 Then e.Handled = True
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            RaiseEvent PressEnterKey(Me, EventArgs.Empty)
        End If
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        Me.Invalidate()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        Const WM_PAINT As Integer = &HF
        If m.Msg = WM_PAINT AndAlso Me.Text = String.Empty AndAlso Not Me.Focused AndAlso Caption <> String.Empty Then
            Using g As Graphics = Me.CreateGraphics
                TextRenderer.DrawText(g, Caption, Me.Font, New Point(DrawX, 1), Color.Gray)
            End Using
        End If
    End Sub
End Class
