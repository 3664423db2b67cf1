#Region "教科"
''' <summary>
''' 教科マスタ（S_SUBJECT）
''' </summary>
Public Class LIST_SY_SUBJECT
    ''' <summary>
    ''' The whole table is read once in the constructor, and every lookup below searches this
    ''' in-memory list. Database changes made later are not seen until a new instance is built.
    ''' </summary>
    Public Property LIST As List(Of SY_SUBJECT)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        ' The list stays in Rank order, then SubjectCd order. FindAll keeps that order, so
        ' GetTestSubject returns subjects in the same sequence.
        LIST = LoadList(Of SY_SUBJECT)(DB, "SELECT * FROM S_SUBJECT ORDER BY Rank, SubjectCd")
    End Sub

    ''' <summary>
    ''' 教科コードの行。無ければ SubjectCd=-1 の空の行
    ''' </summary>
    Public Function FindData(ByVal SubjectCd As Integer) As SY_SUBJECT
        ' A miss returns a fresh object that is never added to LIST. Callers need no Nothing
        ' check, but a change to that object does not persist.
        Dim o As SY_SUBJECT = LIST.Find(Function(s) s.SubjectCd = SubjectCd)
        If o Is Nothing Then o = New SY_SUBJECT
        Return o
    End Function

    ''' <summary>
    ''' テストのある教科。blnAll=False のときは学年 Nen で学ぶ教科だけ
    ''' </summary>
    Public Function GetTestSubject(ByVal blnAll As Boolean, ByVal Nen As Integer) As List(Of SY_SUBJECT)
        ' The grade bounds are inclusive. For example, with NenFrom=3 and NenTo=6, Nen=2 is
        ' excluded and Nen=6 is included, unless blnAll is True. TestFlg must be exactly 1.
        Return LIST.FindAll(Function(s) s.TestFlg = 1 AndAlso (blnAll OrElse (s.NenFrom <= Nen AndAlso Nen <= s.NenTo)))
    End Function
End Class
#End Region

#Region "学期"
''' <summary>
''' 学期マスタ（S_GAKI）：学期制ごとの学期名
''' </summary>
Public Class LIST_SY_GAKI
    Public Property LIST As List(Of SY_GAKI)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        LIST = LoadList(Of SY_GAKI)(DB, "SELECT * FROM S_GAKI ORDER BY Gakisei, Gaki")
    End Sub

    ''' <summary>
    ''' 学期制の学期（学年=9 は含まない）
    ''' </summary>
    Public Function FindList(ByVal Gakisei As Integer) As List(Of SY_GAKI)
        ' FindData can still return the Gaki=9 row, because only this list leaves it out.
        Return LIST.FindAll(Function(g) g.Gakisei = Gakisei AndAlso g.Gaki <> 9)
    End Function

    ''' <summary>
    ''' 学期制と学期の行。無ければ Gaki=-1 の空の行
    ''' </summary>
    Public Function FindData(ByVal Gakisei As Integer, ByVal Gaki As Integer) As SY_GAKI
        Dim o As SY_GAKI = LIST.Find(Function(g) g.Gakisei = Gakisei AndAlso g.Gaki = Gaki)
        If o Is Nothing Then o = New SY_GAKI
        Return o
    End Function
End Class
#End Region

