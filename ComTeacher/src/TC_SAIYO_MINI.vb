''' <summary>
''' ミニテストの採用（成績への反映）（M_SAIYO_MINI の 1 行）
''' </summary>
Partial Public Class TC_SAIYO_MINI
    Inherits TC_ROW
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property Gaki As Integer
    Public Property MiniKbn As Integer
    Public Property SubjectCd As Integer
    Public Property SyuruiCd As Integer
    ''' <summary>
    ''' JunkyoCd is the only String column besides TeacherId; a new row from FindData holds it
    ''' empty.
    ''' </summary>
    Public Property JunkyoCd As String
    Public Property HaneiFlg As Integer
    Public Property HaneiRitsu As Decimal
    Public Property PerA As Decimal
    Public Property PerB As Decimal

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_SAIYO_MINI"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            ' MiniKbn sits between Gaki and SubjectCd in the key, and this order is also the ORDER
            ' BY of the load.
            Return {"TeacherId", "Nen", "Gaki", "MiniKbn", "SubjectCd"}
        End Get
    End Property
End Class

''' <summary>
''' M_SAIYO_MINI の一覧
''' </summary>
Partial Public Class LIST_TC_SAIYO_MINI
    Inherits LIST_TC_BASE(Of TC_SAIYO_MINI)

    ''' <summary>
    ''' TeacherId, Nen の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String, ByVal Nen As Integer)
        MyBase.New(DB)
        LoadRows("TeacherId", TeacherId, "Nen", If(Nen <= 0, -1, Nen))
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal Gaki As Integer = -1, Optional ByVal MiniKbn As Integer = -1, Optional ByVal SubjectCd As Integer = -1) As List(Of TC_SAIYO_MINI)
        ' Gaki, MiniKbn and SubjectCd may each be omitted to mean any.
        Return Pick("Gaki", Gaki, "MiniKbn", MiniKbn, "SubjectCd", SubjectCd)
    End Function

    ''' <summary>
    ''' キーの行。無いときは TeacherId が空で Gaki が -1 の新しい行（一覧には入れない。053 の単元の入れ替えは Gaki で採用の無い学期を見分ける）
    ''' </summary>
    Public Function FindData(ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer) As TC_SAIYO_MINI
        ' FindOrEmpty leaves TeacherId empty only on a row it created, since it never fills
        ' TeacherId.
        Dim r As TC_SAIYO_MINI = FindOrEmpty("Gaki", Gaki, "MiniKbn", MiniKbn, "SubjectCd", SubjectCd)
        ' Such a row gets Gaki -1 even though a term was asked for. For example, FindData(2, 1, 5)
        ' with no match gives Gaki -1, MiniKbn 1, SubjectCd 5, and saving it without setting Gaki
        ' again writes Gaki -1.
        If String.IsNullOrEmpty(r.TeacherId) Then r.Gaki = -1
        Return r
    End Function

    ''' <summary>
    ''' 一覧を M_SAIYO_MINI へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_SAIYO_MINI(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        ' Rows marked DelFlg = 1 are deleted by key and removed from LIST.
        SaveAll(DB)
    End Sub

End Class
