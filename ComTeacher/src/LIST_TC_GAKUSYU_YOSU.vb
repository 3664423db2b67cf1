Imports ComLib.DB

Partial Public Class LIST_TC_GAKUSYU_YOSU_SAVE

    ''' <summary>書式・学年で読み直す</summary>
    Public Sub SelectListEx(ByVal DB As clsDB, ByVal SyoshikiMei As String, ByVal Nen As Integer)
        ' Stores DB first so later work on this list uses the connection just passed, then loads
        ' by the SyoshikiMei and Nen pair.
        _DB = DB
        LoadRows("SyoshikiMei", SyoshikiMei, "Nen", Nen)
    End Sub

    ''' <summary>
    ''' 書式の行が無い教科・観点に、既定の書式（SyoshikiMei 空）の学期 Gaki の行を足す。HyojiFlg で既定の表示区分を写すか。
    ''' </summary>
    Public Sub LoadDefault(ByVal DB As clsDB, ByVal Nen As Integer, ByVal Gaki As Integer, ByVal HyojiFlg As Boolean, ByVal SyoshikiMei As String)
        ' Builds a fresh default list, which queries M_GAKUSYU_YOSU_SAVE on every call, and walks
        ' its rows for Nen and Gaki.
        For Each d As TC_GAKUSYU_YOSU_SAVE In New LIST_TC_GAKUSYU_YOSU_DEFAULT(DB).FindList(Nen, Gaki)
            ' An item already in the list for the same Gaki, SubjectCd and KantenCd is kept, and
            ' its default is not added.
            If FindData(d.Gaki, d.SubjectCd, d.KantenCd) IsNot Nothing Then Continue For
            Dim c As TC_GAKUSYU_YOSU_SAVE = d.Copy(Of TC_GAKUSYU_YOSU_SAVE)()
            c.SyoshikiMei = SyoshikiMei
            ' With HyojiFlg False the added items get HyojiFlg 0, so GetSubjectList leaves them
            ' out until they are switched on.
            If Not HyojiFlg Then c.HyojiFlg = 0
            LIST.Add(c)
        Next
    End Sub

    ''' <summary>学期の項目を教科ごとに（表示する項目だけ、教科・観点の並び順）</summary>
    Public Function GetSubjectList(ByVal Gaki As Integer) As Dictionary(Of Integer, List(Of TC_GAKUSYU_YOSU_SAVE))
        Dim d As New Dictionary(Of Integer, List(Of TC_GAKUSYU_YOSU_SAVE))
        ' Keeps only items whose HyojiFlg is exactly 1, sorted by KyokaSort and then KantenSort,
        ' so each subject's list follows viewpoint order.
        For Each r As TC_GAKUSYU_YOSU_SAVE In FindList(Gaki).Where(Function(x) x.HyojiFlg = 1).OrderBy(Function(x) x.KyokaSort).ThenBy(Function(x) x.KantenSort)
            ' Subjects enter the dictionary in the order they first appear in that sort; a Gaki
            ' with no shown items gives an empty dictionary.
            If Not d.ContainsKey(r.SubjectCd) Then d(r.SubjectCd) = New List(Of TC_GAKUSYU_YOSU_SAVE)
            d(r.SubjectCd).Add(r)
        Next
        Return d
    End Function

End Class

''' <summary>
''' 既定の書式（SyoshikiMei が空）の学習の様子の項目
''' </summary>
Public Class LIST_TC_GAKUSYU_YOSU_DEFAULT
    Inherits LIST_TC_BASE(Of TC_GAKUSYU_YOSU_SAVE)

    Public Sub New(ByVal DB As clsDB)
        MyBase.New(DB)
        ' Replaces LIST with the default rows ordered by Nen, Gaki, KyokaSort and KantenSort,
        ' which FindList keeps.
        LIST = TCDB.Select(Of TC_GAKUSYU_YOSU_SAVE)(DB, "SELECT * FROM M_GAKUSYU_YOSU_SAVE WHERE SyoshikiMei = '' ORDER BY Nen, Gaki, KyokaSort, KantenSort", TCDB.P())
    End Sub

    ''' <summary>学年・学期の項目</summary>
    Public Function FindList(ByVal Nen As Integer, ByVal Gaki As Integer) As List(Of TC_GAKUSYU_YOSU_SAVE)
        Return Pick("Nen", Nen, "Gaki", Gaki)
    End Function
End Class

''' <summary>
''' 校務支援の指導要録の項目（学習の様子の項目を教科ごとに）
''' </summary>
Public Class LIST_TC_GAKUSYU_YOSU_KOUMU
    Inherits LIST_TC_GAKUSYU_YOSU_SAVE

    Public Sub New(ByVal DB As clsDB, ByVal SyoshikiMei As String, ByVal Nen As Integer)
        MyBase.New(DB, SyoshikiMei, Nen)
    End Sub
End Class
