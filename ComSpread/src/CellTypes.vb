' Defines FarPoint Spread cell types for grids: a text cell with extra display settings, a graph
' cell that draws a bar instead of text, and score, rating and evaluation cells. The score and
' evaluation cells override Parse so the stored value is already normalized. Their separate
' IsValid or ToHyoka functions are left for callers to invoke.
Imports FarPoint.Win.Spread.CellType

''' <summary>ComSpread 標準の文字セル</summary>
Public Class CustomTextCellType
    Inherits TextCellType
    ''' <summary>文字間隔</summary>
    Public Property CharSpacing As Integer
    ''' <summary>非アクティブ時も強調表示する</summary>
    Public Property HilightAllways As Boolean
    ''' <summary>右クリックメニューを出さない</summary>
    Public Property NoContextMenu As Boolean
End Class

''' <summary>グラフセル：値（0～100 の率）を左から青い横棒で描く</summary>
Public Class CustomGraphCellType
    Inherits CustomTextCellType

    Public Overrides Sub PaintCell(g As Graphics, r As Rectangle, appearance As FarPoint.Win.Spread.Appearance, value As Object, isSelected As Boolean, isLocked As Boolean, zoomFactor As Single)
        Dim d As Double
        If value Is Nothing OrElse Not Double.TryParse(value.ToString, d) Then Exit Sub
        ' The value is clamped to 0..100 and drawn in the middle half of the cell's height; a
        ' value of 45 in a 200-pixel cell gives a 90-pixel bar. The base PaintCell is not called,
        ' so no text is drawn.
        g.FillRectangle(Brushes.Blue, r.X, r.Y + r.Height \ 4, CInt(r.Width * Math.Max(0, Math.Min(100, d)) / 100), r.Height \ 2)
    End Sub
End Class

''' <summary>ComSpread 標準のコンボボックスセル</summary>
Public Class CustomComboBoxCellType
    Inherits ComboBoxCellType
End Class

''' <summary>得点セル：0～満点の整数か「欠」を持つ</summary>
Public Class CustomTokutenCellType
    Inherits TextCellType

    ''' <summary>欠席の表示文字</summary>
    Public Const TEXT_欠席 As String = "欠"

    ''' <summary>範囲外入力時のメッセージの種類</summary>
    Public Enum 得点メッセージタイプ
        通常 = 0
        ''' <summary>
        ''' Default shares the value 0 with 通常, so both names select the same setting.
        ''' </summary>
        [Default] = 0
        なし = 1
    End Enum

    Public Sub New()
        ' Three characters allow scores up to 100.
        MaxLength = 3
    End Sub

    ''' <summary>満点（入力上限）</summary>
    Public Property Manten As Integer = 100
    ''' <summary>欠席・満点のショートカットを使う</summary>
    Public Property Kesseki As Boolean = True
    ''' <summary>範囲外入力時のメッセージの種類</summary>
    Public Property MessageType As 得点メッセージタイプ = 得点メッセージタイプ.通常

    ''' <summary>得点として正しい文字か（空、欠、0～満点の整数）</summary>
    Public Function IsValid(ByVal strText As String) As Boolean
        ' Empty text and the absence mark pass before any number parsing.
        If String.IsNullOrEmpty(strText) OrElse strText = TEXT_欠席 Then Return True
        Dim intValue As Integer
        If Not Integer.TryParse(strText, intValue) Then Return False
        ' Both ends are inclusive: with Manten 100, "100" passes and "101" and "-1" fail.
        Return intValue >= 0 AndAlso intValue <= Manten
    End Function

    ''' <summary>数字は整数値、「欠」はそのまま、それ以外は文字のまま持つ</summary>
    Public Overrides Function Parse(ByVal text As String) As Object
        If String.IsNullOrEmpty(text) Then Return Nothing
        Dim intValue As Integer
        ' Full-width digits are narrowed first, so "８５" is stored as the integer 85. There is no
        ' range check here: "150" becomes 150. Other text, such as 欠, stays a string.
        If Integer.TryParse(StrConv(text, VbStrConv.Narrow), intValue) Then Return intValue
        Return text
    End Function
End Class

''' <summary>評定セル：1～5 の数字 1 文字を持つ（呼出元は CInt で読む）</summary>
Public Class CustomHyoteiCellType
    Inherits TextCellType

    Public Sub New()
        MaxLength = 1
    End Sub

    ''' <summary>評定として正しい文字か（空か 1～5）</summary>
    Public Function IsValid(ByVal strText As String) As Boolean
        ' A single character compared as a string, so "0", "6" and "12" all fail.
        Return String.IsNullOrEmpty(strText) OrElse (strText.Length = 1 AndAlso strText >= "1" AndAlso strText <= "5")
    End Function
End Class

''' <summary>評価セル：A/B/C を持つ（数字キー 3/2/1 でも入る）</summary>
Public Class CustomHyokaCellType
    Inherits TextCellType

    Public Sub New()
        MaxLength = 1
    End Sub

    ''' <summary>入力に応じて表示色などを変える</summary>
    Public Property DynamicChange As Boolean
    ''' <summary>数字キー 1/2/3 を C/B/A に置き換える</summary>
    Public Property NumberKey As Boolean
    ''' <summary>欠席の行</summary>
    Public Property Kesseki As Boolean

    ''' <summary>入力文字を評価に直す（1→C,2→B,3→A、小文字・全角も可）。評価でなければ Nothing</summary>
    Public Function ToHyoka(ByVal strText As String) As String
        ' Empty input returns an empty string, which differs from Nothing for invalid input.
        If String.IsNullOrEmpty(strText) Then Return String.Empty
        ' Input is narrowed and upper-cased, so full-width "ｂ" becomes "B".
        Dim s As String = StrConv(strText, VbStrConv.Narrow).ToUpper()
        ' Digits are mapped only when NumberKey is set; otherwise "3" falls through and gives
        ' Nothing.
        If NumberKey Then
            Select Case s
                Case "1" : s = "C"
                Case "2" : s = "B"
                Case "3" : s = "A"
            End Select
        End If
        If s = "A" OrElse s = "B" OrElse s = "C" Then Return s
        Return Nothing
    End Function

    Public Overrides Function Parse(ByVal text As String) As Object
        Dim s As String = ToHyoka(text)
        ' Both empty and invalid input become Nothing, so the cell then holds no value.
        If String.IsNullOrEmpty(s) Then Return Nothing
        Return s
    End Function
End Class
