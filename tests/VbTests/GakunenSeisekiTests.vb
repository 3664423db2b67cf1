Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports PRJ_GakunenSeiseki

''' <summary>
''' 041 成績推移シート【学年別】：年度・教科の学年1～6 × 学期の達成率（全校管理 DB の D_NEN_SEISEKI）を表・棒グラフ・印刷・Excel に出す。
''' </summary>
Public Class GakunenSeisekiTests
    Implements IDisposable

    ''' <summary>
    ''' Kanten codes used by the seed rows: 知技 and 思判表 become the first two kanten rows from 2020,
    ''' and 総合 becomes the fourth. The 2019 row uses code 2 directly and lands in the second kanten
    ''' row.
    ''' </summary>
    Private Const 知技 As Integer = 11, 思判表 As Integer = 12, 総合 As Integer = 99

    ''' <summary>
    ''' Each test gets its own temp folder from a fresh GUID, so databases written by one test never
    ''' mix with another's.
    ''' </summary>
    Public Sub New()
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "gak" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Menu.Start.SelectTeacher("T0001", 2020, 1, 1)
        clsGlobal.G_SubjectCd = 1
        '037 の全校データ作成と同じく Template から管理 DB を作って学年成績を書く
        ComDB.DBGlobal.CreateDatabase(Path.P_ManagementPass, "TEMPLATE")
        ' Classes for grade 1, kumi 1 are written for both years with GakiSei 0, under which the
        ' default tests expect three term columns. The two-term test switches the form's own field
        ' instead.
        Dim zn As New ComZenkou.ZN()
        For Each n In {2019, 2020}
            zn.L_ZN_CLASS.SetData(New ComZenkou.ZN_CLASS With {.Nendo = n, .Nen = 1, .Kumi = "1", .GakiSei = 0})
        Next
        zn.L_ZN_CLASS.updateM_CLASS()
        ' Each row is {Nendo, Nen, Gaki, KantenCd, Totatsu}. Gaki 9 is the 年 column. Each grade
        ' takes four columns starting at column 2, so {2020, 3, 2, 思判表, 40} shows at cell (3, 11):
        ' grade 3 starts at 10, and term 2 gives 11.
        For Each r In {({2020, 1, 1, 知技, 72}), ({2020, 1, 9, 知技, 45}), ({2020, 1, 9, 総合, 85}), ({2020, 3, 2, 思判表, 40}), ({2019, 2, 1, 2, 50})}
            zn.L_ZN_NEN_SEISEKI.SetData(New ComZenkou.ZN_NEN_SEISEKI With {.Nendo = r(0), .Nen = r(1), .Gaki = r(2), .SubjectCd = 1, .KantenCd = r(3), .Totatsu = r(4)})
        Next
        zn.L_ZN_NEN_SEISEKI.updateD_NEN_SEISEKI()
        ' The setup connection is closed so the form opens the database itself.
        zn.DB.DisConnect()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>
    ''' DoEvents lets the load handlers fill the sheet and labels before any assertion runs.
    ''' </summary>
    Private Shared Function OpenForm() As F_GakunenSeiseki
        Dim f As New F_GakunenSeiseki()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Calls a private instance method by name. A misspelt name makes GetMethod return Nothing, and
    ''' the Invoke then fails.
    ''' </summary>
    Private Shared Function Run(ByVal f As F_GakunenSeiseki, ByVal strName As String, ParamArray args() As Object) As Object
        Return GetType(F_GakunenSeiseki).GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    ''' <summary>
    ''' Searches nested containers and takes the first match. A missing name throws on the (0)
    ''' index.
    ''' </summary>
    Private Shared Function Lbl(ByVal f As F_GakunenSeiseki, ByVal strName As String) As Label
        Return CType(f.Controls.Find(strName, True)(0), Label)
    End Function

    ''' <summary>Excel に書き出して、シート 成績推移シート【学年別】 のセル(行, 列)を文字で読む（無いセルは Nothing）</summary>
    Private Shared Function Excel(ByVal f As F_GakunenSeiseki) As Func(Of Integer, Integer, String)
        ' MakeExcelFile writes into a uniquely named copy, so the template is never changed and
        ' runs do not share a file.
        Dim strFile As String = IO.Path.Combine(Path.P_DBPass, Guid.NewGuid().ToString("N") & ".xlsx")
        IO.File.Copy(IO.Path.Combine(ComShare.clsUtil.GetTemplateDir(), "学年別成績シート.xlsx"), strFile)
        Run(f, "MakeExcelFile", strFile)
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sh = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheet("成績推移シート【学年別】")
            ' Row and column are 1-based as in Excel and shifted to NPOI's 0-based indexes. A
            ' missing row or cell yields Nothing through the ?. chain.
            Return Function(r, c) If(sh.GetRow(r - 1)?.GetCell(c - 1)?.ToString, Nothing)
        End Using
    End Function

    ''' <summary>
    ''' Label names read as kanten row, grade, term. For example, lblGraph111 is row 1, grade 1,
    ''' term 1 (value 72), and lblGraph419 is the 総合 row, grade 1, year column (value 85).
    ''' </summary>
    <Fact>
    Public Sub 表示は学年ごとの学期と年の達成率と棒で2020年度からは2観点と空と総合()
        Using f = OpenForm()
            Dim sh = f.FpSpread1_Sheet1
            Assert.Equal({"１年", "1", "2", "3", "年"}, {sh.Cells(0, 2).Value, sh.Cells(1, 2).Value, sh.Cells(1, 3).Value, sh.Cells(1, 4).Value, sh.Cells(1, 5).Value})
            Assert.Equal({"知識・技能", "思考・判断・表現", "", "総合"}, {sh.Cells(2, 0).Value, sh.Cells(3, 0).Value, sh.Cells(4, 0).Value, sh.Cells(5, 0).Value})
            Assert.Equal({72, 45, 40, 85}, {sh.Cells(2, 2).Value, sh.Cells(2, 5).Value, sh.Cells(3, 11).Value, sh.Cells(5, 5).Value})
            Assert.Equal(FarPoint.Win.Spread.CellHorizontalAlignment.Right, sh.Cells(2, 2).HorizontalAlignment)
            '達成率 -1（データなし）は空で、ラベルも棒も出さない
            Assert.Equal("", sh.Cells(2, 3).Value)
            ' Term 2 of grade 1 has no seeded rate, so both its value label and its bar stay
            ' hidden.
            Assert.False(Lbl(f, "lblTotatsu112").Visible Or Lbl(f, "lblGraph112").Visible)
            Dim bar As Label = Lbl(f, "lblGraph111")
            Assert.True(bar.Visible)
            ' A rate of 72 gives a bar 46 high at top 22, so its bottom sits at 68 like every bar.
            Assert.Equal(New Rectangle(bar.Left, 22, bar.Width, 46), bar.Bounds)
            Assert.Equal("72", Lbl(f, "lblTotatsu111").Text)
            Assert.Equal({"", "総合"}, {Lbl(f, "lblGraphKanten3").Text, Lbl(f, "lblGraphKanten4").Text})
            Assert.True(Lbl(f, "lblGraph419").Visible)
        End Using
    End Sub

    ''' <summary>
    ''' With the seed rates, 72 and 45 and 40 show as B, C and C, and 85 shows as A. Only the text,
    ''' colour and alignment change; the bar keeps its rate-based height of 46. Selecting
    ''' RadioButton1 brings back the numbers in black.
    ''' </summary>
    <Fact>
    Public Sub 評価に切り替えると文字を中央に評価の色で戻すと達成率()
        Using f = OpenForm()
            f.rdbHyouka.Checked = True
            Dim sh = f.FpSpread1_Sheet1
            Assert.Equal({"B", "C", "C", "A"}, {sh.Cells(2, 2).Value, sh.Cells(2, 5).Value, sh.Cells(3, 11).Value, sh.Cells(5, 5).Value})
            Assert.Equal(ComShare.CS.clsCst.Color_評価B, sh.Cells(2, 2).ForeColor)
            Assert.Equal(ComShare.CS.clsCst.Color_評価A, sh.Cells(5, 5).ForeColor)
            Assert.Equal(FarPoint.Win.Spread.CellHorizontalAlignment.Center, sh.Cells(2, 2).HorizontalAlignment)
            Assert.Equal(46, Lbl(f, "lblGraph111").Height)
            f.RadioButton1.Checked = True
            Assert.Equal(72, sh.Cells(2, 2).Value)
            Assert.Equal(Color.Black, sh.Cells(2, 2).ForeColor)
        End Using
    End Sub

    ''' <summary>
    ''' For 2019 the subject list drops 外国語 and the kanten rows become the four older names. The
    ''' 2019 rate 50 (grade 2, term 1, kanten row 2) appears at screen cell (3, 6), print field
    ''' strHyoka221 and Excel cell (6, 7). Screen rows map to Excel rows plus 3 and columns plus 1.
    ''' </summary>
    <Fact>
    Public Sub 年度を2019にすると外国語を隠し表と帳票とExcelが4観点()
        Using f = OpenForm()
            Dim cmbNendo = CType(f.Controls.Find("cmbNendo", True)(0), ComControl.ComHimaNenCombo)
            Dim 外国語あり = Function() CType(f.Controls.Find("cmbSubject", True)(0), ComboBox).Items.Cast(Of ComSys.SY_SUBJECT).Any(Function(s) s.SubjectNm = "外国語")
            Assert.True(外国語あり())
            cmbNendo.SelectedValue = 2019
            Assert.False(f.外国語表示 Or 外国語あり())
            Dim names = {"関心・意欲・態度", "思考・判断・表現", "技能", "言語"}
            Dim sh = f.FpSpread1_Sheet1
            Assert.Equal(names, {sh.Cells(2, 0).Value, sh.Cells(3, 0).Value, sh.Cells(4, 0).Value, sh.Cells(5, 0).Value})
            Assert.Equal(50, sh.Cells(3, 6).Value)
            Dim dr As DataRow = CType(Run(f, "GetPrintDataSet"), DataTable).Rows(0)
            Assert.Equal(names, {dr("strKanten1"), dr("strKanten2"), dr("strKanten3"), dr("strKanten4")})
            Assert.Equal("50", dr("strHyoka221"))
            Dim v = Excel(f)
            Assert.Equal(names, {v(5, 1), v(6, 1), v(7, 1), v(8, 1)})
            ' In the second Excel table each kanten block is six rows apart, so the third name is
            ' at row 22 (10 + 2 × 6).
            Assert.Equal({"50", "技能"}, {v(6, 7), v(22, 1)})
            cmbNendo.SelectedValue = 2020
            Assert.True(f.外国語表示 And 外国語あり())
        End Using
    End Sub

    <Fact>
    Public Sub 二学期制では三学期の列を表と帳票とExcelで空にし年は四列目()
        Using f = OpenForm()
            ' Sets the base form's private term setting to 1 by reflection. It then adds a term-3
            ' rate of 30 only to the form's in-memory list and redisplays, so the term-3 column
            ' must stay blank even though data exists.
            GetType(ComControl.ComHimaFormB).GetField("_MyGakiSei", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, 1)
            f.C_ZN.L_ZN_NEN_SEISEKI.SetData(New ComZenkou.ZN_NEN_SEISEKI With {.Nendo = 2020, .Nen = 1, .Gaki = 3, .SubjectCd = 1, .KantenCd = 知技, .Totatsu = 30})
            Run(f, "ProcSearch", ComControl.ComHimaFormB.画面表示理由.再表示, New Object() {})
            Dim sh = f.FpSpread1_Sheet1
            Assert.Equal({72, "", "", 45}, {sh.Cells(2, 2).Value, sh.Cells(2, 3).Value, sh.Cells(2, 4).Value, sh.Cells(2, 5).Value})
            Assert.False(Lbl(f, "lblGraph113").Visible)
            Dim dr As DataRow = CType(Run(f, "GetPrintDataSet"), DataTable).Rows(0)
            ' Blank term-3 cells reach the report as DBNull in both the text field and the numeric
            ' field, not as empty strings.
            Assert.True(IsDBNull(dr("strHyoka113")) And IsDBNull(dr("intValue113")))
            Assert.Equal("45", dr("strHyoka119"))
            Dim v = Excel(f)
            Assert.Equal({"72", Nothing, "45"}, {v(10, 3), v(10, 5), v(10, 6)})
        End Using
    End Sub

    ''' <summary>
    ''' Started from top 0, the bar must end with Top = 68 − Height for 72 → 46, 100 → 68 and 0 → 0.
    ''' </summary>
    <Fact>
    Public Sub 棒の高さは帯で決まり下端は68にそろう()
        Using f = OpenForm()
            Dim bar As New Label With {.Location = New Point(5, 0)}
            For Each p In {({72, 46}), ({100, 68}), ({0, 0})}
                Run(f, "SetGraphHeight", bar, p(0))
                Assert.Equal({p(1), 68 - p(1)}, {bar.Height, bar.Top})
            Next
        End Using
    End Sub

    ''' <summary>
    ''' In rate mode strHyoka111 and intValue111 both carry 72. A missing rate is DBNull, and the
    ''' empty third kanten name is "". The report bar for 72 is H_BAR_MAX × 0.72, compared to three
    ''' decimals.
    ''' </summary>
    <Fact>
    Public Sub 印刷は同じ値の帳票をビューアに出す()
        Using f = OpenForm()
            Dim dt As DataTable = CType(Run(f, "GetPrintDataSet"), DataTable)
            Dim dr As DataRow = dt.Rows(0)
            Assert.Equal({"2020年度", "【国語】", "1", "72", "72", "", "総合", "85"}, {dr("strNendo"), dr("strTitle"), dr("strGaki1"), dr("strHyoka111"), dr("intValue111"), dr("strKanten3"), dr("strKanten4"), dr("strHyoka419")})
            Assert.True(IsDBNull(dr("strHyoka112")))
            Dim rpt As New R_GakunenSeiseki With {.DataSource = dt}
            rpt.Run()
            Assert.Single(rpt.Document.Pages)
            Assert.Equal(R_GakunenSeiseki.H_BAR_MAX * 0.72!, rpt.Sections("Detail").Controls("shpGraph111").Height, 3)
            Dim viewers As New List(Of String)
            Dim t As New Timer With {.Interval = 200}
            ' The timer runs on the UI message loop while OnPrintButton is inside. Each viewer is
            ' recorded and closed once its document has pages, and ToList copies OpenForms first
            ' so closing does not change the collection being walked.
            AddHandler t.Tick, Sub()
                                   For Each w In Application.OpenForms.OfType(Of ComReport.ComViewer).ToList
                                       If w.Viewer.Document Is Nothing OrElse w.Viewer.Document.Pages.Count = 0 Then Continue For ' 帳票を Run する前（題名もまだ）：次の刻みで
                                       viewers.Add(w.Text) : w.Close()
                                   Next
                               End Sub
            t.Start()
            Run(f, "OnPrintButton")
            t.Stop()
            Assert.Single(viewers)
        End Using
    End Sub

    ''' <summary>
    ''' In evaluation mode the first Excel table holds the letters B, C and A. The second table at
    ''' row 10 still holds the rates 72, blank, 45 and 85, with 総合 at row 28.
    ''' </summary>
    <Fact>
    Public Sub Excelはひな形の写しに画面の表と達成率の表を書きシート名を変える()
        Using f = OpenForm()
            f.rdbHyouka.Checked = True
            Dim v = Excel(f)
            Assert.Equal({"【国語】", "2020年度", "１年", "1", "年"}, {v(1, 7), v(1, 14), v(3, 3), v(4, 3), v(4, 6)})
            Assert.Equal({"知識・技能", "B", "C", "", "総合", "A"}, {v(5, 1), v(5, 3), v(5, 6), v(7, 1), v(8, 1), v(8, 6)})
            Assert.Equal({"知識・技能", "72", "", "45", "総合", "85"}, {v(10, 1), v(10, 3), v(10, 4), v(10, 6), v(28, 1), v(28, 6)})
        End Using
    End Sub

End Class
