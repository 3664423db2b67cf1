''' <summary>
''' 元号の変換結果
''' </summary>
Public Class GengoData
    ''' <summary>元号名（例: 令和）</summary>
    Public Property GengoName As String = String.Empty
    ''' <summary>和暦の年（1年は「元」）</summary>
    Public Property Wareki1 As String = String.Empty
    ''' <summary>和暦の年（数値）</summary>
    Public Property WarekiYear As Integer
End Class

''' <summary>
''' 西暦→元号の変換
''' </summary>
Public Class clsGengo

    ''' <summary>元号の開始日（新しい順）</summary>
    Private ReadOnly _Table As (Name As String, Start As Date)() = {
        ("令和", New Date(2019, 5, 1)),
        ("平成", New Date(1989, 1, 8)),
        ("昭和", New Date(1926, 12, 25)),
        ("大正", New Date(1912, 7, 30)),
        ("明治", New Date(1868, 1, 25))}

    ''' <summary>
    ''' 西暦年と月日（"MMDD"）から元号と和暦年を返す。月日が不正なら年の初日で判定する。
    ''' </summary>
    Public Function GetGengoData(ByVal prmYear As Integer, ByVal prmMMDD As String) As GengoData
        ' Falls back to January 1 when prmMMDD is Nothing, not four characters long, or not
        ' numeric.
        Dim m As Integer = 1, d As Integer = 1
        If prmMMDD IsNot Nothing AndAlso prmMMDD.Length = 4 AndAlso IsNumeric(prmMMDD) Then
            m = CInt(prmMMDD.Substring(0, 2))
            d = CInt(prmMMDD.Substring(2, 2))
        End If
        ' An impossible date such as "0230" (February 30) also falls back to January 1.
        ' IsDateCheck rejects years outside 1 to 9999 as well.
        If Not clsUtil.IsDateCheck(prmYear, m, d) Then m = 1 : d = 1
        ' The year is clamped to 1 to 9999 so the Date constructor never throws. For example, year
        ' 0 becomes year 1.
        Dim dt As New Date(Math.Max(1, Math.Min(9999, prmYear)), m, d)
        ' The table is newest first, so the first start date that dt reaches decides the era.
        For Each g In _Table
            If dt >= g.Start Then
                ' For example, 1989-01-07 is before the 平成 start (01-08), so it falls to 昭和: 1989
                ' - 1926 + 1 = 64.
                Dim y As Integer = dt.Year - g.Start.Year + 1
                Return New GengoData With {.GengoName = g.Name, .WarekiYear = y, .Wareki1 = If(y = 1, "元", y.ToString)}
            End If
        Next
        ' A date before the 明治 start gets no era name and keeps the Western year.
        Return New GengoData With {.GengoName = String.Empty, .WarekiYear = dt.Year, .Wareki1 = dt.Year.ToString}
    End Function

End Class
