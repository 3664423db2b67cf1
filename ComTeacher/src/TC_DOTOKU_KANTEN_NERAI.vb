''' <summary>
''' 道徳の教材・観点ごとのねらい（M_DOTOKU_KANTEN_NERAI の 1 行）
''' </summary>
Partial Public Class TC_DOTOKU_KANTEN_NERAI
    Inherits TC_ROW
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property KyozaiCd As String
    Public Property RenNo As Integer
    Public Property Nerai As String

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_DOTOKU_KANTEN_NERAI"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            ' Four-part key; the constructor fixes TeacherId and Nen, and FindData supplies
            ' KyozaiCd and RenNo.
            Return {"TeacherId", "Nen", "KyozaiCd", "RenNo"}
        End Get
    End Property
End Class

''' <summary>
''' M_DOTOKU_KANTEN_NERAI の一覧
''' </summary>
Partial Public Class LIST_TC_DOTOKU_KANTEN_NERAI
    Inherits LIST_TC_BASE(Of TC_DOTOKU_KANTEN_NERAI)

    ''' <summary>
    ''' TeacherId, Nen の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String, ByVal Nen As Integer)
        MyBase.New(DB)
        ' Nen values of 0 or less are turned into -1 before loading, e.g. 0 becomes -1.
        LoadRows("TeacherId", TeacherId, "Nen", If(Nen <= 0, -1, Nen))
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal KyozaiCd As String = Nothing, Optional ByVal RenNo As Integer = -1) As List(Of TC_DOTOKU_KANTEN_NERAI)
        ' KyozaiCd defaults to Nothing and RenNo to -1, so FindList() returns every loaded ねらい and
        ' FindList(k) those of one 教材.
        Return Pick("KyozaiCd", KyozaiCd, "RenNo", RenNo)
    End Function

    ''' <summary>
    ''' キーの行。無いときは TeacherId が空の新しい行（一覧には入れない）
    ''' </summary>
    Public Function FindData(ByVal KyozaiCd As String, ByVal RenNo As Integer) As TC_DOTOKU_KANTEN_NERAI
        ' A miss yields a row outside the list; if it is filled in but never added,
        ' updateM_DOTOKU_KANTEN_NERAI does not write it, since that writes the list.
        Return FindOrEmpty("KyozaiCd", KyozaiCd, "RenNo", RenNo)
    End Function

    ''' <summary>
    ''' 一覧を M_DOTOKU_KANTEN_NERAI へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_DOTOKU_KANTEN_NERAI(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        SaveAll(DB)
    End Sub

End Class
