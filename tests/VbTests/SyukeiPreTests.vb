Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComClass
Imports ComTeacher
Imports PRJ_SYUKEIPRE

''' <summary>
''' 050 プレテスト得点集計表：先生 T0001 の 4年1組（初期データの5人）に、算数のプレテスト P1（観点11・12 配点50）と
''' P2（観点11 30・12 20）、国語のプレテスト K1（Gengo 1：111・121）を入れて、表示・切り替え・並べ替え・印刷・Excel・設定の保存を確かめる
''' </summary>
Public Class SyukeiPreTests
    Implements IDisposable

    ''' <summary>
    ''' The subject codes written by Seed: 算数 is 3 and 国語 is 1. The constructor sets G_SubjectCd to
    ''' 算数, and a test switches to 国語 when it needs the Japanese unit.
    ''' </summary>
    Private Const 先生 As String = "T0001", 組1 As String = "C2026040101", 算数 As Integer = 3, 国語 As Integer = 1

    Public Sub New()
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "syp" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        ' Seed writes to the database opened just above, using the shared G_DB.
        Seed(ComDB.DBGlobal.G_DB)
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, 組1))
        clsGlobal.G_SubjectCd = 算数
    End Sub

    ''' <summary>
    ''' プレテストの単元と得点を入れる（算数 P1：名簿1 40+35、2 45+45、3 欠席、4 30+45、5 50+50／P2：30+20、10+10、20+10、25+15、15+5。
    ''' 国語 K1：知技(漢) 111 と 話聞 121 に 各 40）
    ''' </summary>
    Friend Shared Sub Seed(ByVal db As ComLib.DB.clsDB)
        Dim tcn As New TCN(CType(0, ComShare.CS.clsCst.メニューNO), db, Nothing, Nothing, 先生, 4)
        ' Each array holds subject, unit code, name, base total, Gengo, then two (viewpoint,
        ' points) pairs read at 5+k*2 and 6+k*2; for P2 with k=1 that gives viewpoint 12 with 20
        ' points.
        For Each u In {({算数, "P1", "かけ算", 100, 0, 11, 50, 12, 50}), ({算数, "P2", "わり算", 50, 0, 11, 30, 12, 20}), ({国語, "K1", "漢字の広場", 100, 1, 111, 50, 121, 50})}
            tcn.L_TC_TANGEN.SetData(New TC_TANGEN With {.TeacherId = 先生, .Nen = 4, .Gaki = 1, .SubjectCd = u(0), .TangenCd = u(1), .TangenNm = u(2), .Nerai = "",
                                                       .TangenKbn = ComShare.CS.clsCst.Enum_学習区分.プレテスト, .HyojiFlg = 1, .BaseHaitenGoukei = u(3), .Gengo = u(4), .Sort = 10})
            For k As Integer = 0 To 1
                ' Nyujun k+1 numbers the two viewpoints 1 and 2, and HaitenEx repeats Haiten.
                tcn.L_TC_KANTEN.SetData(New TC_KANTEN With {.TeacherId = 先生, .Nen = 4, .Gaki = 1, .SubjectCd = u(0), .TangenCd = u(1), .Nyujun = k + 1, .KantenCd = u(5 + k * 2), .Haiten = u(6 + k * 2), .HaitenEx = u(6 + k * 2)})
            Next
        Next
        ' Units and viewpoints are only staged until these two updates write them.
        tcn.L_TC_TANGEN.updateM_TANGEN()
        tcn.L_TC_KANTEN.updateM_TANGEN_KANTEN()
        Dim cl As New CL(db, Nothing, Nothing, tcn, 先生, 組1, ComShare.CS.clsCst.メニューNO.No12)
        ' Children are ordered by roster number, so scores(i) belongs to roster i+1.
        Dim ids = cl.L_JD_BASE.FindList(組1).OrderBy(Function(j) j.MeiboNo).Select(Function(j) j.JidoId).ToList
        ' Each row holds P1 view 11, P1 view 12, P2 view 11, P2 view 12; -1 marks an absence
        ' (roster 3's P1).
        Dim scores = {({40, 35, 30, 20}), ({45, 45, 10, 10}), ({-1, -1, 20, 10}), ({30, 45, 25, 15}), ({50, 50, 15, 5})}
        For i As Integer = 0 To ids.Count - 1
            For k As Integer = 0 To 3
                ' k 0–1 go to P1 and k 2–3 to P2; k Mod 2 alternates Nyujun 1/2 and viewpoint
                ' 11/12, and Ketsu is 1 only for a negative score.
                cl.L_JD_TEST.SetData(New JD_TEST With {.JidoId = ids(i), .Gaki = 1, .SubjectCd = 算数, .TangenCd = If(k < 2, "P1", "P2"), .Nyujun = k Mod 2 + 1, .KantenCd = 11 + k Mod 2,
                                                      .Tokuten = scores(i)(k), .Ketsu = If(scores(i)(k) < 0, 1, 0)})
            Next
            For k As Integer = 0 To 1
                ' Every child gets 40 on the Japanese viewpoints 111 and 121.
                cl.L_JD_TEST.SetData(New JD_TEST With {.JidoId = ids(i), .Gaki = 1, .SubjectCd = 国語, .TangenCd = "K1", .Nyujun = k + 1, .KantenCd = {111, 121}(k), .Tokuten = 40})
            Next
        Next
        cl.L_JD_TEST.updateD_TOKUTEN()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    Private Shared Function OpenForm() As F_SYUKEIPRE
        Dim f As New F_SYUKEIPRE()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Run(ByVal f As Object, ByVal strName As String, ParamArray args() As Object) As Object
        ' Looks the method up by name alone, so an overloaded name would throw.
        Return GetType(F_SYUKEIPRE).GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    ''' <summary>行 r の列 c から n 列の表示（, 区切り）</summary>
    Private Shared Function Txt(ByVal f As F_SYUKEIPRE, ByVal r As Integer, ByVal c As Integer, Optional ByVal n As Integer = 1) As String
        ' Joins the Text of n cells starting at column c; Txt(f, 5, 2, 5), for example, reads
        ' columns 2–6 of row 5.
        Return String.Join(",", Enumerable.Range(c, n).Select(Function(i) f.FpSpread1_Sheet1.Cells(r, i).Text))
    End Function

    ''' <summary>開いている画面のうち、条件に合うものを閉じる（ダイアログを閉じるタイマー）</summary>
    Private Shared Function Closer(ByVal act As Action(Of Form)) As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' Every open form other than the tested form goes to act each tick,
                               ' so act decides what to close; the caller stops the timer.
                               For Each frm In Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x IsNot F_SYUKEIPRE).ToList
                                   act(frm)
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub 開くと単元と学期の見出し_学級平均_児童の得点とABCの人数を並べる()
        Using f = OpenForm()
            ' 2 fixed columns plus three groups of five (P1, P2, term), each group holding two
            ' viewpoints, total, rate and grade.
            Assert.Equal(2 + 5 + 5 + 5, f.FpSpread1_Sheet1.ColumnCount)
            Assert.Equal("かけ算,100,知識・技能,50,", Txt(f, 0, 2) & "," & Txt(f, 1, 2) & "," & Txt(f, 2, 2) & "," & Txt(f, 3, 2) & ",")
            ' Column 12 starts the term group: its base is 150 = 100 + 50, and column 14 is its
            ' total.
            Assert.Equal({"学期", "150", "総計", "150"}, {Txt(f, 0, 12), Txt(f, 1, 12), Txt(f, 2, 14), Txt(f, 3, 14)})
            ' The absent child is left out of the divisor: view 11 averages 165 / 4 = 41.25 → 41,
            ' view 12 averages 175 / 4 = 43.75 → 44, and the total is 85.
            Assert.Equal("   学級平均,,41,44,85,85", Txt(f, 4, 0, 6))
            ' P1 75 / 100 = 75% gives B, P2 50 / 50 = 100% gives A, and the term 125 / 150 = 83%
            ' gives A.
            Assert.Equal("1,青木 一郎,40,35,75,75,B,30,20,50,100,A,70,55,125,83,A", Txt(f, 5, 0, 17))
            ' Absent P1 shows 欠 and leaves total, rate and grade blank; the term uses P2 only, 30
            ' / 50 = 60%, giving B.
            Assert.Equal("3,上田 健太,欠,欠,,,,20,10,30,60,B,20,10,30,60,B", Txt(f, 7, 0, 17))
            ' Term grades 83, 73, 60, 77 and 80% give A, B, B, B, A: 2, 3 and 0.
            Assert.Equal({"2人", "3人", "0人"}, {f.lblACnt.Text, f.lblBCnt.Text, f.lblCCnt.Text})
        End Using
    End Sub

    <Fact>
    Public Sub 得点とABCを切り替える()
        Using f = OpenForm()
            f.rdbDisp2.Checked = True
            ' In grade display the viewpoint cells become grades (40 / 50 → A, 35 / 50 → B), while
            ' total and rate stay numbers.
            Assert.Equal("A,B,75,75,B", Txt(f, 5, 2, 5))
            Assert.Equal(ComShare.CS.clsCst.Color_評価A, f.FpSpread1_Sheet1.Cells(5, 2).ForeColor)
            f.rdbDisp1.Checked = True
            Assert.Equal("40,35", Txt(f, 5, 2, 2))
        End Using
    End Sub

    <Fact>
    Public Sub 成績順は到達率の高い順で出席番号順に戻せる()
        Using f = OpenForm()
            f.rdbSort2.Checked = True
            ' Term rates 83, 73, 60, 77 and 80% for rosters 1–5 sort descending to 1, 5, 4, 2, 3.
            Assert.Equal({"1", "5", "4", "2", "3"}, Enumerable.Range(5, 5).Select(Function(r) Txt(f, r, 0)).ToArray)
            f.rdbSort1.Checked = True
            Assert.Equal({"1", "2", "3", "4", "5"}, Enumerable.Range(5, 5).Select(Function(r) Txt(f, r, 0)).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub 国語の領域表示は単元の知技を言語の印で選ぶ()
        ' Set before opening so the form loads the Japanese unit K1.
        clsGlobal.G_SubjectCd = 国語
        Using f = OpenForm()
            Assert.Equal("知識・技能,思考・判断・表現", Txt(f, 2, 2, 2))
            Assert.Equal("40,40,80", Txt(f, 5, 2, 3))
            f.rdbKanten2.Checked = True
            Assert.True(f.rdbKanten2.Visible)
            ' Domain display relabels the viewpoints, choosing the kanji knowledge label for K1's
            ' Gengo 1; the scores stay 40, 40, 80.
            Assert.Equal("知識・技能（漢字）,話すこと・聞くこと,合計", Txt(f, 2, 2, 3))
            Assert.Equal("40,40,80", Txt(f, 5, 2, 3))
        End Using
    End Sub

    <Fact>
    Public Sub 並べ替えは到達率の高い順で同率は出席番号順()
        Using f As New F_SYUKEIPRE()
            Dim t As Type = GetType(F_SYUKEIPRE).GetNestedType("JIDO_SORT", BindingFlags.NonPublic)
            Dim lst As IList = CType(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(t)), IList)
            For Each d In {({3, 80}), ({1, 70}), ({2, 80}), ({4, 90})}
                ' Fields are set on the boxed value before Add, because a list of a structure type
                ' stores its own copy.
                Dim o As ValueType = CType(Activator.CreateInstance(t), ValueType)
                t.GetField("MeiboNo").SetValue(o, d(0)) : t.GetField("Tokuten").SetValue(o, d(1))
                lst.Add(o)
            Next
            GetType(F_SYUKEIPRE).GetField("L_SORT", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, lst)
            ' Descending by Tokuten with ties by MeiboNo: 90 (4), 80 (2), 80 (3), 70 (1).
            f.rdbSort2.Checked = True
            ' The form is never shown; SortJido reorders the injected list itself, which is why
            ' lst is checked.
            Run(f, "SortJido")
            Assert.Equal({4, 2, 3, 1}, lst.Cast(Of Object).Select(Function(o) CInt(t.GetField("MeiboNo").GetValue(o))).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub 列の組は観点と合計_到達率_評価で先頭だけBreak()
        Using f = OpenForm()
            Dim cols = CType(GetType(F_SYUKEIPRE).GetField("_ColList", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), List(Of ColInfo))
            Assert.Equal({5, 5, 5, 5, 5}, cols.Take(5).Select(Function(c) c.ColSpan).ToArray)
            ' Break is true for entries 0 and 5, the first entry of each five-column group.
            Assert.Equal({True, False, False, False, False, True}, cols.Take(6).Select(Function(c) c.Break).ToArray)
            ' Entries share their group's StartIndex: 0 for entries 0–4, 5 for entry 5, and 10 for
            ' entry 14.
            Assert.Equal({0, 0, 5, 10}, {cols(0).StartIndex, cols(4).StartIndex, cols(5).StartIndex, cols(14).StartIndex})
            Assert.Equal(ColInfo.Enum列種類.学期評価, cols.Last.ColType)
            ' Header cell (0, 5) carries the same ColInfo object as entry 3 in its Tag, linking
            ' sheet columns back to the list.
            Assert.Same(cols(3), f.FpSpread1_Sheet1.Cells(0, 5).Tag)
            Assert.Equal(5, cols(3).ColIndex)
        End Using
    End Sub

    <Fact>
    Public Sub ABCの人数は最後の列の評価を数える_文字はAとBの色でほかはCの色()
        Using f = OpenForm()
            ' Row 7, column 16 is roster 3's term grade; after it becomes C, the recount from row
            ' 5 gives 2, 2 and 1.
            f.FpSpread1_Sheet1.Cells(7, 16).Value = "C"
            Run(f, "SetRankCount", 5)
            Assert.Equal({"2人", "2人", "1人"}, {f.lblACnt.Text, f.lblBCnt.Text, f.lblCCnt.Text})
            Run(f, "SetCellValue", 5, 2, "B")
            Run(f, "SetCellValue", 5, 3, "欠")
            ' The decimal 12.6 is shown rounded to 13 and right-aligned.
            Run(f, "SetCellValue", 5, 4, 12.6D)
            Assert.Equal({ComShare.CS.clsCst.Color_評価B, ComShare.CS.clsCst.Color_評価C}, {f.FpSpread1_Sheet1.Cells(5, 2).ForeColor, f.FpSpread1_Sheet1.Cells(5, 3).ForeColor})
            Assert.Equal({"13", "Right"}, {Txt(f, 5, 4), f.FpSpread1_Sheet1.Cells(5, 4).HorizontalAlignment.ToString})
        End Using
    End Sub

    <Fact>
    Public Sub 印刷は題名_教科_学級_学期_並び順の見出しとABCの人数の脚注で出す()
        Using f = OpenForm()
            Dim blnOk As Boolean = False
            Dim t = Closer(Sub(frm)
                               If TypeOf frm IsNot ComControl.ComPrintSettei Then
                                   frm.Close()
                               ElseIf Not blnOk Then
                                   blnOk = True
                                   ' blnOk limits the OK to one press across ticks, and
                                   ' BeginInvoke defers the click until the tick handler has
                                   ' returned.
                                   frm.BeginInvoke(Sub() GetType(ComControl.ComHimaSubFormA).GetMethod("btnOK_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {Nothing, EventArgs.Empty}))
                               End If
                           End Sub)
            Run(f, "OnPrintButton")
            t.Stop()
            ' The header and footer are read from the sheet's PrintInfo after the print run.
            Dim pi = f.FpSpread1_Sheet1.PrintInfo
            Assert.Contains(" プレテスト得点集計表  【算数】", pi.Header)
            Assert.Contains("4 年 1 組 1学期", pi.Header)
            Assert.Contains("出席番号順", pi.Header)
            Assert.Contains(" 2人 ", pi.Footer)
            Assert.EndsWith(" 3人 C 0人", pi.Footer)
        End Using
    End Sub

    <Fact>
    Public Sub 学期コンボを隠してもメニューの学期を持つ()
        ' The term combo is hidden before Show; it still holds the menu's term, 1学期. CObj lets the
        ' Boolean and the String share an Object array.
        Using f As New F_SYUKEIPRE With {.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.なし}
            f.Show()
            Application.DoEvents()
            Dim cmb = CType(f.Controls.Find("cmbGaki", True)(0), ComboBox)
            Assert.Equal({False, "1学期"}, {cmb.Visible, CObj(cmb.Text)})
        End Using
    End Sub

    <Fact>
    Public Sub Excelは見出しと学級平均と児童を書きABCの行のAとBに色を付ける()
        Dim strFile As String = IO.Path.Combine(Path.P_DBPass, "pre.xlsx")
        ' The save dialog gets the file name and the accept button; every other window the export
        ' opens is closed.
        Dim t = Closer(Sub(frm)
                           If frm.Text = "保存先を指定してください" Then
                               Dim cmb = frm.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".xlsx"))
                               cmb.Text = strFile
                               CType(frm.AcceptButton, Button).PerformClick()
                           Else
                               frm.Close()
                           End If
                       End Sub)
        Using f = OpenForm()
            Run(f, "OnExcelButton")
            t.Stop()
        End Using
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sh = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheetAt(0)
            Dim v = Function(a As String)
                        Dim c As New NPOI.SS.Util.CellReference(a)
                        Return sh.GetRow(c.Row)?.GetCell(c.Col)?.ToString
                    End Function
            Assert.Equal({"4 年 1 組", "1学期"}, {sh.SheetName, v("T1")})
            Assert.Equal({"プレテスト得点集計表　【算数】", "4 年 1 組", "出席番号順", "かけ算", "学期", "100", "知識・技能", "50", "41", "青木 一郎", "40", "A 2人 B 3人 C 0人"},
                         {v("A1"), v("L1"), v("AA1"), v("C2"), v("M2"), v("C3"), v("C4"), v("C5"), v("C6"), v("B7"), v("C7"), v("A12")})
            ' Zero-based row 11 is A12. In "A 2人 B…" the A sits at index 0 and the B at index 5,
            ' so their fonts carry the two colors checked.
            Dim rt = CType(sh.GetRow(11).GetCell(0).RichStringCellValue, NPOI.XSSF.UserModel.XSSFRichTextString)
            Assert.Equal({10S, 57S}, {rt.GetFontAtIndex(0).Color, rt.GetFontAtIndex(5).Color})
        End Using
    End Sub

    <Fact>
    Public Sub 閉じると選択をM_PRINT_DEFAULTに残し次に開くと戻す()
        Using f = OpenForm()
            f.rdbDisp2.Checked = True
            f.rdbSort2.Checked = True
            ' OnCloseButton returns True, and the assert requires it.
            Assert.True(CBool(Run(f, "OnCloseButton")))
        End Using
        ' Connects again before querying the row keyed by teacher and form name.
        ComDB.DBGlobal.G_DB.Connect()
        Dim dt = ComDB.DBGlobal.G_DB.Fill("SELECT S01, S02, S03 FROM M_PRINT_DEFAULT WHERE TeacherId = 'T0001' AND Title = 'F_SYUKEIPRE'")
        ' S01–S03 hold 2, 2 and 1, matching the display, sort and viewpoint choices that the
        ' reopen check expects.
        Assert.Equal({"2", "2", "1"}, dt.Rows(0).ItemArray.Select(Function(x) CStr(x)).ToArray)
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Using f = OpenForm()
            Assert.True(f.rdbDisp2.Checked AndAlso f.rdbSort2.Checked AndAlso f.rdbKanten1.Checked)
            ' Grade display is restored, so roster 1's view 11 (40 / 50) shows A.
            Assert.Equal("A", Txt(f, 5, 2))
        End Using
    End Sub

End Class
