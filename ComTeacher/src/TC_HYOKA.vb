''' <summary>
''' 観点ごとの評価の文言（M_HYOKA の 1 行）
''' </summary>
Partial Public Class TC_HYOKA
    Inherits TC_ROW
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property SubjectCd As Integer
    Public Property KantenCd As Integer
    Public Property HyokaKanten As String

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_HYOKA"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            Return {"TeacherId", "Nen", "SubjectCd", "KantenCd"}
        End Get
    End Property
End Class

''' <summary>
''' M_HYOKA の一覧
''' </summary>
Partial Public Class LIST_TC_HYOKA
    Inherits LIST_TC_BASE(Of TC_HYOKA)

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
    Public Function FindList(Optional ByVal SubjectCd As Integer = -1, Optional ByVal KantenCd As Integer = -1) As List(Of TC_HYOKA)
        Return Pick("SubjectCd", SubjectCd, "KantenCd", KantenCd)
    End Function

    ''' <summary>
    ''' キーの行。無いときは TeacherId が空で KantenCd = -1 の新しい行（一覧には入れない）
    ''' </summary>
    Public Function FindData(ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As TC_HYOKA
        Dim r As TC_HYOKA = FindOrEmpty("SubjectCd", SubjectCd, "KantenCd", KantenCd)
        ' 無いときは KantenCd = -1（呼出元が「保存された行が無い」と見てキーを入れ SetData する）
        If String.IsNullOrEmpty(r.TeacherId) Then r.KantenCd = -1
        Return r
    End Function

    ''' <summary>
    ''' 一覧を M_HYOKA へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_HYOKA(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        SaveAll(DB)
    End Sub

End Class
