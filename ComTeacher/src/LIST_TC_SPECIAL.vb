Imports ComLib.DB

#Region "先生の情報"
Partial Public Class LIST_TC_INFO
    ''' <summary>全員を読む</summary>
    Public Sub New(ByVal DB As clsDB)
        Me.New(DB, String.Empty)
    End Sub
End Class

Partial Public Class TC_INFO
    ''' <summary>
    ''' この先生を M_SENSEI へ書く（無ければ追加）
    ''' </summary>
    Public Sub updateM_SENSEI(ByVal DB As clsDB)
        ' DelFlg is cleared before Save, so writing a teacher who was earlier marked deleted makes
        ' that row live again instead of leaving it hidden.
        DelFlg = 0
        Save(DB)
    End Sub

    ''' <summary>
    ''' この先生を M_SENSEI から消す
    ''' </summary>
    Public Sub deleteM_SENSEI(ByVal DB As clsDB)
        ' The delete is a flag, not a row removal: the row stays in M_SENSEI with DelFlg = 1 and
        ' is written through the same Save path as updateM_SENSEI.
        DelFlg = 1
        Save(DB)
    End Sub

    ''' <summary>
    ''' 同じ先生区分に同じ名前の先生がいるか
    ''' </summary>
    Public Shared Function ExistTeacherNm(ByVal DB As clsDB, ByVal TeacherNm As String, ByVal TeacherKbn As ComShare.CS.clsCst.先生区分) As Boolean
        ' The enum is passed as its integer value, and any matching row counts, including one with
        ' DelFlg = 1, because the query does not filter on DelFlg.
        Return TCDB.Fill(DB, "SELECT TeacherId FROM M_SENSEI WHERE TeacherNm = @TeacherNm AND TeacherKbn = @TeacherKbn",
                         TCDB.P("@TeacherNm", TeacherNm, "@TeacherKbn", CInt(TeacherKbn))).Rows.Count > 0
    End Function

    ''' <summary>
    ''' 新しい先生の TeacherId（日時からの採番）
    ''' </summary>
    Public Shared Function SbnTeacherId() As String
        ' The one-millisecond pause makes two calls in a row on the same thread see different
        ' clock readings, so their ids differ in the last digits; the result is "T" followed by 17
        ' digits, 18 characters in all.
        Threading.Thread.Sleep(1)
        Return "T" & Now.ToString("yyyyMMddHHmmssfff")
    End Function
End Class
#End Region

#Region "印刷設定"
Partial Public Class LIST_TC_PRINT_DEFAULT
    ''' <summary>指導要録の様式の設定行（S01 = "0" で外国語活動の様式）</summary>
    Public Function 外国語活動形式() As TC_PRINT_DEFAULT
        Return FindData("外国語活動形式")
    End Function

    ''' <summary>校務支援の通知表の設定行（S01～ = 学期ごとの値）</summary>
    Private Function 校務支援通知表(ByVal key As String, ByVal Gaki As Integer) As String
        Dim d As TC_PRINT_DEFAULT = FindData("校務支援通知表" & key)
        ' Term 9 (the whole year) is read from column S04, and terms 1 to 3 from S01 to S03; for
        ' example Gaki = 2 reads S02 and Gaki = 9 reads S04.
        Dim i As Integer = If(Gaki = 9, 4, Gaki)
        ' Terms outside 1 to 20 have no column, so String.Empty is returned and each caller falls
        ' back to its own default.
        If i < 1 OrElse i > 20 Then Return String.Empty
        Return CStr(d.GetValue("S" & i.ToString("00")))
    End Function

    ''' <summary>通知表の学習の様子に観点名を出すか（既定は出す）</summary>
    Public Function 校務支援通知表Is観点名(ByVal Gaki As Integer) As Boolean
        ' Only the exact text "0" hides the viewpoint names; any other value, including the empty
        ' result for an out-of-range term, shows them.
        Return 校務支援通知表("観点名", Gaki) <> "0"
    End Function

    ''' <summary>通知表の評価の段階数（既定 3）</summary>
    Public Function 校務支援通知表評価段階(ByVal Gaki As Integer) As Integer
        Dim s As String = 校務支援通知表("評価段階", Gaki)
        ' A non-numeric setting falls back to 3 levels; for example "5" gives 5, and "abc" gives
        ' 3.
        Return If(IsNumeric(s), CInt(s), 3)
    End Function

    ''' <summary>通知表の評定の段階数（既定 3）</summary>
    Public Function 校務支援通知表評定段階(ByVal Gaki As Integer) As Integer
        Dim s As String = 校務支援通知表("評定段階", Gaki)
        Return If(IsNumeric(s), CInt(s), 3)
    End Function

    ''' <summary>通知表に評定を出すか（S01 = "1"）</summary>
    Public Function 校務支援通知表評定の表示() As Boolean
        ' Only "1" turns the grade on; any other S01 value leaves it off, which is the reverse
        ' default of the viewpoint-name setting.
        Return FindData("校務支援通知表評定の表示").S01 = "1"
    End Function

    ''' <summary>指導要録に評定を出すか（S01 = "1"）</summary>
    Public Function 校務支援指導要録評定の表示() As Boolean
        Return FindData("校務支援指導要録評定の表示").S01 = "1"
    End Function
End Class

