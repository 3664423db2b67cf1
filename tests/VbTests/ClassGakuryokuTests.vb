Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports PRJ_ClassGakuryoku

''' <summary>
''' 034 クラス別学力シート：年度・学年・学期・教科の学級ごとの単元の到達率（学年と並べて）と観点の評価（全校管理 DB）。
''' </summary>
Public Class ClassGakuryokuTests
    Implements IDisposable

    Public Sub New()
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "cgk" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Menu.Start.SelectTeacher("T0001", 2020, 1, 1)
        ' The subject code is a global that the form reads, so it is set before any form opens;
        ' subject 1 appears as 【国語】 in the Excel title.
        clsGlobal.G_SubjectCd = 1
        '037 の全校データ作成と同じく Template から管理 DB を作って学級の単元・観点の到達率を書く
        ComDB.DBGlobal.CreateDatabase(Path.P_ManagementPass, "TEMPLATE")
        Dim zn As New ComZenkou.ZN()
        ' The same data is seeded for both years, so switching the year changes only the layout
        ' and not the numbers.
        For Each n In {2019, 2020}
            For Each k In {"1", "2"}
                ' Class 2 is registered with no units or viewpoints, which lets the tests check
                ' that empty classes are skipped.
                zn.L_ZN_CLASS.SetData(New ComZenkou.ZN_CLASS With {.Nendo = n, .Nen = 1, .Kumi = k, .GakiSei = 0})
            Next
            '1組は9単元(8単元ずつの2ブロック)、2組は単元なし
            For t = 1 To 9
                zn.L_ZN_CLASS_TANGEN.SetData(New ComZenkou.ZN_CLASS_TANGEN With {.Nendo = n, .Nen = 1, .Kumi = "1", .Gaki = 1, .SubjectCd = 1, .TangenCd = "T" & t, .TangenNm = "単元" & t, .Totatsu = 87.9D})
                ' The \学年\ rows hold grade-wide values; unit t gets 60 + t, so unit 1 is 61 and
                ' unit 9 is 69, and the display tests read these values back.
                zn.L_ZN_CLASS_TANGEN.SetData(New ComZenkou.ZN_CLASS_TANGEN With {.Nendo = n, .Nen = 1, .Kumi = "\学年\", .Gaki = 1, .SubjectCd = 1, .TangenCd = "T" & t, .TangenNm = "単元" & t, .Totatsu = 60 + t})
            Next
            For Each r In {({"1", 75}), ({"\学年\", 55})}
                ' Unit code 9999999999 carries the term average, 75 for class 1 and 55 for the
                ' grade, which appear in the 学期平均 row.
                zn.L_ZN_CLASS_TANGEN.SetData(New ComZenkou.ZN_CLASS_TANGEN With {.Nendo = n, .Nen = 1, .Kumi = r(0), .Gaki = 1, .SubjectCd = 1, .TangenCd = "9999999999", .Totatsu = r(1)})
            Next
            ' Viewpoints 11 and 12 have class-1 values and viewpoint 11 also has a grade value;
            ' code 2 appears only under the older year's layout, where the test reads 90.
            For Each r In {({"1", 11, 85}), ({"1", 12, 60}), ({"\学年\", 11, 70}), ({"1", 2, 90})}
                zn.L_ZN_CLASS_KANTEN.SetData(New ComZenkou.ZN_CLASS_KANTEN With {.Nendo = n, .Nen = 1, .Kumi = r(0), .Gaki = 1, .SubjectCd = 1, .KantenCd = r(1), .Totatsu = r(2)})
            Next
        Next
        ' The ZN lists are written into the tables the form reads, and then the management
        ' connection is closed.
        zn.L_ZN_CLASS.updateM_CLASS()
        zn.L_ZN_CLASS_TANGEN.updateD_CLASS_TANGEN()
        zn.L_ZN_CLASS_KANTEN.updateD_CLASS_KANTEN()
        zn.DB.DisConnect()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    Private Shared Function OpenForm(Optional ByVal intNendo As Integer = 2020) As F_ClassGakuryoku
        Dim f As New F_ClassGakuryoku()
        f.Show()
        Application.DoEvents()
        ' The combo is changed only when a non-default year is wanted, which makes the form load
        ' that year.
        If intNendo <> 2020 Then Combo(f, "cmbNendo").SelectedValue = intNendo
        Return f
    End Function

    ''' <summary>年度・学年・学期のコンボ（SelectedValue は各コンボの型のもの）</summary>
    Private Shared Function Combo(ByVal f As Form, ByVal strName As String) As Object
        Return f.Controls.Find(strName, True)(0)
    End Function

    ''' <summary>
    ''' This invokes private form methods by name; any exceptions come back wrapped in
    ''' TargetInvocationException.
    ''' </summary>
    Private Shared Function Run(ByVal f As F_ClassGakuryoku, ByVal strName As String, ParamArray args() As Object) As Object
        Return GetType(F_ClassGakuryoku).GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    ''' <summary>印刷ボタンで開いたビューアの帳票（実行済み、ビューアはすぐ閉じる）</summary>
    Private Shared Function PrintedReport(ByVal f As F_ClassGakuryoku) As GrapeCity.ActiveReports.SectionReport
        Dim rpt As GrapeCity.ActiveReports.SectionReport = Nothing
        ' The timer runs while OnPrintButton is still on the stack; it reads the viewer's private
        ' _Report field and closes the viewer so that the call returns.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each w In Application.OpenForms.OfType(Of ComReport.ComViewer).ToList
                                   rpt = GetType(ComReport.ComViewer).GetField("_Report", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w) : w.Close()
                               Next
                           End Sub
        t.Start()
        Run(f, "OnPrintButton")
        ' If no viewer ever opened, rpt stays Nothing.
        t.Stop()
        Return rpt
    End Function

    <Fact>
    Public Sub 表示は学級ごとに8単元の10行ブロックで学年の値と評価の色()
        Using f = OpenForm()
            Dim sh = f.FpSpread2_Sheet1
            '9単元 → 1組が2ブロック(3行目から、区切り1行をはさむ)、単元の無い2組は出ない
            Assert.Equal(3 + 10 + 1 + 10, sh.RowCount)
            Assert.Equal({"1組", "単元1", "単元8", "1組", "単元9"}, {sh.Cells(3, 1).Value, sh.Cells(3, 2).Value, sh.Cells(10, 2).Value, sh.Cells(14, 1).Value, sh.Cells(14, 2).Value})
            '87.9 は切り捨てで 87、学年は "\学年\" の行
            Assert.Equal({87, 61, 87, 69}, {sh.Cells(3, 3).Value, sh.Cells(3, 4).Value, sh.Cells(3, 5).Value, sh.Cells(14, 4).Value})
            ' Row 11 follows the units in rows 3 to 10 and holds the term average taken from unit
            ' 9999999999.
            Assert.Equal({"学期平均", 75, 55}, {sh.Cells(11, 2).Value, sh.Cells(11, 3).Value, sh.Cells(11, 4).Value})
            '観点は 総合・知識・技能・思考・判断・表現 の順
            Assert.Equal("総合", sh.Cells(3, 7).Value)
            ' Viewpoint rows step by two: 総合 at row 3, 知識・技能 at row 5 and 思考・判断・表現 at row 7; a
            ' rate of 85 gives A and 60 gives B.
            Assert.Equal({"知識・技能", "A", 85, 70}, {sh.Cells(5, 7).Value, sh.Cells(5, 8).Value, sh.Cells(5, 9).Value, sh.Cells(5, 10).Value})
            Assert.Equal({"思考・判断・表現", "B"}, {sh.Cells(7, 7).Value, sh.Cells(7, 8).Value})
            Assert.Equal({Color.Red, Color.Green}, {sh.Cells(5, 8).ForeColor, sh.Cells(7, 8).ForeColor})
            ' Column 6 is the chart column, which is hidden for the default year.
            Assert.False(sh.Columns(6).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub 年度2019はチャート列と4観点で外国語を隠し学期を1に戻す()
        Using f = OpenForm()
            ' The term is set to 2 before the year is switched, to check that the year change
            ' resets it to 1.
            Combo(f, "cmbGaki").SelectedValue = 2
            Combo(f, "cmbNendo").SelectedValue = 2019
            Assert.Equal(1, Combo(f, "cmbGaki").SelectedValue)
            Assert.False(f.外国語表示)
            Dim sh = f.FpSpread2_Sheet1
            Assert.True(sh.Columns(6).Visible)
            ' For the older year, the chart column holds an image in each class row.
            Assert.IsAssignableFrom(Of Image)(sh.Cells(3, 6).Value)
            Assert.Equal({"総合", "関心・意欲・態度", "思考・判断・表現"}, {sh.Cells(3, 7).Value, sh.Cells(5, 7).Value, sh.Cells(7, 7).Value})
            ' Viewpoint code 2, seeded only for class 1 with 90, appears as 思考・判断・表現 under the
            ' older labels and rates A.
            Assert.Equal({"A", 90}, {sh.Cells(7, 8).Value, sh.Cells(7, 9).Value})
            Combo(f, "cmbGaki").SelectedValue = 2
            ' A grade change also resets the term to 1.
            Combo(f, "cmbNen").SelectedValue = 2
            Assert.Equal(1, Combo(f, "cmbGaki").SelectedValue)
        End Using
    End Sub

    <Fact>
    Public Sub 印刷は2020年度から2020の帳票でそれより前はチャート付き()
        Using f = OpenForm()
            Dim dt As DataTable = CType(Run(f, "GetPrintDataSet"), DataTable)
            ' There are two rows, one per block of class 1; row 1 is the unit-9 block, whose
            ' second unit slot is DBNull.
            Assert.Equal(2, dt.Rows.Count)
            Dim dr = dt.Rows(1)
            Assert.Equal({"1組", "単元9", "87", "69", "75", "55", "総合", "知識・技能", "A"}, {dr("strKumi"), dr("strTangen1"), dr("intTangen1"), dr("intGakunenTangen1"), dr("intTangen"), dr("intGakunenTangen"), dr("strKanten1"), dr("strKanten2"), dr("strKantenH2")})
            Assert.True(IsDBNull(dr("strTangen2")))
            Dim rpt As New R_ClassGakuryoku2020 With {.DataSource = dt}
            ' Running the newer report against the dataset checks that it binds and fits on one
            ' page.
            rpt.Run()
            Assert.Single(rpt.Document.Pages)
            ' The report class is chosen by year, so switching the year combo changes the type
            ' that PrintedReport returns.
            Assert.Equal("R_ClassGakuryoku2020", PrintedReport(f).GetType.Name)
            Combo(f, "cmbNendo").SelectedValue = 2019
            Assert.Equal("R_ClassGakuryoku", PrintedReport(f).GetType.Name)
        End Using
    End Sub

    <Fact>
    Public Sub 印刷の見出しは画面の列見出し()
        Using f = OpenForm()
            '画面の見出し（2020 年度からはチャートの列なし）がページヘッダに並ぶ
            Dim heads = Function(r As GrapeCity.ActiveReports.SectionReport) r.Sections.OfType(Of GrapeCity.ActiveReports.SectionReportModel.PageHeader).Single.Controls.OfType(Of GrapeCity.ActiveReports.SectionReportModel.Label).Select(Function(c) c.Text).ToHashSet
            Dim strHeads() As String = {"組", "単元名", "単元の到達率(%)", "クラス", "学年", "観点", "評価", "観点の到達率(%)"}
            Dim h2020 = heads(PrintedReport(f))
            ' Superset lets the header hold labels beyond the expected ones.
            Assert.Superset(strHeads.ToHashSet, h2020)
            Assert.DoesNotContain("観点別チャート", h2020)
            Combo(f, "cmbNendo").SelectedValue = 2019
            Assert.Superset(strHeads.Append("観点別チャート").ToHashSet, heads(PrintedReport(f)))
        End Using
    End Sub

    <Fact>
    Public Sub 外国語は子観点5と6を表と帳票から外す()
        Dim lst = ComDB.DBGlobal.G_SY.L_SY_KANTEN.LIST
        ' Child viewpoints 4 to 6 for subject 10 are added only to the in-memory list, and the
        ' Finally block removes them so other tests see the original list.
        For Each c In {4, 5, 6}
            lst.Add(New ComSys.SY_KANTEN With {.SubjectCd = 10, .KantenCd = 140 + c, .KantenNm = "子" & c, .PKantenCd = 0, .CKantenCd = c})
        Next
        Try
            Using f = OpenForm()
                ' The subject is switched after the form is open, just before the print data is
                ' built.
                clsGlobal.G_SubjectCd = 10
                Dim dt As DataTable = CType(Run(f, "GetPrintDataSet"), DataTable)
                ' strKantenH columns share the strKanten prefix, so they are excluded to count
                ' only the viewpoint-name columns.
                Dim names = dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).Where(Function(n) n.StartsWith("strKanten") And Not n.StartsWith("strKantenH")).Count
                '総合・知技・思判表・子4（5 と 6 は出ない）
                Assert.Equal(4, names)
            End Using
        Finally
            ' Cleanup also restores subject 1, which the constructor sets for every test.
            lst.RemoveAll(Function(k) k.SubjectCd = 10 AndAlso k.KantenCd > 140)
            clsGlobal.G_SubjectCd = 1
        End Try
    End Sub

    <Theory>
    <InlineData(2020, "クラス別学力シート2020.xlsx", 105)>
    <InlineData(2019, "クラス別学力シートExcel.xlsx", 106)>
    Public Sub Excelはひな形に学級ブロックを書き残りの行を消す(ByVal intNendo As Integer, ByVal strTemplate As String, ByVal intKCol As Integer)
        Using f = OpenForm(intNendo)
            Dim strFile As String = IO.Path.Combine(Path.P_DBPass, Guid.NewGuid().ToString("N") & ".xlsx")
            ' The template is copied so that the form writes into a fresh file under the data
            ' folder.
            IO.File.Copy(IO.Path.Combine(ComShare.clsUtil.GetTemplateDir(), strTemplate), strFile)
            Run(f, "MakeExcelFile", strFile, Run(f, "GetPrintDataSet"))
            Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
                Dim wb = New NPOI.XSSF.UserModel.XSSFWorkbook(fs)
                Dim sh = wb.GetSheet("クラス成績分析シート")
                Assert.Equal(1, wb.NumberOfSheets)
                ' This converts 1-based row and column numbers to NPOI's 0-based indices; a
                ' missing row or cell gives Nothing.
                Dim v = Function(r As Integer, c As Integer) If(sh.GetRow(r - 1)?.GetCell(c - 1)?.ToString, Nothing)
                ' Row 5 is the first data row of the first block, and column 65 holds a ▼ marker.
                Assert.Equal({"【国語】", "1組", "単元1", "87", "61", "▼"}, {v(1, 3), v(5, 1), v(5, 2), v(5, 3), v(5, 4), v(5, 65)})
                ' Blocks are 28 rows apart: unit 9 at row 33 is the second block's first unit, and
                ' row 57 holds that block's term averages.
                Assert.Equal({"単元9", "75", "55"}, {v(33, 2), v(57, 3), v(57, 4)})
                Assert.Equal("総合", v(5, intKCol))
                Assert.Equal({"観点", "評価", "クラス", "学年"}, {v(4, intKCol), v(4, intKCol + 1), v(4, intKCol + 2), v(4, intKCol + 3)})
                '観点は 6 行ずつ：3 つ目（2020 は思判表、2019 は旧観点の 2 つ目）まで書く
                Assert.Equal("思考・判断・表現", v(17, intKCol))
                '2ブロック(56行)の後ろは消える
                Assert.True(sh.LastRowNum < 58)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub グラフの列は学級の到達率を横棒で描く()
        Using f = OpenForm()
            Dim sp = f.FpSpread2
            Using bmp As New Bitmap(sp.Width, sp.Height)
                sp.DrawToBitmap(bmp, New Rectangle(0, 0, sp.Width, sp.Height))
                ' 単元1（学級 87）の行の、グラフの列（5）の内側で青い点のある x
                Dim y As Integer = Enumerable.Range(0, sp.Height).First(Function(yy) sp.GetCellFromPixel(0, 0, 5, yy).Row = 3) + 10
                Dim xs = Enumerable.Range(0, sp.Width).Where(Function(x) sp.GetCellFromPixel(0, 0, x, y).Column = 5).ToList
                Dim blue = xs.Where(Function(x) bmp.GetPixel(x, y).B > 150 AndAlso bmp.GetPixel(x, y).R < 100).ToList
                ' A bar for 87 percent should cover between 80 and 90 percent of the cell width
                ' and start 2 pixels inside the cell's left edge.
                Assert.InRange(blue.Count, xs.Count * 0.8, xs.Count * 0.9)
                Assert.Equal(xs.First + 2, blue.First)
            End Using
        End Using
    End Sub

End Class
