''' <summary>
''' 単元（M_TANGEN の 1 行）
''' </summary>
Partial Public Class TC_TANGEN
    Inherits TC_ROW
    ''' <summary>
    ''' The key has five columns including Gaki, so the same TangenCd may appear once per term for a
    ''' teacher, year and subject.
    ''' </summary>
    Public Property TeacherId As String
    Public Property Nen As Integer
    Public Property Gaki As Integer
    Public Property SubjectCd As Integer
    Public Property TangenCd As String
    Public Property TangenNm As String
    Public Property TangenKbn As Integer
    Public Property JisakuFlg As Integer
    Public Property Status As Integer
    Public Property HyojiFlg As Integer
    Public Property Nerai As String
    Public Property Gengo As Integer
    Public Property BaseHaitenGoukei As Integer
    Public Property Sort As Integer

    Friend Overrides ReadOnly Property TableName As String
        Get
            Return "M_TANGEN"
        End Get
    End Property

    Friend Overrides ReadOnly Property KeyColumns As String()
        Get
            Return {"TeacherId", "Nen", "Gaki", "SubjectCd", "TangenCd"}
        End Get
    End Property
End Class

''' <summary>
''' M_TANGEN の一覧
''' </summary>
Partial Public Class LIST_TC_TANGEN
    Inherits LIST_TC_BASE(Of TC_TANGEN)

    ''' <summary>
    ''' TeacherId, Nen の行を読む（空文字・-1 は全件）
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TeacherId As String, ByVal Nen As Integer)
        MyBase.New(DB)
        ' A Nen of 0 or below becomes -1 before loading, so 0 and negative values read the same
        ' rows.
        LoadRows("TeacherId", TeacherId, "Nen", If(Nen <= 0, -1, Nen))
    End Sub

    ''' <summary>
    ''' 条件に合う行（省略・空文字・-1 は条件なし）
    ''' </summary>
    Public Function FindList(Optional ByVal Gaki As Integer = -1, Optional ByVal SubjectCd As Integer = -1, Optional ByVal TangenCd As String = Nothing) As List(Of TC_TANGEN)
        Return Pick("Gaki", Gaki, "SubjectCd", SubjectCd, "TangenCd", TangenCd)
    End Function

    ''' <summary>
    ''' キーの行。無いときは Nothing
    ''' </summary>
    Public Function FindData(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String) As TC_TANGEN
        ' A miss returns Nothing, so check the result before reading its fields.
        Return FindFirst("Gaki", Gaki, "SubjectCd", SubjectCd, "TangenCd", TangenCd)
    End Function

    ''' <summary>
    ''' 一覧を M_TANGEN へ書く（DelFlg = 1 は削除、ほかは更新し、無ければ追加）。ミニテストの単元（MiniTestCd）は一覧にだけ置くので書かない
    ''' </summary>
    Public Sub updateM_TANGEN(Optional ByVal DB As ComLib.DB.clsDB = Nothing)
        ' A row is treated as a mini-test unit when its TangenCd equals the code MiniTestCd builds
        ' from that row's own Gaki and SubjectCd with the mini-test kind, so each term and subject
        ' is matched against its own code.
        Dim mini As List(Of TC_TANGEN) = LIST.Where(Function(t) t.TangenCd = MiniTestCd(t.Gaki, ComShare.CS.clsCst.ミニテスト区分.ミニテスト, t.SubjectCd)).ToList
        ' The mini-test rows are taken out of LIST before SaveAll runs, so that save does not
        ' include them.
        LIST.RemoveAll(AddressOf mini.Contains)
        SaveAll(DB)
        ' The rows are put back so the in-memory list still holds them, but AddRange appends them
        ' at the end, so their earlier positions in LIST are lost.
        LIST.AddRange(mini)
    End Sub

End Class
