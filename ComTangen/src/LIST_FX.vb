#Region "単元"
''' <summary>
''' 単元カタログ（FX_TANGEN）。年度によらず同じカタログを使う
''' </summary>
Public Class LIST_FX_TANGEN
    Public Property LIST As List(Of FX_TANGEN)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        ' Reads the whole table on every construction, in Nen, SubjectCd, Gaki, TangenCd order;
        ' FindAll and Find keep that order, so if a code repeats, the first row in this order
        ' wins.
        LIST = LoadList(Of FX_TANGEN)(DB, "SELECT * FROM FX_TANGEN ORDER BY Nen, SubjectCd, Gaki, TangenCd")
    End Sub

    ''' <summary>
    ''' 学年 Nen の単元だけを読む
    ''' </summary>
    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal Nen As Integer)
        ' Me.New loads the full table first, then FindAll cuts LIST down to one grade. For
        ' example, Nen=3 keeps only rows with Nen 3, so FindData on this instance cannot find
        ' units of other grades.
        Me.New(DB)
        LIST = LIST.FindAll(Function(t) t.Nen = Nen)
    End Sub

    ''' <summary>
    ''' 単元コードの行。無ければ Nothing
    ''' </summary>
    Public Function FindData(ByVal Nendo As Integer, ByVal TangenCd As String) As FX_TANGEN
        ' Matches on TangenCd alone across the loaded rows, and returns Nothing when the code is
        ' absent, so callers must check before use.
        Return LIST.Find(Function(t) t.TangenCd = TangenCd)
    End Function
End Class
#End Region

#Region "小設問"
''' <summary>
''' 単元テストの小設問（FX_SYOSETSUMON）
''' </summary>
Public Class LIST_FX_SYOSETSUMON
    Public Property LIST As List(Of FX_SYOSETSUMON)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        LIST = LoadList(Of FX_SYOSETSUMON)(DB, "SELECT * FROM FX_SYOSETSUMON ORDER BY TangenCd, RenNo")
    End Sub

    ''' <summary>
    ''' 単元の小設問（連番順）
    ''' </summary>
    Public Function FindList(ByVal Nendo As Integer, ByVal TangenCd As String) As List(Of FX_SYOSETSUMON)
        ' FindAll keeps the load order, so the questions come out by RenNo; an unknown code gives
        ' an empty list, not Nothing.
        Return LIST.FindAll(Function(s) s.TangenCd = TangenCd)
    End Function

    ''' <summary>
    ''' 紙面コードを使う単元コード（重複なし）
    ''' </summary>
    Public Function SimenCdToTangenList(ByVal SimenCd As String) As List(Of String)
        ' Each unit appears once even when many of its questions sit on the sheet; an unused
        ' SimenCd gives an empty list.
        Return LIST.Where(Function(s) s.SimenCd = SimenCd).Select(Function(s) s.TangenCd).Distinct().ToList()
    End Function

    ''' <summary>
    ''' 紙面内の連番の最大値（紙面が無ければ 0）
    ''' </summary>
    Public Function MaxSimenRenNo(ByVal SimenCd As String) As Integer
        ' DefaultIfEmpty(0) lets Max run on an empty sequence without throwing. For example,
        ' questions numbered 1, 2 and 5 on the sheet give 5, and a sheet with no questions gives
        ' 0.
        Return LIST.Where(Function(s) s.SimenCd = SimenCd).Select(Function(s) s.SimenRenNo).DefaultIfEmpty(0).Max()
    End Function
End Class
#End Region

#Region "学力トレーニング"
''' <summary>
''' 学力トレーニングの単元（FX_TANGEN_GAKUTORE）
''' </summary>
Public Class LIST_FX_TANGEN_GAKUTORE
    Public Property LIST As List(Of FX_TANGEN_GAKUTORE)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        LIST = LoadList(Of FX_TANGEN_GAKUTORE)(DB, "SELECT * FROM FX_TANGEN_GAKUTORE ORDER BY Nen, SubjectCd")
    End Sub

    ''' <summary>
    ''' 学年・教科の単元。無ければ TangenCd が空の行
    ''' </summary>
    Public Function FindData(ByVal Nendo As Integer, ByVal Nen As Integer, ByVal SubjectCd As Integer) As FX_TANGEN_GAKUTORE
        ' Find returns the first match in Nen, SubjectCd order. The fallback row is never added to
        ' LIST, so each miss builds a new object.
        Dim o As FX_TANGEN_GAKUTORE = LIST.Find(Function(t) t.Nen = Nen AndAlso t.SubjectCd = SubjectCd)
        If o Is Nothing Then o = New FX_TANGEN_GAKUTORE With {.Nen = Nen, .SubjectCd = SubjectCd}
        Return o
    End Function

    ''' <summary>
    ''' 学年の単元（全教科）
    ''' </summary>
    Public Function FindList(ByVal Nen As Integer) As List(Of FX_TANGEN_GAKUTORE)
        ' The GAKUTORE lists below call this with G_Nen; a grade with no units gives an empty
        ' list.
        Return LIST.FindAll(Function(t) t.Nen = Nen)
    End Function