Partial Public Class TC_PRINT_DEFAULT
    ''' <summary>
    ''' この行を M_PRINT_DEFAULT へ書く
    ''' </summary>
    Public Sub updateM_PRINT_DEFAULT(ByVal DB As clsDB)
        Save(DB)
    End Sub
End Class
#End Region

#Region "機能設定"
Partial Public Class TC_FNC
    ''' <summary>
    ''' ミニテストのレーダーチャートに出す観点（国語は言語を分けるとき漢字 5・言葉 6、分けないとき言語 4。言語 Crt4Flg は国語だけで、算数は 1～3）
    ''' </summary>
    Public Function GetRaderChartDisplay(ByVal SubjectCd As Integer, ByVal UseGengo As Boolean) As Integer()
        Dim lst As New List(Of Integer)
        ' The flags are read in order, so index i stands for viewpoint i + 1.
        Dim flgs As Integer() = {Crt1Flg, Crt2Flg, Crt3Flg, Crt4Flg}
        For i As Integer = 0 To flgs.Length - 1
            ' Viewpoints 1 to 3 are added whenever their flag is non-zero, but viewpoint 4 only
            ' for subject 1; for example flags {1,0,1,1} give {1,3} for subject 2 and {1,3,4} for
            ' subject 1.
            If flgs(i) <> 0 AndAlso (i < 3 OrElse SubjectCd = 1) Then lst.Add(i + 1)
        Next
        ' When UseGengo is False, viewpoint 4 is swapped for 5 and 6 at the end; continuing the
        ' example, {1,3,4} becomes {1,3,5,6}, so the order is not sorted.
        If SubjectCd = 1 AndAlso lst.Contains(4) AndAlso Not UseGengo Then
            lst.Remove(4)
            lst.Add(5)
            lst.Add(6)
        End If
        Return lst.ToArray
    End Function

    ''' <summary>
    ''' レーダーチャートに出す観点の数
    ''' </summary>
    Public Function GetDisplayKantemCount(ByVal SubjectCd As Integer, ByVal UseGengo As Boolean) As Integer
        ' With the example above, the count is 4 for subject 1 without UseGengo and 2 for subject
        ' 2.
        Return GetRaderChartDisplay(SubjectCd, UseGengo).Length
    End Function
End Class
#End Region

#Region "専科"
Partial Public Class TC_SENKA
    ''' <summary>担当教科（SubjectCd と同じ。教科マスタと結ぶとき）</summary>
    Public ReadOnly Property SenkaId As Integer
        Get
            Return SubjectCd
        End Get
    End Property
End Class

Partial Public Class LIST_TC_SENKA
    ''' <summary>
    ''' 先生がこの教科を受け持つか。専科の先生は M_SENKA_TANTO にある教科だけ、
    ''' ほかの先生は担当教科の登録が無ければすべて、あればその教科だけ。
    ''' </summary>
    Public Function CheckSubject(ByVal Info As TC_INFO, ByVal SubjectCd As Integer, Optional ByVal Nen As Integer = -1) As Boolean
        Dim mine As List(Of TC_SENKA) = FindList(Nen)
        ' With no subject rows for the year, only a teacher whose kind is 専科 is refused; a missing
        ' Info or any other kind may teach every subject.
        If mine.Count = 0 Then Return Info Is Nothing OrElse Info.TeacherKbn <> CInt(ComShare.CS.clsCst.先生区分.専科)
        ' Once rows exist, the subject must appear among them, whatever the teacher kind.
        Return mine.Any(Function(s) s.SubjectCd = SubjectCd)
    End Function
End Class
#End Region

#Region "単元"
Partial Public Class LIST_TC_TANGEN
    ''' <summary>読む（Sort は使わない。TeacherId 空で全員）</summary>
    Public Sub New(ByVal DB As clsDB, ByVal TeacherId As String, ByVal Nen As Integer, ByVal NoUse As Boolean)
        ' NoUse only selects this overload; it is ignored and the three-argument constructor does
        ' the loading.
        Me.New(DB, TeacherId, Nen)
    End Sub

    ''' <summary>
    ''' 学期（-1 は全学期）・教科の単元を、学期・並び順・単元コードの順に選ぶ。
    ''' KantenCd を渡すと、TCN の単元の観点にその観点がある単元だけ。
    ''' </summary>
    Public Function PickupTangen(ByVal TCN As TCN, ByVal Gaki As Integer, ByVal SubjectCd As Integer, Optional ByVal KantenCd As Integer = -1) As List(Of TC_TANGEN)
        ' Units marked deleted are dropped before any other filter.
        Dim lst As List(Of TC_TANGEN) = FindList(Gaki, SubjectCd).Where(Function(t) t.DelFlg <> 1).ToList
        If KantenCd <> -1 AndAlso TCN IsNot Nothing Then
            ' A unit is kept only if TCN's viewpoint list has at least one row for that unit's own
            ' term, this subject and the given KantenCd; without a TCN the filter is skipped.
            lst = lst.Where(Function(t) TCN.L_TC_KANTEN.FindList(t.Gaki, SubjectCd, t.TangenCd, KantenCd).Count > 0).ToList
        End If
        ' The term comes first in the ordering, so with Gaki = -1 the units of term 1 come before
        ' those of term 2, whatever their Sort values.
        Return lst.OrderBy(Function(t) t.Gaki).ThenBy(Function(t) t.Sort).ThenBy(Function(t) t.TangenCd).ToList
    End Function

    ''' <summary>
    ''' 学期・教科のミニテストの単元（CL.MiniTestHanei が一覧にだけ入れる単元。反映しないときの削除の印 DelFlg = 1 のものも）
    ''' </summary>
    Public Function PickupMiniTest(ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer) As List(Of TC_TANGEN)
        ' No DelFlg filter is applied here, unlike PickupTangen, so rows flagged for deletion are
        ' returned as well.
        Return FindList(Gaki, SubjectCd, MiniTestCd(Gaki, MiniKbn, SubjectCd))
    End Function

    ''' <summary>学期・教科のミニテストの単元のコード（"3" と種類で "31" から始まる）</summary>
    Public Shared Function MiniTestCd(ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer) As String
        ' The parts are joined as text: Gaki 2, MiniKbn 1 and SubjectCd 3 give "3" & "1" & "03" &
        ' "2" = "31032", and Gaki 9 gives "31039".
        Return "3" & MiniKbn & SubjectCd.ToString("00") & Gaki
    End Function

    ''' <summary>
    ''' Existence(学期 - 1) が False の学期の、この教科の単元に削除の印を付ける
    ''' </summary>
    Public Sub SetDeleteFlag(ByVal Existence As Boolean(), ByVal SubjectCd As Integer)
        ' All terms of the subject are scanned, and each unit is checked against its own term's
        ' flag.
        For Each t As TC_TANGEN In FindList(-1, SubjectCd)
            ' Term g maps to index g - 1, and terms outside the array, such as 9, are never
            ' flagged; for example Existence {True, False, True} flags only term 2.
            If t.Gaki >= 1 AndAlso t.Gaki <= Existence.Length AndAlso Not Existence(t.Gaki - 1) Then t.DelFlg = 1
        Next
    End Sub
