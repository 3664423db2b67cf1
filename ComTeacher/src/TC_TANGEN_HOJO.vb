''' <summary>
''' 単元の補助簿項目（M_TANGEN_HOJO の 1 行）
''' </summary>
Partial Public Class TC_TANGEN_HOJO
    Inherits TC_ROW
    ''' <summary>
    ''' The key is TeacherId, Nen, SubjectCd, TangenCd and RenNo; KantenCd is outside it, so RenNo
    ''' alone tells apart the items of one unit.
    ''' </summary>
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property SubjectCd As Integer
    Public Property TangenCd As String
    Public Property KantenCd As Integer
    Public Property RenNo As Integer
    Public Property Komoku As String
    Public Property Sort As Integer
    Public Property Gengo As Integer
    Public Property UseTest As Integer

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_TANGEN_HOJO"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            Return {"TeacherId", "Nen", "SubjectCd", "TangenCd", "RenNo"}
        End Get
    End Property
End Class

''' <summary>
''' M_TANGEN_HOJO の一覧
''' </summary>
Partial Public Class LIST_TC_TANGEN_HOJO
    Inherits LIST_TC_BASE(Of TC_TANGEN_HOJO)

    ''' <summary>
    ''' TeacherId, Nen の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String, ByVal Nen As Integer)
        MyBase.New(DB)
        ' A Nen of 0 or below becomes -1 before loading.
        LoadRows("TeacherId", TeacherId, "Nen", If(Nen <= 0, -1, Nen))
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）。教科・単元ごとに Sort の順
    ''' </summary>
    Public Function FindList(Optional ByVal SubjectCd As Integer = -1, Optional ByVal TangenCd As String = Nothing, Optional ByVal KantenCd As Integer = -1, Optional ByVal RenNo As Integer = -1) As List(Of TC_TANGEN_HOJO)
        ' Rows are ordered by SubjectCd, then TangenCd by character code, so "10" sorts before
        ' "9", then by Sort. OrderBy is stable, so rows with equal keys keep the order Pick gave
        ' them.
        Return Pick("SubjectCd", SubjectCd, "TangenCd", TangenCd, "KantenCd", KantenCd, "RenNo", RenNo).OrderBy(Function(h) h.SubjectCd).ThenBy(Function(h) h.TangenCd, StringComparer.Ordinal).ThenBy(Function(h) h.Sort).ToList
    End Function

    ''' <summary>
    ''' キーの行。無いときは Nothing
    ''' </summary>
    Public Function FindData(ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer, ByVal RenNo As Integer) As TC_TANGEN_HOJO
        ' KantenCd is matched in addition to the key columns, so a row whose key matches but whose
        ' KantenCd differs is not found and Nothing is returned.
        Return FindFirst("SubjectCd", SubjectCd, "TangenCd", TangenCd, "KantenCd", KantenCd, "RenNo", RenNo)
    End Function

    ''' <summary>
    ''' 一覧を M_TANGEN_HOJO へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_TANGEN_HOJO(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        SaveAll(DB)
    End Sub

End Class