End Class

''' <summary>
''' 学力トレーニングの小設問（FX_SYOSETSUMON_GAKUTORE）
''' </summary>
Public Class LIST_FX_SYOSETSUMON_GAKUTORE
    Public Property LIST As List(Of FX_SYOSETSUMON_GAKUTORE)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        LIST = LoadList(Of FX_SYOSETSUMON_GAKUTORE)(DB, "SELECT * FROM FX_SYOSETSUMON_GAKUTORE ORDER BY TangenCd, RenNo")
    End Sub

    ''' <summary>
    ''' 単元の、観点（親観点ならその領域も含む）の配点合計。KantenCd=-1 は全設問
    ''' </summary>
    Public Function GetHaiten(ByVal TangenCd As String, ByVal KantenCd As Integer) As Integer
        ' A question counts if KantenCd is -1, if its own code equals KantenCd, or if GetPKanten
        ' maps its code to KantenCd. So asking for a parent also picks up questions tagged with
        ' that parent's children. A sum over no rows is 0.
        Return LIST.Where(Function(s) s.TangenCd = TangenCd AndAlso
                              (KantenCd = -1 OrElse s.KantenCd = KantenCd OrElse ComShare.clsUtil.GetPKanten(s.KantenCd) = KantenCd)).Sum(Function(s) s.Haiten)
    End Function

    ''' <summary>
    ''' 現在の学年（G_Nen）の全教科の単元を通した配点合計
    ''' </summary>
    Public Function GetHaiten(ByVal L_TANGEN As LIST_FX_TANGEN_GAKUTORE, ByVal KantenCd As Integer) As Integer
        ' Reads the global grade at call time, so the result follows G_Nen if it changes. It adds
        ' the per-unit totals from the overload above; for example, units worth 20 and 30 points
        ' give 50.
        Return L_TANGEN.FindList(ComShare.GL.clsGlobal.G_Nen).Sum(Function(t) GetHaiten(t.TangenCd, KantenCd))
    End Function

    ''' <summary>
    ''' 単元の設問にある観点。観点別なら親観点、それ以外は設問に付いた観点のまま（コード順）
    ''' </summary>
    Public Function PickupKanten(ByVal TangenCd As String, ByVal 集計単位 As ComShare.CS.clsCst.Enum集計単位) As List(Of Integer)
        ' Only 観点別 maps child codes to their parents; any other 集計単位 keeps the codes as tagged.
        Dim blnParent As Boolean = (集計単位 = ComShare.CS.clsCst.Enum集計単位.観点別)
        ' A code whose GetPKanten is 0 has no parent and stays as itself even under 観点別. Distinct
        ' and then OrderBy give each code once, in ascending order. An unknown unit gives an empty
        ' list.
        Return LIST.Where(Function(s) s.TangenCd = TangenCd).
                    Select(Function(s) If(blnParent AndAlso ComShare.clsUtil.GetPKanten(s.KantenCd) <> 0, ComShare.clsUtil.GetPKanten(s.KantenCd), s.KantenCd)).
                    Distinct().OrderBy(Function(k) k).ToList()
    End Function

    ''' <summary>
    ''' 現在の学年（G_Nen）の全教科の単元にある親観点（コード順）
    ''' </summary>
    Public Function PickupKanten(ByVal L_TANGEN As LIST_FX_TANGEN_GAKUTORE) As List(Of Integer)
        ' SelectMany joins the parent codes of every unit in the grade, then Distinct and OrderBy
        ' remove repeats across subjects. For example, {11,12} and {12,13} give {11,12,13}.
        Return L_TANGEN.FindList(ComShare.GL.clsGlobal.G_Nen).
                    SelectMany(Function(t) PickupKanten(t.TangenCd, ComShare.CS.clsCst.Enum集計単位.観点別)).
                    Distinct().OrderBy(Function(k) k).ToList()
    End Function
End Class

''' <summary>
''' 学力トレーニングの教科ごとの配点（単元と小設問から作る）
''' </summary>
Public Class LIST_FX_GAKUTORE_SUBJECT
    Public Property LIST As New List(Of FX_GAKUTORE_SUBJECT)
    ''' <summary>
    ''' Holds each entry's grade at the same index as LIST, since FX_GAKUTORE_SUBJECT has no Nen.
    ''' Adding to LIST without also adding here would misalign FindData.
    ''' </summary>
    Private ReadOnly _Nen As New List(Of Integer)

    ''' <summary>
    ''' Builds one entry per unit row, in load order, from that unit's questions.
    ''' </summary>
    Public Sub New(ByVal L_TANGEN As LIST_FX_TANGEN_GAKUTORE, ByVal L_SYOSETSUMON As LIST_FX_SYOSETSUMON_GAKUTORE)
        For Each t As FX_TANGEN_GAKUTORE In L_TANGEN.LIST
            Dim o As New FX_GAKUTORE_SUBJECT With {.SubjectCd = t.SubjectCd, .TangenCd = t.TangenCd}
            ' PickupKanten returns distinct parent codes, so Dictionary.Add never meets a
            ' duplicate key here.
            For Each cd As Integer In L_SYOSETSUMON.PickupKanten(t.TangenCd, ComShare.CS.clsCst.Enum集計単位.観点別)
                ' Asking for a parent also sums its child viewpoints, as GetHaiten does.
                o.KantenCd.Add(cd, L_SYOSETSUMON.GetHaiten(t.TangenCd, cd))
            Next
            Dim keys As List(Of Integer) = o.KantenCd.Keys.ToList()
            ' The first two keys from PickupKanten's ascending order become parts A and B. For
            ' example, codes 11, 12 and 13 give A=11 and B=12, and 13 appears only in KantenCd and
            ' HaitenGokei.
            If keys.Count > 0 Then o.KantenCdA.Add(keys(0)) : o.HaitenA = o.KantenCd(keys(0))
            If keys.Count > 1 Then o.KantenCdB.Add(keys(1)) : o.HaitenB = o.KantenCd(keys(1))
            ' Passing -1 sums every question of the unit, so the total also covers viewpoints
            ' beyond A and B.
            o.HaitenGokei = L_SYOSETSUMON.GetHaiten(t.TangenCd, -1)
            LIST.Add(o)
            ' Added in the same step as LIST to keep the two indexes aligned.
            _Nen.Add(t.Nen)
        Next
    End Sub

    ''' <summary>
    ''' 現在の学年（G_Nen）の教科の配点。無ければ配点 -1 の行
    ''' </summary>
    Public Function FindData(ByVal SubjectCd As Integer) As FX_GAKUTORE_SUBJECT
        ' A linear scan over the shared index; it returns the first entry whose grade equals the
        ' current G_Nen and whose SubjectCd matches.
        For i As Integer = 0 To LIST.Count - 1
            If _Nen(i) = ComShare.GL.clsGlobal.G_Nen AndAlso LIST(i).SubjectCd = SubjectCd Then Return LIST(i)
        Next
        ' The fallback also keeps HaitenGokei at 0 and is not stored in LIST.
        Return New FX_GAKUTORE_SUBJECT With {.SubjectCd = SubjectCd}
    End Function