End Class

Partial Public Class LIST_TC_TANGEN
    ''' <summary>学期・教科・単元区分で選ぶ</summary>
    Public Function FindList(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenKbn As Integer) As List(Of TC_TANGEN)
        ' Pick takes alternating column names and values and returns the rows matching all of
        ' them.
        Return Pick("Gaki", Gaki, "SubjectCd", SubjectCd, "TangenKbn", TangenKbn)
    End Function
End Class

Partial Public Class TC_TANGEN
    ''' <summary>画面で印を付けるとき（テーブルの列ではない）</summary>
    Public Property UseMark As Boolean

    ''' <summary>コンボの表示</summary>
    Public Overrides Function ToString() As String
        Return TangenNm
    End Function

    ''' <summary>単元の配点の合計（BaseHaitenGoukei）</summary>
    Public ReadOnly Property HaitenGoukei As Integer
        Get
            Return BaseHaitenGoukei
        End Get
    End Property

    ''' <summary>この単元を M_TANGEN へ書く</summary>
    Public Sub updateM_TANGEN(ByVal DB As clsDB)
        Save(DB)
    End Sub
End Class
#End Region

#Region "単元の観点"
Partial Public Class LIST_TC_KANTEN

    ''' <summary>
    ''' 学期・教科・単元の観点（単元が空なら学期・教科の全単元）。観点ごとに 1 行（同じ観点が重なれば配点を足す）、
    ''' UseKantenLevel = 2（集計単位 単元観点）のときは親観点（GetPKanten）にまとめる。
    ''' </summary>
    Public Function PickupKanten(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, Optional ByVal UseKantenLevel As Integer = 0) As List(Of TC_KANTEN)
        ' Merging happens after the rows for one unit, or for every unit of the term when TangenCd
        ' is empty, are gathered.
        Return Distinct(FindList(Gaki, SubjectCd, TangenCd), UseKantenLevel)
    End Function

    ''' <summary>
    ''' 単元の一覧の観点（観点ごとに 1 行）
    ''' </summary>
    Public Function PickupKanten(ByVal Tangen As List(Of TC_TANGEN), Optional ByVal UseKantenLevel As Integer = 0) As List(Of TC_KANTEN)
        Dim lst As New List(Of TC_KANTEN)
        For Each t As TC_TANGEN In Tangen
            ' Rows from all the given units are gathered first, so the same viewpoint in two units
            ' ends up in one merged row.
            lst.AddRange(FindList(t.Gaki, t.SubjectCd, t.TangenCd))
        Next
        Return Distinct(lst, UseKantenLevel)
    End Function

    ''' <summary>
    ''' Rows are walked in KantenCd order, and at the 単元観点 level a code that has a parent is
    ''' replaced by that parent; the rows passed in are never changed, because a merged result is
    ''' always a new TC_KANTEN.
    ''' </summary>
    Private Shared Function Distinct(ByVal lst As List(Of TC_KANTEN), ByVal UseKantenLevel As Integer) As List(Of TC_KANTEN)
        Dim seen As New HashSet(Of Integer)
        Dim result As New List(Of TC_KANTEN)
        For Each k As TC_KANTEN In lst.OrderBy(Function(x) x.KantenCd)
            Dim cd As Integer = k.KantenCd
            ' For example, if GetPKanten returns 11 for both 111 and 112, rows 111 (Haiten 10) and
            ' 112 (Haiten 5) become one row 11 with Haiten 15.
            If UseKantenLevel = ComShare.CS.clsCst.Enum集計単位.単元観点 AndAlso ComShare.clsUtil.GetPKanten(cd) > 0 Then cd = ComShare.clsUtil.GetPKanten(cd)
            If seen.Add(cd) Then
                ' The first row for a code is returned as it is when its code is unchanged; a row
                ' renamed to its parent is a copy without TangenCd and Nyujun.
                result.Add(If(cd = k.KantenCd, k, New TC_KANTEN With {.TeacherId = k.TeacherId, .Nen = k.Nen, .Gaki = k.Gaki, .SubjectCd = k.SubjectCd, .KantenCd = cd, .Haiten = k.Haiten, .HaitenEx = k.HaitenEx}))
            Else
                ' 重なった観点は配点を足した写しにする
                Dim i As Integer = result.FindIndex(Function(x) x.KantenCd = cd)
                Dim r As TC_KANTEN = result(i)
                ' Identity fields are taken from the row already stored, so only the first unit's
                ' TangenCd and Nyujun survive a merge.
                result(i) = New TC_KANTEN With {.TeacherId = r.TeacherId, .Nen = r.Nen, .Gaki = r.Gaki, .SubjectCd = r.SubjectCd, .TangenCd = r.TangenCd, .Nyujun = r.Nyujun, .KantenCd = cd, .Haiten = r.Haiten + k.Haiten, .HaitenEx = r.HaitenEx + k.HaitenEx}
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' 単元の一覧の配点の合計（全観点）
    ''' </summary>
    Public Function HaitenTotal(ByVal Tangen As List(Of TC_TANGEN)) As Integer
        Dim total As Integer = 0
        For Each t As TC_TANGEN In Tangen
            ' Negative Haiten values count as 0, so a row with -1 does not lower the total.
            total += FindList(t.Gaki, t.SubjectCd, t.TangenCd).Sum(Function(k) Math.Max(k.Haiten, 0))
        Next
        Return total
    End Function

    ''' <summary>
    ''' 単元のひとつの観点の配点（小数を含む HaitenEx の合計。親観点 11 などはその領域 111 などの配点も足す。99 は全観点）
    ''' </summary>
    Public Function HaitenTotalEx(ByVal Tangen As TC_TANGEN, ByVal KantenCd As Integer) As Decimal
        ' AndAlso binds tighter than OrElse, so a row matches when its code equals KantenCd, when
        ' KantenCd is 99, or when KantenCd is at least 10 and the row's parent is KantenCd;
        ' negative HaitenEx counts as 0.
        Return FindList(Tangen.Gaki, Tangen.SubjectCd, Tangen.TangenCd).Where(Function(k) k.KantenCd = KantenCd OrElse KantenCd = 99 OrElse KantenCd >= 10 AndAlso ComShare.clsUtil.GetPKanten(k.KantenCd) = KantenCd).Sum(Function(k) Math.Max(k.HaitenEx, 0D))
    End Function

    ''' <summary>
    ''' 学期（9 は全学期）・教科の単元（PickupTangen）のひとつの観点の配点の合計。RoundDown で各単元を切り捨てる。
    ''' ミニテストの観点（-1 全観点、1～6）が単元に無ければ、名前の合うテストの観点（LIST_JD_TANGEN_KANTEN.C_ミニテスト観点 と同じ）で読む。
    ''' </summary>
    Public Function HaitenTotalEx(ByVal TCN As TCN, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer, ByVal RoundDown As Boolean) As Decimal
        Dim total As Decimal = 0D
        ' Gaki 9 is turned into -1 so that PickupTangen returns the units of all terms.
        Dim tangens As List(Of TC_TANGEN) = TCN.L_TC_TANGEN.PickupTangen(TCN, If(Gaki = 9, -1, Gaki), SubjectCd)
        ' The fallback runs only when no unit has positive points under the given code, and it
        ' reads the table at index KantenCd + 1: -1 becomes 99, 1 becomes 13, 2 becomes 12, 3 and
        ' 4 become 11, 5 becomes 111 and 6 becomes 112.
        If (KantenCd = -1 OrElse (KantenCd >= 1 AndAlso KantenCd <= 6)) AndAlso Not tangens.Any(Function(t) HaitenTotalEx(t, KantenCd) > 0) Then KantenCd = {99, 0, 13, 12, 11, 11, 111, 112}(KantenCd + 1)
        For Each t As TC_TANGEN In tangens
            Dim v As Decimal = HaitenTotalEx(t, KantenCd)
            ' Each unit is cut down before it is added, so units of 2.5 and 3.7 give 5 with
            ' RoundDown and 6.2 without it.
            total += If(RoundDown, Math.Floor(v), v)
        Next
        Return total
    End Function
End Class

''' <summary>
''' 単元の評価の観点（M_TANGEN_KANTEN を先生・学年で読む）
''' </summary>
Public Class LIST_TC_TANGEN_HYOKA
    Inherits LIST_TC_KANTEN
    Public Sub New(ByVal DB As clsDB, ByVal TeacherId As String, ByVal Nen As Integer)
        ' The teacher and year filter is applied by the base LIST_TC_KANTEN constructor.
        MyBase.New(DB, TeacherId, Nen)
    End Sub
