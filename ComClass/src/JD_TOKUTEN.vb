Option Strict Off

Namespace ComClass

    Friend Module TokutenUtil
        ''' <summary>値の平均（小数点以下四捨五入、値が無ければ -1）</summary>
        Friend Function AvgInt(ByVal v As IEnumerable(Of Integer)) As Integer
            ' The list is built once so that Count and Average read the same snapshot. An empty
            ' list returns -1 before Average is called, because Average would throw on an empty
            ' sequence. Example: 70 and 71 average to 70.5, which AwayFromZero rounds to 71; the
            ' default banker's rounding would give 70.
            Dim l = v.ToList
            If l.Count = 0 Then Return -1
            Return CInt(Math.Round(l.Average, MidpointRounding.AwayFromZero))
        End Function

        ''' <summary>学級の児童ID（CL が無ければ行に出てくる児童）</summary>
        Friend Function JidoIds(ByVal CL As CL, ByVal rows As IEnumerable) As List(Of String)
            ' When CL has base rows, the roster is CL.L_JD_BASE.FindList(CL.ClassId) in that
            ' order. It therefore includes children who have no score rows at all, which matters
            ' to the averaging callers.
            If CL IsNot Nothing AndAlso CL.L_JD_BASE.LIST.Count > 0 Then Return CL.L_JD_BASE.FindList(CL.ClassId).Select(Function(j) j.JidoId).ToList
            ' Fallback when there is no usable CL: the distinct JidoId values of the rows, in
            ' order of first appearance. The rows argument is untyped, so o.JidoId is read
            ' late-bound under Option Strict Off.
            Dim r As New List(Of String)
            For Each o In rows
                If Not r.Contains(CStr(o.JidoId)) Then r.Add(CStr(o.JidoId))
            Next
            Return r
        End Function
    End Module

