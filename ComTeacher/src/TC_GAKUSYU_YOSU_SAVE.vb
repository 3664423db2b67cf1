''' <summary>
''' 通知表の学習の様子の項目（SyoshikiMei = 書式名）（M_GAKUSYU_YOSU_SAVE の 1 行）
''' </summary>
Partial Public Class TC_GAKUSYU_YOSU_SAVE
    Inherits TC_ROW
    Public Property SyoshikiMei As String
    Public Property Nen As Integer
    Public Property Gaki As Integer
    Public Property SubjectCd As Integer
    Public Property KantenCd As Integer
    Public Property SubjectNm As String
    Public Property SubjectNmRenkei As String
    Public Property KantenNm As String
    Public Property Komoku As String
    Public Property KyokaSort As Integer
    Public Property KantenSort As Integer
    Public Property HyojiFlg As Integer
    Public Property KantenFlg As Integer

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_GAKUSYU_YOSU_SAVE"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            ' The key has SyoshikiMei and no TeacherId, so rows belong to a 書式 rather than a
            ' teacher; in M_SYOSIKI each teacher names a SyoshikiMei, and teachers with the same
            ' one share these rows.
            Return {"SyoshikiMei", "Nen", "Gaki", "SubjectCd", "KantenCd"}
        End Get
    End Property
End Class

''' <summary>
''' M_GAKUSYU_YOSU_SAVE の一覧
''' </summary>
Partial Public Class LIST_TC_GAKUSYU_YOSU_SAVE
    Inherits LIST_TC_BASE(Of TC_GAKUSYU_YOSU_SAVE)

    ''' <summary>
    ''' SyoshikiMei, Nen の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal SyoshikiMei As String, ByVal Nen As Integer)
        MyBase.New(DB)
        ' Reads one 書式 and grade; a Nen of 0 or below is sent as -1, e.g. 0 becomes -1.
        LoadRows("SyoshikiMei", SyoshikiMei, "Nen", If(Nen <= 0, -1, Nen))
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal Gaki As Integer = -1, Optional ByVal SubjectCd As Integer = -1, Optional ByVal KantenCd As Integer = -1) As List(Of TC_GAKUSYU_YOSU_SAVE)
        ' Any mix of the three filters works, e.g. FindList(2) gives every subject and 観点 of term
        ' 2.
        Return Pick("Gaki", Gaki, "SubjectCd", SubjectCd, "KantenCd", KantenCd)
    End Function

    ''' <summary>
    ''' キーの行。無いときは Nothing
    ''' </summary>
    Public Function FindData(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As TC_GAKUSYU_YOSU_SAVE
        ' The three arguments finish the five-column key; a miss gives Nothing.
        Return FindFirst("Gaki", Gaki, "SubjectCd", SubjectCd, "KantenCd", KantenCd)
    End Function

    ''' <summary>
    ''' 一覧を M_GAKUSYU_YOSU_SAVE へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）
    ''' </summary>
    Public Sub updateM_GAKUSYU_YOSU_SAVE(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        ' Because rows are keyed by 書式, this save reaches every teacher who uses that 書式.
        SaveAll(DB)
    End Sub

End Class