End Class
#End Region

#Region "ミニテスト"
''' <summary>
''' ミニテストの単元（FX_MINI_TANGEN）：学校区分・学年・教科・種類・準拠教科書で絞って読む
''' </summary>
Public Class LIST_FX_MINI_TANGEN
    Public Property LIST As List(Of FX_MINI_TANGEN)

    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal SchoolKbn As Integer, ByVal Nen As Integer, ByVal SubjectCd As Integer, ByVal SyuruiCd As Integer, ByVal JunkyoCd As String)
        ' Loads the whole FX_MINI_TANGEN table and keeps rows that match all five arguments. Gaki
        ' is not filtered here, so LIST holds every term in Gaki, TangenCd order.
        LIST = Load(DB).FindAll(Function(t) t.SchoolKbn = SchoolKbn AndAlso t.Nen = Nen AndAlso t.SubjectCd = SubjectCd AndAlso
                                           t.SyuruiCd = SyuruiCd AndAlso t.JunkyoCd = JunkyoCd)
    End Sub

    ''' <summary>
    ''' Shared, so GetJunkyoCd can read the table without an instance; each call runs the query
    ''' again.
    ''' </summary>
    Friend Shared Function Load(ByVal DB As ComLib.DB.clsDB) As List(Of FX_MINI_TANGEN)
        Return LoadList(Of FX_MINI_TANGEN)(DB, "SELECT * FROM FX_MINI_TANGEN ORDER BY Gaki, TangenCd")
    End Function

    ''' <summary>
    ''' 条件に合う単元。Gaki=-1 は全学期
    ''' </summary>
    Public Function FindList(ByVal Nendo As Integer, ByVal Nen As Integer, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal SyuruiCd As Integer, ByVal JunkyoCd As String) As List(Of FX_MINI_TANGEN)
        ' Filters the already narrowed LIST again. Nen, SubjectCd, SyuruiCd and JunkyoCd find
        ' nothing unless they equal the constructor's values, because other rows were dropped at
        ' load. For example, Gaki=2 keeps only term 2.
        Return LIST.FindAll(Function(t) t.Nen = Nen AndAlso (Gaki = -1 OrElse t.Gaki = Gaki) AndAlso t.SubjectCd = SubjectCd AndAlso
                                       t.SyuruiCd = SyuruiCd AndAlso t.JunkyoCd = JunkyoCd)
    End Function

    ''' <summary>
    ''' 条件に合う単元のある準拠教科書コード（重複なし、コード順）。Gaki が 1～3 以外なら全学期
    ''' </summary>
    Public Shared Function GetJunkyoCd(ByVal DB As ComLib.DB.clsDB, ByVal SchoolKbn As Integer, ByVal Nen As Integer, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal SyuruiCd As Integer) As String()
        ' Unlike FindList, any Gaki outside 1 to 3 (such as 0, -1 or 9) means every term. Distinct
        ' and OrderBy return each code once, in string order; no match gives an empty array.
        Return Load(DB).Where(Function(t) t.SchoolKbn = SchoolKbn AndAlso t.Nen = Nen AndAlso t.SubjectCd = SubjectCd AndAlso t.SyuruiCd = SyuruiCd AndAlso
                                          (Gaki < 1 OrElse Gaki > 3 OrElse t.Gaki = Gaki)).
                        Select(Function(t) t.JunkyoCd).Distinct().OrderBy(Function(j) j).ToArray()
    End Function
End Class

''' <summary>
''' ミニテストの観点別配点（FX_MINI_KANTEN）：条件に合う単元の分を読む
''' </summary>
Public Class LIST_FX_MINI_KANTEN
    Public Property LIST As List(Of FX_MINI_KANTEN)

    Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal SchoolKbn As Integer, ByVal Nen As Integer, ByVal SubjectCd As Integer, ByVal SyuruiCd As Integer, ByVal JunkyoCd As String)
        ' Builds a LIST_FX_MINI_TANGEN only to collect its unit codes, so the unit table is read
        ' before FX_MINI_KANTEN.
        Dim lstTangen As List(Of String) = New LIST_FX_MINI_TANGEN(DB, SchoolKbn, Nen, SubjectCd, SyuruiCd, JunkyoCd).LIST.Select(Function(t) t.TangenCd).ToList()
        ' Reads every FX_MINI_KANTEN row and keeps the rows of the collected units; Contains is a
        ' linear search for each row.
        LIST = LoadList(Of FX_MINI_KANTEN)(DB, "SELECT * FROM FX_MINI_KANTEN ORDER BY TangenCd, Nyujun").FindAll(Function(k) lstTangen.Contains(k.TangenCd))
    End Sub

    ''' <summary>
    ''' 単元の観点（入力順）
    ''' </summary>
    Public Function FindList(ByVal Nendo As Integer, ByVal TangenCd As String) As List(Of FX_MINI_KANTEN)
        ' The load order is TangenCd and then Nyujun, so the result comes out by Nyujun; an
        ' unknown unit gives an empty list.
        Return LIST.FindAll(Function(k) k.TangenCd = TangenCd)
    End Function
End Class
#End Region

#Region "評価規準"
''' <summary>
''' 評価規準の文（FX_HYOKA）
''' </summary>
Public Class LIST_FX_HYOKA
    Implements IEnumerable
    Public Property LIST As List(Of FX_HYOKA)

    ''' <summary>評価規準の行を順に返す（TC_HYOKA.GetKantenHyoka が既定の文を探す）</summary>
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        ' Returns LIST's own enumerator, so For Each over this object walks rows in Nen,
        ' SubjectCd, KantenCd order, and changing LIST during that loop throws.
        Return LIST.GetEnumerator()
    End Function

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        LIST = LoadList(Of FX_HYOKA)(DB, "SELECT * FROM FX_HYOKA ORDER BY Nen, SubjectCd, KantenCd")
    End Sub

    ''' <summary>
    ''' 学年・教科・観点の評価規準。無ければ文が空の行
    ''' </summary>
    Public Function FindData(ByVal Nen As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As FX_HYOKA
        ' All three keys must match. The fallback row is not added to LIST, so repeated misses
        ' each build a new object.
        Dim o As FX_HYOKA = LIST.Find(Function(h) h.Nen = Nen AndAlso h.SubjectCd = SubjectCd AndAlso h.KantenCd = KantenCd)
        If o Is Nothing Then o = New FX_HYOKA With {.Nen = Nen, .SubjectCd = SubjectCd, .KantenCd = KantenCd}
        Return o
    End Function
End Class
#End Region

#Region "道徳"
''' <summary>
''' 道徳の内容項目の系統（FX_DOTOKU_KEITOU）
''' </summary>
Public Class LIST_FX_DOTOKU_KEITOU
    Public Property LIST As List(Of FX_DOTOKU_KEITOU)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        LIST = LoadList(Of FX_DOTOKU_KEITOU)(DB, "SELECT * FROM FX_DOTOKU_KEITOU ORDER BY KeitouNo")
    End Sub
End Class

''' <summary>
''' 道徳の系統ごとのグラフ色（FX_DOTOKU_KEITOU_COLOR）。画面で使った色に使用中の印を付ける
''' </summary>
Public Class LIST_FX_DOTOKU_KEITOU_COLOR
    Public Property LIST As List(Of FX_DOTOKU_KEITOU_COLOR)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        ' Load order puts each system's colors in SortNo order, which PickupColor relies on to
        ' choose the first color.
        LIST = LoadList(Of FX_DOTOKU_KEITOU_COLOR)(DB, "SELECT * FROM FX_DOTOKU_KEITOU_COLOR ORDER BY KeitouNo, SortNo")
    End Sub

    ''' <summary>
    ''' 系統の未使用の色（並び順）。先頭の色を使用中にする。色が残っていなければ空のリスト
    ''' </summary>
    Public Function PickupColor(ByVal KeitouNo As Integer) As List(Of FX_DOTOKU_KEITOU_COLOR)
        ' FindAll returns the same objects that LIST holds, so marking lst(0) claims that color
        ' for later calls. For example, with colors 1, 2 and 3 unused, the first call returns
        ' [1,2,3] and marks 1, and the next call returns [2,3].
        Dim lst As List(Of FX_DOTOKU_KEITOU_COLOR) = LIST.FindAll(Function(c) c.KeitouNo = KeitouNo AndAlso Not c.UseFlg)
        ' Only the head is claimed; the other colors in the returned list stay unused.
        If lst.Count > 0 Then lst(0).UseFlg = True
        Return lst
    End Function

    ''' <summary>
    ''' 色の使用中の印を外す
    ''' </summary>
    Public Sub ClearUseFlg(ByVal KeitouNo As Integer, ByVal SortNo As Integer)
        ' Matches on both system and SortNo; if nothing matches, nothing changes, and all
        ' duplicates are reset.
        For Each c As FX_DOTOKU_KEITOU_COLOR In LIST.FindAll(Function(x) x.KeitouNo = KeitouNo AndAlso x.SortNo = SortNo)
            c.UseFlg = False
        Next
    End Sub

    ''' <summary>
    ''' 系統の色の数
    ''' </summary>
    Public Function GetColorCnt(ByVal KeitouNo As Integer) As Integer
        ' Counts used and unused colors alike.
        Return LIST.FindAll(Function(c) c.KeitouNo = KeitouNo).Count
    End Function
End Class

''' <summary>
''' 道徳のチェックポイントの初期値（FX_DOTOKU_CHECKPOINT）
''' </summary>
Public Class LIST_FX_DOTOKU_CHECKPOINT
    Public Property LIST As List(Of FX_DOTOKU_CHECKPOINT)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        LIST = LoadList(Of FX_DOTOKU_CHECKPOINT)(DB, "SELECT * FROM FX_DOTOKU_CHECKPOINT ORDER BY RenNo")
    End Sub
End Class

''' <summary>
''' 道徳の評価の観点（FX_DOTOKU_KANTEN）
''' </summary>
Public Class LIST_FX_DOTOKU_KANTEN
    Public Property LIST As List(Of FX_DOTOKU_KANTEN)

    Public Sub New(ByVal DB As ComLib.DB.clsDB)
        LIST = LoadList(Of FX_DOTOKU_KANTEN)(DB, "SELECT * FROM FX_DOTOKU_KANTEN ORDER BY KantenCd")
    End Sub
End Class
#End Region

#Region "宣言だけで使われる一覧"
''' <summary>
''' 診断チャートの観点一覧（呼び出し側では受け渡しだけ）
''' </summary>
Public Class LIST_FX_KANTEN
End Class

''' <summary>
''' 補助簿の観点一覧（呼び出し側では宣言だけ）
''' </summary>
Public Class LIST_FX_KANTEN_HOJO
End Class

''' <summary>
''' テスト一覧（呼び出し側では宣言だけ）
''' </summary>
Public Class LIST_FX_TEST
End Class

''' <summary>
''' 診断の観点ID一覧（呼び出し側では宣言だけ）
''' </summary>
Public Class LIST_FX_SINDAN_KAN_ID
End Class

''' <summary>
''' 診断の観点コメント一覧（呼び出し側では宣言だけ）
''' </summary>
Public Class LIST_FX_SINDAN_KAN_COMENT
End Class
#End Region

''' <summary>
''' 固定マスタ（P_FixPass）の一覧の入れ物
''' </summary>
Public Class FX
End Class
