Imports System.Drawing

Partial Public Class LinerGraphCreator

    ''' <summary>
    ''' (x, y) を中心にマークを塗りつぶして描く。MarkSize は中心から端までの長さ（MarkSize 4 なら 9 x 9）。
    ''' 菱形・四角・円・三角（上向き）。
    ''' </summary>
    Private Sub DrawMark(ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal MarkColor As Color, ByVal MarkType As LinerGraphItem.GraphMarkType)
        ' With s = 4, the square and circle cover x-4 to x+4, which is 9 pixels.
        Dim s As Integer = Me.MarkSize
        Using b As New SolidBrush(MarkColor)
            Select Case MarkType
                Case LinerGraphItem.GraphMarkType.四角
                    g.FillRectangle(b, x - s, y - s, s * 2 + 1, s * 2 + 1)
                Case LinerGraphItem.GraphMarkType.円
                    g.FillEllipse(b, x - s, y - s, s * 2 + 1, s * 2 + 1)
                Case LinerGraphItem.GraphMarkType.三角
                    ' With s = 4, the apex is at y-5 and the base corners are at x±5, y+4.
                    g.FillPolygon(b, New Point() {New Point(x, y - s - 1), New Point(x + s + 1, y + s), New Point(x - s - 1, y + s)})
                Case Else '菱形
                    ' Any mark type not matched above, including the diamond, is drawn as a
                    ' diamond with its tips at ±(s+1).
                    g.FillPolygon(b, New Point() {New Point(x, y - s - 1), New Point(x + s + 1, y), New Point(x, y + s + 1), New Point(x - s - 1, y)})
            End Select
        End Using
    End Sub

End Class
