''' <summary>
''' 道徳の教材（M_DOTOKU_TANGEN の 1 行）
''' </summary>
Partial Public Class TC_DOTOKU_TANGEN
    Inherits TC_ROW
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property Gaki As Integer
    Public Property KyozaiCd As Integer
    Public Property KyozaiNm As String
    Public Property NaiyoNm As String
    Public Property ShitenNm As String
    Public Property Nerai As String
    Public Property JisakuFlg As Integer
    Public Property HoryuFlg As Integer

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_DOTOKU_TANGEN"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            ' The 教材 key includes the term Gaki, so the same KyozaiCd under two terms makes two
            ' rows.
            Return {"TeacherId", "Nen", "Gaki", "KyozaiCd"}
        End Get
    End Property
End Class

''' <summary>
''' M_DOTOKU_TANGEN の一覧
''' </summary>
Partial Public Class LIST_TC_DOTOKU_TANGEN
    Inherits LIST_TC_BASE(Of TC_DOTOKU_TANGEN)

    ''' <summary>
    ''' TeacherId, Nen の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String, ByVal Nen As Integer)
        MyBase.New(DB)
        ' Nen is set to -1 when 0 or less, e.g. 0 becomes -1, and TeacherId goes through as given,
        ' so one list holds every term of the grade.
        LoadRows("TeacherId", TeacherId, "Nen", If(Nen <= 0, -1, Nen))
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal Gaki As Integer = -1, Optional ByVal KyozaiCd As Integer = -1) As List(Of TC_DOTOKU_TANGEN)
        ' FindList(Gaki) lists all 教材 of one term; FindList() returns everything loaded.
        Return Pick("Gaki", Gaki, "KyozaiCd", KyozaiCd)
    End Function

    ''' <summary>
    ''' キーの行。無いときは Nothing
    ''' </summary>
    Public Function FindData(ByVal Gaki As Integer, ByVal KyozaiCd As Integer) As TC_DOTOKU_TANGEN
        ' Gaki and KyozaiCd complete the key the constructor began; a miss gives Nothing, not an
        ' empty row.
        Return FindFirst("Gaki", Gaki, "KyozaiCd", KyozaiCd)
    End Function

    ''' <summary>
    ''' 一覧を M_DOTOKU_TANGEN へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_DOTOKU_TANGEN(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        ' An omitted DB arrives as Nothing and is passed on unchanged.
        SaveAll(DB)
    End Sub

End Class
