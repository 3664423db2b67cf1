''' <summary>
''' 道徳の評価の観点（M_DOTOKU_KANTEN の 1 行）
''' </summary>
Partial Public Class TC_DOTOKU_KANTEN
    Inherits TC_ROW
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property RenNo As Integer
    Public Property KantenNm As String

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_DOTOKU_KANTEN"
        End Get
    End Property

    ''' <summary>
    ''' Key of a 観点 is teacher, grade and RenNo; the constructor fixes the first two, so FindList
    ''' and FindData take only RenNo.
    ''' </summary>
    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            Return {"TeacherId", "Nen", "RenNo"}
        End Get
    End Property
End Class

''' <summary>
''' M_DOTOKU_KANTEN の一覧
''' </summary>
Partial Public Class LIST_TC_DOTOKU_KANTEN
    Inherits LIST_TC_BASE(Of TC_DOTOKU_KANTEN)

    ''' <summary>
    ''' TeacherId, Nen の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String, ByVal Nen As Integer)
        MyBase.New(DB)
        ' A Nen below 1 becomes -1 before the read, so 0 and -5 both reach LoadRows as -1.
        LoadRows("TeacherId", TeacherId, "Nen", If(Nen <= 0, -1, Nen))
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal RenNo As Integer = -1) As List(Of TC_DOTOKU_KANTEN)
        ' With the default -1, every row read by the constructor comes back.
        Return Pick("RenNo", RenNo)
    End Function

    ''' <summary>
    ''' キーの行。無いときは Nothing
    ''' </summary>
    Public Function FindData(ByVal RenNo As Integer) As TC_DOTOKU_KANTEN
        ' Returns Nothing on a miss, unlike the lists whose FindData builds an empty row, so
        ' callers need a null test.
        Return FindFirst("RenNo", RenNo)
    End Function

    ''' <summary>
    ''' 一覧を M_DOTOKU_KANTEN へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_DOTOKU_KANTEN(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        SaveAll(DB)
    End Sub

End Class
