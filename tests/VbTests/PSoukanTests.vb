Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComClass
Imports ComTeacher
Imports PRJ_PSoukan
Imports BD = ComShare.CS.clsCst

''' <summary>
''' 029 成績相関シート(プレテスト用)：先生 T0001 の 4年1組・算数・1学期に、プレテスト 1001（第１種別）と
''' その単元 9001 かけ算（種別）、プレテストのない 9002 わり算を入れて、表示・印刷・Excel・印刷条件を確かめる
''' </summary>
Public Class PSoukanTests
    Implements IDisposable

    ''' <summary>
    ''' Teacher id, class id and subject code, shared by Seed, the teacher and class selection, and
    ''' every assertion.
    ''' </summary>
    Private Const 先生 As String = "T0001", 組1 As String = "C2026040101", 算数 As Integer = 3
    Private ReadOnly _Msgs As New List(Of String)
    ''' <summary>
    ''' MessageBoxHandler is shared static state, so the original is kept here and put back in
    ''' Dispose; otherwise later tests would keep recording into this list.
    ''' </summary>
    Private ReadOnly _SavedHandler As Func(Of IWin32Window, String, String, MessageBoxButtons, MessageBoxIcon, DialogResult)

    Public Sub New()
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "pso" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        ' Seed writes units and scores before the teacher and class are selected.
        Seed(ComDB.DBGlobal.G_DB)
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, 組1))
        clsGlobal.G_SubjectCd = 算数
        _SavedHandler = ComShare.MS.clsMsg.MessageBoxHandler
        ' The replacement records each message text and answers OK without showing a dialog, so
        ' tests never block.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                                   _Msgs.Add(t)
                                                   Return DialogResult.OK
                                               End Function
    End Sub

    ''' <summary>
    ''' 単元と得点を入れる（名簿1：プレ 30/50・40/50、テスト 40/50・40/50、わり算 50/50・25/50。名簿2：プレ欠席、テスト 20/50・20/50）
    ''' </summary>
    Friend Shared Sub Seed(ByVal db As ComLib.DB.clsDB)
        Dim tcn As New TCN(CType(0, BD.メニューNO), db, Nothing, Nothing, 先生, 4)
        ' Each array is {TangenCd, TangenNm, TangenKbn}. Kbn 1 marks the pretest 1001; kbn 9 marks
        ' the units 9001 and 9002.
        For Each u In {({"1001", "かけ算(プレ)", 1}), ({"9001", "かけ算", 9}), ({"9002", "わり算", 9})}
            tcn.L_TC_TANGEN.SetData(New TC_TANGEN With {.TeacherId = 先生, .Nen = 4, .Gaki = 1, .SubjectCd = 算数, .TangenCd = u(0), .TangenNm = u(1), .Nerai = "",
                                                       .TangenKbn = u(2), .HyojiFlg = 1, .BaseHaitenGoukei = 100, .Sort = 10})
            ' Two viewpoints per unit, codes 11 and 12, 50 points each, adding up to the
            ' BaseHaitenGoukei of 100.
            For k As Integer = 0 To 1
                tcn.L_TC_KANTEN.SetData(New TC_KANTEN With {.TeacherId = 先生, .Nen = 4, .Gaki = 1, .SubjectCd = 算数, .TangenCd = u(0), .Nyujun = k + 1, .KantenCd = 11 + k, .Haiten = 50, .HaitenEx = 50})
            Next
        Next
        tcn.L_TC_TANGEN.updateM_TANGEN()
        tcn.L_TC_KANTEN.updateM_TANGEN_KANTEN()
        Dim cl As New CL(db, Nothing, Nothing, tcn, 先生, 組1, CType(20, BD.メニューNO))
        ' Ordering by roster number makes index 0 roster 1 and index 1 roster 2.
        Dim ids = cl.L_JD_BASE.FindList(組1).OrderBy(Function(j) j.MeiboNo).Select(Function(j) j.JidoId).ToList
        ' Each array is {roster index, unit, score for viewpoint 11, score for viewpoint 12}; -1
        ' marks an absence.
        For Each s In {({0, "1001", 30, 40}), ({0, "9001", 40, 40}), ({0, "9002", 50, 25}), ({1, "1001", -1, -1}), ({1, "9001", 20, 20})}
            For k As Integer = 0 To 1
                ' Ketsu becomes 1 exactly when the score is negative, so the -1 rows are stored as
                ' absences.
                cl.L_JD_TEST.SetData(New JD_TEST With {.JidoId = ids(s(0)), .Gaki = 1, .SubjectCd = 算数, .TangenCd = s(1), .Nyujun = k + 1, .KantenCd = 11 + k,
                                                      .Tokuten = s(2 + k), .Ketsu = If(s(2 + k) < 0, 1, 0)})
            Next
        Next
        cl.L_JD_TEST.updateD_TOKUTEN()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ComShare.MS.clsMsg.MessageBoxHandler = _SavedHandler
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    Private Shared Function OpenForm() As F_PSoukan
        Dim f As New F_PSoukan()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Run(ByVal f As Object, ByVal strName As String, ParamArray args() As Object) As Object
        ' Looks up methods on the runtime type, so it works for both F_PSoukan and F_Where.
        ' Private methods declared on a base class are not found this way, which is why
        ' btnOK_Click is fetched from ComHimaSubFormA directly.
        Return f.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    ''' <summary>行 r の列 1 から 9 列の表示（, 区切り）</summary>
    Private Shared Function Txt(ByVal f As F_PSoukan, ByVal r As Integer) As String
        ' Range(0, 10) reads columns 0 to 9, ten cells in all, as displayed Text rather than raw
        ' values.
        Return String.Join(",", Enumerable.Range(0, 10).Select(Function(i) f.sprBody_Sheet1.Cells(r, i).Text))
    End Function

    ''' <summary>F_Where を OK で閉じ（前に prep を当てる）、ほかの子画面は act に渡して閉じるタイマー</summary>
    Private Shared Function Closer(ByVal prep As Action(Of F_Where), ByVal act As Action(Of Form)) As Timer
        ' Stops only when the caller stops it; the caller must call Stop after the blocking call
        ' returns.
        Dim t As New Timer With {.Interval = 200}
        Dim blnOk As Boolean = False
        AddHandler t.Tick, Sub()
                               ' ToList takes a snapshot, because closing a form inside the loop
                               ' changes OpenForms.
                               For Each frm In Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x IsNot F_PSoukan).ToList
                                   If TypeOf frm Is F_Where Then
                                       ' blnOk makes prep and OK run once, even if F_Where is
                                       ' still open on later ticks.
                                       If blnOk Then Continue For
                                       blnOk = True
                                       prep(CType(frm, F_Where))
                                       ' BeginInvoke posts the OK click, so it runs after this
                                       ' tick handler returns instead of nested inside it.
                                       frm.BeginInvoke(Sub() GetType(ComControl.ComHimaSubFormA).GetMethod("btnOK_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {Nothing, EventArgs.Empty}))
                                   Else
                                       ' act must close the form, or the same form comes back on
                                       ' every tick.
                                       act(frm)
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub 児童を選ぶと単元ごとにプレとテストの到達率と矢印を出す()
        Using f = OpenForm()
            f.lstJido.SelectedIndex = 0
            ' Roster 1 multiplication: pretest 30/50 = 60 and test 40/50 = 80 give ↑; 40/50 and
            ' 40/50 give 80 and 80 with →; the totals 70/100 and 80/100 give 70, 80 and ↑.
            Assert.Equal("かけ算,60,80,↑,80,80,→,70,80,↑", Txt(f, 3))
            ' Division has no pretest, so its pretest and arrow cells show "-", while the test
            ' shows 100, 50 and a total of 75.
            Assert.Equal("わり算,-,100,-,-,50,-,-,75,-", Txt(f, 4))
            ' The grid colours ↑ with the A colour, → with the B colour and "-" with the C colour.
            Assert.Equal({BD.Color_評価A, BD.Color_評価B, BD.Color_評価C}, {f.sprBody_Sheet1.Cells(3, 3).ForeColor, f.sprBody_Sheet1.Cells(3, 6).ForeColor, f.sprBody_Sheet1.Cells(4, 3).ForeColor})
            f.lstJido.SelectedIndex = 1
            ' Roster 2 was absent from the pretest, so it shows 欠 and "-" beside test scores of
            ' 20/50 = 40.
            Assert.Equal("かけ算,欠,40,-,欠,40,-,欠,40,-", Txt(f, 3))
        End Using
    End Sub

    <Fact>
    Public Sub 右上の戻るボタンは画面が決めたメニューに戻るの名前を出す()
        Using f = OpenForm()
            Assert.Equal("メニューに戻る", CType(f.Controls.Find("btnClose", True)(0), ComControl.ComHimaButton).ImageName)
        End Using
    End Sub

    <Fact>
    Public Sub 印刷は選んだ種類の帳票を児童ごとの頁で出す()
        Using f = OpenForm()
            Dim rep As GrapeCity.ActiveReports.SectionReport = Nothing, pages As Integer = 0
            Dim t = Closer(Sub(w)
                               w.rdbSelect2.Checked = True
                               ' rdbDisp2 is a non-public property on ComHimaSubFormP, so it is
                               ' reached through reflection.
                               GetType(ComControl.ComHimaSubFormP).GetProperty("rdbDisp2", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w).Checked = True
                           End Sub,
                           Sub(frm)
                               ' Only the first viewer's report is captured; every later child
                               ' form is simply closed.
                               If TypeOf frm Is ComReport.ComViewer AndAlso rep Is Nothing Then
                                   rep = CType(GetType(ComReport.ComViewer).GetField("_Report", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), GrapeCity.ActiveReports.SectionReport)
                                   pages = rep.Document.Pages.Count
                               End If
                               frm.Close()
                           End Sub)
            Run(f, "OnPrintButton")
            t.Stop()
            Assert.IsType(Of R_PSoukanB)(rep)
            Assert.Equal(5, pages)
            ' The last printed detail row's arrow is "-".
            Assert.Equal("-", R_PSoukanB_Arrow(rep))
        End Using
    End Sub

    <Fact>
    Public Sub 印刷できる教科がなければ知らせて止める()
        Using f = OpenForm()
            ' Unticking subject 3, the seeded subject, leaves nothing to print; the viewer branch
            ' only closes stray forms.
            Dim t = Closer(Sub(w) w.chkSubject3.Checked = False, Sub(frm) frm.Close())
            Run(f, "OnPrintButton")
            t.Stop()
            ' Exactly one message must appear, and it must be the no-data text.
            Assert.Equal({ComShare.MS.clsMsg.GetText(ComShare.MS.clsMsg.メッセージID.印刷できるデータがありません)}, _Msgs)
        End Using
    End Sub

    ''' <summary>最後に印字した明細の単元の相関（矢印の色が評価Aの色であることも確かめる）</summary>
    Private Shared Function R_PSoukanB_Arrow(ByVal rep As GrapeCity.ActiveReports.SectionReport) As String
        Dim txt = CType(rep.Sections("Detail").Controls("txtSoukanVal0"), GrapeCity.ActiveReports.SectionReportModel.TextBox)
        ' ↑ must carry the A colour; any other arrow must carry the C colour.
        Assert.Equal(If(txt.Text = "↑", BD.Color_評価A, BD.Color_評価C), txt.ForeColor)
        Return txt.Text
    End Function

    <Fact>
    Public Sub Excelは児童ごとに名簿番号と名前のシートを作り雛形を消す()
        Dim strFile As String = IO.Path.Combine(Path.P_DBPass, "soukan.xlsx")
        Using f = OpenForm()
            f.lstJido.SelectedIndex = 0
            Dim t = Closer(Sub(w) w.rdbSelect1.Checked = True,
                           Sub(frm)
                               ' The save dialog is recognised by its caption. Its file-name box
                               ' is the ComboBox whose text ends in .xlsx, searched among
                               ' top-level controls and their direct children only.
                               If frm.Text = "保存先を指定してください" Then
                                   Dim cmb = frm.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".xlsx"))
                                   cmb.Text = strFile
                                   CType(frm.AcceptButton, Button).PerformClick()
                               Else
                                   frm.Close()
                               End If
                           End Sub)
            Run(f, "OnExcelButton")
            t.Stop()
        End Using
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim wb = New NPOI.XSSF.UserModel.XSSFWorkbook(fs)
            ' Only the selected child's sheet remains; the template sheet has been removed.
            Assert.Equal(1, wb.NumberOfSheets)
            Dim sh = wb.GetSheetAt(0)
            Assert.Equal("1青木 一郎", sh.SheetName)
            ' Row index 4 holds the multiplication unit: the viewpoint-11 pretest, test and arrow.
            Assert.Equal({"かけ算", "60", "80", "↑"}, {0, 1, 2, 3}.Select(Function(c) sh.GetRow(4).GetCell(c).ToString).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub 年間のExcelは二人目の児童の値も見出しの下に書く()
        Dim strFile As String = IO.Path.Combine(Path.P_DBPass, "soukan_nen.xlsx")
        Using f = OpenForm()
            Dim t = Closer(Sub(w)
                               ' rdbSelect3 with a roster range from 1 to 2 exports one sheet per
                               ' child in that range.
                               w.rdbSelect3.Checked = True
                               Dim c = Function(n As String) GetType(ComControl.ComHimaSubFormP).GetProperty(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w)
                               c("rdbDisp2").Checked = True
                               c("txtSyusekiF").Value = 1
                               c("txtSyusekiT").Value = 2
                           End Sub,
                           Sub(frm)
                               If frm.Text = "保存先を指定してください" Then
                                   Dim cmb = frm.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".xlsx"))
                                   cmb.Text = strFile
                                   CType(frm.AcceptButton, Button).PerformClick()
                               Else
                                   frm.Close()
                               End If
                           End Sub)
            Run(f, "OnExcelButton")
            t.Stop()
        End Using
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim wb = New NPOI.XSSF.UserModel.XSSFWorkbook(fs)
            ' Returns columns 0 to 3 of row r on sheet i; a missing row or cell becomes "" through
            ' ?. and If.
            Dim cells = Function(i As Integer, r As Integer) {0, 1, 2, 3}.Select(Function(c) If(wb.GetSheetAt(i).GetRow(r)?.GetCell(c)?.ToString, "")).ToArray
            Assert.Equal({"1青木 一郎", "2井上 さくら"}, {wb.GetSheetName(0), wb.GetSheetName(1)})
            ' Both sheets share the same heading row, so the second child's values appear under
            ' the same headings.
            Assert.Equal(cells(0, 1), cells(1, 1))
            Assert.Equal({"かけ算", "60", "80", "↑"}, cells(0, 4))
            Assert.Equal({"かけ算", "欠", "40", "-"}, cells(1, 4))
        End Using
    End Sub

    <Fact>
    Public Sub 相関の色は上がり赤_横ばい緑_ほかは黒()
        Using f As New F_PSoukan()
            ' Needs no Show: ↑ maps to red, → to green, and both ↓ and "-" to black.
            Assert.Equal({Color.Red, Color.Green, Color.Black, Color.Black}, {"↑", "→", "↓", "-"}.Select(Function(s) CType(Run(f, "GetSokanForeColor", s), Color)).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub 単元一覧は種別と面をつけるだけで第１種別の対がなければ空()
        Using f = OpenForm()
            ' The kbn-1 pretest 1001 is left out; only the kbn-9 units are listed.
            Dim lst = CType(Run(f, "CreateTangenList", 1, 算数), List(Of TC_TANGEN))
            Assert.Equal({"9001", "9002"}, lst.Select(Function(x) x.TangenCd).ToArray)
            ' Changing the only pretest's code in the form's list leaves nothing to pair with, and
            ' the list comes back empty.
            f.C_TCN.L_TC_TANGEN.FindData(1, 算数, "1001").TangenCd = "0001"
            Assert.Empty(CType(Run(f, "CreateTangenList", 1, 算数), List(Of TC_TANGEN)))
        End Using
    End Sub

    <Fact>
    Public Sub 印刷データは選択児童か番号の範囲で転出の児童を除く()
        ' This F_Where is never shown; GetPrintData reads its controls directly.
        Using f = OpenForm(), w As New F_Where()
            f.lstJido.SelectedIndex = 1
            w.rdbSelect3.Checked = True
            ' A lambda so the query can be re-run after the settings change below; Distinct leaves
            ' one name per child.
            Dim rows = Function() CType(Run(f, "GetPrintData", w), DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("SeitoNameEx"))).Distinct.ToArray
            ' With the default range the selected list entry, index 1, decides the only child
            ' printed.
            Assert.Equal({"2井上 さくら"}, rows())
            Dim c = Function(n As String) GetType(ComControl.ComHimaSubFormP).GetProperty(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w)
            c("rdbDisp2").Checked = True
            c("txtSyusekiF").Value = 2
            c("txtSyusekiT").Value = 4
            ' Roster 3 is marked as transferred out, so the 2–4 range yields only rosters 2 and 4.
            f.C_CL.L_JD_BASE.LIST.First(Function(j) j.MeiboNo = 3).TenFlg = 1
            Assert.Equal({"2井上 さくら", "4江藤 美咲"}, rows())
        End Using
    End Sub

    <Fact>
    Public Sub 条件画面は教科なしを断り_選択を残して次に戻し_使えないシート名を断る()
        Using w As New F_Where()
            w.Show()
            w.chkSubject1.Checked = False : w.chkSubject2.Checked = False : w.chkSubject3.Checked = False : w.chkSubject4.Checked = False
            ' With every subject unticked OnOkButton returns False and shows exactly one message.
            Assert.False(CBool(Run(w, "OnOkButton")))
            Assert.Single(_Msgs)
            w.chkSubject3.Checked = True
            w.rdbSelect3.Checked = True
            w.txtSheetName.Text = "相関"
            Assert.True(CBool(Run(w, "OnOkButton")))
        End Using
        ' A second instance shows the choices kept from the previous OK: the sheet name, the
        ' subjects and rdbSelect3.
        Using w As New F_Where()
            w.Show()
            Assert.True(w.rdbSelect3.Checked)
            Assert.Equal({"相関", "False", "True"}, {w.txtSheetName.Text, w.chkSubject1.Checked.ToString, w.chkSubject3.Checked.ToString})
            ' A colon is not allowed in a sheet name, so Validating sets Cancel.
            w.txtSheetName.Text = "a:b"
            Dim e As New System.ComponentModel.CancelEventArgs()
            Run(w, "txtSheetName_Validating", w.txtSheetName, e)
            Assert.True(e.Cancel)
        End Using
    End Sub

    <Fact>
    Public Sub 五年で選んだ五つ目の教科は四年の条件画面では選ばれない()
        ' Grade 5 selects the fifth subject, index 11, and the OK stores that choice.
        clsGlobal.G_Nen = 5
        Using w As New F_Where()
            w.Show()
            Assert.True(w(11))
            Assert.True(CBool(Run(w, "OnOkButton")))
        End Using
        ' Back at grade 4 the same index stays unselected; G_Nen is left at 4, the value the
        ' constructor's teacher selection used.
        clsGlobal.G_Nen = 4
        Using w As New F_Where()
            w.Show()
            Assert.False(w(11))
        End Using
    End Sub

End Class