#Region "観点"
''' <summary>
''' 観点マスタ（S_KANTEN）
''' </summary>
Public Class LIST_SY_KANTEN
    Public Property LIST As List(Of SY_KANTEN)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        ' Because of this ordering, every FindAll result below comes back grouped by subject and
        ' sorted by SortNo, then KantenCd.
        LIST = LoadList(Of SY_KANTEN)(DB, "SELECT * FROM S_KANTEN ORDER BY SubjectCd, SortNo, KantenCd")
    End Sub

    ''' <summary>
    ''' 教科と観点コードの行（旧観点も含む）。無ければ KantenCd=-1 の空の行
    ''' </summary>
    Public Function FindData(ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As SY_KANTEN
        ' OldFlg is not checked, so rows of any OldFlg value can be found here.
        Dim o As SY_KANTEN = LIST.Find(Function(k) k.SubjectCd = SubjectCd AndAlso k.KantenCd = KantenCd)
        If o Is Nothing Then o = New SY_KANTEN
        Return o
    End Function

    ''' <summary>
    ''' 教科の現行の観点（親観点と領域のすべて）
    ''' </summary>
    Public Function FindList(ByVal SubjectCd As Integer) As List(Of SY_KANTEN)
        Return LIST.FindAll(Function(k) k.SubjectCd = SubjectCd AndAlso k.OldFlg = 0)
    End Function

    ''' <summary>
    ''' 教科の現行の観点のうち、親を持つもの（領域）と親観点
    ''' </summary>
    Public Function FindPKanten(ByVal SubjectCd As Integer) As List(Of SY_KANTEN)
        ' A current row is kept when either PKantenCd or CKantenCd is non-zero. Rows with both at
        ' 0 are dropped.
        Return LIST.FindAll(Function(k) k.SubjectCd = SubjectCd AndAlso k.OldFlg = 0 AndAlso (k.PKantenCd <> 0 OrElse k.CKantenCd <> 0))
    End Function

    ''' <summary>
    ''' 2020年度より前の観点
    ''' </summary>
    Public Function FindOldKanten(ByVal SubjectCd As Integer) As List(Of SY_KANTEN)
        Return LIST.FindAll(Function(k) k.SubjectCd = SubjectCd AndAlso k.OldFlg = 1)
    End Function

    ''' <summary>
    ''' テストの問題に付けられる観点
    ''' </summary>
    Public Function FindTestKanten(ByVal SubjectCd As Integer) As List(Of SY_KANTEN)
        Return LIST.FindAll(Function(k) k.SubjectCd = SubjectCd AndAlso k.OldFlg = 0 AndAlso k.TestFlg = 1)
    End Function

    ''' <summary>
    ''' ミニテストの問題に付けられる観点（レーダーチャートの 1～3 と国語の漢字 5・言葉 6。言語 4 は漢字・言葉から作るので入れない）
    ''' </summary>
    Public Function FindMiniKanten(ByVal SubjectCd As Integer) As List(Of SY_KANTEN)
        ' AndAlso binds tighter than OrElse, so the test is (OldFlg=1 and KantenCd<=3) or
        ' OldFlg=2, within the subject. For example, OldFlg=1 with KantenCd=4 is excluded, while
        ' OldFlg=2 rows are included whatever their code.
        Return LIST.FindAll(Function(k) k.SubjectCd = SubjectCd AndAlso (k.OldFlg = 1 AndAlso k.KantenCd <= 3 OrElse k.OldFlg = 2))
    End Function

    ''' <summary>
    ''' 表示する観点の一覧。
    ''' 観点別=True は親観点、False は領域（領域の無い教科は親観点）。
    ''' 態度は 態度表示=True のときだけ入り、態度一括=True なら親観点ひとつ、False なら態度の領域（粘り強さ・自己調整）。
    ''' 国語の漢字の読み・書き（ZC.KT）は漢字テストの種類で、領域には入らない（017 は FindData でコードから引く）
    ''' </summary>
    Public Function GetKantenList(ByVal SubjectCd As Integer, ByVal 観点別 As Boolean, ByVal 態度一括 As Boolean, Optional ByVal 態度表示 As Boolean = False) As List(Of SY_KANTEN)
        ' Starts from the subject's current rows (OldFlg=0) and removes the two kanji test codes.
        ' It then splits the rows on Is態度. The non-attitude rows go through PickLevel with 観点別.
        Dim lstAll As List(Of SY_KANTEN) = FindList(SubjectCd).FindAll(Function(k) k.KantenCd <> ComShare.ZC.KT.漢字読み AndAlso k.KantenCd <> ComShare.ZC.KT.漢字書き)
        Dim lst As List(Of SY_KANTEN) = PickLevel(lstAll.FindAll(Function(k) Not k.Is態度), 観点別)
        ' Attitude rows are appended after the others, so they always come last. When 態度表示 is
        ' False they are left out entirely.
        If 態度表示 Then
            lst.AddRange(PickLevel(lstAll.FindAll(Function(k) k.Is態度), 態度一括))
        End If
        Return lst
    End Function

    ''' <summary>
    ''' 観点の領域別の一覧（blnRyoiki=False なら親観点で、態度を含む）
    ''' </summary>
    Public Function GetKantenRyoiki(ByVal SubjectCd As Integer, ByVal blnRyoiki As Boolean) As List(Of SY_KANTEN)
        ' One flag drives both levels. blnRyoiki=True gives regions for the ordinary and the
        ' attitude viewpoints, while False gives parent viewpoints for both. Attitude rows are
        ' always included.
        Return GetKantenList(SubjectCd, Not blnRyoiki, Not blnRyoiki, True)
    End Function

    ''' <summary>
    ''' 親観点だけ、または領域（領域が無ければ親観点）だけを取り出す
    ''' </summary>
    Private Function PickLevel(ByVal lst As List(Of SY_KANTEN), ByVal blnParent As Boolean) As List(Of SY_KANTEN)
        ' A row counts as a parent when PKantenCd is 0 or equals its own KantenCd. For example,
        ' KantenCd=1 with PKantenCd=0 is a parent, and KantenCd=12 with PKantenCd=1 is a region.
        Dim lstParent As List(Of SY_KANTEN) = lst.FindAll(Function(k) k.PKantenCd = 0 OrElse k.PKantenCd = k.KantenCd)
        If blnParent Then Return lstParent
        ' Except is a set operation. It removes every parent and returns the remaining rows
        ' without duplicates.
        Dim lstChild As List(Of SY_KANTEN) = lst.Except(lstParent).ToList
        ' A subject with no regions falls back to its parent viewpoints, so the result is empty
        ' only when lst itself has no parents.
        If lstChild.Count = 0 Then Return lstParent
        Return lstChild
    End Function
End Class
#End Region

#Region "グラフ色"
''' <summary>
''' グラフ色マスタ（S_GRAPH_COLOR）
''' </summary>
Public Class LIST_SY_GRAPH_COLOR
    Public Property LIST As List(Of SY_GRAPH_COLOR)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        ' There is no ORDER BY. GetColor matches exact keys, so the order matters only if two rows
        ' share the same subject, viewpoint and ColorKbn.
        LIST = LoadList(Of SY_GRAPH_COLOR)(DB, "SELECT * FROM S_GRAPH_COLOR")
    End Sub

    ''' <summary>
    ''' 教科・観点のグラフ色。教科の色が無ければ共通（SubjectCd=0）、領域は親観点の色、どれも無ければ灰色
    ''' </summary>
    Public Function GetColor(ByVal SubjectCd As Integer, ByVal KantenCd As Integer, ByVal ColorKbn As Integer) As Color
        ' The viewpoint is the outer loop and the subject the inner loop. Lookups therefore run
        ' (SubjectCd, KantenCd), then (0, KantenCd), then (SubjectCd, parent), then (0, parent). A
        ' common colour for the region itself wins over the subject's colour for its parent.
        For Each cd As Integer In New Integer() {KantenCd, ComShare.clsUtil.GetPKanten(KantenCd)}
            For Each sub1 As Integer In New Integer() {SubjectCd, 0}
                Dim o As SY_GRAPH_COLOR = LIST.Find(Function(c) c.SubjectCd = sub1 AndAlso c.KantenCd = cd AndAlso c.ColorKbn = ColorKbn)
                ' Only R, G and B are stored, so the colour returned is always fully opaque.
                If o IsNot Nothing Then Return Color.FromArgb(o.R, o.G, o.B)
            Next
        Next
        Return Color.Gray
    End Function
End Class
#End Region

#Region "見守りタグ"
''' <summary>
''' 見守りノートのタグ（S_MIMAMORI_TAG）
''' </summary>
Public Class LIST_SY_MIMAMORI_TAG
    Public Property LIST As List(Of SY_MIMAMORI_TAG)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        ' The list is kept in RenNo order and has no lookup methods, so callers read LIST
        ' directly.
        LIST = LoadList(Of SY_MIMAMORI_TAG)(DB, "SELECT * FROM S_MIMAMORI_TAG ORDER BY RenNo")
    End Sub
End Class
#End Region

#Region "専科クラス名"
''' <summary>
''' 専科クラスの初期名称（S_CLASS_SENKA）
''' </summary>
Public Class LIST_SY_CLASS_SENKA
    Public Property LIST As List(Of SY_CLASS_SENKA)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        LIST = LoadList(Of SY_CLASS_SENKA)(DB, "SELECT * FROM S_CLASS_SENKA ORDER BY ClassKbn, RenNo")
    End Sub

    ''' <summary>
    ''' クラス区分と連番の行。無ければ空の行
    ''' </summary>
    Public Function FindData(ByVal ClassKbn As Integer, ByVal RenNo As Integer) As SY_CLASS_SENKA
        Dim o As SY_CLASS_SENKA = LIST.Find(Function(c) c.ClassKbn = ClassKbn AndAlso c.RenNo = RenNo)
        If o Is Nothing Then o = New SY_CLASS_SENKA
        Return o
    End Function
End Class
#End Region

#Region "準拠教科書"
''' <summary>
''' 準拠教科書（S_JUNKYO）
''' </summary>
Public Class LIST_SY_JUNKYO
    Public Property LIST As List(Of SY_JUNKYO)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        LIST = LoadList(Of SY_JUNKYO)(DB, "SELECT * FROM S_JUNKYO ORDER BY JunkyoCd")
    End Sub

    ''' <summary>
    ''' 準拠コードの行。無ければコードだけを持つ行
    ''' </summary>
    Public Function FindData(ByVal JunkyoCd As String) As SY_JUNKYO
        Dim o As SY_JUNKYO = LIST.Find(Function(j) j.JunkyoCd = JunkyoCd)
        ' A miss returns a row whose name is the code itself, so a display still shows something.
        ' The row is not added to LIST.
        If o Is Nothing Then o = New SY_JUNKYO With {.JunkyoCd = JunkyoCd, .JunkyoNm = JunkyoCd}
        Return o
    End Function
End Class
#End Region

#Region "ミニテスト種類"
''' <summary>
''' ミニテストの種類（S_MINI）
''' </summary>
Public Class LIST_SY_MINI
    Public Property LIST As List(Of SY_MINI)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        LIST = LoadList(Of SY_MINI)(DB, "SELECT * FROM S_MINI ORDER BY SyuruiCd")
    End Sub
End Class
#End Region

#Region "ログイン先生"
''' <summary>
''' 先生の一覧（M_SENSEI と担任する学級 M_CLASS から）
''' </summary>
Public Class LIST_SY_LOGIN
    ''' <summary>
    ''' The connection is kept so that Reload can run the query again after construction.
    ''' </summary>
    Private ReadOnly _DB As ComLib.DB.clsDB

    Public Property LIST As List(Of SY_LOGIN)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        _DB = DB
        Reload()
    End Sub

    ''' <summary>
    ''' 接続中のデータベースから読み直す
    ''' </summary>
    Public Sub Reload()
        ' The correlated subquery takes the lowest Nen among the teacher's classes with
        ' ClassKbn=1, and IFNULL turns "no such class" into -1. For example, classes in Nen 3 and
        ' 5 give 3. LIST is replaced by a new list, so references taken earlier keep the old data.
        LIST = LoadList(Of SY_LOGIN)(_DB,
            "SELECT S.TeacherId, S.TeacherNm, S.TeacherKbn," &
            " IFNULL((SELECT MIN(C.Nen) FROM M_CLASS C WHERE C.TeacherId = S.TeacherId AND C.ClassKbn = 1), -1) AS Nen" &
            " FROM M_SENSEI S ORDER BY S.TeacherId")
    End Sub

    ''' <summary>
    ''' 担任（学級を持つ先生）
    ''' </summary>
    Public ReadOnly Property LIST_TAN As List(Of SY_LOGIN)
        Get
            ' Nen -1, and also 0, fails the test. A new list is built on every read.
            Return LIST.FindAll(Function(t) t.Nen >= 1)
        End Get
    End Property

    ''' <summary>
    ''' 教科を受け持つ先生（全員。担任とも重なる）
    ''' </summary>
    Public ReadOnly Property LIST_SENKA As List(Of SY_LOGIN)
        Get
            ' Returns the LIST instance itself, not a copy, so a caller that changes it changes
            ' LIST.
            Return LIST
        End Get
    End Property
End Class
#End Region