End Class
#End Region

#Region "補助簿"
Partial Public Class LIST_TC_TANGEN_HOJO
    ''' <summary>
    ''' _TCN supplies the TeacherId, the Nen and the unit lookup; it is Nothing when the list is
    ''' built through the constructor without TCN.
    ''' </summary>
    Private _TCN As TCN

    ''' <summary>読む（TCN は外国語補助簿デフォルト設定が単元を見るため）</summary>
    Public Sub New(ByVal DB As clsDB, ByVal TCN As TCN, ByVal TeacherId As String, ByVal Nen As Integer)
        Me.New(DB, TeacherId, Nen)
        _TCN = TCN
    End Sub

    ''' <summary>単元の補助簿項目のうち、テストに使う（UseTest = 1）最初の行。無ければ Nothing</summary>
    Public Function FindUseTest(ByVal SubjectCd As Integer, ByVal TangenCd As String) As TC_TANGEN_HOJO
        ' Deleted items are skipped, and the first match in FindList order wins when several items
        ' are marked UseTest.
        Return FindList(SubjectCd, TangenCd).FirstOrDefault(Function(h) h.UseTest = 1 AndAlso h.DelFlg <> 1)
    End Function

    ''' <summary>単元の補助簿項目に次に付ける RenNo（RenNo の最大 + 1、無ければ 2。RenNo 1 は単元のテストの行）。038・039 はこれをそのまま新しい項目に付ける</summary>
    Public Function GetMaxRenNo(ByVal SubjectCd As Integer, ByVal TangenCd As String) As Integer
        Dim lst As List(Of TC_TANGEN_HOJO) = FindList(SubjectCd, TangenCd)
        ' An empty list gives 1 + 1 = 2, while existing RenNo values 1 and 3 give 4; the maximum
        ' is taken over every row FindList returns, whatever its DelFlg.
        Return If(lst.Count = 0, 1, lst.Max(Function(h) h.RenNo)) + 1
    End Function

    ''' <summary>
    ''' 教科の補助簿項目に削除の印を付けて M_TANGEN_HOJO へ書く（呼び出し側のトランザクションで。TangenCd が空なら全単元。Gaki は単元の学期、-1 は全学期）
    ''' </summary>
    Public Sub TangenHojoClear(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String)
        For Each h As TC_TANGEN_HOJO In FindList(SubjectCd, TangenCd)
            ' The term filter needs _TCN to find each item's unit; with Gaki = -1 or without _TCN,
            ' every item of the subject, and of the unit if one is given, is flagged.
            If Gaki <> -1 AndAlso _TCN IsNot Nothing Then
                Dim t As TC_TANGEN = _TCN.L_TC_TANGEN.FindData(-1, SubjectCd, h.TangenCd)
                ' The unit is looked up across all terms, and an item is skipped only when its
                ' unit is found in another term; items whose unit is not found are still flagged.
                If t IsNot Nothing AndAlso t.Gaki <> Gaki Then Continue For
            End If
            h.DelFlg = 1
        Next
        ' The flags are written in a single pass after the loop, so nothing is stored if the loop
        ' throws.
        updateM_TANGEN_HOJO()
    End Sub

    ''' <summary>
    ''' 外国語活動の単元に、観点マスタの観点ごとの補助簿項目を 1 つずつ入れて M_TANGEN_HOJO へ書く（呼び出し側のトランザクションで）
    ''' </summary>
    Public Sub 外国語補助簿デフォルト設定(ByVal SY As ComSys.SY, ByVal TangenCd As String)
        Dim subject As Integer = CInt(ComShare.CS.clsCst.教科コード.外国語活動)
        ' Starting one below the next free number means the increment inside the loop gives the
        ' first new item exactly GetMaxRenNo; with items 1 and 2, the new items get 3, 4 and so
        ' on.
        Dim renNo As Integer = GetMaxRenNo(subject, TangenCd) - 1
        ' Only top-level viewpoints of the subject, where PKantenCd equals KantenCd, get an item,
        ' and they come in the order of the system master list.
        For Each k As ComSys.SY_KANTEN In SY.L_SY_KANTEN.LIST.Where(Function(x) x.SubjectCd = subject AndAlso x.PKantenCd = x.KantenCd)
            renNo += 1
            ' Sort is set equal to RenNo, so the new items keep the order in which they were
            ' added.
            SetData(New TC_TANGEN_HOJO With {.TeacherId = TeacherId, .Nen = Nen, .SubjectCd = subject, .TangenCd = TangenCd,
                                             .KantenCd = k.KantenCd, .RenNo = renNo, .Komoku = k.KantenNm, .Sort = renNo, .Gengo = 0, .UseTest = 0})
        Next
        updateM_TANGEN_HOJO()
    End Sub

    ''' <summary>
    ''' 別の先生の一覧から、学期・教科の単元の補助簿項目を写す（この先生のものとして足す）。
    ''' 写し元の教科の項目に、この先生のどの学期の単元にも無い単元のものがあれば True（単元名不確定）。
    ''' </summary>
    Public Function Import(ByVal DB As clsDB, ByVal TCN As TCN, ByVal Src As LIST_TC_TANGEN_HOJO, ByVal Gaki As Integer, ByVal SubjectCd As Integer) As Boolean
        ' Only the units this teacher has for the given term are copied; Src items for other units
        ' are left out.
        For Each t As TC_TANGEN In TCN.L_TC_TANGEN.PickupTangen(TCN, Gaki, SubjectCd)
            For Each h As TC_TANGEN_HOJO In Src.FindList(SubjectCd, t.TangenCd)
                ' Each item is copied before its owner fields are changed, so the rows in Src stay
                ' as they were.
                Dim c As TC_TANGEN_HOJO = h.Copy(Of TC_TANGEN_HOJO)()
                c.TeacherId = TCN.TeacherId
                c.Nen = TCN.Nen
                ' DelFlg is cleared so that items flagged as deleted in the source become live
                ' rows for this teacher.
                c.DelFlg = 0
                SetData(c)
            Next
        Next
        ' The check uses this teacher's units from every term, so an item counts as unplaced only
        ' if no term has its unit.
        Dim tangens As List(Of TC_TANGEN) = TCN.L_TC_TANGEN.PickupTangen(TCN, -1, SubjectCd)
        Return Src.FindList(SubjectCd).Any(Function(h) Not tangens.Any(Function(t) t.TangenCd = h.TangenCd))
    End Function

    Private ReadOnly Property TeacherId As String
        Get
            ' Without _TCN the new items get an empty TeacherId and a Nen of -1.
            Return If(_TCN Is Nothing, String.Empty, _TCN.TeacherId)
        End Get
    End Property
    Private ReadOnly Property Nen As Integer
        Get
            Return If(_TCN Is Nothing, -1, _TCN.Nen)
        End Get
    End Property
End Class

Partial Public Class TC_TANGEN_HOJO
    ''' <summary>この行を M_TANGEN_HOJO へ書く</summary>
    Public Sub updateM_TANGEN_HOJO(ByVal DB As clsDB)
        Save(DB)
    End Sub
