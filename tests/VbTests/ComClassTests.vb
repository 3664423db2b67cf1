Imports Xunit
Imports ComLib.DB
Imports ComClass
Imports ComTeacher

''' <summary>
''' ComClass：学級の読み込み、児童・得点の保存、画面が出す到達率・評価・学級平均
''' </summary>
Public Class ComClassTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh temp folder per test instance keeps each test's database file apart, and xUnit
    ''' builds a new instance for every test, so the constructor and Dispose run once per test.
    ''' </summary>
    Private ReadOnly _Dir As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "cltests_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _DB As New clsDB

    Public Sub New()
        Dim strPath As String = System.IO.Path.Combine(_Dir, "cl.db")
        ' The database file is created first and then opened through _DB, which every list in
        ' these tests shares.
        ComDB.DBGlobal.CreateDatabase(strPath, "CURRENT")
        _DB.Connect(strPath, False)

        ' 学級 C1 と先生の設定（単元 U1：観点11 配点50・観点12 配点50、観点11 の A 70%・B 40%）
        Dim cls As New LIST_CL_INFO(_DB, True)
        ' Registers class C1 under teacher T1 with grade 3 and Kumi "1"; the load test reads this
        ' Kumi back from both the class and the children.
        cls.updateM_CLASS(New TC_INFO With {.TeacherId = "T1"}, New CL_INFO With {.ClassId = "C1", .Nen = 3, .Kumi = "1"})
        ' Each teacher-side list below is staged with SetData, and nothing reaches the database
        ' until the matching update call runs.
        Dim tcn As TCN = NewTCN()
        tcn.L_TC_TANGEN.SetData(New TC_TANGEN With {.TeacherId = "T1", .Nen = 3, .Gaki = 1, .SubjectCd = 1, .TangenCd = "U1", .TangenNm = "単元1", .Nerai = "", .HyojiFlg = 1})
        tcn.L_TC_KANTEN.SetData(New TC_KANTEN With {.TeacherId = "T1", .Nen = 3, .Gaki = 1, .SubjectCd = 1, .TangenCd = "U1", .Nyujun = 1, .KantenCd = 11, .Haiten = 50})
        tcn.L_TC_KANTEN.SetData(New TC_KANTEN With {.TeacherId = "T1", .Nen = 3, .Gaki = 1, .SubjectCd = 1, .TangenCd = "U1", .Nyujun = 2, .KantenCd = 12, .Haiten = 50})
        ' Only kanten 11 gets its own A/B rates, which lets the result test compare it with kanten
        ' 12, which has none.
        tcn.L_TC_SAIYOKANTEN.SetData(New TC_SAIYOKANTEN With {.TeacherId = "T1", .Nen = 3, .Gaki = 1, .SubjectCd = 1, .TestKbn = 1, .KantenCd = 11, .RitsuA = 70D, .RitsuB = 40D})
        ' Manten 10 with KanA 10 and KanB 6 is the scale the supplementary-book test uses to turn
        ' points into grades and grades into points.
        tcn.L_TC_SAIYO.SetData(New TC_SAIYO With {.TeacherId = "T1", .Nen = 3, .Gaki = 1, .SubjectCd = 1, .Manten = 10, .KanA = 10, .KanB = 6, .KanC = 3})
        tcn.L_TC_TANGEN.updateM_TANGEN()
        tcn.L_TC_KANTEN.updateM_TANGEN_KANTEN()
        tcn.L_TC_SAIYOKANTEN.updateM_SAIYO_KANTEN()
        tcn.L_TC_SAIYO.updateM_SAIYO()

        ' 児童3人（名簿 2, 1, 3 の順に入れる）
        Dim cl As CL = NewCL()
        ' The children are inserted out of order (2, 1, 3) so that a load in 1, 2, 3 order shows
        ' the list is sorted by MeiboNo, not by insertion order.
        For Each n In {2, 1, 3}
            cl.L_JD_BASE.SetData(New JD_BASE With {.Name = "児童" & n, .ClassIdJido = "C1", .MeiboNo = n})
        Next
        ' JidoIds are assigned on save; the load test expects each one to start with the teacher
        ' id and to be distinct.
        cl.L_JD_BASE.updateD_JIDO(New TC_INFO With {.TeacherId = "T1"})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The connection is closed before the folder is deleted because the database file sits
        ' inside it, and a failed delete is swallowed so cleanup never fails a test.
        _DB.DisConnect()
        Try
            System.IO.Directory.Delete(_Dir, True)
        Catch
        End Try
    End Sub

    Private Function NewTCN() As TCN
        ' Builds a TCN for teacher T1 and grade 3, matching the fixture, with menu number 0 and no
        ' further collaborators.
        Return New TCN(CType(0, ComShare.CS.clsCst.メニューNO), _DB, Nothing, Nothing, "T1", 3)
    End Function

    Private Function NewCL() As CL
        ' A new CL reads the class state from the database again, so tests call this after an
        ' update to check that the data was saved, not merely held in memory.
        Return New CL(_DB, Nothing, Nothing, NewTCN(), "T1", "C1", CType(0, ComShare.CS.clsCst.メニューNO))
    End Function

    ''' <summary>児童 MeiboNo の観点 KantenCd の得点（-1 なら欠席）を入れる</summary>
    Private Shared Sub SetScore(ByVal cl As CL, ByVal MeiboNo As Integer, ByVal Nyujun As Integer, ByVal KantenCd As Integer, ByVal Tokuten As Integer)
        ' JidoIds are generated when the fixture saves the children, so the row is found by its
        ' MeiboNo.
        Dim id As String = cl.L_JD_BASE.FindList("C1").First(Function(j) j.MeiboNo = MeiboNo).JidoId
        Dim t As JD_TEST = cl.L_JD_TEST.FindData(1, id, 1, "U1", 0, Nyujun, KantenCd)
        ' The key fields are set again so the row passed to SetData carries the full key for term
        ' 1, subject 1, unit U1.
        t.JidoId = id : t.Gaki = 1 : t.SubjectCd = 1 : t.TangenCd = "U1" : t.Nyujun = Nyujun : t.KantenCd = KantenCd
        t.Tokuten = Tokuten
        ' A negative score marks the child absent (Ketsu 1); callers pass -1 for this.
        t.Ketsu = If(Tokuten < 0, 1, 0)
        cl.L_JD_TEST.SetData(t)
    End Sub

    <Fact>
    Public Sub 児童は名簿順で読み込まれ_編集と削除が保存される()
        Dim cl As CL = NewCL()
        Assert.Equal("1", cl.D_CL_INFO.Kumi)
        Dim lst = cl.L_JD_BASE.FindList("C1")
        ' Expected 1, 2, 3 even though the fixture inserted 2, 1, 3.
        Assert.Equal({1, 2, 3}, lst.Select(Function(j) j.MeiboNo))
        Assert.Equal({"児童1", "児童2", "児童3"}, lst.Select(Function(j) j.Name))
        Assert.True(lst.All(Function(j) j.JidoId.StartsWith("T1")))
        Assert.Equal(3, lst.Select(Function(j) j.JidoId).Distinct.Count)

        ' The phone edit on child 1 and the delete flag on child 3 must both survive the save; the
        ' reload then drops child 3 and keeps the phone number.
        lst(0).Tel = "012-345"
        cl.L_JD_BASE.SetData(lst(0))
        lst(2).DelFlg = 1
        cl.L_JD_BASE.updateD_JIDO(New TC_INFO With {.TeacherId = "T1"})

        lst = NewCL().L_JD_BASE.FindList("C1")
        Assert.Equal({"児童1", "児童2"}, lst.Select(Function(j) j.Name))
        Assert.Equal("012-345", lst(0).Tel)
        ' Kumi on a child row comes from the class C1 record, not from anything set on JD_BASE.
        Assert.Equal("1", lst(0).Kumi)
    End Sub

    <Fact>
    Public Sub 保存した得点から観点別の到達率_評価_学級平均が出る()
        Dim cl As CL = NewCL()
        ' Data: child 1 scores 45 (kanten 11) and 20 (kanten 12), child 2 scores 30 and is absent
        ' for kanten 12, and child 3 has no scores.
        SetScore(cl, 1, 1, 11, 45)
        SetScore(cl, 1, 2, 12, 20)
        SetScore(cl, 2, 1, 11, 30)
        SetScore(cl, 2, 2, 12, -1)
        cl.L_JD_TEST.updateD_TOKUTEN()

        cl = NewCL()
        ' The ids are in MeiboNo order, so ids(0) is child 1 and ids(1) is child 2.
        Dim ids = cl.L_JD_BASE.FindList("C1").Select(Function(j) j.JidoId).ToList
        Dim T As LIST_JD_TANGEN_KANTEN = cl.L_JD_TANGEN_KANTEN

        ' 観点11：45/50 = 90% → A（A 70%）、30/50 = 60% → B（B 40%）
        Dim r As JD_RESULT = T.PickupKanten(cl, ids(0), 1, 1, 11, False)
        ' Percentage is score over Haiten: 45 / 50 = 90.
        Assert.Equal({45, 50, 90}, {r.Tokuten, r.Haiten, r.TotatuRitu})
        Assert.Equal("A", r.Hyoka)
        Assert.Equal("B", T.PickupKanten(cl, ids(1), 1, 1, 11, False).Hyoka)
        ' 観点12 は設定が無いので 80%・50%：20/50 = 40% → C、欠席は率なし
        Assert.Equal("C", T.PickupKanten(cl, ids(0), 1, 1, 12, False).Hyoka)
        r = T.PickupKanten(cl, ids(1), 1, 1, 12, False)
        Assert.Equal(1, r.Ketsu)
        ' An absent child gets TotatuRitu -1 instead of 0, so the absence does not count as a zero
        ' percentage.
        Assert.Equal(-1, r.TotatuRitu)
        ' 全観点：65/100、学年（9）も同じ単元を数える
        Assert.Equal(65, T.TotalSubject(cl, ids(0), 1, 1).TotatuRitu)
        ' Term 9 (year) returns the same 65 because U1, defined in term 1, is also counted for the
        ' year.
        Assert.Equal(65, T.TotalSubject(cl, ids(0), 9, 1).TotatuRitu)
        ' 学級平均：観点11 は (45+30)/2、得点の無い児童3 は数えない
        Dim avg As JD_RESULT = T.KantenClassAverage(cl, 1, 1, 11, False)
        ' TokutenAvgEx is (45 + 30) / 2 = 37.5 and TotatsuAvg is 37.5 / 50 = 75 %.
        Assert.Equal(37.5D, avg.TokutenAvgEx)
        Assert.Equal(75D, avg.TotatsuAvg)
        ' The per-unit class average for U1 gives the same 37.5, since U1 is the only unit.
        Assert.Equal(37.5D, T.単元観点学級平均(cl, "C1", 1, 1, "U1", 11).TokutenAvg)
        ' 学級全体の到達率（児童 ""）：75/100
        Assert.Equal(75, T.PickupKanten(cl, "", 1, 1, 11, False).TotatuRitu)
    End Sub

    <Fact>
    Public Sub 小設問の集計を得点にする単元は状態1の行だけを数える()
        ' 得点入力で 45 を入れたあと、小設問の集計（状態 1 の行）30 を得点にした単元：到達率は 30/50
        Dim tcn As TCN = NewTCN()
        Dim tg As TC_TANGEN = tcn.L_TC_TANGEN.FindData(1, 1, "U1")
        ' Status 1 on the unit switches it to using the sub-question totals, and it is saved
        ' before the CL below is created so the CL reads it.
        tg.Status = 1
        tcn.L_TC_TANGEN.SetData(tg)
        tcn.L_TC_TANGEN.updateM_TANGEN()
        Dim cl As CL = NewCL()
        SetScore(cl, 1, 1, 11, 45)
        ' LIST(0) is the Status 0 row SetScore just staged; only its JidoId is reused.
        Dim t As JD_TEST = cl.L_JD_TEST.LIST(0)
        ' A second row with the same key but Status 1 and score 30 sits alongside the Status 0 row
        ' holding 45.
        cl.L_JD_TEST.SetData(New JD_TEST With {.JidoId = t.JidoId, .Gaki = 1, .SubjectCd = 1, .TangenCd = "U1", .Status = 1, .Nyujun = 1, .KantenCd = 11, .Tokuten = 30})
        cl.L_JD_TEST.updateD_TOKUTEN()
        cl = NewCL()
        ' 60 = 30 / 50, so the 45 in the Status 0 row is ignored.
        Assert.Equal(60, cl.L_JD_TANGEN_KANTEN.GetKantenInfo(cl, t.JidoId, 1, 1, "U1", 11).TotatuRitu)
    End Sub

    <Fact>
    Public Sub 単元に列の無い漢字の得点は単元の知識技能の行へ一度だけ足す()
        ' U1 は 知技(11)・思判表(12) だけ。入力順 3 の 知技(漢字) 15 は U1 の知技 10 へ足して消し、二度保存しても足し直さない
        Dim cl As New CL(_DB, New ComSys.SY(_DB), Nothing, NewTCN(), "T1", "C1", CType(0, ComShare.CS.clsCst.メニューNO))
        SetScore(cl, 1, 1, 11, 10)
        ' Kanten 111 at input order 3 has no column in U1.
        SetScore(cl, 1, 3, 111, 15)
        ' Running the merge and save twice checks that the 15 is not added again once its row is
        ' gone.
        For i = 1 To 2
            cl.KanjiKotobaToChigi(Nothing, 1, 0)
            cl.L_JD_TEST.updateD_TOKUTEN()
        Next
        cl = New CL(_DB, New ComSys.SY(_DB), Nothing, NewTCN(), "T1", "C1", CType(0, ComShare.CS.clsCst.メニューNO))
        ' After a reload the merge runs once more on the saved data, and again must not change the
        ' total.
        cl.KanjiKotobaToChigi(Nothing, 1, 0)
        ' Only one row is left, and 25 = 10 + 15 shows the kanji score was added exactly once.
        Assert.Equal({"1:11=25"}, cl.L_JD_TEST.LIST.Select(Function(t) t.Nyujun & ":" & t.KantenCd & "=" & t.Tokuten))
    End Sub

    <Fact>
    Public Sub 補助簿は評価を点に換算して到達率と評価を出す()
        Dim cl As CL = NewCL()
        Dim id As String = cl.L_JD_BASE.FindList("C1")(0).JidoId
        Dim i As Integer = 0
        ' Three entries for the same kanten: two point scores and one letter grade.
        For Each v In {"10", "5", "B"}
            i += 1
            Dim h As JD_TOKUTEN_HOJO = cl.L_JD_TOKUTEN_HOJO.FindData(1, id, 1, "U1", i)
            ' RenNo numbers the entries 1 to 3 within unit U1, kanten 13.
            h.JidoId = id : h.Gaki = 1 : h.SubjectCd = 1 : h.TangenCd = "U1" : h.RenNo = i : h.KantenCd = 13
            ' A numeric value goes into Tokuten and anything else into Hyoka, so the third entry
            ' carries only the grade "B".
            If IsNumeric(v) Then h.Tokuten = CInt(v) Else h.Hyoka = v
            cl.L_JD_TOKUTEN_HOJO.SetData(h)
        Next
        cl.L_JD_TOKUTEN_HOJO.updateD_TOKUTEN_HOJO()

        cl = NewCL()
        ' (10 + 5 + B=6点) / (3件 × 満点10) = 70% → B（80%・50%）
        Dim r As JD_RESULT = cl.L_JD_TOKUTEN_HOJO.GetHyokaValue(1, id, 1, 13)
        ' 10 + 5 + 6 = 21 points out of 3 × 10 = 30 is 70 %.
        Assert.Equal(70, r.TotatuRitu)
        Assert.Equal("B", r.Hyoka)
        ' Kanten 11 has no supplementary entries, so ExistKanten is False.
        Assert.False(cl.L_JD_TOKUTEN_HOJO.GetHyokaValue(1, id, 1, 11).ExistKanten)

        ' 点→評価：KanA 10 以上 A、KanB 6 以上 B、それ以外 C
        cl.L_JD_TOKUTEN_HOJO.ConvertTokutenToHyoka(1, 1)
        ' 10 reaches KanA and becomes A, 5 is below KanB and becomes C, and the entry already
        ' graded B stays B; ordering by RenNo keeps entries 1 to 3 in that order.
        Assert.Equal({"A", "C", "B"}, cl.L_JD_TOKUTEN_HOJO.LIST.OrderBy(Function(h) h.RenNo).Select(Function(h) h.Hyoka))
    End Sub

    <Fact>
    Public Sub 全校集計は学級と学年の観点の到達率と児童の管理番号を書く()
        Dim cl As CL = NewCL()
        ' Only two children get scores, for kanten 11; child 3 has none.
        SetScore(cl, 1, 1, 11, 45)
        SetScore(cl, 2, 1, 11, 30)
        cl.L_JD_TEST.updateD_TOKUTEN()

        ' The whole-school path gets a hand-built LIST_JD_TANGEN_KANTEN whose lists are created
        ' directly on _DB and then loaded by SelectList.
        Dim T As New LIST_JD_TANGEN_KANTEN With {.P_TC_TANGEN = New LIST_TC_TANGEN(_DB, String.Empty, -1), .P_TC_KANTEN = New LIST_TC_KANTEN(_DB, String.Empty, -1),
                                                  .P_TC_SAIYOKANTEN = New LIST_TC_SAIYOKANTEN(_DB, String.Empty, -1), .P_JD_BASE = New LIST_JD_BASE(_DB), .P_JD_TEST = New LIST_JD_TEST(_DB)}
        T.SelectList()
        Dim strZn As String = System.IO.Path.Combine(_Dir, "zn.db")
        ' The school summary goes into a second database in the same temp folder, so Dispose
        ' removes it too.
        ComDB.DBGlobal.CreateDatabase(strZn, "TEMPLATE")
        Dim db As New clsDB
        db.Connect(strZn, False)
        ' Finally closes this second connection even when an assert fails; _DB is closed in
        ' Dispose.
        Try
            Dim zn As New ComZenkou.ZN(db)
            Dim cls As New LIST_CL_INFO(_DB, True)
            ' The children are written first, and this call also fills ManagementNo on the
            ' P_JD_BASE rows, as the last assert checks.
            zn.L_ZN_JIDO.updateD_JIDO(Nothing, cls, T.P_JD_BASE, zn.L_ZN_MANAGEMENT)
            zn.L_ZN_CLASS_KANTEN.CreateSeisekiData(cls, T)
            zn.L_ZN_CLASS_KANTEN.updateD_CLASS_KANTEN()

            ' A new ZN reads the saved class-kanten rows back rather than using the ones in
            ' memory.
            zn = New ComZenkou.ZN(db)
            Dim nendo As Integer = ComShare.GL.clsGlobal.G_Nendo
            ' 学級：(45 + 30) / (50 + 50) = 75% → B（全校は 80%・50%）、学年も学級1つなので同じ
            Dim r As JD_RESULT = zn.L_ZN_CLASS_KANTEN.GetHyoka(nendo, 3, "1", 1, 1, 11)
            Assert.Equal(75, r.TotatuRitu)
            Assert.Equal("B", r.Hyoka)
            ' The "\学年\" key selects the grade-level row, which equals the class row because grade
            ' 3 has only class C1.
            Assert.Equal(75, zn.L_ZN_CLASS_KANTEN.GetHyoka(nendo, 3, "\学年\", 1, 1, 11).TotatuRitu)
            ' All three children are written, including child 3, who has no scores.
            Assert.Equal(3, zn.L_ZN_JIDO.FindList(nendo, 3, "1").Count)
            Assert.True(T.P_JD_BASE.LIST.All(Function(j) j.ManagementNo <> ""))
        Finally
            db.DisConnect()
        End Try
    End Sub

End Class
