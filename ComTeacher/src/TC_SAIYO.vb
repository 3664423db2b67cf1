''' <summary>
''' 学期・教科ごとの採用（入力方法、満点、評価基準）（M_SAIYO の 1 行）
''' </summary>
Partial Public Class TC_SAIYO
    Inherits TC_ROW
    ''' <summary>
    ''' Key column, filled by SetData from the load condition when left empty.
    ''' </summary>
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property Gaki As Integer
    Public Property SubjectCd As Integer
    Public Property NyuryokuKbn As Integer
    Public Property Manten As Integer
    Public Property KanA As Integer
    Public Property KanB As Integer
    Public Property KanC As Integer
    Public Property TestCd As Integer
    Public Property HojoboGengo As Integer
    ''' <summary>
    ''' Omomi and POmomiRitsu are Decimal columns and the other settings are Integer. All of them
    ''' are non-key columns written by the UPDATE.
    ''' </summary>
    Public Property Omomi As Decimal
    Public Property POmomiFlg As Integer
    Public Property POmomiRitsu As Decimal
    Public Property PHanFlg As Integer
    Public Property VOmomiFlg As Integer
    Public Property VHanFlg As Integer
    Public Property IchiritsuFlg As Integer

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_SAIYO"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            ' One row per teacher, Nen, Gaki and SubjectCd; the other columns change in place on
            ' save.
            Return {"TeacherId", "Nen", "Gaki", "SubjectCd"}
        End Get
    End Property
End Class

''' <summary>
''' M_SAIYO の一覧
''' </summary>
Partial Public Class LIST_TC_SAIYO
    Inherits LIST_TC_BASE(Of TC_SAIYO)

    ''' <summary>
    ''' TeacherId, Nen の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String, ByVal Nen As Integer)
        MyBase.New(DB)
        ' A Nen of 0 or below turns into -1 and drops out of the query.
        LoadRows("TeacherId", TeacherId, "Nen", If(Nen <= 0, -1, Nen))
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal Gaki As Integer = -1, Optional ByVal SubjectCd As Integer = -1) As List(Of TC_SAIYO)
        ' An omitted Gaki or SubjectCd means any. For example, FindList(SubjectCd:=3) gives that
        ' subject for every term loaded.
        Return Pick("Gaki", Gaki, "SubjectCd", SubjectCd)
    End Function

    ''' <summary>
    ''' キーの行。無いときは TeacherId が空の新しい行（一覧には入れない）
    ''' </summary>
    Public Function FindData(ByVal Gaki As Integer, ByVal SubjectCd As Integer) As TC_SAIYO
        ' A missing row comes back with Gaki and SubjectCd set, TeacherId empty, and every other
        ' column, Nen included, at -1. SetData later fills only TeacherId, so the caller must set
        ' Nen.
        Return FindOrEmpty("Gaki", Gaki, "SubjectCd", SubjectCd)
    End Function

    ''' <summary>
    ''' 一覧を M_SAIYO へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_SAIYO(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        SaveAll(DB)
    End Sub

End Class
