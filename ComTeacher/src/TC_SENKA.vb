''' <summary>
''' 専科の担当教科（M_SENKA_TANTO の 1 行）
''' </summary>
Partial Public Class TC_SENKA
    Inherits TC_ROW
    Public Property TeacherId As String
    Public Property Nen As Integer
    ''' <summary>
    ''' All three columns are keys, so Save finds no column to SET. It uses its SELECT check instead
    ''' and inserts only when the row is missing.
    ''' </summary>
    Public Property SubjectCd As Integer

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_SENKA_TANTO"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            Return {"TeacherId", "Nen", "SubjectCd"}
        End Get
    End Property
End Class

''' <summary>
''' M_SENKA_TANTO の一覧
''' </summary>
Partial Public Class LIST_TC_SENKA
    Inherits LIST_TC_BASE(Of TC_SENKA)

    ''' <summary>
    ''' TeacherId, Nen の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String, ByVal Nen As Integer)
        MyBase.New(DB)
        ' A Nen of 0 or below loads every Nen for the teacher.
        LoadRows("TeacherId", TeacherId, "Nen", If(Nen <= 0, -1, Nen))
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal Nen As Integer = -1, Optional ByVal SubjectCd As Integer = -1) As List(Of TC_SENKA)
        ' Nen is also a filter here because the list may have been loaded for every Nen. For
        ' example, a list loaded with Nen 0 and filtered with FindList(Nen:=4) keeps Nen 4 only.
        Return Pick("Nen", Nen, "SubjectCd", SubjectCd)
    End Function

    ''' <summary>
    ''' キーの行。無いときは TeacherId が空の新しい行（一覧には入れない）
    ''' </summary>
    Public Function FindData(ByVal Nen As Integer, ByVal SubjectCd As Integer) As TC_SENKA
        ' When absent, returns a new row with Nen and SubjectCd set. Once SetData fills TeacherId,
        ' saving it inserts that pair.
        Return FindOrEmpty("Nen", Nen, "SubjectCd", SubjectCd)
    End Function

    ''' <summary>
    ''' 一覧を M_SENKA_TANTO へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_SENKA_TANTO(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        SaveAll(DB)
    End Sub

End Class