#Region "補助簿"

    ''' <summary>
    ''' 補助簿の得点・評価（D_TOKUTEN_HOJO）。
    ''' 1件の値は 得点（無ければ 評価 A/B/C を TC_SAIYO の KanA/KanB/KanC 点に換算）、
    ''' 到達率 = 値の合計 ÷ (件数 × 満点 TC_SAIYO.Manten、無ければ100) × 100、
    ''' 評価は TC_SAIYOKANTEN（テスト区分2）の A・B の率（無ければ 80・50）による。
    ''' 観点 0 と 99 は全観点、学期 9 は全学期。
    ''' </summary>
    Public Class LIST_JD_TOKUTEN_HOJO
        Inherits LIST_JD(Of JD_TOKUTEN_HOJO)

        ''' <summary>
        ''' Only GetTestHojoboHyoka reads this field. When it is Nothing, as after the school-wide
        ''' constructor, that method returns the supplementary grade alone.
        ''' </summary>
        Private _CL As CL
        ''' <summary>
        ''' Either setting list may stay Nothing. Saiyo then yields Nothing and Ritsu falls back to
        ''' the class constants, so every calculation still runs with default values.
        ''' </summary>
        Public Property P_TC_SAIYO As ComTeacher.LIST_TC_SAIYO
        Public Property P_TC_SAIYOKANTEN As ComTeacher.LIST_TC_SAIYOKANTEN

        Public Sub New()
            ' Every other constructor chains here first, so the table, key and column definitions
            ' are set before LoadClass runs.
            MyBase.New(JD_TOKUTEN_HOJO.C_TABLE, JD_TOKUTEN_HOJO.C_KEYS, JD_TOKUTEN_HOJO.C_COLUMNS)
        End Sub

        ''' <summary>学級 ClassId の児童の分（設定は CL.TCN）</summary>
        Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal CL As CL, ByVal ClassId As String)
            Me.New()
            _CL = CL
            ' The two settings are copied only when both CL and CL.TCN exist; otherwise both
            ' properties stay Nothing and the defaults apply.
            If CL IsNot Nothing AndAlso CL.TCN IsNot Nothing Then
                P_TC_SAIYO = CL.TCN.L_TC_SAIYO
                P_TC_SAIYOKANTEN = CL.TCN.L_TC_SAIYOKANTEN
            End If
            ' Loads the rows for ClassId. The school-wide constructor passes an empty ClassId
            ' instead.
            LoadClass(DB, ClassId)
        End Sub

        ''' <summary>全校の分</summary>
        Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal TC_SAIYO As ComTeacher.LIST_TC_SAIYO, ByVal TC_SAIYOKANTEN As ComTeacher.LIST_TC_SAIYOKANTEN)
            Me.New()
            P_TC_SAIYO = TC_SAIYO
            P_TC_SAIYOKANTEN = TC_SAIYOKANTEN
            LoadClass(DB, "")
        End Sub

        ''' <summary>キーの行。無ければ学期 Gaki を入れた新しい行（一覧には入れない）</summary>
        Public Function FindData(ByVal Gaki As Integer, ByVal JidoId As String, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal RenNo As Integer) As JD_TOKUTEN_HOJO
            ' The result is used without a Nothing check, and an empty JidoId is taken as the
            ' not-found case. Only then is Gaki filled in, so a caller that fills the rest and
            ' saves stores the row under the requested term.
            Dim r As JD_TOKUTEN_HOJO = Find({"Gaki", "JidoId", "SubjectCd", "TangenCd", "RenNo"}, Gaki, JidoId, SubjectCd, TangenCd, RenNo)
            If String.IsNullOrEmpty(r.JidoId) Then r.Gaki = Gaki
            Return r
        End Function

        Public Sub updateD_TOKUTEN_HOJO()
            ' The converters below set ModFlg = 1 on each row they change before this is called.
            Save()
        End Sub

        ''' <summary>
        ''' The setting counts only when one is found and its TeacherId is non-empty. A row with an
        ''' empty TeacherId is treated as no setting, so Value, GetHyokaValue and
        ''' ConvertTokutenToHyoka use their fallbacks.
        ''' </summary>
        Private Function Saiyo(ByVal Gaki As Integer, ByVal SubjectCd As Integer) As Object
            If P_TC_SAIYO Is Nothing Then Return Nothing
            Dim s As Object = P_TC_SAIYO.FindData(Gaki, SubjectCd)
            If s Is Nothing OrElse String.IsNullOrEmpty(CStr(s.TeacherId)) Then Return Nothing
            Return s
        End Function

        ''' <summary>1件の値（得点、無ければ評価を換算、どちらも無ければ -1）</summary>
        Private Function Value(ByVal h As JD_TOKUTEN_HOJO, ByVal s As Object) As Integer
            ' A score takes precedence over a grade, so a row with Tokuten 0 and Hyoka "A" counts
            ' as 0.
            If h.Tokuten >= 0 Then Return h.Tokuten
            ' The grade is matched after Trim and ToUpper, so " a" counts as "A". Without a
            ' setting, A, B and C map to the fixed 100, 60 and 30. Any other grade yields -1,
            ' which callers filter out.
            Select Case h.Hyoka.Trim.ToUpper
                Case "A" : Return If(s Is Nothing, 100, CInt(s.KanA))
                Case "B" : Return If(s Is Nothing, 60, CInt(s.KanB))
                Case "C" : Return If(s Is Nothing, 30, CInt(s.KanC))
            End Select
            Return -1
        End Function

        Private Function Rows(ByVal Gaki As Integer, ByVal JidoId As String, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer) As List(Of JD_TOKUTEN_HOJO)
            ' Deleted rows are skipped and SubjectCd must always match. Gaki = C_学年 takes every
            ' term, and an empty JidoId or TangenCd means all. For KantenCd 2, rows with KantenCd
            ' 2 match, and so do rows with KantenCd 0 and PKantenCd 2; a row with KantenCd 3 and
            ' PKantenCd 2 does not.
            Return LIST.Where(Function(h) h.DelFlg <> 1 AndAlso (Gaki = LIST_JD_TANGEN_KANTEN.C_学年 OrElse h.Gaki = Gaki) AndAlso
                                  (JidoId = "" OrElse h.JidoId = JidoId) AndAlso h.SubjectCd = SubjectCd AndAlso
                                  (TangenCd = "" OrElse h.TangenCd = TangenCd) AndAlso
                                  (KantenCd = 0 OrElse KantenCd = LIST_JD_TANGEN_KANTEN.C_全観点 OrElse h.KantenCd = KantenCd OrElse (h.KantenCd = 0 AndAlso h.PKantenCd = KantenCd))).ToList
        End Function

        ''' <summary>A・B の率（テスト区分2）</summary>
        Private Function Ritsu(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As Integer()
            If P_TC_SAIYOKANTEN IsNot Nothing Then
                ' The settings are scanned in list order and the first row for this subject and
                ' viewpoint with TestKbn 2, Gaki equal to the term or -1, and a positive RitsuA
                ' wins. A -1 row listed earlier therefore beats a term-specific row listed later.
                ' RitsuB is taken as it stands.
                For Each o In P_TC_SAIYOKANTEN.LIST
                    If CInt(o.SubjectCd) = SubjectCd AndAlso CInt(o.KantenCd) = KantenCd AndAlso CInt(o.TestKbn) = 2 AndAlso
                       (CInt(o.Gaki) = Gaki OrElse CInt(o.Gaki) = -1) AndAlso CInt(o.RitsuA) > 0 Then Return {CInt(o.RitsuA), CInt(o.RitsuB)}
                Next
            End If
            ' With no matching setting, both thresholds come from the LIST_JD_TANGEN_KANTEN
            ' constants together.
            Return {LIST_JD_TANGEN_KANTEN.C_RitsuA, LIST_JD_TANGEN_KANTEN.C_RitsuB}
        End Function

        ''' <summary>補助簿の到達率と評価（全単元）</summary>
        Public Function GetHyokaValue(ByVal Gaki As Integer, ByVal JidoId As String, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As JD_RESULT
            ' An empty TangenCd makes Rows take every unit.
            Return GetHyokaValue(Gaki, JidoId, SubjectCd, "", KantenCd)
        End Function

        ''' <summary>補助簿の到達率と評価（単元 TangenCd、空なら全単元）</summary>
        Public Function GetHyokaValue(ByVal Gaki As Integer, ByVal JidoId As String, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer) As JD_RESULT
            Dim r As New JD_RESULT
            Dim lst = Rows(Gaki, JidoId, SubjectCd, TangenCd, KantenCd)
            ' ExistKanten is true whenever matching rows exist, even if none of them holds a
            ' usable score or grade.
            r.ExistKanten = lst.Count > 0
            Dim s As Object = Saiyo(Gaki, SubjectCd)
            ' Every record counts at the same full mark: Manten from the setting, or 100 when
            ' there is no setting or Manten is zero or less.
            Dim manten As Integer = If(s Is Nothing OrElse CInt(s.Manten) <= 0, 100, CInt(s.Manten))
            ' Example: the rows hold a score of 8, a grade "B" with KanB 6, and nothing. Value
            ' gives 8, 6 and -1, so v = {8, 6}. With Manten 10, Tokuten becomes 14 and Haiten 20.
            Dim v = lst.Select(Function(h) Value(h, s)).Where(Function(x) x >= 0).ToList
            ' With no usable value, Tokuten and Haiten keep whatever a new JD_RESULT holds.
            If v.Count > 0 Then
                r.Tokuten = v.Sum
                r.Haiten = v.Count * manten
            End If
            Dim ab = Ritsu(Gaki, SubjectCd, KantenCd)
            ' Calc receives the A and B rates chosen by Ritsu for this term, subject and
            ' viewpoint.
            r.Calc(ab(0), ab(1))
            Return r
        End Function

        ''' <summary>
        ''' テストと補助簿を合わせた評価：到達率を TC_SAIYOKANTEN の重み（テスト TestOmomi、補助簿 HojoOmomi、無ければ 1 と 0.5）で
        ''' 平均して、テストの A・B の率で評価する。片方しか無ければその評価。
        ''' </summary>
        Public Function GetTestHojoboHyoka(ByVal Gaki As Integer, ByVal JidoId As String, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As String
            Dim h As JD_RESULT = GetHyokaValue(Gaki, JidoId, SubjectCd, KantenCd)
            ' Without _CL there is no test-side data to combine, so the supplementary grade stands
            ' alone.
            If _CL Is Nothing Then Return h.Hyoka
            ' The test-side result comes from _CL.L_JD_TANGEN_KANTEN.PickupKanten for the same
            ' child, term, subject and viewpoint.
            Dim t As JD_RESULT = _CL.L_JD_TANGEN_KANTEN.PickupKanten(_CL, JidoId, Gaki, SubjectCd, KantenCd, False)
            ' A negative TotatuRitu means that side has no rate, so the other side's grade is
            ' returned. If both rates are negative, the supplementary grade is returned.
            If t.TotatuRitu < 0 Then Return h.Hyoka
            If h.TotatuRitu < 0 Then Return t.Hyoka
            ' These defaults weight the test twice as heavily as the supplementary record.
            Dim wt As Decimal = 1D, wh As Decimal = 0.5D
            If P_TC_SAIYOKANTEN IsNot Nothing Then
                For Each o In P_TC_SAIYOKANTEN.LIST
                    ' Unlike Ritsu, this match needs an exact Gaki, with no -1 row, and ignores
                    ' TestKbn. The first matching row wins even if its weights are zero.
                    If CInt(o.SubjectCd) = SubjectCd AndAlso CInt(o.KantenCd) = KantenCd AndAlso CInt(o.Gaki) = Gaki Then
                        wt = CDec(o.TestOmomi)
                        wh = CDec(o.HojoOmomi)
                        Exit For
                    End If
                Next
            End If
            ' A zero or negative weight sum would make the division below meaningless, so the test
            ' grade is used instead.
            If wt + wh <= 0 Then Return t.Hyoka
            ' Example: test 80 and supplementary 50 with the default weights give (80×1 + 50×0.5)
            ' / 1.5 = 105 / 1.5 = 70.
            Dim ritu As Decimal = (t.TotatuRitu * wt + h.TotatuRitu * wh) / (wt + wh)
            ' HyokaOf gets the combined rate, the test result's TotatuA, and element 1 of
            ' L_JD_TANGEN_KANTEN.Ritsu for this term, subject and viewpoint. This class's own
            ' Ritsu takes no part here.
            Return JD_RESULT.HyokaOf(ritu, t.TotatuA, _CL.L_JD_TANGEN_KANTEN.Ritsu(Gaki, SubjectCd, KantenCd)(1))
        End Function

        ''' <summary>学期・教科に換算できる記録があるか</summary>
        Public Function CheckConversion(ByVal Gaki As Integer, ByVal SubjectCd As Integer) As Boolean
            ' An empty JidoId and KantenCd 0 make Rows take every child and viewpoint. A row
            ' counts when it has a score or a non-empty grade.
            Return Rows(Gaki, "", SubjectCd, "", 0).Any(Function(h) h.Tokuten >= 0 OrElse h.Hyoka <> "")
        End Function

        ''' <summary>単元・観点の記録があるか</summary>
        Public Function CheckDataExist(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer) As Boolean
            ' Same test as CheckConversion but narrowed to a unit and viewpoint. TangenCd "" and
            ' KantenCd 0 still mean all.
            Return Rows(Gaki, "", SubjectCd, TangenCd, KantenCd).Any(Function(h) h.Tokuten >= 0 OrElse h.Hyoka <> "")
        End Function

        ''' <summary>評価 A/B/C を点（KanA/KanB/KanC）にする</summary>
        Public Sub ConvertHyokaToTokuten(ByVal Gaki As Integer, ByVal SubjectCd As Integer)
            Dim s As Object = Saiyo(Gaki, SubjectCd)
            ' Rows is materialised with ToList, so changing Hyoka inside the loop does not disturb
            ' the enumeration of the Where filter.
            For Each h In Rows(Gaki, "", SubjectCd, "", 0).Where(Function(x) x.Hyoka <> "")
                ' A fresh row carrying only Hyoka is passed to Value, so the row's current Tokuten
                ' plays no part. A row that had both a score and a grade ends up with the grade's
                ' points. Example: "B" with KanB 60 gives Tokuten 60.
                h.Tokuten = Value(New JD_TOKUTEN_HOJO With {.Hyoka = h.Hyoka}, s)
                ' The grade is cleared even when it was not A, B or C, in which case Tokuten
                ' becomes -1.
                h.Hyoka = ""
                h.ModFlg = 1
            Next
        End Sub

        ''' <summary>点を評価にする（KanA 点以上 A、KanB 点以上 B、それ以外 C）</summary>
        Public Sub ConvertTokutenToHyoka(ByVal Gaki As Integer, ByVal SubjectCd As Integer)
            Dim s As Object = Saiyo(Gaki, SubjectCd)
            ' Without a setting the thresholds fall back to 100 and 60. Example with KanA 80 and
            ' KanB 50: 85 gives A, 50 gives B, 49 gives C.
            Dim a As Integer = If(s Is Nothing, 100, CInt(s.KanA)), b As Integer = If(s Is Nothing, 60, CInt(s.KanB))
            For Each h In Rows(Gaki, "", SubjectCd, "", 0).Where(Function(x) x.Tokuten >= 0)
                h.Hyoka = If(h.Tokuten >= a, "A", If(h.Tokuten >= b, "B", "C"))
                ' The score is reset to -1 so that Value later reads the new grade rather than the
                ' old score.
                h.Tokuten = -1
                h.ModFlg = 1
            Next
        End Sub

        ''' <summary>教科・単元に補助簿の得点・評価が入っているか</summary>
        Public Shared Function HasTokutenData(ByVal DB As ComLib.DB.clsDB, ByVal SubjectCd As Integer, ByVal TangenCd As String) As Boolean
            ' The count runs in the database over the whole table for the subject and unit, not
            ' only over the loaded rows. IFNULL treats a NULL grade as empty, and the two values
            ' are passed as parameters @p0 and @p1. Using disposes the table after reading the
            ' single count cell.
            Using dt As DataTable = Fill(DB, "SELECT COUNT(*) FROM D_TOKUTEN_HOJO WHERE SubjectCd = @p0 AND TangenCd = @p1 AND (Tokuten >= 0 OR IFNULL(Hyoka, '') <> '')", SubjectCd, TangenCd)
                Return CInt(dt.Rows(0)(0)) > 0
            End Using
        End Function
    End Class

#End Region

#Region "ミニテスト"

    ''' <summary>
    ''' ミニテストの得点（D_TOKUTEN_MINI）。配点は先生のミニテスト観点（TC.L_TC_KANTEN_MINI）。
    ''' 集計の得点・配点は得点の入った観点だけを足し、到達率 = 得点 ÷ 配点 × 100（切り捨て）、評価は 80・50。
    ''' 学級平均は得点のある児童の平均。観点 -1 は全観点、単元 "" は学期の全単元、児童 "" は学級全体。
    ''' </summary>
    Public Class LIST_JD_TOKUTEN_MINI
        Inherits LIST_JD(Of JD_TOKUTEN_MINI)

        ''' <summary>
        ''' Source of the roster in SetManten and Average, of the full marks in Haitens, of the term
        ''' scaling in Kansan and of the A/B rates in Total. When it is Nothing, Haitens is empty,
        ''' Kansan returns 1 and the constants apply.
        ''' </summary>
        Private _CL As CL

        Public Sub New()
            MyBase.New(JD_TOKUTEN_MINI.C_TABLE, JD_TOKUTEN_MINI.C_KEYS, JD_TOKUTEN_MINI.C_COLUMNS)
        End Sub

        Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal CL As CL, ByVal ClassId As String)
            ' Unlike the supplementary list, no settings are copied; everything is read from _CL
            ' when needed.
            Me.New()
            _CL = CL
            LoadClass(DB, ClassId)
        End Sub

        Public Function FindData(ByVal Gaki As Integer, ByVal JidoId As String, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer) As JD_TOKUTEN_MINI
            ' SetManten and SetGengoTokuten write every key field onto the result afterwards, so a
            ' not-found result becomes a complete row.
            Return Find({"Gaki", "JidoId", "MiniKbn", "SubjectCd", "TangenCd", "KantenCd"}, Gaki, JidoId, MiniKbn, SubjectCd, TangenCd, KantenCd)
        End Function

        Public Function FindList(ByVal Gaki As Integer, ByVal JidoId As String, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String) As List(Of JD_TOKUTEN_MINI)
            ' Leaving KantenCd out of the key returns every viewpoint row for the term, child,
            ' test kind, subject and unit.
            Return FindAll({"Gaki", "JidoId", "MiniKbn", "SubjectCd", "TangenCd"}, Gaki, JidoId, MiniKbn, SubjectCd, TangenCd)
        End Function

        Public Sub updateD_TOKUTEN_MINI()
            Save()
        End Sub

        ''' <summary>単元の得点をすべて消す（更新時に削除）</summary>
        Public Sub ClearTokuten(ByVal CL As CL, ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String)
            ' Rows are only flagged, not removed from LIST. The queries in this class skip them
            ' through DelFlg until the update call writes them.
            For Each m In FindList(Gaki, "", MiniKbn, SubjectCd, TangenCd)
                m.Tokuten = -1
                m.Ketsu = 0
                m.DelFlg = 1
            Next
        End Sub

        ''' <summary>学級の全児童の単元の得点を満点（観点の配点）にする</summary>
        Public Sub SetManten(ByVal CL As CL, ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String)
            ' The full marks per viewpoint are looked up once, before the loops. With no TC
            ' reachable from _CL the dictionary is empty and nothing is written.
            Dim ks = Haitens(MiniKbn, TangenCd)
            ' A CL argument takes precedence over the stored _CL when building the roster.
            For Each id As String In JidoIds(If(CL, _CL), LIST)
                For Each k In ks
                    ' An existing row is reused, including one that ClearTokuten flagged. Setting
                    ' DelFlg back to 0 below revives it rather than adding a duplicate key.
                    Dim m As JD_TOKUTEN_MINI = FindData(Gaki, id, MiniKbn, SubjectCd, TangenCd, k.Key)
                    m.JidoId = id
                    m.Gaki = Gaki
                    m.MiniKbn = MiniKbn
                    m.SubjectCd = SubjectCd
                    m.TangenCd = TangenCd
                    m.KantenCd = k.Key
                    ' Each viewpoint gets its configured full mark, for example 10 for a viewpoint
                    ' with Haiten 10.
                    m.Tokuten = k.Value
                    m.Ketsu = 0
                    m.DelFlg = 0
                    SetData(m)
                Next
            Next
        End Sub

        ''' <summary>
        ''' 言語の単元：観点コード4（言語）の得点を、その児童の他の観点の得点の合計にする。
        ''' </summary>
        Public Sub SetGengoTokuten(ByVal JidoId As String, ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String)
            ' Only live rows for this child and unit are taken, including any existing viewpoint-4
            ' row.
            Dim lst = FindList(Gaki, JidoId, MiniKbn, SubjectCd, TangenCd).Where(Function(m) m.DelFlg <> 1).ToList
            ' Ketsu is not checked here, so a row marked absent that still holds a score adds to
            ' the sum.
            Dim others = lst.Where(Function(m) m.KantenCd <> 4 AndAlso m.Tokuten >= 0).ToList
            Dim g As JD_TOKUTEN_MINI = FindData(Gaki, JidoId, MiniKbn, SubjectCd, TangenCd, 4)
            g.JidoId = JidoId
            g.Gaki = Gaki
            g.MiniKbn = MiniKbn
            g.SubjectCd = SubjectCd
            g.TangenCd = TangenCd
            g.KantenCd = 4
            ' Ketsu 1 only when at least one row exists and every live row, the viewpoint-4 row
            ' included, is marked absent.
            g.Ketsu = If(lst.Count > 0 AndAlso lst.All(Function(m) m.Ketsu = 1), 1, 0)
            ' Example: viewpoint 5 = 7, viewpoint 6 = 8 and viewpoint 1 = -1 give 15. With no
            ' scored row the value is -1.
            g.Tokuten = If(others.Count = 0, -1, others.Sum(Function(m) m.Tokuten))
            SetData(g)
        End Sub

        ''' <summary>単元の観点ごとの配点（TC.L_TC_KANTEN_MINI）</summary>
        Private Function Haitens(ByVal MiniKbn As Integer, ByVal TangenCd As String) As Dictionary(Of Integer, Integer)
            Dim d As New Dictionary(Of Integer, Integer)
            ' _CL.TC is late-bound as Object, so L_TC_KANTEN_MINI and its fields are resolved at
            ' run time.
            Dim tc As Object = If(_CL Is Nothing, Nothing, _CL.TC)
            If tc Is Nothing Then Return d
            For Each k In tc.L_TC_KANTEN_MINI.FindList(MiniKbn, TangenCd)
                ' A later entry with the same KantenCd overwrites an earlier one.
                d(CInt(k.KantenCd)) = CInt(k.Haiten)
            Next
            Return d
        End Function

        ''' <summary>集計（児童 "" は学級全体、単元 "" は全単元、観点 -1 は全観点。観点4（言語）は他の観点の合計なので全観点には足さない）。
        ''' 学期 9（学年）は全学期の得点と配点を、学期ごとにその学期の反映の設定で換算して足す（学期の集計は換算しない）</summary>
        Private Function Total(ByVal JidoId As String, ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer) As JD_RESULT
            Dim r As New JD_RESULT
            ' Gaki = C_学年 takes every term. KantenCd -1 takes every viewpoint except 4, and any
            ' other value needs an exact match, so viewpoint 4 is summed only when asked for
            ' directly.
            Dim rows = LIST.Where(Function(m) m.DelFlg <> 1 AndAlso (Gaki = LIST_JD_TANGEN_KANTEN.C_学年 OrElse m.Gaki = Gaki) AndAlso m.MiniKbn = MiniKbn AndAlso m.SubjectCd = SubjectCd AndAlso
                                      (JidoId = "" OrElse m.JidoId = JidoId) AndAlso (TangenCd = "" OrElse m.TangenCd = TangenCd) AndAlso
                                      If(KantenCd = -1, m.KantenCd <> 4, m.KantenCd = KantenCd)).ToList
            ' True whenever rows match, even if every one is absent or unscored.
            r.ExistKanten = rows.Count > 0
            ' The full marks are cached per unit because Haitens re-reads the settings on each
            ' call. The scaling rate is cached per term for the same reason.
            Dim cache As New Dictionary(Of String, Dictionary(Of Integer, Integer))
            Dim rate As New Dictionary(Of Integer, Decimal)
            Dim tokuten As Decimal = 0, haiten As Decimal = 0, scored As Boolean = False
            ' Only scored rows that are not absent add to the totals.
            For Each m In rows.Where(Function(x) x.Tokuten >= 0 AndAlso x.Ketsu <> 1)
                If Not cache.ContainsKey(m.TangenCd) Then cache(m.TangenCd) = Haitens(MiniKbn, m.TangenCd)
                ' For a term query Kansan returns 1, so the scores add up unscaled.
                If Not rate.ContainsKey(m.Gaki) Then rate(m.Gaki) = Kansan(Gaki, m.Gaki, MiniKbn, SubjectCd)
                tokuten += m.Tokuten * rate(m.Gaki)
                ' 言語（4）は入れた漢字・言葉（5・6）の合計なので、配点もその児童が入れた 5・6 の配点（入れていない方は数えない）
                Dim parts = If(m.KantenCd = 4, LIST.Where(Function(x) x.DelFlg <> 1 AndAlso x.JidoId = m.JidoId AndAlso x.Gaki = m.Gaki AndAlso x.MiniKbn = m.MiniKbn AndAlso x.SubjectCd = m.SubjectCd AndAlso x.TangenCd = m.TangenCd AndAlso (x.KantenCd = 5 OrElse x.KantenCd = 6)).ToList, New List(Of JD_TOKUTEN_MINI))
                ' Example: a viewpoint-4 score of 12 where the child entered viewpoint 5 (10
                ' points) and left 6 empty (10 points) adds 10, not 20. If 5/6 rows exist but none
                ' qualifies, 0 is added and viewpoint 4's own points are not used.
                If parts.Count > 0 Then
                    haiten += parts.Where(Function(x) x.Tokuten >= 0 AndAlso x.Ketsu <> 1 AndAlso cache(m.TangenCd).ContainsKey(x.KantenCd)).Sum(Function(x) cache(m.TangenCd)(x.KantenCd)) * rate(m.Gaki)
                ElseIf cache(m.TangenCd).ContainsKey(m.KantenCd) Then
                    haiten += cache(m.TangenCd)(m.KantenCd) * rate(m.Gaki)
                End If
                scored = True
            Next
            If scored Then
                ' Both totals are rounded AwayFromZero because scaling can leave fractions. A zero
                ' full mark reports Haiten -1.
                r.Tokuten = CInt(Math.Round(tokuten, MidpointRounding.AwayFromZero))
                r.Haiten = If(haiten > 0, CInt(Math.Round(haiten, MidpointRounding.AwayFromZero)), -1)
            ElseIf rows.Any(Function(x) x.Ketsu = 1) Then
                r.Ketsu = 1
            End If
            ' 評価は学期のミニテストの設定（形成プリント設定の Ａ・Ｂ の率）で分ける（設定が無ければ 80 / 50）
            Dim s As ComTeacher.TC_SAIYO_MINI = If(_CL Is Nothing OrElse _CL.TCN Is Nothing, Nothing, _CL.TCN.L_TC_SAIYO_MINI.FindData(Gaki, MiniKbn, SubjectCd))
            ' A setting with an empty TeacherId or a negative PerA or PerB is dropped as a whole,
            ' so the two thresholds never mix a setting value with a constant.
            If s IsNot Nothing AndAlso (String.IsNullOrEmpty(s.TeacherId) OrElse s.PerA < 0 OrElse s.PerB < 0) Then s = Nothing
            r.Calc(If(s Is Nothing, LIST_JD_TANGEN_KANTEN.C_RitsuA, CInt(s.PerA)), If(s Is Nothing, LIST_JD_TANGEN_KANTEN.C_RitsuB, CInt(s.PerB)))
            Return r
        End Function

        ''' <summary>学年（9）の集計で学期 g の得点・配点に掛ける率（その学期の換算した配点合計 ÷ 配点合計、反映しなければ 1）。学期の集計は 1</summary>
        Private Function Kansan(ByVal Gaki As Integer, ByVal g As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer) As Decimal
            ' Term queries, and cases without _CL or its TCN, are not scaled.
            If Gaki <> LIST_JD_TANGEN_KANTEN.C_学年 OrElse _CL Is Nothing OrElse _CL.TCN Is Nothing Then Return 1D
            Dim haiten As Integer, kansanHaiten As Integer
            ' GetHaitenTotal fills the ByRef haiten and kansanHaiten for term g over all units
            ' (String.Empty) and all viewpoints (-1).
            _CL.TC.L_TC_KANTEN_MINI.GetHaitenTotal(_CL.TCN, g, MiniKbn, SubjectCd, String.Empty, -1, haiten, kansanHaiten)
            ' Example: haiten 50 and kansanHaiten 100 give a rate of 2, so a term score of 40 out
            ' of 50 counts as 80 out of 100 in the year total. A haiten of 0 gives 1, which avoids
            ' dividing by zero.
            Return If(haiten > 0, CDec(kansanHaiten) / haiten, 1D)
        End Function

        Private Function Average(ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer) As JD_RESULT
            ' The class-wide total comes first (JidoId ""), then one Total per child in the roster
            ' goes to SetAverage on that result.
            Dim r As JD_RESULT = Total("", Gaki, MiniKbn, SubjectCd, TangenCd, KantenCd)
            ' With _CL the roster includes children who have no rows; their Total has ExistKanten
            ' false.
            r.SetAverage(JidoIds(_CL, LIST).Select(Function(id) Total(id, Gaki, MiniKbn, SubjectCd, TangenCd, KantenCd)).ToList)
            Return r
        End Function

        ''' <summary>児童の単元・観点の得点</summary>
        Public Function JidoTokuten(ByVal Gaki As Integer, ByVal JidoId As String, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer) As JD_RESULT
            Return Total(JidoId, Gaki, MiniKbn, SubjectCd, TangenCd, KantenCd)
        End Function

        ''' <summary>児童の単元の合計</summary>
        Public Function GetTangenTotal(ByVal JidoId As String, ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String) As JD_RESULT
            ' -1 sums every viewpoint except 4.
            Return Total(JidoId, Gaki, MiniKbn, SubjectCd, TangenCd, -1)
        End Function

        ''' <summary>児童の学期の合計</summary>
        Public Function GetGakiTotal(ByVal JidoId As String, ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer) As JD_RESULT
            ' An empty TangenCd sums every unit of the term.
            Return Total(JidoId, Gaki, MiniKbn, SubjectCd, "", -1)
        End Function

        ''' <summary>児童（"" は学級全体）の学期の観点の合計</summary>
        Public Function GetGakiKantenTotal(ByVal JidoId As String, ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As JD_RESULT
            Return Total(JidoId, Gaki, MiniKbn, SubjectCd, "", KantenCd)
        End Function

        ''' <summary>単元・観点の学級平均</summary>
        Public Function TangenKantenClassAverage(ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer) As JD_RESULT
            Return Average(Gaki, MiniKbn, SubjectCd, TangenCd, KantenCd)
        End Function

        ''' <summary>単元の学級平均</summary>
        Public Function TangenClassAverage(ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String) As JD_RESULT
            Return Average(Gaki, MiniKbn, SubjectCd, TangenCd, -1)
        End Function

        ''' <summary>単元の学級平均（小数1桁は TokutenAvgEx）</summary>
        Public Function TangenClassAverageEx(ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String) As JD_RESULT
            ' Makes the same call as TangenClassAverage; the caller reads TokutenAvgEx from the
            ' result.
            Return Average(Gaki, MiniKbn, SubjectCd, TangenCd, -1)
        End Function

        ''' <summary>学期の学級平均</summary>
        Public Function GakiClassAverage(ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer) As JD_RESULT
            Return Average(Gaki, MiniKbn, SubjectCd, "", -1)
        End Function

        ''' <summary>学期の観点の学級平均</summary>
        Public Function GakiKantenClassAverage(ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As JD_RESULT
            Return Average(Gaki, MiniKbn, SubjectCd, "", KantenCd)
        End Function
    End Class

#End Region

#Region "小設問"

    ''' <summary>
    ''' 小設問の得点（D_TOKUTEN_SYO）。観点の得点は 親観点・子観点のどちらかが合う小設問の得点の合計、
    ''' 観点の平均は児童ごとのその合計の平均（四捨五入、無ければ -1）。
    ''' </summary>
    Public Class LIST_JD_TOKUTEN_SYO
        Inherits LIST_JD(Of JD_TOKUTEN_SYO)

        Public Sub New()
            MyBase.New(JD_TOKUTEN_SYO.C_TABLE, JD_TOKUTEN_SYO.C_KEYS, JD_TOKUTEN_SYO.C_COLUMNS)
        End Sub

        ''' <summary>全校（学年集計用）</summary>
        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            Me.New()
            ' An empty ClassId loads the school-wide rows.
            LoadClass(DB, "")
        End Sub

        Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal ClassId As String)
            Me.New()
            LoadClass(DB, ClassId)
        End Sub

        Public Function FindData(ByVal JidoId As String, ByVal TGKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal RenNo As Integer) As JD_TOKUTEN_SYO
            Return Find({"JidoId", "TGKbn", "SubjectCd", "TangenCd", "RenNo"}, JidoId, TGKbn, SubjectCd, TangenCd, RenNo)
        End Function

        Public Function FindList(ByVal JidoId As String, ByVal TGKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String) As List(Of JD_TOKUTEN_SYO)
            Return FindAll({"JidoId", "TGKbn", "SubjectCd", "TangenCd"}, JidoId, TGKbn, SubjectCd, TangenCd)
        End Function

        Public Sub updateD_TOKUTEN_SYO()
            Save()
        End Sub

        ''' <summary>教科の学力トレーニング（TGKbn 0）の小設問の得点を消して書き込む</summary>
        Public Sub RemoveTokutenSyo(ByVal SubjectCd As Integer)
            ' Only the subject's rows with TGKbn 0 are flagged, and Save runs at once. The other
            ' clearing methods leave saving to the caller.
            For Each s In LIST.Where(Function(x) x.SubjectCd = SubjectCd AndAlso x.TGKbn = 0)
                s.DelFlg = 1
            Next
            Save()
        End Sub

        ''' <summary>
        ''' L_FX_TANGEN is late-bound; the TangenCd of each item in its LIST is collected in list
        ''' order.
        ''' </summary>
        Private Shared Function TangenCds(ByVal L_FX_TANGEN As Object) As List(Of String)
            Dim r As New List(Of String)
            For Each t In L_FX_TANGEN.LIST
                r.Add(CStr(t.TangenCd))
            Next
            Return r
        End Function

        Private Function Sum(ByVal JidoId As String, ByVal SubjectCd As Integer, ByVal Tangens As List(Of String), ByVal KantenCd As Integer) As Integer
            ' SubjectCd below 0 means any subject. A row counts once when either its parent or its
            ' child viewpoint equals KantenCd. Example for viewpoint 1: rows (P1, C3, 5), (P2, C1,
            ' 4) and (P1, C1, -1) give 9.
            Dim rows = LIST.Where(Function(s) s.DelFlg <> 1 AndAlso s.JidoId = JidoId AndAlso (SubjectCd < 0 OrElse s.SubjectCd = SubjectCd) AndAlso
                                      Tangens.Contains(s.TangenCd) AndAlso (s.PKantenCd = KantenCd OrElse s.CKantenCd = KantenCd) AndAlso s.Tokuten >= 0).ToList
            ' -1 marks "no scored row", so a genuine total of 0 stays distinguishable from missing
            ' data.
            If rows.Count = 0 Then Return -1
            Return rows.Sum(Function(s) s.Tokuten)
        End Function

        Private Function Avg(ByVal SubjectCd As Integer, ByVal Tangens As List(Of String), ByVal KantenCd As Integer) As Integer
            ' The children come from the loaded rows, not from a roster, and -1 sums are dropped.
            ' Example: sums 9 and 12 average 10.5, which rounds to 11.
            Return AvgInt(LIST.Select(Function(s) s.JidoId).Distinct.Select(Function(id) Sum(id, SubjectCd, Tangens, KantenCd)).Where(Function(v) v >= 0))
        End Function

        ''' <summary>児童の観点の得点（学力トレーニングの全単元）</summary>
        Public Function GetKantenTokuten(ByVal L_FX_TANGEN As Object, ByVal JidoId As String, ByVal KantenCd As Integer) As Integer
            ' -1 takes every subject, limited to the units listed in L_FX_TANGEN.
            Return Sum(JidoId, -1, TangenCds(L_FX_TANGEN), KantenCd)
        End Function

        ''' <summary>児童の教科・単元の観点の得点</summary>
        Public Function GetKantenTokuten(ByVal JidoId As String, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer) As Integer
            Return Sum(JidoId, SubjectCd, New List(Of String) From {TangenCd}, KantenCd)
        End Function

        ''' <summary>観点の平均（学力トレーニングの全単元）</summary>
        Public Function GetKantenAverage(ByVal L_FX_TANGEN As Object, ByVal L_FX_SYOSETSUMON As Object, ByVal KantenCd As Integer) As Integer
            ' L_FX_SYOSETSUMON is not read; only the units of L_FX_TANGEN and the viewpoint decide
            ' the result.
            Return Avg(-1, TangenCds(L_FX_TANGEN), KantenCd)
        End Function

        ''' <summary>教科・単元の観点の平均</summary>
        Public Function GetKantenAverage(ByVal L_FX_SYOSETSUMON As Object, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal JidoId As String, ByVal KantenCd As Integer) As Integer
            ' With a JidoId this returns that child's sum, not a class average.
            If Not String.IsNullOrEmpty(JidoId) Then Return Sum(JidoId, SubjectCd, New List(Of String) From {TangenCd}, KantenCd)
            Return Avg(SubjectCd, New List(Of String) From {TangenCd}, KantenCd)
        End Function
    End Class

#End Region

#Region "学力トレーニング"

    ''' <summary>
    ''' 学力トレーニングの得点（D_GAKUTORE：問題A・問題B・合計・到達率）。
    ''' 平均は欠席と未入力を除いた児童の平均（四捨五入）、人数は得点のある児童、欠席者数は Ketsu=1 の児童。
    ''' </summary>
    Public Class LIST_JD_GAKUTORE
        Inherits LIST_JD(Of JD_GAKUTORE)

        Private _CL As CL

        Public Sub New()
            MyBase.New(JD_GAKUTORE.C_TABLE, JD_GAKUTORE.C_KEYS, JD_GAKUTORE.C_COLUMNS)
        End Sub

        ''' <summary>全校（学年集計用）</summary>
        Public Sub New(ByVal DB As ComLib.DB.clsDB)
            Me.New()
            ' An empty ClassId loads the school-wide rows.
            LoadClass(DB, "")
        End Sub

        Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal ClassId As String)
            Me.New()
            LoadClass(DB, ClassId)
        End Sub

        Public Function FindData(ByVal JidoId As String, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal Status As Integer) As JD_GAKUTORE
            Return Find({"JidoId", "SubjectCd", "TangenCd", "Status"}, JidoId, SubjectCd, TangenCd, Status)
        End Function

        Public Sub updateD_GAKUTORE()
            Save()
        End Sub

        ''' <summary>教科の、単元のいまの入力状況の得点を消す（空の行は更新時にそのまま書く）</summary>
        Public Sub ClearTokuten(ByVal CL As CL, ByVal SubjectCd As Integer)
            ' Rows is given CL.TCN, so only rows of each unit's current Status are reset; rows of
            ' the other Status keep their values.
            For Each g In Rows(SubjectCd, "", CL.TCN)
                g.TokutenA = -1 : g.TokutenB = -1 : g.Goukei = -1 : g.Totatsu = -1 : g.Ketsu = 0
            Next
        End Sub

        ''' <summary>学級の全児童の、単元のいまの入力状況の行を満点（問題A = 配点A、問題B = 配点B）にする</summary>
        Public Sub SetManten(ByVal CL As CL, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal HaitenA As Integer, ByVal HaitenB As Integer)
            ' The status rule matches the one in Rows: 1 when the unit's setting Status is 1,
            ' otherwise 0.
            Dim st As Integer = If(CL.TCN.L_TC_SYOSETSU_GAKUTORE.FindData(SubjectCd, TangenCd).Status = 1, 1, 0)
            For Each id As String In JidoIds(CL, LIST)
                Dim rows = LIST.Where(Function(x) x.JidoId = id AndAlso x.SubjectCd = SubjectCd AndAlso x.TangenCd = TangenCd AndAlso x.Status = st).ToList
                ' When the child has no row for this unit and status, a new keyed row is created;
                ' only rows handled in this loop reach SetData.
                If rows.Count = 0 Then rows.Add(New JD_GAKUTORE With {.JidoId = id, .SubjectCd = SubjectCd, .TangenCd = TangenCd, .Status = st})
                For Each g In rows
                    g.TokutenA = HaitenA
                    g.TokutenB = HaitenB
                    g.Ketsu = 0
                    g.DelFlg = 0
                    ' Goukei and Totatsu are derived from the two full marks by
                    ' SetGokeiAndTotatsuRitu.
                    g.SetGokeiAndTotatsuRitu(HaitenA, HaitenB)
                    SetData(g)
                Next
            Next
        End Sub

        ''' <summary>教科・児童の行。TCN があれば単元のいまの入力状況（小設問入力なら Status 1、ほかは 0）の行だけ</summary>
        Private Function Rows(ByVal SubjectCd As Integer, ByVal JidoId As String, Optional ByVal TCN As Object = Nothing) As List(Of JD_GAKUTORE)
            ' Without TCN every status is kept. With TCN each row is checked against its own
            ' unit's current Status, looked up per row through late binding.
            Return LIST.Where(Function(g) g.DelFlg <> 1 AndAlso (SubjectCd < 0 OrElse g.SubjectCd = SubjectCd) AndAlso (JidoId = "" OrElse g.JidoId = JidoId) AndAlso
                                  (TCN Is Nothing OrElse g.Status = If(CInt(TCN.L_TC_SYOSETSU_GAKUTORE.FindData(g.SubjectCd, g.TangenCd).Status) = 1, 1, 0))).ToList
        End Function

        Private Shared Function Scored(ByVal l As IEnumerable(Of JD_GAKUTORE)) As List(Of JD_GAKUTORE)
            ' Rows marked absent or with Goukei -1 drop out, so the averages and sums below see
            ' only real results.
            Return l.Where(Function(g) g.Ketsu <> 1 AndAlso g.Goukei >= 0).ToList
        End Function

        ''' <summary>教科の到達率の平均</summary>
        Public Function GetSubjectAverage(ByVal TCN As Object, ByVal L_FX_TANGEN As Object, ByVal SubjectCd As Integer) As Integer
            ' L_FX_TANGEN is not read. The average is over rows, so a child with three scored
            ' units contributes three rates.
            Return AvgInt(Scored(Rows(SubjectCd, "", TCN)).Where(Function(g) g.Totatsu >= 0).Select(Function(g) g.Totatsu))
        End Function

        ''' <summary>教科の集計（到達率の合計・人数・欠席者数・各平均）</summary>
        Public Sub GetSubjectAverage(ByVal TCN As Object, ByVal L_FX_TANGEN As Object, ByVal FX_SUBJECT As Object, ByVal SubjectCd As Integer,
                                     ByRef TotatsuGoukei As Integer, ByRef JinsuGoukei As Integer, ByRef KetsujiGoukei As Integer, ByRef TotatsuHeikin As Integer,
                                     ByRef MondaiAHeikin As Integer, ByRef MondaiBHeikin As Integer, ByRef GoukeiHeikin As Integer, ByRef Jinsu As Integer)
            Dim all = Rows(SubjectCd, "", TCN)
            Dim s = Scored(all)
            ' Only non-negative rates are summed.
            TotatsuGoukei = s.Where(Function(g) g.Totatsu >= 0).Sum(Function(g) g.Totatsu)
            Jinsu = s.Select(Function(g) g.JidoId).Distinct.Count
            ' Absence is counted per child over all status-filtered rows. A child absent in one
            ' unit and scored in another is counted in both Jinsu and KetsujiGoukei, so
            ' JinsuGoukei counts that child twice.
            KetsujiGoukei = all.Where(Function(g) g.Ketsu = 1).Select(Function(g) g.JidoId).Distinct.Count
            JinsuGoukei = Jinsu + KetsujiGoukei
            TotatsuHeikin = AvgInt(s.Where(Function(g) g.Totatsu >= 0).Select(Function(g) g.Totatsu))
            MondaiAHeikin = AvgInt(s.Where(Function(g) g.TokutenA >= 0).Select(Function(g) g.TokutenA))
            MondaiBHeikin = AvgInt(s.Where(Function(g) g.TokutenB >= 0).Select(Function(g) g.TokutenB))
            ' After Scored, Goukei is always non-negative, so no further filter is needed.
            GoukeiHeikin = AvgInt(s.Select(Function(g) g.Goukei))
        End Sub

        ''' <summary>児童の教科の合計（Tokuten = 合計の和、TotatuRitu = 到達率の平均、全部欠席なら Ketsu=1）</summary>
        Public Function GetSubjectTotal(ByVal TCN As Object, ByVal L_FX_TANGEN As Object, ByVal JidoId As String, ByVal SubjectCd As Integer) As JD_RESULT
            Dim r As New JD_RESULT
            Dim all = Rows(SubjectCd, JidoId, TCN)
            Dim s = Scored(all)
            ' True when any status-filtered row exists, even if none is scored.
            r.ExistKanten = all.Count > 0
            If s.Count > 0 Then
                r.Tokuten = s.Sum(Function(g) g.Goukei)
                r.TotatuRitu = AvgInt(s.Where(Function(g) g.Totatsu >= 0).Select(Function(g) g.Totatsu))
            ElseIf all.Count > 0 AndAlso all.All(Function(g) g.Ketsu = 1) Then
                r.Ketsu = 1
            End If
            Return r
        End Function

        ''' <summary>児童の全教科の合計（無ければ -1）</summary>
        Public Function GetAllSubject(ByVal TCN As Object, ByVal L_FX_TANGEN As Object, ByVal JidoId As String) As Integer
            Dim s = Scored(Rows(-1, JidoId, TCN))
            ' -1 rather than 0 when the child has no scored row in any subject.
            Return If(s.Count = 0, -1, s.Sum(Function(g) g.Goukei))
        End Function

        ''' <summary>全教科の合計の学級平均（TokutenAvg）</summary>
        Public Function GetAllSubject(ByVal TCN As Object, ByVal L_FX_TANGEN As Object, ByVal FX_SUBJECT As Object) As JD_RESULT
            Dim r As New JD_RESULT
            ' The children come from the loaded rows, and children with no scored rows (-1) are
            ' dropped. Example: 150 and 171 give TokutenAvgEx 160.5 and TokutenAvg 161.
            Dim v = LIST.Select(Function(g) g.JidoId).Distinct.Select(Function(id) GetAllSubject(TCN, L_FX_TANGEN, id)).Where(Function(x) x >= 0).ToList
            If v.Count > 0 Then
                r.TokutenAvgEx = Math.Round(CDec(v.Average), 1, MidpointRounding.AwayFromZero)
                r.TokutenAvg = AvgInt(v)
            End If
            Return r
        End Function

        ''' <summary>児童の全教科の問題A・問題B・合計の和と到達率の平均</summary>
        Public Sub GetAllSubject(ByVal TCN As Object, ByVal L_FX_TANGEN As Object, ByVal FX_SUBJECT As Object, ByVal JidoId As String,
                                 ByRef TokutenA As Integer, ByRef TokutenB As Integer, ByRef Goukei As Integer, ByRef Totatsu As Integer)
            Dim s = Scored(Rows(-1, JidoId, TCN))
            ' どの教科にも入れていない問題（-1）は、0 でなく空のまま
            TokutenA = If(Not s.Any(Function(g) g.TokutenA >= 0), -1, s.Where(Function(g) g.TokutenA >= 0).Sum(Function(g) g.TokutenA))
            TokutenB = If(Not s.Any(Function(g) g.TokutenB >= 0), -1, s.Where(Function(g) g.TokutenB >= 0).Sum(Function(g) g.TokutenB))
            ' -1 when nothing is scored. Totatsu averages the rates of the scored rows across all
            ' subjects.
            Goukei = If(s.Count = 0, -1, s.Sum(Function(g) g.Goukei))
            Totatsu = AvgInt(s.Where(Function(g) g.Totatsu >= 0).Select(Function(g) g.Totatsu))
        End Sub

        ''' <summary>全教科の集計（教科の集計と同じ数え方、配点A・Bの合計は FX_SUBJECT の HaitenA/HaitenB の和）</summary>
        Public Sub GetAllSubject(ByVal TCN As Object, ByVal L_FX_TANGEN As Object, ByVal FX_SUBJECT As Object,
                                 ByRef TotatsuGoukei As Integer, ByRef JinsuGoukei As Integer, ByRef KetsujiGoukei As Integer, ByRef TotatsuHeikin As Integer,
                                 ByRef MondaiAHeikin As Integer, ByRef MondaiBHeikin As Integer, ByRef GoukeiHeikin As Integer,
                                 ByRef HaitenAKei As Integer, ByRef HaitenBKei As Integer, ByRef Jinsu As Integer)
            ' -1 takes every subject, with the same counting as the single-subject summary.
            GetSubjectAverage(TCN, L_FX_TANGEN, FX_SUBJECT, -1, TotatsuGoukei, JinsuGoukei, KetsujiGoukei, TotatsuHeikin, MondaiAHeikin, MondaiBHeikin, GoukeiHeikin, Jinsu)
            HaitenAKei = 0
            HaitenBKei = 0
            ' The full marks add up every item of FX_SUBJECT.LIST, whatever the rows hold; they
            ' stay 0 when FX_SUBJECT is Nothing.
            If FX_SUBJECT IsNot Nothing Then
                For Each f In FX_SUBJECT.LIST
                    HaitenAKei += CInt(f.HaitenA)
                    HaitenBKei += CInt(f.HaitenB)
                Next
            End If
        End Sub
    End Class

#End Region

#Region "CRT"

    ''' <summary>
    ''' CRT（標準学力検査）の得点（D_CRT）。観点コード 9 は合計の行。
    ''' </summary>
    Public Class LIST_JD_CRT
        Inherits LIST_JD(Of JD_CRT)

        Public Sub New()
            MyBase.New(JD_CRT.C_TABLE, JD_CRT.C_KEYS, JD_CRT.C_COLUMNS)
        End Sub

        Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal ClassId As String)
            Me.New()
            LoadClass(DB, ClassId)
        End Sub

        Public Function FindData(ByVal JidoId As String, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As JD_CRT
            Return Find({"JidoId", "SubjectCd", "KantenCd"}, JidoId, SubjectCd, KantenCd)
        End Function

        Public Sub updateD_CRT()
            Save()
        End Sub

        ''' <summary>教科の得点を消す（更新時に削除）</summary>
        Public Sub ClearTokuten(ByVal CL As CL, ByVal SubjectCd As Integer)
            ' Every loaded row of the subject is flagged, the viewpoint-9 row included.
            For Each c In LIST.Where(Function(x) x.SubjectCd = SubjectCd)
                c.DelFlg = 1 : c.Tokuten = -1 : c.Hyoka = "" : c.Ketsu = 0
            Next
        End Sub

        Private Function Rows(ByVal JidoId As String, ByVal SubjectCd As Integer) As List(Of JD_CRT)
            ' Leaves out the viewpoint-9 row, deleted rows, absent rows and rows without a score,
            ' so the sums below are built only from viewpoint scores.
            Return LIST.Where(Function(c) c.DelFlg <> 1 AndAlso c.SubjectCd = SubjectCd AndAlso c.KantenCd <> 9 AndAlso (JidoId = "" OrElse c.JidoId = JidoId) AndAlso c.Tokuten >= 0 AndAlso c.Ketsu <> 1).ToList
        End Function

        ''' <summary>児童の教科の合計（観点9を除く観点の得点の和、無ければ -1）</summary>
        Public Function GetTotalTokuten(ByVal JidoId As String, ByVal SubjectCd As Integer) As Integer
            Dim r = Rows(JidoId, SubjectCd)
            ' Example: viewpoints 1–4 with 20, 15, absent and 18 give 53; with no counted row the
            ' result is -1.
            Return If(r.Count = 0, -1, r.Sum(Function(c) c.Tokuten))
        End Function

        ''' <summary>観点1～4 の学級平均（要素 i が観点 i+1、得点が無ければ -1）と、合計の学級平均</summary>
        Public Sub GetSubjectAverage(ByVal SubjectCd As Integer, ByRef arrCrtTotal As Integer(), ByRef Total As Integer)
            Dim r = Rows("", SubjectCd)
            ' Element 0 holds viewpoint 1 through element 3 for viewpoint 4. Each is the rounded
            ' mean over the rows of that viewpoint, or -1 when it has none.
            arrCrtTotal = Enumerable.Range(1, 4).Select(Function(k) AvgInt(r.Where(Function(c) c.KantenCd = k).Select(Function(c) c.Tokuten))).ToArray
            ' Only children with at least one counted row appear, so no -1 total enters the
            ' average.
            Total = AvgInt(r.Select(Function(c) c.JidoId).Distinct.Select(Function(id) GetTotalTokuten(id, SubjectCd)))
        End Sub
    End Class

#End Region

End Namespace
