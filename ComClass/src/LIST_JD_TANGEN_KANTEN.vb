Option Strict Off

Namespace ComClass

    ''' <summary>
    ''' テストの得点（D_TOKUTEN の1行：児童・学期・教科・単元・状態・入力順・観点ごと）
    ''' </summary>
    Partial Public Class JD_TEST
    End Class

    ''' <summary>
    ''' テストの得点（D_TOKUTEN）。
    ''' </summary>
    Public Class LIST_JD_TEST
        Inherits LIST_JD(Of JD_TEST)

        ''' <summary>
        ''' _CL is set only by the constructor that takes a CL; without it, KanjiKotobaToChigi and
        ''' DeleteKanjiKotoba return at once.
        ''' </summary>
        Private _CL As CL

        ''' <summary>
        ''' Only the table, key and column settings are passed on here; no rows are read until
        ''' LoadClass runs.
        ''' </summary>
        Public Sub New()
            MyBase.New(JD_TEST.C_TABLE, JD_TEST.C_KEYS, JD_TEST.C_COLUMNS)
        End Sub

        ''' <summary>全校の得点</summary>
        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            Me.New()
            ' The empty class id makes LoadClass read every row in the table.
            LoadClass(DB, "")
        End Sub

        ''' <summary>学級 ClassId の児童の得点</summary>
        Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal CL As CL, ByVal ClassId As String)
            Me.New()
            _CL = CL
            LoadClass(DB, ClassId)
        End Sub

        Public Function FindData(ByVal Gaki As Integer, ByVal JidoId As String, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal Status As Integer, ByVal Nyujun As Integer, ByVal KantenCd As Integer) As JD_TEST
            ' The names and the values must stay in the same order, because each value is matched
            ' to the name at the same position.
            Return Find({"Gaki", "JidoId", "SubjectCd", "TangenCd", "Status", "Nyujun", "KantenCd"}, Gaki, JidoId, SubjectCd, TangenCd, Status, Nyujun, KantenCd)
        End Function

        Public Function FindList(ByVal JidoId As String, ByVal SubjectCd As Integer, ByVal TangenCd As String) As List(Of JD_TEST)
            Return FindAll({"JidoId", "SubjectCd", "TangenCd"}, JidoId, SubjectCd, TangenCd)
        End Function

        Public Sub updateD_TOKUTEN()
            ' Rows flagged with DelFlg = 1 by KanjiKotobaToChigi or DeleteKanjiKotoba are removed
            ' from the table only when this runs.
            Save()
        End Sub

        ''' <summary>
        ''' 小設問の得点（JD_TOKUTEN_SYO）を 入力順・観点ごとに合計して、単元のテスト得点（その入力順の単元の観点の行）にする。
        ''' 単元の状態（TC_TANGEN.Status）が Status のときだけ書く。得点の無い小設問は数えない。
        ''' </summary>
        Public Sub FromSyosetsumon_Edlog(ByVal TCN As Object, ByVal CL As CL, ByVal JidoId As String, ByVal TangenCd As String,
                                         ByVal Status As Integer, ByVal lstSyo As List(Of JD_TOKUTEN_SYO))
            ' The subject is taken from the first matching question, so all questions for one
            ' child and unit are expected to share a subject.
            Dim lst = lstSyo.Where(Function(s) s.JidoId = JidoId AndAlso s.TangenCd = TangenCd).ToList
            If lst.Count = 0 Then Exit Sub
            Dim SubjectCd As Integer = lst(0).SubjectCd
            Dim Gaki As Integer = CL.TangenGaki(TCN, SubjectCd, TangenCd)
            Dim tg As Object = CL.FindTangen(TCN, Gaki, SubjectCd, TangenCd)
            ' If the unit is not found, the method carries on with no unit settings, and every
            ' group then keeps its own parent viewpoint code.
            If tg IsNot Nothing AndAlso CInt(tg.Status) <> Status Then Exit Sub
            Dim ks As List(Of Object) = If(tg Is Nothing, New List(Of Object), CL.L_JD_TANGEN_KANTEN.Kantens(tg, SubjectCd))
            ' The anonymous type has Key fields, so questions with the same entry order and parent
            ' viewpoint fall into one group.
            For Each g In lst.GroupBy(Function(s) New With {Key s.NyuJun, Key s.PKantenCd})
                Dim scored = g.Where(Function(s) s.Tokuten >= 0).ToList
                ' 入力順に単元の観点があればその観点の行（国語の漢字・言葉の問題は 知技 でなく 漢字・言葉 の行）
                Dim k As Object = ks.FirstOrDefault(Function(o) CInt(o.Nyujun) = g.Key.NyuJun)
                Dim KantenCd As Integer = If(k Is Nothing, g.Key.PKantenCd, CInt(k.KantenCd))
                Dim t As JD_TEST = FindData(Gaki, JidoId, SubjectCd, TangenCd, Status, g.Key.NyuJun, KantenCd)
                t.JidoId = JidoId
                t.Gaki = Gaki
                t.SubjectCd = SubjectCd
                t.TangenCd = TangenCd
                t.Status = Status
                t.Nyujun = g.Key.NyuJun
                t.KantenCd = KantenCd
                ' Unscored questions are left out of the sum; scores 3, -1 and 5 give 8, and a
                ' group with no scored question gets -1.
                t.Tokuten = If(scored.Count = 0, -1, scored.Sum(Function(s) s.Tokuten))
                ' The row counts as absent only when every question in the group is absent.
                t.Ketsu = If(g.All(Function(s) s.Ketsu = 1), 1, 0)
                SetData(t)
            Next
        End Sub

        ''' <summary>
        ''' 国語：漢字・言葉の得点のうち、単元にその観点の列（同じ観点・入力順）が無いものを、その単元の「知識・技能」の行（単元の知識・技能の入力順）へ足して消す。
        ''' 単元が列に見せる漢字・言葉の得点はそのまま残す（同じ得点を二度数えない）。単元に知識・技能の観点が無ければ何もしない。
        ''' </summary>
        Public Sub KanjiKotobaToChigi(ByVal TCN As Object, ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer,
                                      ByVal TangenCd As String, ByVal Status As Integer)
            Dim cl As CL = _CL
            If cl Is Nothing Then Exit Sub
            ' A negative code means the subject has no viewpoint matching that name, and nothing
            ' is moved.
            Dim chigi As Integer = cl.KantenByName(SubjectCd, "知識")
            If chigi < 0 Then Exit Sub
            ' ToList takes a copy before SetData can add rows to LIST; an empty JidoId or TangenCd
            ' and a negative Gaki each match any value.
            For Each t As JD_TEST In LIST.Where(Function(x) (JidoId = "" OrElse x.JidoId = JidoId) AndAlso x.SubjectCd = SubjectCd AndAlso x.DelFlg <> 1 AndAlso
                                                     (TangenCd = "" OrElse x.TangenCd = TangenCd) AndAlso x.Status = Status AndAlso
                                                     (Gaki < 0 OrElse x.Gaki = Gaki) AndAlso cl.IsKanjiKotoba(SubjectCd, x.KantenCd)).ToList
                Dim tg As Object = cl.FindTangen(TCN, t.Gaki, SubjectCd, t.TangenCd)
                Dim ks As List(Of Object) = If(tg Is Nothing, New List(Of Object), cl.L_JD_TANGEN_KANTEN.Kantens(tg, SubjectCd))
                Dim k As Object = ks.FirstOrDefault(Function(o) CInt(o.KantenCd) = chigi)
                ' The row is left alone when the unit has no knowledge-and-skills viewpoint, or
                ' when the unit lists this viewpoint at the same entry order.
                If k Is Nothing OrElse ks.Any(Function(o) CInt(o.KantenCd) = t.KantenCd AndAlso CInt(o.Nyujun) = t.Nyujun) Then Continue For
                ' Setting the flag only marks the source row; Scores ignores it straight away, and
                ' Save deletes it later.
                t.DelFlg = 1
                Dim n As JD_TEST = FindData(t.Gaki, t.JidoId, SubjectCd, t.TangenCd, Status, CInt(k.Nyujun), chigi)
                ' An empty JidoId on the returned row is treated as no row found, so a new target
                ' row is made with no score (-1).
                If n.JidoId = "" Then
                    n = New JD_TEST With {.JidoId = t.JidoId, .Gaki = t.Gaki, .SubjectCd = SubjectCd, .TangenCd = t.TangenCd,
                                          .Status = Status, .Nyujun = CInt(k.Nyujun), .KantenCd = chigi, .Tokuten = -1}
                End If
                ' A target with no score counts as 0: -1 plus 7 gives 7, and 10 plus 7 gives 17;
                ' an unscored source row leaves the target as it is.
                If t.Tokuten >= 0 Then n.Tokuten = Math.Max(n.Tokuten, 0) + t.Tokuten
                ' The target stays absent only when both it and the source row are absent.
                n.Ketsu = If(n.Ketsu = 1 AndAlso t.Ketsu = 1, 1, 0)
                SetData(n)
            Next
        End Sub

        ''' <summary>
        ''' 国語：漢字・言葉を知識・技能へ入れないとき（更新時）、得点も欠も無い漢字・言葉の観点の行を消す（入れた得点は残す）。
        ''' </summary>
        Public Sub DeleteKanjiKotoba(ByVal Gaki As Integer, ByVal SubjectCd As Integer)
            If _CL Is Nothing Then Exit Sub
            ' Only rows with no score (Tokuten < 0) that are also not absent are flagged; a
            ' negative Gaki covers every term.
            For Each t As JD_TEST In LIST.Where(Function(x) x.SubjectCd = SubjectCd AndAlso (Gaki < 0 OrElse x.Gaki = Gaki) AndAlso x.Tokuten < 0 AndAlso x.Ketsu <> 1 AndAlso _CL.IsKanjiKotoba(SubjectCd, x.KantenCd))
                t.DelFlg = 1
            Next
        End Sub
    End Class

    ''' <summary>
    ''' テストの得点を 先生の単元・観点の設定（配点・A/Bの率）と合わせて集計する。
    ''' 学級の画面では CL を渡し（その CL の TCN と L_JD_TEST を使う）、全校集計では P_* を入れてから SelectList を呼ぶ。
    ''' 観点コード 99 は全観点、学期 9 は学年（全学期）。A の率・B の率は TC_SAIYOKANTEN（テスト区分1）、無ければ 80・50。
    ''' </summary>
    Public Class LIST_JD_TANGEN_KANTEN

        ''' <summary>
        ''' Passing 99 as the viewpoint code makes Calc accept every viewpoint of a unit.
        ''' </summary>
        Public Const C_全観点 As Integer = 99
        ''' <summary>
        ''' Tangens turns 9 into -1, which means every term.
        ''' </summary>
        Public Const C_学年 As Integer = 9
        Friend Const C_RitsuA As Integer = 80
        Friend Const C_RitsuB As Integer = 50
        ''' <summary>ミニテストの観点（-1 全観点、1 関意態・2 思判表・3 技能・4 言語・5 漢字・6 言葉）に当たるテストの観点（添字は観点 + 1）</summary>
        Friend Shared ReadOnly C_ミニテスト観点 As Integer() = {C_全観点, 0, 13, 12, 11, 11, 111, 112}

        Public Property P_SY_SUBJECT As ComSys.LIST_SY_SUBJECT
        Public Property P_SY_GAKI As ComSys.LIST_SY_GAKI
        Public Property P_SY_KANTEN As ComSys.LIST_SY_KANTEN
        Public Property P_TC_SAIYO As ComTeacher.LIST_TC_SAIYO
        Public Property P_TC_TANGEN As ComTeacher.LIST_TC_TANGEN
        Public Property P_TC_KANTEN As ComTeacher.LIST_TC_KANTEN
        Public Property P_TC_SAIYOKANTEN As ComTeacher.LIST_TC_SAIYOKANTEN
        Public Property P_JD_BASE As LIST_JD_BASE
        Public Property P_JD_TEST As LIST_JD_TEST
        ''' <summary>全校集計で、この先生の設定だけを使う（空なら絞らない）</summary>
        Friend Property P_TeacherId As String = ""
        ''' <summary>
        ''' _TCN and _ClassId are set by Use and cleared by SelectList; while _TCN is set, units
        ''' come from it instead of from P_TC_TANGEN.
        ''' </summary>
        Private _TCN As Object
        Private _ClassId As String = ""

        Public Sub New()
        End Sub

        ''' <summary>
        ''' 全校集計の準備：得点が未設定なら全校の得点を読む（P_JD_BASE の DB から）。
        ''' </summary>
        Public Sub SelectList()
            ' Clearing these makes Tangens filter P_TC_TANGEN, and makes Jidos("") return every
            ' child held in P_JD_BASE.
            _TCN = Nothing
            _ClassId = ""
        End Sub

        ''' <summary>CL の設定と得点を使う</summary>
        Private Sub Use(ByVal CL As CL)
            ' With no CL, all earlier settings are kept, so results then come from the last CL
            ' used or from the P_* values.
            If CL Is Nothing Then Exit Sub
            _TCN = CL.TCN
            _ClassId = CL.ClassId
            ' The children and scores are always replaced; the system and teacher lists change
            ' only when the CL has them, so otherwise their earlier values stay.
            P_JD_BASE = CL.L_JD_BASE
            P_JD_TEST = CL.L_JD_TEST
            If CL.SY IsNot Nothing Then P_SY_KANTEN = CL.SY.L_SY_KANTEN
            If CL.TCN IsNot Nothing Then
                P_TC_TANGEN = CL.TCN.L_TC_TANGEN
                P_TC_KANTEN = CL.TCN.L_TC_KANTEN
                P_TC_SAIYO = CL.TCN.L_TC_SAIYO
                P_TC_SAIYOKANTEN = CL.TCN.L_TC_SAIYOKANTEN
            End If
        End Sub

