''' <summary>
''' 学期・教科・観点ごとの採用（評価基準の率、重み）（M_SAIYO_KANTEN の 1 行）
''' </summary>
Partial Public Class TC_SAIYOKANTEN
    Inherits TC_ROW
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property Gaki As Integer
    Public Property SubjectCd As Integer
    Public Property TestKbn As Integer
    ''' <summary>
    ''' TestKbn and KantenCd are key columns, so each KantenCd of each TestKbn has its own row.
    ''' </summary>
    Public Property KantenCd As Integer
    Public Property RitsuA As Decimal
    Public Property RitsuB As Decimal
    Public Property TestOmomi As Decimal
    ''' <summary>
    ''' RitsuA, RitsuB, TestOmomi and HojoOmomi are the Decimal columns the UPDATE sets. A new row
    ''' from FindData holds -1 in each.
    ''' </summary>
    Public Property HojoOmomi As Decimal

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_SAIYO_KANTEN"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            Return {"TeacherId", "Nen", "Gaki", "SubjectCd", "TestKbn", "KantenCd"}
        End Get
    End Property
End Class

''' <summary>
''' M_SAIYO_KANTEN の一覧
''' </summary>
Partial Public Class LIST_TC_SAIYOKANTEN
    Inherits LIST_TC_BASE(Of TC_SAIYOKANTEN)

    ''' <summary>
    ''' TeacherId, Nen の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String, ByVal Nen As Integer)
        MyBase.New(DB)
        ' A Nen of 0 or below becomes -1, so the load is narrowed by TeacherId alone.
        LoadRows("TeacherId", TeacherId, "Nen", If(Nen <= 0, -1, Nen))
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal Gaki As Integer = -1, Optional ByVal SubjectCd As Integer = -1, Optional ByVal TestKbn As Integer = -1, Optional ByVal KantenCd As Integer = -1) As List(Of TC_SAIYOKANTEN)
        ' Each of the four filters may be omitted. For example, FindList(2, 3) gives every TestKbn
        ' and KantenCd of Gaki 2, SubjectCd 3.
        Return Pick("Gaki", Gaki, "SubjectCd", SubjectCd, "TestKbn", TestKbn, "KantenCd", KantenCd)
    End Function

    ''' <summary>
    ''' キーの行。無いときは TeacherId が空の新しい行（一覧には入れない）
    ''' </summary>
    Public Function FindData(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TestKbn As Integer, ByVal KantenCd As Integer) As TC_SAIYOKANTEN
        ' Nen is not among the conditions, so a new row keeps Nen -1 until the caller sets it.
        Return FindOrEmpty("Gaki", Gaki, "SubjectCd", SubjectCd, "TestKbn", TestKbn, "KantenCd", KantenCd)
    End Function

    ''' <summary>
    ''' 一覧を M_SAIYO_KANTEN へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_SAIYO_KANTEN(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        ' Writes every row in LIST, then drops the DelFlg = 1 rows from it.
        SaveAll(DB)
    End Sub

End Class
