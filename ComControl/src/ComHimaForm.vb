Imports System.ComponentModel

''' <summary>
''' 全画面の基底フォーム(タイトル帯・アイコン・背景画像)
''' </summary>
Public Class ComHimaForm
    Inherits Form

#Region "列挙"
    ''' <summary>
    ''' タイトル左のアイコン
    ''' </summary>
    Public Enum タイトルアイコン
        なし = 0
        Non
        指定無し
        未設定
        CHART
        CSVから取込
        Koumoku
        SYUKEI
        eアイコン_学習
        みまもり
        カスタム
        クラス
        クラスルーム
        サブマスタ設定
        タブレット手書
        ペン
        メンテナンス
        中学年
        分類_入力
        帳票
        成績処理
        教務系
        教卓ソフト
        教員
        教科
        新所見
        普通_A4
        校務支援Ｃ
        校舎白
        編集
        設定
        道徳
        重要
        集計
        電卓電算
        黒_ボールペンと定規
    End Enum

    ''' <summary>
    ''' タイトル帯の種類
    ''' </summary>
    Public Enum タイトル種類
        通常 = 0
        児童
    End Enum

    ''' <summary>
    ''' キャプションの位置(ComHimaButton.CaptionPosition)
    ''' </summary>
    Public Enum enumPosition
        なし = -1
        Center = 0
        Bottom
        BottonRight
    End Enum
