Option Strict Off

Namespace ComClass

    ''' <summary>
    ''' 学級（選んだ学級の児童とその記録）。
    ''' </summary>
    Public Class CL

        ''' <summary>児童の並び順</summary>
        Public Enum 児童並び順
            ''' <summary>名簿番号の小さい順</summary>
            名簿順
            ''' <summary>名簿番号の大きい順</summary>
            逆順
        End Enum

        ''' <summary>単元コンボの用途</summary>
        Public Enum 単元コンボ区分
            ''' <summary>表示用</summary>
            _1表示
            ''' <summary>得点入力用</summary>
            得点
        End Enum

        ''' <summary>
        ''' Shared context; several list loaders receive this CL itself and so see these values.
        ''' </summary>
        Public Property DB As ComLib.DB.clsDB
        Public Property SY As ComSys.SY
        Public Property TC As ComTeacher.TC
        Public Property TCN As ComTeacher.TCN
        Public Property TeacherId As String = ""
        Public Property ClassId As String = ""

        ''' <summary>
        ''' Every list starts empty, so callers can use them before LoadData; the first constructor
        ''' fills only L_CL_INFO.
        ''' </summary>
        Public Property D_CL_INFO As New CL_INFO
        Public Property L_CL_INFO As New LIST_CL_INFO
        Public Property L_JD_BASE As New LIST_JD_BASE
        Public Property L_JD_INFO As New LIST_JD_INFO
        Public Property L_JD_TEST As New LIST_JD_TEST
        Public Property L_JD_TANGEN_KANTEN As New LIST_JD_TANGEN_KANTEN
        Public Property L_JD_TOKUTEN_HOJO As New LIST_JD_TOKUTEN_HOJO
        Public Property L_JD_TOKUTEN_MINI As New LIST_JD_TOKUTEN_MINI
        Public Property L_JD_TOKUTEN_SYO As New LIST_JD_TOKUTEN_SYO
        Public Property L_JD_GAKUTORE As New LIST_JD_GAKUTORE
        Public Property L_JD_CRT As New LIST_JD_CRT
        Public Property L_JD_HOJO_MEMO As New LIST_JD_HOJO_MEMO
        Public Property L_JD_AYUMI_JIDO As New LIST_JD_AYUMI_JIDO
        Public Property L_JD_AYUMI_HYOKA As New LIST_JD_AYUMI_HYOKA
        Public Property L_JD_AYUMI_HYOTEI As New LIST_JD_AYUMI_HYOTEI
        Public Property L_JD_AYUMI_SEIKATSU As New LIST_JD_AYUMI_SEIKATSU
        Public Property L_JD_AYUMI_TOKUGAKU As New LIST_JD_AYUMI_TOKUGAKU
        Public Property L_JD_SIDO_HYOKA As New LIST_JD_SIDO_HYOKA
        Public Property L_JD_SIDO_HYOTEI As New LIST_JD_SIDO_HYOTEI
        Public Property L_JD_SIDO_TOKUGAKU As New LIST_JD_SIDO_TOKUGAKU
        Public Property L_JD_DOTOKU_HOJOBO As New LIST_JD_DOTOKU_HOJOBO
        Public Property L_JD_DOTOKU_MEMO As New LIST_JD_DOTOKU_MEMO
        Public Property L_JD_SYUSSEKI_M As New LIST_JD_SYUSSEKI_M
        Public Property L_JD_SYUSSEKI_S As New LIST_JD_SYUSSEKI_S
        ''' <summary>MiniTestHanei を呼んだ（学級を読み直したら入れ直す）</summary>
        Private _MiniTestHanei As Boolean

        ''' <summary>
        ''' 先生の学級一覧だけを読む（学級は LoadData で読む）。
        ''' </summary>
        Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal SY As ComSys.SY, ByVal TC As ComTeacher.TC, ByVal TeacherId As String)
            ' Only the teacher's class list is read here; every record list stays empty until
            ' LoadData.
            Me.DB = DB
            Me.SY = SY
            Me.TC = TC
            Me.TeacherId = TeacherId
            L_CL_INFO = New LIST_CL_INFO(DB, False, TeacherId)
        End Sub

        ''' <summary>
        ''' 学級 ClassId を読み込む（ClassId が空なら学級一覧だけ）。
        ''' </summary>
        Public Sub New(ByVal DB As ComLib.DB.clsDB, ByVal SY As ComSys.SY, ByVal TC As ComTeacher.TC, ByVal TCN As ComTeacher.TCN,
                       ByVal TeacherId As String, ByVal ClassId As String, ByVal MenuNo As ComShare.CS.clsCst.メニューNO)
            ' TCN is assigned after the base constructor and before LoadData, so it is in place
            ' when LoadData hands Me to the list loaders.
            Me.New(DB, SY, TC, TeacherId)
            Me.TCN = TCN
            ' With an empty ClassId, only the MY_設定 menu loads anything beyond the class list.
            ' Other menus leave the record lists empty.
            If Not String.IsNullOrEmpty(ClassId) Then
                LoadData(TeacherId, ClassId, MenuNo)
            ElseIf MenuNo = ComShare.CS.clsCst.メニューNO.MY_設定 Then
                ' 少人数クラスの設定：学年の全児童（本籍学級の行）と得点（達成率の集計用）
                L_JD_BASE = New LIST_JD_BASE(DB)
                L_JD_TEST = New LIST_JD_TEST(DB, Me, "")
            End If
        End Sub

        ''' <summary>
        ''' 学級 ClassId の児童と記録をすべて読み直す（メニュー番号によらず全部）。
        ''' </summary>
        Public Sub LoadData(ByVal TeacherId As String, ByVal ClassId As String, Optional ByVal MenuNo As ComShare.CS.clsCst.メニューNO = Nothing)
            ' Every list is replaced by a new instance, so references to the old lists held
            ' elsewhere no longer reflect this class.
            Me.TeacherId = TeacherId
            Me.ClassId = ClassId
            L_CL_INFO = New LIST_CL_INFO(DB, False, TeacherId)
            ' A class not owned by the teacher shows up as an empty ClassId here, and is then
            ' looked up among all classes.
            D_CL_INFO = L_CL_INFO.FindData(ClassId)
            If String.IsNullOrEmpty(D_CL_INFO.ClassId) Then D_CL_INFO = New LIST_CL_INFO(DB, True).FindData(ClassId)
            L_JD_BASE = New LIST_JD_BASE(DB, TC, ClassId)
            L_JD_INFO = New LIST_JD_INFO(DB, ClassId)
            L_JD_TEST = New LIST_JD_TEST(DB, Me, ClassId)
            ' This list is created empty, without reading the database.
            L_JD_TANGEN_KANTEN = New LIST_JD_TANGEN_KANTEN
            L_JD_TOKUTEN_HOJO = New LIST_JD_TOKUTEN_HOJO(DB, Me, ClassId)
            L_JD_TOKUTEN_MINI = New LIST_JD_TOKUTEN_MINI(DB, Me, ClassId)
            L_JD_TOKUTEN_SYO = New LIST_JD_TOKUTEN_SYO(DB, ClassId)
            L_JD_GAKUTORE = New LIST_JD_GAKUTORE(DB, ClassId)
            L_JD_CRT = New LIST_JD_CRT(DB, ClassId)
            L_JD_HOJO_MEMO = New LIST_JD_HOJO_MEMO(DB, ClassId)
            L_JD_AYUMI_JIDO = New LIST_JD_AYUMI_JIDO(DB, ClassId)
            L_JD_AYUMI_HYOKA = New LIST_JD_AYUMI_HYOKA(DB, ClassId)
            L_JD_AYUMI_HYOTEI = New LIST_JD_AYUMI_HYOTEI(DB, ClassId)
            L_JD_AYUMI_SEIKATSU = New LIST_JD_AYUMI_SEIKATSU(DB, ClassId)
            L_JD_AYUMI_TOKUGAKU = New LIST_JD_AYUMI_TOKUGAKU(DB, ClassId)
            L_JD_SIDO_HYOKA = New LIST_JD_SIDO_HYOKA(DB, ClassId)
            L_JD_SIDO_HYOTEI = New LIST_JD_SIDO_HYOTEI(DB, ClassId)
            L_JD_SIDO_TOKUGAKU = New LIST_JD_SIDO_TOKUGAKU(DB, ClassId)
            L_JD_DOTOKU_HOJOBO = New LIST_JD_DOTOKU_HOJOBO(DB, ClassId)
            L_JD_DOTOKU_MEMO = New LIST_JD_DOTOKU_MEMO(DB, ClassId)
            L_JD_SYUSSEKI_M = New LIST_JD_SYUSSEKI_M(DB, ClassId)
            L_JD_SYUSSEKI_S = New LIST_JD_SYUSSEKI_S(DB, ClassId)
            ' クラス別定期考査状況（学年の学級を並べる画面）は、先生の全学級の児童と得点・評価を読む
            If MenuNo = ComShare.CS.clsCst.メニューNO.クラス別定期考査状況 Then
                L_JD_BASE.SelectList(DB, L_CL_INFO.LIST.Select(Function(c) c.ClassId).ToList)
                L_JD_TEST = New LIST_JD_TEST(DB, Me, "")
                L_JD_TOKUTEN_HOJO = New LIST_JD_TOKUTEN_HOJO(DB, Me, "")
            End If
            ' 少人数クラスの設定：児童は ClassId に少人数クラス、ClassIdJido に本籍学級を持つ
            If MenuNo = ComShare.CS.clsCst.メニューNO.MY_設定 Then L_JD_BASE.少人数に読み替える(ClassId)
            ' The reload above replaced L_JD_TEST and the teacher's unit lists may need the
            ' mini-test units again, so an earlier MiniTestHanei call is repeated.
            If _MiniTestHanei Then MiniTestHanei()
        End Sub

        ''' <summary>
        ''' ミニテストの得点を読み直し、学期・教科ごとのミニテストの単元（LIST_TC_TANGEN.MiniTestCd）を TCN の単元・観点と L_JD_TEST に入れて、
        ''' 評価の画面がテストの単元と同じに数えるようにする（一覧にだけ置き、テーブルには書かない。学級を読み直しても入れ直す）。
        ''' 観点の配点と児童の得点は形成プリント設定の換算（GetHaitenTotal）による。採用 TC_SAIYO_MINI が反映しない学期は単元を入れず、入れた単元には削除の印（DelFlg = 1）を付けて数えない。
        ''' </summary>
        Public Sub MiniTestHanei()
            ' Without a loaded class, nothing is read and the flag stays unset.
            If String.IsNullOrEmpty(ClassId) Then Exit Sub
            L_JD_TOKUTEN_MINI = New LIST_JD_TOKUTEN_MINI(DB, Me, ClassId)
            ' The flag is set before the TCN check, so a later LoadData repeats this even when TCN
            ' is missing now.
            _MiniTestHanei = True
            If TCN Is Nothing Then Exit Sub
            Const mini As Integer = ComShare.CS.clsCst.ミニテスト区分.ミニテスト
            ' One pass per adoption row of the mini-test kind; each row names a term, subject,
            ' type and reflect flag.
            For Each s As ComTeacher.TC_SAIYO_MINI In TCN.L_TC_SAIYO_MINI.FindList(-1, mini, -1)
                Dim g As Integer = s.Gaki, subj As Integer = s.SubjectCd, cd As String = ComTeacher.LIST_TC_TANGEN.MiniTestCd(g, mini, subj)
                Dim haiten As Integer, kansan As Integer
                ' haiten receives the raw point total and kansan the converted total for the whole
                ' term and subject; both are used for the scaling below.
                TC.L_TC_KANTEN_MINI.GetHaitenTotal(TCN, g, mini, subj, "", -1, haiten, kansan)
                Dim tg As ComTeacher.TC_TANGEN = TCN.L_TC_TANGEN.FindData(g, subj, cd)
                ' A unit is created only when it is missing, is to be reflected and has points. It
                ' takes its name from the matching mini-test type (Nothing if none) and Sort 999.
                If tg Is Nothing AndAlso s.HaneiFlg = 1 AndAlso haiten > 0 Then
                    tg = New ComTeacher.TC_TANGEN With {.TeacherId = TCN.TeacherId, .Nen = TCN.Nen, .Gaki = g, .SubjectCd = subj, .TangenCd = cd, .HyojiFlg = 1, .Sort = 999,
                                                        .TangenNm = SY.L_SY_MINI.LIST.Where(Function(m) m.SyuruiCd = s.SyuruiCd).Select(Function(m) m.SyuruiNm).FirstOrDefault}
                    TCN.L_TC_TANGEN.LIST.Add(tg)
                End If
                ' An existing unit is still updated when it is not reflected; it is marked deleted
                ' below.
                If tg Is Nothing Then Continue For
                tg.BaseHaitenGoukei = kansan
                ' Example: HaneiFlg 1 with haiten 20 keeps the unit (DelFlg 0); HaneiFlg 0, or
                ' haiten 0, marks it 1.
                tg.DelFlg = If(s.HaneiFlg = 1 AndAlso haiten > 0, 0, 1)
                ' Earlier injected 観点 and test rows for this unit are removed first, so repeated
                ' calls after reloads do not duplicate them.
                TCN.L_TC_KANTEN.LIST.RemoveAll(Function(k) k.Gaki = g AndAlso k.SubjectCd = subj AndAlso k.TangenCd = cd)
                L_JD_TEST.LIST.RemoveAll(Function(t) t.Gaki = g AndAlso t.SubjectCd = subj AndAlso t.TangenCd = cd)
                ' With no points, the unit is left with no 観点 or test rows.
                If haiten <= 0 Then Continue For
                Dim nyujun As Integer = 0
                ' 観点 index 4 is excluded; the remaining ones are numbered 1, 2, … in Nyujun order.
                For Each k As Integer In TCN.PickupPrintTestKanten(g, mini, subj, 0).Where(Function(x) x <> 4)
                    Dim kh As Integer, kk As Integer
                    TC.L_TC_KANTEN_MINI.GetHaitenTotal(TCN, g, mini, subj, "", k, kh, kk)
                    nyujun += 1
                    Dim kanten As Integer = LIST_JD_TANGEN_KANTEN.C_ミニテスト観点(k + 1)
                    ' Both the base and extra 配点 take the converted per-観点 total kk.
                    TCN.L_TC_KANTEN.LIST.Add(New ComTeacher.TC_KANTEN With {.TeacherId = TCN.TeacherId, .Nen = TCN.Nen, .Gaki = g, .SubjectCd = subj, .TangenCd = cd, .Nyujun = nyujun, .KantenCd = kanten, .Haiten = kk, .HaitenEx = kk})
                    For Each j As JD_BASE In L_JD_BASE.FindList(ClassId)
                        Dim r As JD_RESULT = L_JD_TOKUTEN_MINI.GetGakiKantenTotal(j.JidoId, g, mini, subj, k)
                        ' The child's raw score is scaled by the unit totals, not per 観点, and
                        ' rounded half away from zero. For example, 7 × 50 / 20 = 17.5 gives 18. A
                        ' negative raw score stays -1.
                        L_JD_TEST.LIST.Add(New JD_TEST With {.JidoId = j.JidoId, .Gaki = g, .SubjectCd = subj, .TangenCd = cd, .Nyujun = nyujun, .KantenCd = kanten, .Ketsu = r.Ketsu,
                                                             .Tokuten = If(r.Tokuten < 0, -1, CInt(Math.Round(r.Tokuten * kansan / haiten, MidpointRounding.AwayFromZero)))})
                    Next
                Next
            Next
        End Sub

        ''' <summary>
        ''' 学期・教科の単元を単元コンボに入れる（表示 TangenNm、値 TangenCd）。
        ''' </summary>
        Public Sub SetTangenCombo(Of TCombo As ComboBox)(ByRef cmb As TCombo, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal Kbn As 単元コンボ区分)
            ' Kbn does not change what is listed; the units come from TangensOf for the given term
            ' and subject.
            FillCombo(cmb, L_JD_TANGEN_KANTEN.TangensOf(Me, Gaki, SubjectCd))
        End Sub

        ''' <summary>
        ''' 座席表の単元コンボ：教科の自作の単元だけを入れる。自作でない単元があれば blnHidden を True にする。
        ''' </summary>
        Public Sub SetZasekiTangenCombo(ByVal cmb As ComboBox, ByVal SubjectCd As Integer, ByRef blnHidden As Boolean)
            ' Term -1 is passed to TangensOf, and all units it returns are counted before
            ' filtering.
            Dim all = L_JD_TANGEN_KANTEN.TangensOf(Me, -1, SubjectCd)
            Dim own = all.Where(Function(t) CInt(t.JisakuFlg) = 1).ToList
            ' blnHidden is True when at least one unit was left out because it is not self-made.
            blnHidden = own.Count < all.Count
            FillCombo(cmb, own)
        End Sub

        ''' <summary>
        ''' Option Strict Off: items are late-bound, so each must expose TangenCd and TangenNm, and
        ''' both are converted to strings.
        ''' </summary>
        Private Shared Sub FillCombo(ByVal cmb As ComboBox, ByVal lst As List(Of Object))
            Dim dt As New DataTable
            dt.Columns.Add("TangenCd", GetType(String))
            dt.Columns.Add("TangenNm", GetType(String))
            For Each t In lst
                dt.Rows.Add(CStr(t.TangenCd), CStr(t.TangenNm))
            Next
            ' The old source is cleared before the members are set and the new table is bound, so
            ' the members are never applied against the previous table.
            cmb.DataSource = Nothing
            cmb.DisplayMember = "TangenNm"
            cmb.ValueMember = "TangenCd"
            cmb.DataSource = dt
        End Sub

        ''' <summary>
        ''' 国語：学期 Gaki・状態 Status の漢字・言葉の得点（残す）を、単元ごとにその単元の「知識・技能」へ足す。
        ''' </summary>
        Public Sub KanjiKotobaToChigi(ByVal TCN As Object, ByVal Gaki As Integer, ByVal Status As Integer)
            ' The whole step is delegated to L_JD_TEST for the Japanese subject code, with empty
            ' strings for the other two arguments.
            L_JD_TEST.KanjiKotobaToChigi(TCN, "", Gaki, KokugoCd, "", Status)
        End Sub

        ''' <summary>
        ''' 国語：学期 Gaki の、得点も欠も無い漢字・言葉の観点の行を消す（更新時に削除。入れた得点は残す）。
        ''' </summary>
        Public Sub DeleteKanjiKotoba(ByVal TCN As Object, ByVal Gaki As Integer, ByVal Status As Integer)
            ' Only the term and the Japanese subject code are passed on.
            L_JD_TEST.DeleteKanjiKotoba(Gaki, KokugoCd)
        End Sub

#Region "内部の参照"

        Private ReadOnly Property KokugoCd As Integer
            Get
                ' The enum value is converted through ToID to the numeric subject code used by the
                ' lists.
                Return CInt(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語))
            End Get
        End Property

        ''' <summary>先生の学期制の学期（学年 9 を除く）</summary>
        Friend Function Gakis() As List(Of Integer)
            ' Terms come from the teacher's term system in SY's order, skipping the whole-year
            ' entry C_学年.
            Dim lst As New List(Of Integer)
            If SY IsNot Nothing AndAlso TC IsNot Nothing Then
                For Each g In SY.L_SY_GAKI.FindList(TC.D_TC_INFO.Gakisei)
                    If CInt(g.Gaki) <> LIST_JD_TANGEN_KANTEN.C_学年 Then lst.Add(CInt(g.Gaki))
                Next
            End If
            ' When SY or TC is missing, or only the whole-year entry exists, the result falls back
            ' to terms 1, 2, 3.
            If lst.Count = 0 Then lst.AddRange({1, 2, 3})
            Return lst
        End Function

        ''' <summary>観点名（blnRyaku なら略称）。99 は「合計」</summary>
        Friend Function KantenName(ByVal SubjectCd As Integer, ByVal KantenCd As Integer, Optional ByVal blnRyaku As Boolean = False) As String
            ' Checked before SY, so "合計" is returned even when SY is Nothing; an unknown 観点 gives
            ' "".
            If KantenCd = LIST_JD_TANGEN_KANTEN.C_全観点 Then Return "合計"
            If SY Is Nothing Then Return ""
            Dim k = SY.L_SY_KANTEN.FindData(SubjectCd, KantenCd)
            If k Is Nothing Then Return ""
            Return If(blnRyaku, CStr(k.KantenRkNm), CStr(k.KantenNm))
        End Function

        ''' <summary>漢字・言葉の観点か（観点名に「漢字」「言葉」を含む）</summary>
        Friend Function IsKanjiKotoba(ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As Boolean
            Dim n As String = KantenName(SubjectCd, KantenCd)
            ' Uses the full name, never the short one, so a short name containing 漢字 or 言葉 does
            ' not count.
            Return n.Contains("漢字") OrElse n.Contains("言葉")
        End Function

        ''' <summary>教科の観点（親観点）のうち、名前に Part を含む観点コード（「知識」は知識・技能そのもの。無ければ -1）</summary>
        Friend Function KantenByName(ByVal SubjectCd As Integer, ByVal Part As String) As Integer
            If SY Is Nothing Then Return -1
            ' Only parent 観点 (PKantenCd equal to KantenCd) qualify; the first match in SY's list
            ' order wins.
            Dim k As ComSys.SY_KANTEN = SY.L_SY_KANTEN.FindList(SubjectCd).Find(Function(x) x.PKantenCd = x.KantenCd AndAlso x.KantenNm.Contains(Part))
            Return If(k Is Nothing, -1, k.KantenCd)
        End Function

        ''' <summary>単元（先生の設定）</summary>
        Friend Function FindTangen(ByVal TCN As Object, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TangenCd As String) As Object
            ' Codes are compared as strings after CStr, so a numeric TangenCd on the unit still
            ' matches.
            Return L_JD_TANGEN_KANTEN.TangensOf(Me, Gaki, SubjectCd).FirstOrDefault(Function(t) CStr(t.TangenCd) = TangenCd)
        End Function

        ''' <summary>単元の学期（見つからなければ 0）</summary>
        Friend Function TangenGaki(ByVal TCN As Object, ByVal SubjectCd As Integer, ByVal TangenCd As String) As Integer
            ' Searches every term (-1) and returns the term of the first unit with this code.
            Dim t = FindTangen(TCN, -1, SubjectCd, TangenCd)
            Return If(t Is Nothing, 0, CInt(t.Gaki))
        End Function

#End Region

    End Class

End Namespace
