''' <summary>
''' マスタ読込の共通処理：SELECT 結果を行クラスのリストにする
''' </summary>
Friend Module FXLoader

    ''' <summary>
    ''' SQL の結果を列名と同名のプロパティへ写した T のリストを返す
    ''' </summary>
    Friend Function LoadList(Of T)(ByVal DB As ComLib.DB.clsDB, ByVal strSql As String) As List(Of T)
        ' Each result row becomes one T via CreateObject. An empty result gives an empty list, and
        ' the table is disposed after copying.
        Dim lst As New List(Of T)
        Using dt As DataTable = DB.Fill(strSql)
            For Each dr As DataRow In dt.Rows
                lst.Add(CType(ComLib.SqlSupporter.CreateObject(GetType(T), dt, dr), T))
            Next
        End Using
        Return lst
    End Function

End Module
