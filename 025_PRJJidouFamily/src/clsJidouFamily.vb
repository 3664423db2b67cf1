Imports System.Text.RegularExpressions

''' <summary>
''' 家庭情報の共通処理
''' </summary>
Public Class clsJidouFamily

    ''' <summary>
    ''' 郵便番号の形式チェック（半角数字 3 桁-4 桁、例 123-4567）
    ''' </summary>
    ''' <param name="strPost">郵便番号</param>
    ''' <returns>正しい形式なら True</returns>
    Public Shared Function IsPost(ByVal strPost As String) As Boolean
        Return strPost IsNot Nothing AndAlso Regex.IsMatch(strPost, "^[0-9]{3}-[0-9]{4}$")
    End Function

End Class
