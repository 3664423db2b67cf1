''' <summary>
''' ミニテストの単元の観点と配点（M_KANTEN_MINI の 1 行）
''' </summary>
Partial Public Class TC_KANTEN_MINI
    Inherits TC_ROW
    Public Property TeacherId As String
    Public Property MiniKbn As Integer
    Public Property TangenCd As String
    Public Property Nyujun As Integer
    ''' <summary>観点（キーの列。変えたときのために表の行の観点も持つ）</summary>
    Public Property KantenCd As Integer
        Get
            Return _KantenCd
        End Get
        Set(ByVal value As Integer)
            ' For example, set to 3 and later to 5: 表のKantenCd stays 3 while KantenCd reads 5,
            ' which tells updateM_KANTEN_MINI that the stored row is keyed by 3.
            If Not 表のKantenCd.HasValue Then 表のKantenCd = value
            _KantenCd = value
        End Set
    End Property
    Public Property Haiten As Integer

    Private _KantenCd As Integer
    ''' <summary>表の行の観点（初めに入れた値。書いた後は書いた値）</summary>
    Friend 表のKantenCd As Integer?

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_KANTEN_MINI"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            ' KantenCd is part of the key, so Save with a changed KantenCd looks for a different
            ' row than the one stored.
            Return {"TeacherId", "MiniKbn", "TangenCd", "KantenCd"}
        End Get
    End Property
End Class

''' <summary>
''' M_KANTEN_MINI の一覧
''' </summary>
Partial Public Class LIST_TC_KANTEN_MINI
    Inherits LIST_TC_BASE(Of TC_KANTEN_MINI)

    ''' <summary>
    ''' TeacherId の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String)
        MyBase.New(DB)
        LoadRows("TeacherId", TeacherId)
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）。入順 Nyujun の順
    ''' </summary>
    Public Function FindList(Optional ByVal MiniKbn As Integer = -1, Optional ByVal TangenCd As String = Nothing, Optional ByVal KantenCd As Integer = -1) As List(Of TC_KANTEN_MINI)
        ' OrderBy is stable, so rows with the same Nyujun keep their LIST order, which is key
        ' order after load with appended rows last.
        Return Pick("MiniKbn", MiniKbn, "TangenCd", TangenCd, "KantenCd", KantenCd).OrderBy(Function(k) k.Nyujun).ToList
    End Function

    ''' <summary>
    ''' キーの行。無いときは Nothing
    ''' </summary>
    Public Function FindData(ByVal MiniKbn As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer) As TC_KANTEN_MINI
        ' Returns Nothing when absent. The KantenCd passed is matched against the current value,
        ' not against 表のKantenCd.
        Return FindFirst("MiniKbn", MiniKbn, "TangenCd", TangenCd, "KantenCd", KantenCd)
    End Function

    ''' <summary>
    ''' 一覧を M_KANTEN_MINI へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）。
    ''' 観点を変えた行は、キーが変わるので表の元の観点の行を先に消す
    ''' </summary>
    Public Sub updateM_KANTEN_MINI(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        ' ToList takes the rows up front. Rows whose 表のKantenCd is still Nothing are skipped.
        For Each k As TC_KANTEN_MINI In LIST.Where(Function(r) r.表のKantenCd.HasValue AndAlso r.表のKantenCd.Value <> r.KantenCd).ToList
            ' The clone has its flags cleared and keeps 表のKantenCd, because MemberwiseClone copies
            ' fields.
            Dim old As TC_KANTEN_MINI = k.Copy(Of TC_KANTEN_MINI)()
            ' 表のKantenCd already has a value in the clone, so the setter leaves it alone. For a
            ' row moved from 3 to 5 the clone carries KantenCd 3, so the DELETE hits the stored
            ' row; SaveAll then finds no row under 5 and inserts it.
            old.KantenCd = k.表のKantenCd.Value
            old.DelFlg = 1
            ' The clone is not in LIST, so SaveAll neither writes it again nor removes it.
            old.Save(If(DB, _DB))
        Next
        SaveAll(DB)
        ' Records the written KantenCd so a second call does not delete again. Rows with DelFlg =
        ' 1 are already gone from LIST at this point.
        LIST.ForEach(Sub(k) k.表のKantenCd = k.KantenCd)
    End Sub

End Class
