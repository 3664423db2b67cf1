''' <summary>
''' 先生の情報（1 人 1 行）（M_SENSEI の 1 行）
''' </summary>
Partial Public Class TC_INFO
    Inherits TC_ROW
    Public Property TeacherId As String
    Public Property TeacherNm As String
    Public Property TeacherKbn As Integer
    Public Property Icon As String
    Public Property Password As String
    Public Property Gakisei As Integer
    Public Property Gako As String
    Public Property GakoAdr As String
    Public Property GakoTel As String
    Public Property KochoNm As String
    Public Property Tannin As String
    Public Property TanninTel As String
    Public Property SotsugyoDate As String
    Public Property ShohonDate As String
    Public Property F1 As String
    Public Property F2 As String
    Public Property F3 As String
    Public Property T1 As String
    Public Property T2 As String
    Public Property T3 As String

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_SENSEI"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            ' TeacherId alone is the key, one row per teacher.
            Return {"TeacherId"}
        End Get
    End Property
End Class

''' <summary>
''' M_SENSEI の一覧
''' </summary>
Partial Public Class LIST_TC_INFO
    Inherits LIST_TC_BASE(Of TC_INFO)

    ''' <summary>
    ''' TeacherId の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String)
        MyBase.New(DB)
        ' There is no Nen filter here, since the table has no grade among its key columns.
        LoadRows("TeacherId", TeacherId)
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal TeacherId As String = Nothing) As List(Of TC_INFO)
        ' FindList(id) narrows a list read for all teachers to one teacher; FindList() returns
        ' them all.
        Return Pick("TeacherId", TeacherId)
    End Function

    ''' <summary>
    ''' キーの行。無いときは TeacherId が空の新しい行（一覧には入れない）
    ''' </summary>
    Public Function FindData(ByVal TeacherId As String) As TC_INFO
        ' On a miss the returned row has an empty TeacherId and is not in the list, and callers
        ' can tell a new teacher from a stored one by that empty TeacherId.
        Return FindOrEmpty("TeacherId", TeacherId)
    End Function

    ''' <summary>
    ''' 一覧を M_SENSEI へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_SENSEI(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        ' TeacherNm and TeacherKbn are also read into TC_CLASS through LIST_TC_CLASS's join on
        ' M_SENSEI, so a saved change shows there only after that list is read again.
        SaveAll(DB)
    End Sub

End Class
