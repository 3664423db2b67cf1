Imports System.Runtime.CompilerServices

Namespace CS

    ''' <summary>
    ''' 列挙の拡張メソッドとDB列の型判定
    ''' </summary>
    Public Module InputCharTypeExtend

        ''' <summary>
        ''' 列挙値をDBに入れるコード文字列にする（例: 教科コード.算数 → "3"）。
        ''' </summary>
        <Extension()>
        Public Function ToID(ByVal prmValue As [Enum]) As String
            Return Convert.ToInt64(prmValue).ToString()
        End Function

        ''' <summary>
        ''' 列挙値を番号にする（例: 教科コード.算数 → 3）。
        ''' </summary>
        <Extension()>
        Public Function ToNo(ByVal prmValue As [Enum]) As Integer
            Return Convert.ToInt32(prmValue)
        End Function

        ''' <summary>
        ''' 日付列（"yyyyMMdd" の文字列で持ち、CE では DATETIME になる列）か。
        ''' 列名が Date または Ymd で終わる列を日付列とする。
        ''' </summary>
        Public Function IsDateTimeColumn(ByVal prmTableName As String, ByVal prmColumnName As String) As Boolean
            If String.IsNullOrEmpty(prmColumnName) Then Return False
            Dim col As String = prmColumnName.Trim().Trim("["c, "]"c)
            Return col.EndsWith("Date", StringComparison.OrdinalIgnoreCase) OrElse
                   col.EndsWith("Ymd", StringComparison.OrdinalIgnoreCase)
        End Function

    End Module

End Namespace