End Class
#End Region

#Region "採用"
Partial Public Class LIST_TC_SAIYO
    ''' <summary>Existence(学期 - 1) が False の学期の、この教科の行に削除の印を付ける</summary>
    Public Sub SetDeleteFlag(ByVal Existence As Boolean(), ByVal SubjectCd As Integer)
        For Each s As TC_SAIYO In FindList(-1, SubjectCd)
            ' This uses the same term-to-index rule as LIST_TC_TANGEN.SetDeleteFlag, so term 9
            ' rows are never flagged.
            If s.Gaki >= 1 AndAlso s.Gaki <= Existence.Length AndAlso Not Existence(s.Gaki - 1) Then s.DelFlg = 1
        Next
    End Sub

    ''' <summary>
    ''' 補助簿の設定だけを一覧の行へ写す（無ければ足す）。Hojobo で補助簿の言語、Kijun で評価基準（KanA～C）。
    ''' </summary>
    Public Sub SetDataHojobo(ByVal data As TC_SAIYO, ByVal Hojobo As Boolean, ByVal Kijun As Boolean)
        ' An existing row is matched only by term and subject.
        Dim cur As TC_SAIYO = FindFirst("Gaki", data.Gaki, "SubjectCd", data.SubjectCd)
        If cur Is Nothing Then
            ' When there is no match, the whole row is added with all its fields, not only the
            ' selected settings.
            SetData(data)
            Return
        End If
        If Hojobo Then cur.HojoboGengo = data.HojoboGengo
        If Kijun Then
            cur.KanA = data.KanA
            cur.KanB = data.KanB
            cur.KanC = data.KanC
        End If
        ' The row is marked as modified even when neither Hojobo nor Kijun is set.
        cur.ModFlg = 1
    End Sub
