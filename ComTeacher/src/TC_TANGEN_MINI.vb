''' <summary>
''' ミニテストの単元（M_TANGEN_MINI の 1 行）
''' </summary>
Partial Public Class TC_TANGEN_MINI
    Inherits TC_ROW
    ''' <summary>
    ''' The key is TeacherId, Nen, MiniKbn, SubjectCd and TangenCd; Gaki is an ordinary column
    ''' outside it.
    ''' </summary>
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property Gaki As Integer
    Public Property MiniKbn As Integer
    Public Property SubjectCd As Integer
    Public Property TangenCd As String
    Public Property TangenNm As String
    Public Property Sort As Integer
    Public Property Gengo As Integer

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_TANGEN_MINI"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            Return {"TeacherId", "Nen", "MiniKbn", "SubjectCd", "TangenCd"}
        End Get
    End Property
End Class

''' <summary>
''' M_TANGEN_MINI の一覧
''' </summary>
Partial Public Class LIST_TC_TANGEN_MINI
    Inherits LIST_TC_BASE(Of TC_TANGEN_MINI)

    ''' <summary>
    ''' TeacherId の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String)
        MyBase.New(DB)
        ' Only TeacherId filters the load, so the list holds that teacher's rows for every Nen;
        ' FindList and FindData narrow by Nen afterwards.
        LoadRows("TeacherId", TeacherId)
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal Nen As Integer = -1, Optional ByVal Gaki As Integer = -1, Optional ByVal MiniKbn As Integer = -1, Optional ByVal SubjectCd As Integer = -1, Optional ByVal TangenCd As String = Nothing) As List(Of TC_TANGEN_MINI)
        ' Rows are ordered by Gaki and then Sort; rows equal on both keep the order Pick returned,
        ' since OrderBy is stable.
        Return Pick("Nen", Nen, "Gaki", Gaki, "MiniKbn", MiniKbn, "SubjectCd", SubjectCd, "TangenCd", TangenCd).OrderBy(Function(t) t.Gaki).ThenBy(Function(t) t.Sort).ToList
    End Function

    ''' <summary>
    ''' キーの行。無いときは列が空（文字列は空、数値は -1）の新しい行（一覧には入れない）
    ''' </summary>
    Public Function FindData(ByVal Nen As Integer, ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String) As TC_TANGEN_MINI
        ' Gaki is matched as well, even though it is not a key column.
        Dim r As TC_TANGEN_MINI = FindFirst("Nen", Nen, "Gaki", Gaki, "MiniKbn", MiniKbn, "SubjectCd", SubjectCd, "TangenCd", TangenCd)
        If r Is Nothing Then
            r = New TC_TANGEN_MINI
            ' ClearValues fills in the blank values, so a miss can be recognised by -1 in a
            ' numeric column such as Nen.
            r.ClearValues()
        End If
        Return r
    End Function

    ''' <summary>
    ''' 一覧を M_TANGEN_MINI へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_TANGEN_MINI(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        SaveAll(DB)
    End Sub

End Class
