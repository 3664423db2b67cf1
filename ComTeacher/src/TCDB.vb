Imports ComLib.DB

''' <summary>
''' 先生データの SQL の入口。値はすべてパラメータで渡す。
''' </summary>
Friend Module TCDB

    ''' <summary>
    ''' 接続していなければ既定の DB へ接続して work を行い、終われば切る（呼び出し側の接続・トランザクションはそのまま使う）
    ''' </summary>
    Friend Sub Open(ByVal DB As clsDB, ByVal work As Action)
        ' Records whether this call made the connection, so only that call closes it; a Fill or
        ' Execute run inside another Open, as in TCN.ProcNew's load, finds the link up and leaves
        ' it to the outer call.
        Dim opened As Boolean = False
        If Not DB.IsConnected Then
            DB.Connect()
            opened = True
        End If
        Try
            work()
        Finally
            ' Runs even when work throws, so a connection opened here is closed and the exception
            ' still reaches the caller.
            If opened Then DB.DisConnect()
        End Try
    End Sub

    ''' <summary>
    ''' SELECT
    ''' </summary>
    Friend Function Fill(ByVal DB As clsDB, ByVal sql As String, ByVal prms As IDictionary(Of String, Object)) As DataTable
        Dim dt As DataTable = Nothing
        ' The lambda assigns the captured dt, so the table read inside Open is what Fill returns.
        Open(DB, Sub() dt = DB.Fill(sql, prms))
        Return dt
    End Function

    ''' <summary>
    ''' INSERT / UPDATE / DELETE。更新件数を返す。
    ''' </summary>
    Friend Function Execute(ByVal DB As clsDB, ByVal sql As String, ByVal prms As IDictionary(Of String, Object)) As Integer
        Dim n As Integer = 0
        Open(DB, Sub() n = DB.Execute(sql, prms))
        Return n
    End Function

    ''' <summary>
    ''' SELECT の各行を、列と同じ名前のプロパティへ写した T にする
    ''' </summary>
    Friend Function [Select](Of T As New)(ByVal DB As clsDB, ByVal sql As String, ByVal prms As IDictionary(Of String, Object)) As List(Of T)
        Dim lst As New List(Of T)
        ' The table is disposed once every row has been mapped; zero rows give an empty list.
        Using dt As DataTable = Fill(DB, sql, prms)
            For Each dr As DataRow In dt.Rows
                Dim o As New T
                clsDB.SetDataValue(o, dt, dr)
                lst.Add(o)
            Next
        End Using
        Return lst
    End Function

    ''' <summary>
    ''' 名前・値の組からパラメータの辞書を作る（"@TeacherId", id, ...）
    ''' </summary>
    Friend Function P(ByVal ParamArray nameValues() As Object) As Dictionary(Of String, Object)
        Dim d As New Dictionary(Of String, Object)
        ' Walks name/value pairs; with an odd count the last name has no value and is dropped,
        ' e.g. P("@a", 1, "@b") gives only @a = 1. A repeated name keeps its last value, and P()
        ' gives an empty dictionary.
        For i As Integer = 0 To nameValues.Length - 2 Step 2
            d(CStr(nameValues(i))) = nameValues(i + 1)
        Next
        Return d
    End Function

End Module