#Region "設定の参照"

        Private Function OfTeacher(ByVal lst As IEnumerable) As List(Of Object)
            Dim r As New List(Of Object)
            If lst Is Nothing Then Return r
            For Each o In lst
                ' TeacherId is read through late binding, so every item must have that member; an
                ' empty P_TeacherId keeps every item.
                If String.IsNullOrEmpty(P_TeacherId) OrElse CStr(o.TeacherId) = P_TeacherId Then r.Add(o)
            Next
            Return r
        End Function

        ''' <summary>学期 Gaki（9 なら全学期）の教科の単元</summary>
        Friend Function Tangens(ByVal Gaki As Integer, ByVal SubjectCd As Integer) As List(Of Object)
            Dim g As Integer = If(Gaki = C_学年, -1, Gaki)
            ' When _TCN is set, the rows come from its PickupTangen, which is given -1 for the
            ' whole year.
            If _TCN IsNot Nothing Then Return OfTeacher(_TCN.L_TC_TANGEN.PickupTangen(_TCN, g, SubjectCd))
            If P_TC_TANGEN Is Nothing Then Return New List(Of Object)
            Return OfTeacher(P_TC_TANGEN.LIST).Where(Function(t) (g < 0 OrElse CInt(t.Gaki) = g) AndAlso CInt(t.SubjectCd) = SubjectCd).ToList
        End Function

        ''' <summary>CL の設定での、学期 Gaki（-1 は全学期）の教科の単元</summary>
        Friend Function TangensOf(ByVal CL As CL, ByVal Gaki As Integer, ByVal SubjectCd As Integer) As List(Of Object)
            Use(CL)
            Return Tangens(Gaki, SubjectCd)
        End Function

        ''' <summary>単元の観点（配点つき）</summary>
        Friend Function Kantens(ByVal Tangen As Object, ByVal SubjectCd As Integer) As List(Of Object)
            If P_TC_KANTEN Is Nothing Then Return New List(Of Object)
            ' The viewpoints are looked up by the unit's own term and code, with the same teacher
            ' filter applied.
            Return OfTeacher(P_TC_KANTEN.FindList(CInt(Tangen.Gaki), SubjectCd, CStr(Tangen.TangenCd)))
        End Function

        ''' <summary>A の率・B の率</summary>
        Friend Function Ritsu(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As Integer()
            If P_TC_SAIYOKANTEN IsNot Nothing Then
                For Each o In OfTeacher(P_TC_SAIYOKANTEN.LIST)
                    ' The first setting that matches wins; a term of -1 fits every term, and a
                    ' rate A of 0 or less makes the search go on, ending in the defaults 80 and
                    ' 50.
                    If CInt(o.SubjectCd) = SubjectCd AndAlso CInt(o.KantenCd) = KantenCd AndAlso CInt(o.TestKbn) = 1 AndAlso
                       (CInt(o.Gaki) = Gaki OrElse CInt(o.Gaki) = -1) AndAlso CInt(o.RitsuA) > 0 Then
                        Return {CInt(o.RitsuA), CInt(o.RitsuB)}
                    End If
                Next
            End If
            Return {C_RitsuA, C_RitsuB}
        End Function

        ''' <summary>学級の児童</summary>
        Private Function Jidos(ByVal ClassId As String) As List(Of JD_BASE)
            If P_JD_BASE Is Nothing Then Return New List(Of JD_BASE)
            ' An empty class id returns the whole P_JD_BASE.LIST itself, not a copy.
            If String.IsNullOrEmpty(ClassId) Then Return P_JD_BASE.LIST
            Return P_JD_BASE.FindList(ClassId)
        End Function

#End Region

#Region "集計"

        ''' <summary>
        ''' 児童 JidoId（空なら学級の全児童）の、学期・教科・単元（空なら全単元）・観点（99 なら全観点）の集計。
        ''' 得点は入力された観点だけを、配点はその観点の配点を足す。欠席の観点は数えない。blnChild が False なら子の観点（領域）は数えない。
        ''' </summary>
        Friend Function Calc(ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer, Optional ByVal TangenCds As ICollection(Of String) = Nothing, Optional ByVal Nyujun As Integer = -1, Optional ByVal blnChild As Boolean = True) As JD_RESULT
            Dim r As New JD_RESULT
            ' With an empty JidoId, the children of the class last set by Use are added up
            ' together.
            Dim ids As List(Of String) = If(String.IsNullOrEmpty(JidoId), Jidos(_ClassId).Select(Function(j) j.JidoId).ToList, New List(Of String) From {JidoId})
            Dim tokuten As Integer = 0, haiten As Integer = 0, scored As Boolean = False, absent As Boolean = False
            For Each tg In Tangens(Gaki, SubjectCd)
                If Not String.IsNullOrEmpty(TangenCd) AndAlso CStr(tg.TangenCd) <> TangenCd Then Continue For
                If TangenCds IsNot Nothing AndAlso Not TangenCds.Contains(CStr(tg.TangenCd)) Then Continue For
                For Each k In Kantens(tg, SubjectCd)
                    ' 親観点には領域（子の観点）の得点も入る（blnChild が True のとき）
                    If KantenCd <> C_全観点 AndAlso CInt(k.KantenCd) <> KantenCd AndAlso (Not blnChild OrElse ComShare.clsUtil.GetPKanten(CInt(k.KantenCd)) <> KantenCd) Then Continue For
                    If Nyujun >= 0 AndAlso CInt(k.Nyujun) <> Nyujun Then Continue For
                    ' ExistKanten only records that a matching viewpoint was set up, even when no
                    ' score exists; PickupKanten relies on this to choose its fallback.
                    r.ExistKanten = True
                    For Each id As String In ids
                        ' Only score rows whose Status equals the unit's current status are read,
                        ' so rows made under the other status are ignored.
                        Dim rows = Scores(id, SubjectCd, CStr(tg.TangenCd), CInt(k.KantenCd), CInt(k.Nyujun), CInt(tg.Status))
                        If rows.Any(Function(t) t.Tokuten >= 0) Then
                            tokuten += rows.Where(Function(t) t.Tokuten >= 0).Sum(Function(t) t.Tokuten)
                            ' Full marks are added once for each child and unit viewpoint that has
                            ' a score; two children with 15 and 12 on a 20-mark viewpoint give 27
                            ' out of 40.
                            haiten += CInt(k.Haiten)
                            scored = True
                        ElseIf rows.Any(Function(t) t.Ketsu = 1) Then
                            absent = True
                        End If
                    Next
                Next
            Next
            If scored Then
                r.Tokuten = tokuten
                r.Haiten = haiten
            ElseIf absent Then
                r.Ketsu = 1
            End If
            ' The rates are looked up with the requested code, which may be 99 or a parent code,
            ' and are then handed to the result's own Calc.
            Dim ab = Ritsu(Gaki, SubjectCd, KantenCd)
            r.Calc(ab(0), ab(1))
            Return r
        End Function

        ''' <summary>得点は単元のいまの状態（TC_TANGEN.Status：小設問の集計を得点にするなら 1）の行だけ</summary>
        Private Function Scores(ByVal JidoId As String, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer, ByVal Nyujun As Integer, ByVal Status As Integer) As List(Of JD_TEST)
            If P_JD_TEST Is Nothing Then Return New List(Of JD_TEST)
            ' Rows flagged with DelFlg = 1 are left out, so rows moved or pending deletion do not
            ' count before Save runs.
            Return P_JD_TEST.LIST.Where(Function(t) t.DelFlg <> 1 AndAlso t.JidoId = JidoId AndAlso t.SubjectCd = SubjectCd AndAlso t.TangenCd = TangenCd AndAlso
                                            t.KantenCd = KantenCd AndAlso t.Nyujun = Nyujun AndAlso t.Status = Status).ToList
        End Function

        ''' <summary>学級の各児童の集計に学級平均を入れた結果（平均は得点・到達率のある児童だけ）</summary>
        Friend Function ClassAverage(ByVal ClassId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer, Optional ByVal TangenCds As ICollection(Of String) = Nothing, Optional ByVal Nyujun As Integer = -1, Optional ByVal blnChild As Boolean = True) As JD_RESULT
            ' The whole-class total uses _ClassId, while each child's result for the average comes
            ' from the ClassId passed in, so Calc runs once plus once per child.
            Dim all As JD_RESULT = Calc("", Gaki, SubjectCd, TangenCd, KantenCd, TangenCds, Nyujun, blnChild)
            all.SetAverage(Jidos(ClassId).Select(Function(j) Calc(j.JidoId, Gaki, SubjectCd, TangenCd, KantenCd, TangenCds, Nyujun, blnChild)).ToList)
            Return all
        End Function

        ''' <summary>児童の、学期・教科・観点の集計（JidoId が空なら学級全体）</summary>
        Public Function PickupKanten(ByVal CL As CL, ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer, Optional ByVal blnOption As Boolean = False) As JD_RESULT
            Use(CL)
            Dim r As JD_RESULT = Calc(JidoId, Gaki, SubjectCd, "", KantenCd)
            ' ミニテストの観点（-1 全観点、1 関意態・2 思判表・3 技能・4 言語・5 漢字・6 言葉）の観点がテストに無ければ、名前の合うテストの観点で読む
            If Not r.ExistKanten AndAlso (KantenCd = -1 OrElse (KantenCd >= 1 AndAlso KantenCd <= 6)) Then r = Calc(JidoId, Gaki, SubjectCd, "", C_ミニテスト観点(KantenCd + 1))
            Return r
        End Function

        ''' <summary>児童の、学期・教科・観点の集計</summary>
        Public Function PickupKanten(ByVal CL As CL, ByVal Jido As JD_BASE, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As JD_RESULT
            ' The call passes False as the last argument and JD_BASE's JidoId as the child.
            Return PickupKanten(CL, Jido.JidoId, Gaki, SubjectCd, KantenCd, False)
        End Function

        ''' <summary>児童の、学期・教科の全観点の集計</summary>
        Public Function TotalSubject(ByVal CL As CL, ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer) As JD_RESULT
            Return PickupKanten(CL, JidoId, Gaki, SubjectCd, C_全観点, False)
        End Function

        ''' <summary>児童の、選んだ単元の全観点の集計</summary>
        Public Function TotalSubject(ByVal CL As CL, ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal L_Tangen As List(Of ComTeacher.TC_TANGEN)) As JD_RESULT
            Return GetKantenInfo(CL, JidoId, Gaki, SubjectCd, L_Tangen, C_全観点)
        End Function

        ''' <summary>児童の、選んだ単元の観点（99 は全観点）の集計</summary>
        Public Function GetKantenInfo(ByVal CL As CL, ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal L_Tangen As List(Of ComTeacher.TC_TANGEN), ByVal KantenCd As Integer) As JD_RESULT
            Use(CL)
            ' Only the codes of the chosen units are used to filter; an empty list matches no
            ' unit.
            Return Calc(JidoId, Gaki, SubjectCd, "", KantenCd, L_Tangen.Select(Function(t) t.TangenCd).ToList)
        End Function

        ''' <summary>選んだ単元の観点（99 は全観点）の学級平均（TokutenAvg / TokutenAvgEx / TotatsuAvg）</summary>
        Public Function 選択単元観点学級平均(ByVal CL As CL, ByVal ClassId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal L_Tangen As List(Of ComTeacher.TC_TANGEN), ByVal KantenCd As Integer) As JD_RESULT
            Use(CL)
            Return ClassAverage(ClassId, Gaki, SubjectCd, "", KantenCd, L_Tangen.Select(Function(t) t.TangenCd).ToList)
        End Function

        ''' <summary>児童の、単元の全観点の集計</summary>
        Public Function GetTangenInfo(ByVal CL As CL, ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String) As JD_RESULT
            Use(CL)
            Return Calc(JidoId, Gaki, SubjectCd, TangenCd, C_全観点)
        End Function

        ''' <summary>児童の、単元の観点の集計</summary>
        Public Function GetKantenInfo(ByVal CL As CL, ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer) As JD_RESULT
            Use(CL)
            Return Calc(JidoId, Gaki, SubjectCd, TangenCd, KantenCd)
        End Function

        ''' <summary>単元・観点（99 は全観点）の学級平均（TokutenAvg）</summary>
        Public Function 単元観点学級平均(ByVal CL As CL, ByVal ClassId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer) As JD_RESULT
            Use(CL)
            Return ClassAverage(ClassId, Gaki, SubjectCd, TangenCd, KantenCd)
        End Function

        ''' <summary>学期・教科・観点の学級平均（TokutenAvg / TokutenAvgEx / TotatsuAvg）。ミニテストの観点は PickupKanten と同じく読み替える</summary>
        Public Function KantenClassAverage(ByVal CL As CL, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer, Optional ByVal blnOption As Boolean = False) As JD_RESULT
            Use(CL)
            ' The class is the one set by Use, so a CL whose ClassId is empty averages every child
            ' in P_JD_BASE.
            Dim r As JD_RESULT = ClassAverage(_ClassId, Gaki, SubjectCd, "", KantenCd)
            If Not r.ExistKanten AndAlso (KantenCd = -1 OrElse (KantenCd >= 1 AndAlso KantenCd <= 6)) Then r = ClassAverage(_ClassId, Gaki, SubjectCd, "", C_ミニテスト観点(KantenCd + 1))
            Return r
        End Function

        ''' <summary>単元の観点（入力順 Nyujun・観点 KantenCd）の学級平均（TokutenAvg / TokutenAvgEx / TotatsuAvg）</summary>
        Public Function TangenKantenClassAverage(ByVal CL As CL, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal Nyujun As Integer, ByVal KantenCd As Integer) As JD_RESULT
            Use(CL)
            ' Nothing for TangenCds leaves units unfiltered, and the entry order limits the result
            ' to the one column at that position.
            Return ClassAverage(_ClassId, Gaki, SubjectCd, TangenCd, KantenCd, Nothing, Nyujun)
        End Function

        ''' <summary>児童の、学期・教科の観点の集計（全単元のその観点だけ。子の観点（領域）は数えない）</summary>
        Public Function 観点別集計(ByVal CL As CL, ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As JD_RESULT
            Use(CL)
            ' blnChild False keeps the viewpoint exact, so scores of sub-viewpoints are not added
            ' to their parent.
            Return Calc(JidoId, Gaki, SubjectCd, "", KantenCd, Nothing, -1, False)
        End Function

        ''' <summary>学期・教科・観点の学級平均（全単元のその観点だけ、子の観点（領域）は数えない。TokutenAvg と 学級全体の到達率 BaseTotatuRitu）</summary>
        Public Function 観点別学級平均(ByVal CL As CL, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As JD_RESULT
            Use(CL)
            Return ClassAverage(_ClassId, Gaki, SubjectCd, "", KantenCd, Nothing, -1, False)
        End Function

        ''' <summary>教科の観点（単元の設定にある観点、コード順）</summary>
        Private Function SubjectKantens(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal blnKanjiKotoba As Boolean, ByVal CL As CL) As List(Of Integer)
            ' The SortedSet drops codes repeated across units and returns them in ascending order.
            Dim lst As New SortedSet(Of Integer)
            For Each tg In Tangens(Gaki, SubjectCd)
                For Each k In Kantens(tg, SubjectCd)
                    lst.Add(CInt(k.KantenCd))
                Next
            Next
            ' Kanji and vocabulary viewpoints are kept when blnKanjiKotoba is True or when there
            ' is no CL to check them with.
            Return lst.Where(Function(k) blnKanjiKotoba OrElse CL Is Nothing OrElse Not CL.IsKanjiKotoba(SubjectCd, k)).ToList
        End Function

        ''' <summary>
        ''' 診断チャート：教科の観点ごとに、児童の到達率・A の率・学級平均の到達率。
        ''' blnKanjiKotoba が False なら漢字・言葉の観点を除く。
        ''' </summary>
        Public Function PickupSindanChart(ByVal CL As CL, ByVal L_FX_KANTEN As Object, ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer,
                                          ByVal blnKanjiKotoba As Boolean, ByVal AverageType As Integer, ByVal blnSentakuTangen As Boolean) As List(Of JD_CHART)
            Use(CL)
            Dim lst As New List(Of JD_CHART)
            For Each k As Integer In SubjectKantens(Gaki, SubjectCd, blnKanjiKotoba, CL)
                ' Each viewpoint gets one chart entry, in ascending code order.
                Dim c As JD_CHART = Chart(CL, JidoId, Gaki, SubjectCd, k)
                lst.Add(c)
            Next
            Return lst
        End Function

        ''' <summary>
        ''' 診断チャート（全教科）：教科ごとに、児童の全観点の到達率・A の率・学級平均の到達率。
        ''' </summary>
        Public Function PickupSindanChart(ByVal CL As CL, ByVal L_FX_KANTEN As Object, ByVal JidoId As String, ByVal Gaki As Integer,
                                          ByVal AverageType As Integer, ByVal blnSentakuTangen As Boolean) As List(Of JD_CHART)
            Use(CL)
            Dim lst As New List(Of JD_CHART)
            ' Use has already ignored a missing CL, so the return here only stops the subject loop
            ' from dereferencing it.
            If CL Is Nothing OrElse CL.SY Is Nothing Then Return lst
            For Each s In CL.SY.L_SY_SUBJECT.LIST
                ' Subjects with no units in this term are left off the chart.
                If Tangens(Gaki, CInt(s.SubjectCd)).Count = 0 Then Continue For
                Dim c As JD_CHART = Chart(CL, JidoId, Gaki, CInt(s.SubjectCd), C_全観点)
                ' For the all-viewpoint entry, the viewpoint names are replaced with the subject
                ' name.
                c.KantenNm = CStr(s.SubjectNm)
                c.KantenRkNm = CStr(s.SubjectNm)
                lst.Add(c)
            Next
            Return lst
        End Function

        Private Function Chart(ByVal CL As CL, ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As JD_CHART
            Dim r As JD_RESULT = Calc(JidoId, Gaki, SubjectCd, "", KantenCd)
            Dim avg As JD_RESULT = ClassAverage(_ClassId, Gaki, SubjectCd, "", KantenCd)
            Dim c As New JD_CHART With {.SubjectCd = SubjectCd, .KantenCd = KantenCd, .TotatuRitu = r.TotatuRitu, .TotatuA = r.TotatuA,
                                        .TotatuAvg = If(avg.TotatsuAvg < 0, -1, CInt(Math.Round(avg.TotatsuAvg, MidpointRounding.AwayFromZero)))}
            If CL IsNot Nothing Then
                c.KantenNm = CL.KantenName(SubjectCd, KantenCd)
                c.KantenRkNm = CL.KantenName(SubjectCd, KantenCd, True)
            End If
            Return c
        End Function

        ''' <summary>
        ''' 年間推移：教科の観点ごとに、学期（先生の学期制の学期）ごとの児童の到達率。
        ''' </summary>
        Public Function PickupSindanChart(ByVal CL As CL, ByVal JidoId As String, ByVal SubjectCd As Integer, ByVal blnKanjiKotoba As Boolean) As List(Of JD_SUII)
            Use(CL)
            Dim lst As New List(Of JD_SUII)
            ' CL is dereferenced here without a check, so this overload needs a CL.
            Dim gakis As List(Of Integer) = CL.Gakis
            ' Term 9 collects viewpoints from units of every term, so a viewpoint used in only one
            ' term still gets a row.
            For Each k As Integer In SubjectKantens(C_学年, SubjectCd, blnKanjiKotoba, CL)
                Dim s As New JD_SUII With {.KantenCd = k, .KantenNm = CL.KantenName(SubjectCd, k)}
                For Each g As Integer In gakis
                    ' The rates are added in the order of CL.Gakis, one for each term, and each
                    ' uses only that term's units.
                    s.TotatuRitu.Add(Calc(JidoId, g, SubjectCd, "", k).TotatuRitu)
                Next
                lst.Add(s)
            Next
            Return lst
        End Function

#End Region

    End Class

End Namespace
