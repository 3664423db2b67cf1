Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports PRJ_NyugakunenSeiseki

''' <summary>
''' 017 成績推移シート【入学年度別】：入学年度 2020 の学年成績（全校管理 DB の D_NEN_SEISEKI）を表・棒グラフ・印刷・Excel に出す。
''' </summary>
Public Class NyugakunenSeisekiTests
    Implements IDisposable

    ''' <summary>
    ''' Viewpoint codes used as KantenCd both when seeding and when reading the sheet back. The
    ''' display test finds 読み on row 2, 書き on row 3 and 総合 on row 5, with row 4 left blank.
    ''' </summary>
    Private Const 読み As Integer = 113, 書き As Integer = 114, 総合 As Integer = 99

    Public Sub New()
        ' A fresh GUID folder per test instance keeps each test's databases apart from every other
        ' test's.
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "nyu" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        clsGlobal.G_TeacherId = String.Empty
        clsGlobal.G_SubjectCd = 1
        ' 2020 is the entry year the sheet follows, so grade 1 is 2020 and grade 2 is 2021 in the
        ' headers.
        clsGlobal.G_Nendo = 2020
        '037 の全校データ作成と同じく Template から管理 DB を作って学年成績を書く
        ComDB.DBGlobal.CreateDatabase(Path.P_ManagementPass, "TEMPLATE")
        Dim zn As New ComZenkou.ZN()
        zn.L_ZN_CLASS.SetData(New ComZenkou.ZN_CLASS With {.Nendo = 2020, .Nen = 1, .Kumi = "1", .GakiSei = 0})
        zn.L_ZN_CLASS.updateM_CLASS()
        ' Each array is {Nendo, Nen, Gaki, KantenCd, Totatsu}. Gaki 9 lands in the year column:
        ' grade 1's 45 in column 5 and grade 2's 85 in column 9. Gaki 3 of grade 2 lands in column
        ' 8, because grade 2 starts at column 6.
        For Each r In {({2020, 1, 1, 読み, 72}), ({2020, 1, 9, 読み, 45}), ({2021, 2, 3, 書き, 90}), ({2021, 2, 9, 総合, 85})}
            zn.L_ZN_NEN_SEISEKI.SetData(New ComZenkou.ZN_NEN_SEISEKI With {.Nendo = r(0), .Nen = r(1), .Gaki = r(2), .SubjectCd = 1, .KantenCd = r(3), .Totatsu = r(4)})
        Next
        ' SetData only stages rows; nothing reaches D_NEN_SEISEKI until this update runs, just as
        ' the class row needed updateM_CLASS.
        zn.L_ZN_NEN_SEISEKI.updateD_NEN_SEISEKI()
        ' Closes this ZN connection before any form is opened on the same files.
        zn.DB.DisConnect()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Releases the global connection that OpenDatabase opened in the constructor.
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    Private Shared Function OpenForm() As F_NyugakunenSeiseki
        Dim f As New F_NyugakunenSeiseki()
        f.Show()
        ' Lets pending load and paint messages run, so the sheet and graph labels are filled
        ' before a test reads them.
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Run(ByVal f As F_NyugakunenSeiseki, ByVal strName As String, ParamArray args() As Object) As Object
        ' Private instance methods are found by name only; a misspelt name makes GetMethod return
        ' Nothing and the Invoke call fail.
        Return GetType(F_NyugakunenSeiseki).GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    Private Shared Function Lbl(ByVal f As F_NyugakunenSeiseki, ByVal strName As String) As Label
        ' The search is recursive through nested containers; indexing (0) throws if no control has
        ' that name.
        Return CType(f.Controls.Find(strName, True)(0), Label)
    End Function

    <Fact>
    Public Sub 表示は入学年度からの学年と学期と達成率と棒()
        Using f = OpenForm()
            Dim sh = f.FpSpread1_Sheet1
            Assert.Equal("１年(2020年)", sh.Cells(0, 2).Value)
            Assert.Equal("２年(2021年)", sh.Cells(0, 6).Value)
            Assert.Equal({"1", "2", "3", "年"}, {sh.Cells(1, 2).Value, sh.Cells(1, 3).Value, sh.Cells(1, 4).Value, sh.Cells(1, 5).Value})
            Assert.Equal({"漢字の読み", "漢字の書き", "", "総合"}, {sh.Cells(2, 0).Value, sh.Cells(3, 0).Value, sh.Cells(4, 0).Value, sh.Cells(5, 0).Value})
            Assert.Equal(72, sh.Cells(2, 2).Value)
            Assert.Equal(FarPoint.Win.Spread.CellHorizontalAlignment.Right, sh.Cells(2, 2).HorizontalAlignment)
            Assert.Equal(90, sh.Cells(3, 8).Value)
            ' Grade 1 term 2 was never seeded, so the cell holds an empty string rather than a
            ' number.
            Assert.Equal("", sh.Cells(2, 3).Value)
            Dim bar As Label = Lbl(f, "lblGraph111")
            Assert.True(bar.Visible)
            ' 72 percent gives a bar 46 high with top 22, so its bottom sits at 68, the same
            ' baseline the SetGraphHeight test pins.
            Assert.Equal(New Rectangle(bar.Left, 22, bar.Width, 46), bar.Bounds)
            Assert.Equal("72", Lbl(f, "lblTotatsu111").Text)
            ' No term-2 value exists for this viewpoint, so its bar stays hidden.
            Assert.False(Lbl(f, "lblGraph112").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub 評価に切り替えると文字を中央に評価の色で棒は達成率のまま()
        Using f = OpenForm()
            f.rdbHyouka.Checked = True
            Dim sh = f.FpSpread1_Sheet1
            ' In evaluation mode 72 shows as B, the year value 45 as C, and grade 2's total 85 as
            ' A.
            Assert.Equal({"B", "C", "A"}, {sh.Cells(2, 2).Value, sh.Cells(2, 5).Value, sh.Cells(5, 9).Value})
            Assert.Equal(ComShare.CS.clsCst.Color_評価B, sh.Cells(2, 2).ForeColor)
            Assert.Equal(ComShare.CS.clsCst.Color_評価A, sh.Cells(5, 9).ForeColor)
            Assert.Equal(FarPoint.Win.Spread.CellHorizontalAlignment.Center, sh.Cells(2, 2).HorizontalAlignment)
            ' The bar keeps its percent-based height of 46 even though the cell now shows a
            ' letter.
            Assert.Equal(46, Lbl(f, "lblGraph111").Height)
            ' Switching back to percent mode restores the numeric cell value, so the mode can be
            ' toggled either way.
            f.RadioButton1.Checked = True
            Assert.Equal(72, sh.Cells(2, 2).Value)
        End Using
    End Sub

    <Fact>
    Public Sub 年度の一覧は学級の入学年度で2021年度の2年の成績を入学2020年の2年に出す()
        Dim zn As New ComZenkou.ZN()
        ' Adds a 2021 grade-2 class; 2021 minus one year gives entry year 2020, the same cohort as
        ' the 2020 grade-1 class.
        zn.L_ZN_CLASS.SetData(New ComZenkou.ZN_CLASS With {.Nendo = 2021, .Nen = 2, .Kumi = "1", .GakiSei = 0})
        zn.L_ZN_CLASS.updateM_CLASS()
        zn.DB.DisConnect()
        ' G_Nen is saved and restored once the form is open, so the 2021/grade-2 setting only
        ' affects how this form opens.
        Dim intNen As Integer = clsGlobal.G_Nen
        clsGlobal.G_Nendo = 2021 : clsGlobal.G_Nen = 2
        Using f = OpenForm()
            Dim cmb = CType(f.Controls.Find("cmbNendo", True)(0), ComboBox)
            clsGlobal.G_Nen = intNen
            ' Both classes map to entry year 2020, so the combo holds that year once, with no
            ' duplicate.
            Assert.Equal({"2020年度"}, cmb.Items.Cast(Of Object).Select(Function(o) cmb.GetItemText(o)))
            Assert.Equal(90, f.FpSpread1_Sheet1.Cells(3, 8).Value)
        End Using
    End Sub

    <Fact>
    Public Sub 空の観点の行は何も出さない()
        Using f = OpenForm()
            Dim sh = f.FpSpread1_Sheet1
            ' Row 4 has no viewpoint, so every column, headers included, must be an empty string.
            For c As Integer = 0 To sh.ColumnCount - 1
                Assert.Equal("", sh.Cells(4, c).Value)
            Next
            Assert.Equal("", Lbl(f, "lblGraphKanten3").Text)
            ' Or evaluates both labels, so the assertion fails if either one is visible.
            Assert.False(Lbl(f, "lblGraph319").Visible Or Lbl(f, "lblTotatsu311").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub 二学期制では三学期の列が空で学年は四列目()
        Using f = OpenForm()
            ' _MyGakiSei is private to the base form and is set by reflection. Per the test name,
            ' value 1 selects the two-term system.
            GetType(ComControl.ComHimaFormB).GetField("_MyGakiSei", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, 1)
            ' Adds a term-2 value of 30 to the form's in-memory list only, then re-runs ProcSearch
            ' to redraw from that list.
            f.C_ZN.L_ZN_NEN_SEISEKI.SetData(New ComZenkou.ZN_NEN_SEISEKI With {.Nendo = 2020, .Nen = 1, .Gaki = 2, .SubjectCd = 1, .KantenCd = 読み, .Totatsu = 30})
            Run(f, "ProcSearch", ComControl.ComHimaFormB.画面表示理由.再表示, New Object() {})
            Dim sh = f.FpSpread1_Sheet1
            ' With two terms, column 4 (term 3) is blank and the year value 45 still sits in
            ' column 5.
            Assert.Equal({72, 30, "", 45}, {sh.Cells(2, 2).Value, sh.Cells(2, 3).Value, sh.Cells(2, 4).Value, sh.Cells(2, 5).Value})
            Dim dr As DataRow = CType(Run(f, "GetPrintDataSet"), DataTable).Rows(0)
            ' The print row mirrors the grid: term 3 is DBNull and the year column carries "45".
            Assert.True(IsDBNull(dr("strHyoka113")))
            Assert.Equal("45", dr("strHyoka119"))
        End Using
    End Sub

    <Fact>
    Public Sub 棒の高さは5刻みの帯で下端をそろえる()
        Using f = OpenForm()
            Dim bar As New Label With {.Location = New Point(5, 0)}
            ' Each pair is {input, expected height}. Top is checked as 68 - height, so 0 gives an
            ' empty bar resting on the baseline.
            For Each p In {({0, 0}), ({50, 30}), ({120, 68})}
                Run(f, "SetGraphHeight", bar, p(0))
                Assert.Equal({p(1), 68 - p(1)}, {bar.Height, bar.Top})
            Next
        End Using
    End Sub

    <Fact>
    Public Sub 印刷は同じ値の帳票をビューアに出す()
        Using f = OpenForm()
            Dim dt As DataTable = CType(Run(f, "GetPrintDataSet"), DataTable)
            Assert.Equal({"１年(2020年)", "【国語】", "72", "72"}, {dt.Rows(0)("strGakunen1"), dt.Rows(0)("strTitle"), dt.Rows(0)("strHyoka111"), dt.Rows(0)("intValue111")})
            Dim rpt As New R_NyugakunenSeiseki With {.DataSource = dt}
            rpt.Run()
            Assert.Single(rpt.Document.Pages)
            ' The report bar is H_BAR_MAX scaled by 72 percent, compared to three decimal places.
            Assert.Equal(R_NyugakunenSeiseki.H_BAR_MAX * 0.72!, rpt.Sections("Detail").Controls("shpGraph111").Height, 3)
            Dim viewers As New List(Of String)
            Dim t As New Timer With {.Interval = 200}
            ' The WinForms timer ticks on the UI thread while OnPrintButton runs. Each tick
            ' records a viewer's title and closes it so the call can return.
            AddHandler t.Tick, Sub()
                                   For Each v In Application.OpenForms.OfType(Of ComReport.ComViewer).ToList
                                       If v.Viewer.Document Is Nothing OrElse v.Viewer.Document.Pages.Count = 0 Then Continue For ' 帳票を Run する前（題名もまだ）：次の刻みで
                                       viewers.Add(v.Text) : v.Close()
                                   Next
                               End Sub
            t.Start()
            Run(f, "OnPrintButton")
            t.Stop()
            ' Exactly one viewer must have opened with a rendered document.
            Assert.Single(viewers)
        End Using
    End Sub

    <Fact>
    Public Sub Excelはひな形の写しに表とグラフ用の達成率を書く()
        Dim strFile As String = IO.Path.Combine(Path.P_DBPass, "out.xlsx")
        ' MakeExcelFile writes into an existing copy of the template, so the copy must be made
        ' first.
        IO.File.Copy(IO.Path.Combine(ComShare.clsUtil.GetTemplateDir(), "入学年度別学年成績推移シート.xlsx"), strFile)
        Using f = OpenForm()
            ' Output is written in evaluation mode, so the table cell shows B while the graph data
            ' row still holds the percent 72.
            f.rdbHyouka.Checked = True
            Run(f, "MakeExcelFile", strFile)
        End Using
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sh = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheet("成績推移シート【入学年度別】")
            ' Takes 1-based row and column numbers as in Excel and converts them to NPOI's 0-based
            ' indexes.
            Dim v = Function(r As Integer, c As Integer) sh.GetRow(r - 1).GetCell(c - 1).ToString
            Assert.Equal({"【国語】", "１年(2020年)", "漢字の読み", "B", "72", "90"}, {v(1, 8), v(3, 2), v(5, 1), v(5, 2), v(10, 2), v(16, 8)})
        End Using
    End Sub

End Class
