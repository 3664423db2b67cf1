''' <summary>
''' 単元の観点と配点（M_TANGEN_KANTEN の 1 行）
''' </summary>
Partial Public Class TC_KANTEN
    Inherits TC_ROW
    ''' <summary>
    ''' Key column. A row passed to SetData with this empty gets the TeacherId the list was loaded
    ''' with.
    ''' </summary>
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property Gaki As Integer
    Public Property SubjectCd As Integer
    Public Property TangenCd As String
    Public Property Nyujun As Integer
    Public Property KantenCd As Integer
    ''' <summary>
    ''' Haiten and HaitenEx are both table columns, since Columns takes every public read-write
    ''' Integer or Decimal property.
    ''' </summary>
    Public Property Haiten As Integer
    Public Property HaitenEx As Decimal

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_TANGEN_KANTEN"
        End Get
    End Property

    ''' <summary>
    ''' KantenCd is not in the key, so changing a row's KantenCd updates that row in place. Rows
    ''' within a unit are told apart by Nyujun, and this order is also the ORDER BY used when
    ''' loading.
    ''' </summary>
    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            Return {"TeacherId", "Nen", "Gaki", "SubjectCd", "TangenCd", "Nyujun"}
        End Get
    End Property
End Class

''' <summary>
''' M_TANGEN_KANTEN の一覧
''' </summary>
Partial Public Class LIST_TC_KANTEN
    Inherits LIST_TC_BASE(Of TC_KANTEN)

    ''' <summary>
    ''' TeacherId, Nen の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String, ByVal Nen As Integer)
        MyBase.New(DB)
        ' Nen 0 or below becomes -1, which IsAny treats as no condition. Nen 0 therefore loads
        ' every Nen for the teacher, and an empty TeacherId drops that condition as well.
        LoadRows("TeacherId", TeacherId, "Nen", If(Nen <= 0, -1, Nen))
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal Gaki As Integer = -1, Optional ByVal SubjectCd As Integer = -1, Optional ByVal TangenCd As String = Nothing, Optional ByVal KantenCd As Integer = -1) As List(Of TC_KANTEN)
        ' Filters the loaded LIST only and runs no query. For example, FindList(Gaki:=2) keeps
        ' rows with Gaki 2 for any subject, unit and KantenCd.
        Return Pick("Gaki", Gaki, "SubjectCd", SubjectCd, "TangenCd", TangenCd, "KantenCd", KantenCd)
    End Function

    ''' <summary>
    ''' キーの行。無いときは Nothing
    ''' </summary>
    Public Function FindData(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal Nyujun As Integer) As TC_KANTEN
        ' Uses FindFirst, so the result is Nothing when no loaded row matches, unlike the lists
        ' that use FindOrEmpty; callers must check for Nothing.
        Return FindFirst("Gaki", Gaki, "SubjectCd", SubjectCd, "TangenCd", TangenCd, "Nyujun", Nyujun)
    End Function

    ''' <summary>
    ''' 一覧を M_TANGEN_KANTEN へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_TANGEN_KANTEN(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        ' An omitted DB falls back to the one given at load. Rows marked DelFlg = 1 are deleted
        ' from the table and then dropped from LIST.
        SaveAll(DB)
    End Sub

End Class
