''' <summary>
''' 自作単元の小節（大節・中節・小節、観点、配点）（M_TANGEN_SYO の 1 行）
''' </summary>
Partial Public Class TC_TANGEN_SYO
    Inherits TC_ROW
    ''' <summary>
    ''' The key adds RenNo to the unit's five columns, so each row within a unit is numbered;
    ''' KantenCd and Haiten lie outside the key.
    ''' </summary>
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property Gaki As Integer
    Public Property SubjectCd As Integer
    Public Property TangenCd As String
    Public Property RenNo As Integer
    Public Property Daisetsu As String
    Public Property Cyusetsu As String
    Public Property Syosetsu As String
    Public Property KantenCd As Integer
    Public Property Haiten As Integer

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_TANGEN_SYO"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            Return {"TeacherId", "Nen", "Gaki", "SubjectCd", "TangenCd", "RenNo"}
        End Get
    End Property
End Class

''' <summary>
''' M_TANGEN_SYO の一覧
''' </summary>
Partial Public Class LIST_TC_TANGEN_SYO
    Inherits LIST_TC_BASE(Of TC_TANGEN_SYO)

    ''' <summary>
    ''' TeacherId, Nen の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String, ByVal Nen As Integer)
        MyBase.New(DB)
        ' A Nen of 0 or below becomes -1 before loading.
        LoadRows("TeacherId", TeacherId, "Nen", If(Nen <= 0, -1, Nen))
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal Gaki As Integer = -1, Optional ByVal SubjectCd As Integer = -1, Optional ByVal TangenCd As String = Nothing, Optional ByVal RenNo As Integer = -1) As List(Of TC_TANGEN_SYO)
        ' Unlike LIST_TC_TANGEN_HOJO.FindList, the result is not sorted and comes in the order
        ' Pick returns.
        Return Pick("Gaki", Gaki, "SubjectCd", SubjectCd, "TangenCd", TangenCd, "RenNo", RenNo)
    End Function

    ''' <summary>
    ''' キーの行。無いときは TeacherId が空の新しい行（一覧には入れない）
    ''' </summary>
    Public Function FindData(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal RenNo As Integer) As TC_TANGEN_SYO
        ' Together with the loaded TeacherId and Nen, these four arguments cover the whole key; a
        ' miss gives a blank row rather than Nothing.
        Return FindOrEmpty("Gaki", Gaki, "SubjectCd", SubjectCd, "TangenCd", TangenCd, "RenNo", RenNo)
    End Function

    ''' <summary>
    ''' 一覧を M_TANGEN_SYO へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_TANGEN_SYO(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        ' A DB of Nothing is passed straight through to SaveAll.
        SaveAll(DB)
    End Sub

End Class