#End Region

    ''' <summary>タイトル帯の高さ</summary>
    Protected Const TITLE_HEIGHT As Integer = 60

    Private _Title As String = String.Empty
    Private _SubTitle As String = String.Empty
    Private _IconImage As タイトルアイコン = タイトルアイコン.なし
    Private _ImageName As String = String.Empty
    Private _タイトル As タイトル種類 = タイトル種類.通常

    Public Sub New()
        MyBase.New()
        ' UserPaint is not set, so the native window still paints the background. These styles
        ' only reduce flicker for the band drawn in OnPaint.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        Me.BackColor = Color.FromArgb(255, 250, 235)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Font = ComFont.共有フォント("メイリオ", 9.0!)
    End Sub

    ''' <summary>画面タイトル(タイトル帯とウィンドウの文字)</summary>
    <DefaultValue("")>
    Public Property Title As String
        Get
            Return _Title
        End Get
        Set(value As String)
            _Title = If(value, String.Empty)
            ' The title also becomes the window caption.
            Me.Text = _Title
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>タイトル右の小見出し</summary>
    <DefaultValue("")>
    Public Property SubTitle As String
        Get
            Return _SubTitle
        End Get
        Set(value As String)
            _SubTitle = If(value, String.Empty)
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>タイトルアイコン</summary>
    Public Property IconImage As タイトルアイコン
        Get
            Return _IconImage
        End Get
        Set(value As タイトルアイコン)
            _IconImage = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>背景画像のキー名</summary>
    <DefaultValue("")>
    Public Property ImageName As String
        Get
            Return _ImageName
        End Get
        Set(value As String)
            ' The key is stored even when the lookup finds nothing. In that case the previous
            ' BackgroundImage is kept instead of being cleared.
            _ImageName = value
            Dim img As Image = ComImage.GetImage(value)
            If img IsNot Nothing Then Me.BackgroundImage = img
        End Set
    End Property

    ''' <summary>最大化ボタンの使用</summary>
    Public Property UseMaximumButton As Boolean
        Get
            Return Me.MaximizeBox
        End Get
        Set(value As Boolean)
            Me.MaximizeBox = value
        End Set
    End Property

    ''' <summary>タイトル帯の種類</summary>
    Public Property タイトル As タイトル種類
        Get
            Return _タイトル
        End Get
        Set(value As タイトル種類)
            _タイトル = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 近傍にPicture存在する場合画像の重上げ(ComHimaPictureを前面へ)
    ''' </summary>
    Public Sub OverrapPicture()
        OverrapPicture(Me)
    End Sub

    Private Sub OverrapPicture(ByVal parent As Control)
        ' 画像は下地：ほかの部品の後ろへ回し、大きい画像ほど奥に置く(小さいアイコンは枠の画像の上に出る)
        Dim pics = parent.Controls.OfType(Of ComHimaPicture)().OrderBy(Function(c) c.Width * c.Height).ToList()
        For Each ctl As Control In pics
            ctl.SendToBack()
        Next
        ' Recurses into every container child except pictures, so nested panels get the same
        ' layering.
        For Each ctl As Control In parent.Controls
            If Not TypeOf ctl Is ComHimaPicture AndAlso ctl.HasChildren Then
                OverrapPicture(ctl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' ダイアログの親にするウィンドウ
    ''' </summary>
    Public Function GetWindow() As IWin32Window
        Return Me
    End Function

    ''' <summary>
    ''' ComFont.ラベルの行制限を外す runs after MyBase.OnLoad, so it also sees labels added by Load event
    ''' handlers.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ComFont.ラベルの行制限を外す(Me)
    End Sub

    ''' <summary>閉じる(WM_CLOSE)の処理中</summary>
    Private _閉じる処理中 As Boolean

    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg <> &H10 Then MyBase.WndProc(m) : Exit Sub ' WM_CLOSE
        ' The flag is true only while WM_CLOSE is being dispatched. ValidateChildren reads it, and
        ' Finally clears it even if closing throws.
        _閉じる処理中 = True
        Try
            MyBase.WndProc(m)
        Finally
            _閉じる処理中 = False
        End Try
    End Sub

    ''' <summary>
    ''' Mono は閉じる時に全部の子コントロール(使用不可のものも)を検証する。Framework と同じく、アクティブなコントロールだけを検証する
    ''' </summary>
    Public Overrides Function ValidateChildren() As Boolean
        ' Outside WM_CLOSE, validation uses the normal WinForms behaviour.
        If Not _閉じる処理中 Then Return MyBase.ValidateChildren()
        Dim ctl As Control = Me.ActiveControl
        ' Follows ActiveControl through nested containers to the innermost focused control.
        While TypeOf ctl Is ContainerControl AndAlso DirectCast(ctl, ContainerControl).ActiveControl IsNot Nothing
            ctl = DirectCast(ctl, ContainerControl).ActiveControl
        End While
        ' No focused control, or one that opts out of validation, counts as valid, so closing goes
        ' ahead.
        If ctl Is Nothing OrElse Not ctl.CausesValidation Then Return True
        Dim ce As New CancelEventArgs()
        ' OnValidating and OnValidated are protected members of Control and cannot be called on
        ' another control's instance, so they are called by reflection. Validated is raised only
        ' when Validating was not cancelled.
        GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ctl, {ce})
        If Not ce.Cancel Then GetType(Control).GetMethod("OnValidated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ctl, {EventArgs.Empty})
        Return Not ce.Cancel
    End Function

    ''' <summary>
    ''' タイトル帯(アイコン・タイトル・小見出し)
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' The band spans the current client width and is redrawn on each paint.
        Dim rc As New Rectangle(0, 0, Me.ClientSize.Width, TITLE_HEIGHT)
        Using br As New SolidBrush(Color.FromArgb(255, 204, 102))
            e.Graphics.FillRectangle(br, rc)
        End Using
        Dim intX As Integer = 12
        ' An icon takes a white 44-pixel circle at x 12 with the enum member's name drawn inside,
        ' and moves the title 52 pixels right.
        If _IconImage <> タイトルアイコン.なし Then
            Dim rcIcon As New Rectangle(intX, 8, 44, 44)
            e.Graphics.FillEllipse(Brushes.White, rcIcon)
            Using f As New Font(Me.Font.FontFamily, 7.0!)
                ComImage.DrawKeyText(e.Graphics, rcIcon, _IconImage.ToString, f, Color.DimGray)
            End Using
            intX += 52
        End If
        Using f As New Font(Me.Font.FontFamily, 18.0!, FontStyle.Bold)
            TextRenderer.DrawText(e.Graphics, _Title, f, New Point(intX, 14), Color.Black)
            ' The subtitle starts 8 pixels after the measured title width. Example: with no icon
            ' and a 200-pixel title, the subtitle starts at x 220.
            intX += TextRenderer.MeasureText(_Title, f).Width + 8
        End Using
        If _SubTitle <> String.Empty Then
            Using f As New Font(Me.Font.FontFamily, 12.0!)
                TextRenderer.DrawText(e.Graphics, _SubTitle, f, New Point(intX, 22), Color.Black)
            End Using
        End If
    End Sub

End Class