End Class

Partial Public Class TC_SAIYO
    ''' <summary>この行を M_SAIYO へ書く</summary>
    Public Sub updateM_SAIYO(ByVal DB As clsDB)
        Save(DB)
    End Sub
End Class

Partial Public Class LIST_TC_SAIYOKANTEN
    ''' <summary>学期・教科・テスト区分で選ぶ</summary>
    Public Function FindList(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TestKbn As Integer) As List(Of TC_SAIYOKANTEN)
        Return Pick("Gaki", Gaki, "SubjectCd", SubjectCd, "TestKbn", TestKbn)
    End Function

    ''' <summary>Existence(学期 - 1) が False の学期の、この教科の行に削除の印を付ける</summary>
    Public Sub SetDeleteFlag(ByVal Existence As Boolean(), ByVal SubjectCd As Integer)
        For Each s As TC_SAIYOKANTEN In FindList(-1, SubjectCd)
            If s.Gaki >= 1 AndAlso s.Gaki <= Existence.Length AndAlso Not Existence(s.Gaki - 1) Then s.DelFlg = 1
        Next
    End Sub

    ''' <summary>
    ''' 行を入れる。Kijun で評価基準の率（RitsuA/B）、Omomi で重み（TestOmomi/HojoOmomi）を既存の行へ写す。
    ''' </summary>
    Public Overloads Sub SetData(ByVal data As TC_SAIYOKANTEN, ByVal Kijun As Boolean, ByVal Omomi As Boolean)
        ' Unlike SetDataHojobo, the match key also includes the test kind and the viewpoint.
        Dim cur As TC_SAIYOKANTEN = FindFirst("Gaki", data.Gaki, "SubjectCd", data.SubjectCd, "TestKbn", data.TestKbn, "KantenCd", data.KantenCd)
        If cur Is Nothing Then
            SetData(data)
            Return
        End If
        If Kijun Then
            cur.RitsuA = data.RitsuA
            cur.RitsuB = data.RitsuB
        End If
        If Omomi Then
            cur.TestOmomi = data.TestOmomi
            cur.HojoOmomi = data.HojoOmomi
        End If
        ' ModFlg is set on every existing match, even when neither Kijun nor Omomi is set.
        cur.ModFlg = 1
    End Sub
End Class

