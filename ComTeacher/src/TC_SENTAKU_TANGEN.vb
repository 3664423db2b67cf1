''' <summary>
''' 学年末に使う単元の選択（M_SENTAKU_TANGEN の 1 行）
''' </summary>
Partial Public Class TC_SENTAKU_TANGEN
    Inherits TC_ROW
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property SubjectCd As Integer
    Public Property TangenCd As String
    ''' <summary>
    ''' SelectFlg is the only non-key column, so it is all the UPDATE changes.
    ''' </summary>
    Public Property SelectFlg As Integer

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_SENTAKU_TANGEN"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            ' One row per teacher, Nen, SubjectCd and TangenCd.
            Return {"TeacherId", "Nen", "SubjectCd", "TangenCd"}
        End Get
    End Property
End Class

''' <summary>
''' M_SENTAKU_TANGEN の一覧
''' </summary>
Partial Public Class LIST_TC_SENTAKU_TANGEN
    Inherits LIST_TC_BASE(Of TC_SENTAKU_TANGEN)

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
    Public Function FindList(Optional ByVal SubjectCd As Integer = -1, Optional ByVal TangenCd As String = Nothing) As List(Of TC_SENTAKU_TANGEN)
        ' TangenCd is matched as text; Nothing or an empty string means any unit.
        Return Pick("SubjectCd", SubjectCd, "TangenCd", TangenCd)
    End Function

    ''' <summary>
    ''' キーの行。無いときは TeacherId が空の新しい行（一覧には入れない）
    ''' </summary>
    Public Function FindData(ByVal SubjectCd As Integer, ByVal TangenCd As String) As TC_SENTAKU_TANGEN
        ' A missing row comes back with SelectFlg -1 and Nen -1, because ClearValues fills every
        ' column not given.
        Return FindOrEmpty("SubjectCd", SubjectCd, "TangenCd", TangenCd)
    End Function

    ''' <summary>
    ''' 一覧を M_SENTAKU_TANGEN へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_SENTAKU_TANGEN(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        SaveAll(DB)
    End Sub

End Class