Partial Public Class TC_SAIYOKANTEN
    ''' <summary>この行を M_SAIYO_KANTEN へ書く</summary>
    Public Sub updateM_SAIYO_KANTEN(ByVal DB As clsDB)
        Save(DB)
    End Sub
End Class
#End Region

#Region "ミニテスト"
Partial Public Class LIST_TC_TANGEN_MINI
    ''' <summary>単元の観点（TC が L_TC_KANTEN_MINI を入れる）</summary>
    Friend Property KantenMini As LIST_TC_KANTEN_MINI

    ''' <summary>
    ''' 学期（9 は全学期）・種類・教科のミニテストの全単元の観点（重複なし、観点コード順）。集計単位（観点単位・技能単位）によらず観点コードのまま。
    ''' </summary>
    Public Function GetAllKanten(ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal 集計単位 As Integer) As List(Of Integer)
        ' The SortedSet removes duplicate codes and keeps them in ascending order for the final
        ' list.
        Dim result As New SortedSet(Of Integer)
        ' Until TC.Reload links KantenMini, this always returns an empty list.
        If KantenMini Is Nothing Then Return result.ToList
        ' The first filter is passed as -1, where TC.DeleteM_TANGEN_MINI passes Nen.
        For Each t As TC_TANGEN_MINI In FindList(-1, If(Gaki = 9, -1, Gaki), MiniKbn, SubjectCd)
            For Each k As TC_KANTEN_MINI In KantenMini.FindList(MiniKbn, t.TangenCd)
                ' Deleted rows and codes of 0 or below are left out.
                If k.DelFlg <> 1 AndAlso k.KantenCd > 0 Then result.Add(k.KantenCd)
            Next
        Next
        Return result.ToList
    End Function
End Class

Partial Public Class TC_TANGEN_MINI
    ''' <summary>得点のデータがあるか（画面が付ける。テーブルの列ではない）</summary>
    Public Property DataExist As Boolean

    ''' <summary>単元コンボの表示（得点のある単元に●）</summary>
    Public Overrides Function ToString() As String
        ' The "●" mark is placed before the name, so units with scores stand out in the combo.
        Return If(DataExist, "●", "") & TangenNm
    End Function
End Class

Partial Public Class LIST_TC_KANTEN_MINI
    ''' <summary>
    ''' 国語の言語（観点 5 漢字・6 言葉）をまとめた行（観点 4）。Nyujun = -1 はまとめた行に削除の印を付けるだけで Nothing を返す。
    ''' ほかはまとめた行を入順 Nyujun で返す（無ければ作って一覧に入れる）。
    ''' </summary>
    Public Function UpdateGengoKanten(ByVal MiniKbn As Integer, ByVal TangenCd As String, ByVal Nyujun As Integer) As TC_KANTEN_MINI
        ' The shared language row is found by its fixed viewpoint code 4, separate from rows 5 and
        ' 6.
        Dim k As TC_KANTEN_MINI = FindFirst("MiniKbn", MiniKbn, "TangenCd", TangenCd, "KantenCd", 4)
        If Nyujun = -1 Then
            ' A missing row is not an error: the delete request then changes nothing.
            If k IsNot Nothing Then k.DelFlg = 1
            Return Nothing
        End If
        If k Is Nothing Then
            ' A new row gets only its key fields here; Nyujun and DelFlg are set below, the same
            ' way as for an existing row.
            k = New TC_KANTEN_MINI With {.MiniKbn = MiniKbn, .TangenCd = TangenCd, .KantenCd = 4}
            SetData(k)
        End If
        k.Nyujun = Nyujun
        ' Clearing DelFlg brings back a row that an earlier call with Nyujun = -1 had marked
        ' deleted.
        k.DelFlg = 0
        Return k
    End Function

    ''' <summary>
    ''' 種類・単元のミニテストの観点（重複なし、観点コード順）
    ''' </summary>
    Public Function PickupKanten(ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal 集計単位 As Integer) As List(Of TC_KANTEN_MINI)
        ' Only the first row of each viewpoint code is kept, so a duplicate code in one unit
        ' appears only once.
        Return FindList(MiniKbn, TangenCd).Where(Function(k) k.DelFlg <> 1 AndAlso k.KantenCd > 0) _
                                          .GroupBy(Function(k) k.KantenCd).Select(Function(g) g.First).OrderBy(Function(k) k.KantenCd).ToList
    End Function

    ''' <summary>
    ''' ミニテストの配点の合計（単元が空なら学期（9 は全学期）・種類・教科の全単元、KantenCd = -1 は全観点。観点4（言語）は漢字・言葉の合計なので全観点には足さない）。
    ''' ByRef で配点の合計と換算した配点（学期の TC_SAIYO_MINI が反映 HaneiFlg = 1 なら学期の配点合計を HaneiRitsu 点とした割合、反映しなければ配点の合計のまま）を返す。
    ''' </summary>
    Public Sub GetHaitenTotal(ByVal TCN As TCN, ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer,
                              ByRef HaitenTotal As Integer, ByRef TotatsuTotal As Integer)
        If Gaki = 9 Then
            ' 学年は学期ごとの配点の合計と、その学期の反映の設定で換算した配点を足す
            HaitenTotal = 0
            TotatsuTotal = 0
            ' The terms come from the teacher's mini-test units of this year, kind and subject,
            ' and each term is converted with its own setting before the sums are added together.
            For Each g As Integer In TCN.TC.L_TC_TANGEN_MINI.FindList(TCN.Nen, -1, MiniKbn, SubjectCd).Select(Function(t) t.Gaki).Distinct.ToList
                Dim h As Integer, t As Integer
                ' For example, if term 1 gives 30 raw and 25 converted, and term 2 gives 40 raw,
                ' unchanged, the totals are 70 raw and 65 converted.
                GetHaitenTotal(TCN, g, MiniKbn, SubjectCd, TangenCd, KantenCd, h, t)
                HaitenTotal += h
                TotatsuTotal += t
            Next
            Return
        End If
        HaitenTotal = HaitenSum(TCN, Gaki, MiniKbn, SubjectCd, TangenCd, KantenCd)
        TotatsuTotal = HaitenTotal
        Dim s As TC_SAIYO_MINI = TCN.L_TC_SAIYO_MINI.FindData(Gaki, MiniKbn, SubjectCd)
        ' The base for the ratio is every unit and viewpoint of the term, so that viewpoint 4 is
        ' left out again.
        Dim all As Integer = HaitenSum(TCN, Gaki, MiniKbn, SubjectCd, String.Empty, -1)
        ' For example, HaneiRitsu 50 with 30 of 60 points gives 25; halves round away from zero,
        ' so 12.5 becomes 13; when all is 0 the raw total is kept.
        If s.HaneiFlg = 1 AndAlso all > 0 Then TotatsuTotal = CInt(Math.Round(s.HaneiRitsu * HaitenTotal / all, MidpointRounding.AwayFromZero))
    End Sub

    Private Function HaitenSum(ByVal TCN As TCN, ByVal Gaki As Integer, ByVal MiniKbn As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String, ByVal KantenCd As Integer) As Integer
        ' Only rows whose unit belongs to this teacher's year, term, kind and subject are counted.
        Dim tangens As New HashSet(Of String)(TCN.TC.L_TC_TANGEN_MINI.FindList(TCN.Nen, Gaki, MiniKbn, SubjectCd).Select(Function(t) t.TangenCd))
        Dim total As Integer = 0
        For Each k As TC_KANTEN_MINI In FindList(MiniKbn, TangenCd, KantenCd)
            ' Leaving out code 4 when all viewpoints are summed stops the kanji and word points
            ' from being counted twice.
            If k.DelFlg = 1 OrElse k.Haiten <= 0 OrElse Not tangens.Contains(k.TangenCd) OrElse (KantenCd = -1 AndAlso k.KantenCd = 4) Then Continue For
            total += k.Haiten
        Next
        Return total
    End Function
End Class

Partial Public Class LIST_TC_SAIYO_MINI
    ''' <summary>
    ''' 反映する行の A/B の率が未設定（-1）なら 80 / 50 にする（換算の点 HaneiRitsu は反映しない間も残す）
    ''' </summary>
    Public Sub SetOmomiRitu()
        For Each s As TC_SAIYO_MINI In LIST
            ' Rows that are not reflected keep their values, including -1.
            If s.HaneiFlg = 1 Then
                ' For example, PerA -1 becomes 80, while PerA 70 is kept.
                If s.PerA < 0 Then s.PerA = 80D
                If s.PerB < 0 Then s.PerB = 50D
            End If
        Next
    End Sub
End Class
#End Region

#Region "道徳"
Partial Public Class LIST_TC_DOTOKU_TANGEN
    ''' <summary>学期の教材（-1 は全学期、教材コード順）</summary>
    Public Function PickupByGaki(ByVal Gaki As Integer) As List(Of TC_DOTOKU_TANGEN)
        ' Deleted materials are dropped before sorting.
        Return FindList(Gaki).Where(Function(t) t.DelFlg <> 1).OrderBy(Function(t) t.KyozaiCd).ToList
    End Function
End Class

Partial Public Class TC_DOTOKU_TANGEN
    ''' <summary>評価のデータがあるか（画面が付ける）</summary>
    Public Property DataExist As Boolean
    ''' <summary>画面で印を付けるとき</summary>
    Public Property UseMark As Boolean

    ''' <summary>コンボに出す教材名（UseMark のとき、記録のある教材に「●」）</summary>
    Public Overrides Function ToString() As String
        ' The mark needs both flags, so a screen that never sets UseMark never shows "●".
        Return If(UseMark AndAlso DataExist, "●", "") & KyozaiNm
    End Function
End Class

Partial Public Class LIST_TC_DOTOKU_KANTEN
    ''' <summary>全行に削除の印を付ける</summary>
    Public Sub SetAllDeleteFlag()
        For Each k As TC_DOTOKU_KANTEN In LIST
            ' Only the in-memory flags change here; nothing is written.
            k.DelFlg = 1
        Next
    End Sub

    ''' <summary>行を置く。置いた行は生きている行（設定の読込は学期ごとに全削除してから同じ行を置き直す）</summary>
    Public Overrides Sub SetData(ByVal data As TC_DOTOKU_KANTEN)
        ' Because every placed row is made live again, SetAllDeleteFlag followed by SetData for
        ' the wanted rows leaves only those rows undeleted.
        data.DelFlg = 0
        MyBase.SetData(data)
    End Sub
End Class

Partial Public Class LIST_TC_DOTOKU_CHECKPOINT
    ''' <summary>先生を変えて読み直す</summary>
    Public Sub Reload(ByVal TeacherId As String)
        LoadRows("TeacherId", TeacherId)
    End Sub

    ''' <summary>RenNo の順に並べる</summary>
    Public Sub SortRenNo()
        ' LIST is replaced by a new list, and OrderBy is stable, so rows with the same RenNo keep
        ' their earlier order.
        LIST = LIST.OrderBy(Function(c) c.RenNo).ToList
    End Sub
End Class

Partial Public Class LIST_TC_DOTOKU_KANTEN_NERAI
    ''' <summary>教材・観点のねらい（無ければ Nerai が空の行）</summary>
    Public Function Pickup(ByVal KyozaiCd As String, ByVal RenNo As Integer) As TC_DOTOKU_KANTEN_NERAI
        Return FindData(KyozaiCd, RenNo)
    End Function
End Class
#End Region

#Region "学力トレーニング"
Partial Public Class LIST_TC_SYOSETSU_GAKUTORE
    ''' <summary>
    ''' 渡した単元（FX_TANGEN_GAKUTORE の一覧、または LIST_FX_TANGEN_GAKUTORE なら現在の学年の単元）がどれも入力済み（Status = 1）か
    ''' </summary>
    Public Function AllSubjectInput(ByVal Tangen As Object) As Boolean
        ' Anything that is not a sequence is treated as the list object, and its FindList is
        ' called late-bound with the global year.
        If Not TypeOf Tangen Is IEnumerable Then Tangen = Tangen.FindList(ComShare.GL.clsGlobal.G_Nen)
        For Each t As Object In Tangen
            ' Any unit whose row has a Status other than 1 makes the result False; an empty set of
            ' units gives True.
            If FindData(CInt(t.SubjectCd), CStr(t.TangenCd)).Status <> 1 Then Return False
        Next
        Return True
    End Function
End Class
#End Region

#Region "評価の文言"
Partial Public Class LIST_TC_HYOKA
    ''' <summary>
    ''' 教科・観点の評価の文言。先生の文言が無ければ固定の文言（FX_HYOKA の一覧の KantenNm）。
    ''' </summary>
    Public Function GetKantenHyoka(ByVal TCN As TCN, ByVal SubjectCd As Integer, ByVal KantenCd As Integer, ByVal FxHyoka As IEnumerable) As String
        Dim h As TC_HYOKA = FindData(SubjectCd, KantenCd)
        ' The teacher's own text wins whenever it is not empty.
        If Not String.IsNullOrEmpty(h.HyokaKanten) Then Return h.HyokaKanten
        If FxHyoka IsNot Nothing Then
            For Each f As Object In FxHyoka
                ' The year must match only when TCN is given and its Nen is 0 or more; otherwise
                ' the first row matching the subject and viewpoint is used.
                If CInt(f.SubjectCd) = SubjectCd AndAlso CInt(f.KantenCd) = KantenCd AndAlso (TCN Is Nothing OrElse TCN.Nen < 0 OrElse CInt(f.Nen) = TCN.Nen) Then Return CStr(f.KantenNm)
            Next
        End If
        ' String.Empty is returned when neither the teacher's text nor any fixed row applies.
        Return String.Empty
    End Function
End Class
#End Region

Partial Public Class TC_KANTEN
    ''' <summary>表示する配点（小数を含む HaitenEx）</summary>
    Public ReadOnly Property DispHantenEx As Decimal
        Get
            Return HaitenEx
        End Get
    End Property
End Class
