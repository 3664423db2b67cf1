Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComClass
Imports ComTeacher
Imports PRJ_TokutenClass

''' <summary>
''' 052 クラス別得点集計表【単元別】：先生 T0001 の 4年1組（初期データの5人）と 4年2組（3人）を、算数の単元 U1
''' （観点11・12 配点50、態度 13 / 131・132 の補助簿）で並べ、並べ替え・表示の切り替え・印刷・Excel・設定の保存を確かめる
''' </summary>
Public Class TokutenClassTests
    Implements IDisposable

    ''' <summary>
    ''' 組1 comes from the initial data with five students, and Seed inserts 組2. Subject code 3 is
    ''' written into the seeded unit and scores and is also set as the current subject, so the form
    ''' lists unit U1.
    ''' </summary>
    Private Const 先生 As String = "T0001", 組1 As String = "C2026040101", 組2 As String = "C2026040102", 算数 As Integer = 3

    ''' <summary>
    ''' Seed must run before SelectTeacher, so that the teacher data loaded there already holds
    ''' class 2, unit U1 and the scores. FindData and the form read that data.
    ''' </summary>
    Public Sub New()
        ' A GUID-named folder under the temp directory gives each test its own database, so
        ' inserts and deletes in one test do not reach another.
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "tkc" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Seed(ComDB.DBGlobal.G_DB)
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        ' The first class becomes the current class, which the form lays out as block 0, the
        ' left-hand block.
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, 組1))
        clsGlobal.G_SubjectCd = 算数
    End Sub

    ''' <summary>
    ''' 4年2組と児童3人、単元 U1 と得点（1組：名簿1 40+35、2 45+45、3 欠席、4 30+45、5 50+50／2組：40+40、20+30、45+45）、
    ''' 補助簿（1組の名簿1・2 に 13 は A・B、131・132 は B・A）を入れる
    ''' </summary>
    Friend Shared Sub Seed(ByVal db As ComLib.DB.clsDB)
        Dim cls As New LIST_CL_INFO(db, True)
        ' Class 2 of grade 4 in the same school year. It becomes block 1 on screen and the second
        ' class in print and Excel.
        cls.updateM_CLASS(Nothing, New CL_INFO With {.ClassId = 組2, .TeacherId = 先生, .Nendo = 2026, .Nen = 4, .Kumi = "2", .ClassKbn = 1, .ClassNo = 2})
        ' This CL is used only to reach class 2's student list, so the Nothing arguments and menu
        ' number 0 are enough here.
        Dim cl2 As New CL(db, Nothing, Nothing, Nothing, 先生, 組2, CType(0, ComShare.CS.clsCst.メニューNO))
        For Each n In {"佐藤 一郎", "鈴木 花", "高橋 健"}
            ' The roll number is the list's count plus one, so the three names get 1, 2 and 3 in
            ' the order given. The expected rows 2,1 to 2,3 rely on this.
            cl2.L_JD_BASE.SetData(New JD_BASE With {.Name = n, .ClassIdJido = 組2, .MeiboNo = cl2.L_JD_BASE.LIST.Count + 1})
        Next
        ' Writes class 2's students to the database so later loads see them.
        cl2.L_JD_BASE.updateD_JIDO(New TC_INFO With {.TeacherId = 先生})
        Dim tcn As New TCN(CType(0, ComShare.CS.clsCst.メニューNO), db, Nothing, Nothing, 先生, 4)
        ' The base allotment total of 100 equals the two viewpoints of 50 added below. It is the
        ' 合計 allotment shown in row 2.
        tcn.L_TC_TANGEN.SetData(New TC_TANGEN With {.TeacherId = 先生, .Nen = 4, .Gaki = 1, .SubjectCd = 算数, .TangenCd = "U1", .TangenNm = "たし算とひき算", .Nerai = "", .HyojiFlg = 1, .BaseHaitenGoukei = 100})
        For Each k In {11, 12}
            ' Nyujun k - 10 gives entry order 1 for code 11 and 2 for code 12. Code 11 becomes the
            ' first viewpoint column (sheet column 3) and code 12 the second (column 4).
            tcn.L_TC_KANTEN.SetData(New TC_KANTEN With {.TeacherId = 先生, .Nen = 4, .Gaki = 1, .SubjectCd = 算数, .TangenCd = "U1", .Nyujun = k - 10, .KantenCd = k, .Haiten = 50, .HaitenEx = 50D})
        Next
        ' The unit row is written before its viewpoint rows.
        tcn.L_TC_TANGEN.updateM_TANGEN()
        tcn.L_TC_KANTEN.updateM_TANGEN_KANTEN()
        Dim cl As New CL(db, Nothing, Nothing, tcn, 先生, 組1, ComShare.CS.clsCst.メニューNO.クラス別定期考査状況)
        ' Class 1 ids come first, then class 2, so indexes 0 to 4 are class 1 by roll and 5 to 7
        ' are class 2. The scores array is aligned with this order.
        Dim ids = cl.L_JD_BASE.FindList(組1).Concat(cl.L_JD_BASE.FindList(組2)).Select(Function(j) j.JidoId).ToList
        ' A -1 pair marks an absent student: Ketsu becomes 1 and the screen shows 欠 in both
        ' viewpoints and the total. Class 2 averages are (40+20+45)/3 = 35 and (40+30+45)/3 ≈ 38,
        ' with a total of 73, as asserted for row 3.
        Dim scores = {({40, 35}), ({45, 45}), ({-1, -1}), ({30, 45}), ({50, 50}), ({40, 40}), ({20, 30}), ({45, 45})}
        For i As Integer = 0 To ids.Count - 1
            For k As Integer = 0 To 1
                cl.L_JD_TEST.SetData(New JD_TEST With {.JidoId = ids(i), .Gaki = 1, .SubjectCd = 算数, .TangenCd = "U1", .Nyujun = k + 1, .KantenCd = 11 + k,
                                                      .Tokuten = scores(i)(k), .Ketsu = If(scores(i)(k) < 0, 1, 0)})
            Next
        Next
        ' Writes all sixteen score rows collected by SetData in one call.
        cl.L_JD_TEST.updateD_TOKUTEN()
        For i As Integer = 0 To 1
            ' Each entry is RenNo, viewpoint code, parent code and grade. Code 13 (parent 0) is
            ' the single attitude column; 131 and 132 are its children under 13. Index 0 (class 1,
            ' roll 1) gets A, B, B and index 1 (roll 2) gets B, A, A. No other student has
            ' entries.
            For Each h In {({1, 13, 0, If(i = 0, "A", "B")}), ({2, 131, 13, If(i = 0, "B", "A")}), ({3, 132, 13, If(i = 0, "B", "A")})}
                cl.L_JD_TOKUTEN_HOJO.SetData(New JD_TOKUTEN_HOJO With {.JidoId = ids(i), .Gaki = 1, .SubjectCd = 算数, .TangenCd = "U1", .RenNo = h(0), .KantenCd = h(1), .PKantenCd = h(2), .Hyoka = h(3)})
            Next
        Next
        cl.L_JD_TOKUTEN_HOJO.updateD_TOKUTEN_HOJO()
    End Sub

    ''' <summary>
    ''' Closes this test's database connection.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>画面を開いて単元 U1 を選ぶ</summary>
    Private Shared Function OpenForm() As F_TOKUTENCLASS
        ' Show plus DoEvents lets the form's load code run before the unit combo is touched. Index
        ' 0 selects U1, the first unit of the current subject.
        Dim f As New F_TOKUTENCLASS()
        f.Show()
        Application.DoEvents()
        f.cmbTangen.SelectedIndex = 0
        Return f
    End Function

    Private Shared Function Run(ByVal f As Object, ByVal strName As String, ParamArray args() As Object) As Object
        ' Calls a private instance method of the form by name. An exception raised inside it
        ' arrives wrapped in a TargetInvocationException.
        Return GetType(F_TOKUTENCLASS).GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    ''' <summary>ブロック b の行 r・列 c の表示</summary>
    Private Shared Function Txt(ByVal f As F_TOKUTENCLASS, ByVal r As Integer, ByVal b As Integer, ByVal c As Integer) As String
        ' Each class occupies 12 sheet columns, so block b, column c is sheet column b*12 + c.
        ' Example: class 2's first viewpoint (b = 1, c = 3) is column 15.
        Return f.FpSpread1_Sheet1.Cells(r, b * 12 + c).Text
    End Function

    ''' <summary>児童の列（組・番号・氏名・観点1・観点2・合計）を行 4 から n 人分</summary>
    Private Shared Function Rows(ByVal f As F_TOKUTENCLASS, ByVal b As Integer, ByVal n As Integer) As String()
        ' Student rows start at row 4, below the title, viewpoint-name, allotment and average
        ' rows. Columns 0, 1, 2, 3, 4 and 8 are class, roll, name, the two viewpoints and the
        ' total, joined by commas.
        Return Enumerable.Range(4, n).Select(Function(r) String.Join(",", {0, 1, 2, 3, 4, 8}.Select(Function(c) Txt(f, r, b, c)))).ToArray
    End Function

    ''' <summary>印刷：ComViewer が開いたら帳票を受け取って閉じる</summary>
    Private Shared Function Print(ByVal f As F_TOKUTENCLASS) As GrapeCity.ActiveReports.SectionReport
        ' Report taken from the viewer; it stays Nothing if no viewer opened.
        Dim rpt As GrapeCity.ActiveReports.SectionReport = Nothing
        ' The tick handler runs on the UI thread while OnPrintButton is still executing. This only
        ' works because that call pumps messages while the viewer is shown.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each v In Application.OpenForms.OfType(Of ComReport.ComViewer).ToList
                                   ' The viewer's private _Report field holds the report it
                                   ' displays.
                                   rpt = CType(GetType(ComReport.ComViewer).GetField("_Report", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(v), GrapeCity.ActiveReports.SectionReport)
                                   If v.Viewer.Document IsNot rpt.Document Then Continue For ' 帳票を Run する前（Form_Load の最初の DoEvents）：次の刻みで
                                   ' The report must already have pages when the viewer is closed.
                                   Assert.NotEmpty(rpt.Document.Pages)
                                   v.Close()
                               Next
                           End Sub
        t.Start()
        Run(f, "OnPrintButton")
        ' Stopped at once so the handler no longer closes viewers after this call returns.
        t.Stop()
        Return rpt
    End Function

    <Fact>
    Public Sub 単元を選ぶとクラスごとに配点と平均と児童の得点を並べる()
        Using f = OpenForm()
            ' Only two classes exist, so the third block's title is empty.
            Assert.Equal({"1組 5名", "2組 3名", ""}, {Txt(f, 0, 0, 0), Txt(f, 0, 1, 0), Txt(f, 0, 2, 0)})
            Assert.Equal({"知識・技能", "思考・判断・表現", "合計"}, {Txt(f, 1, 0, 3), Txt(f, 1, 0, 4), Txt(f, 1, 0, 8)})
            Assert.Equal({"50", "50", "100"}, {Txt(f, 2, 1, 3), Txt(f, 2, 1, 4), Txt(f, 2, 1, 8)})
            Assert.Equal({"35", "38", "73"}, {Txt(f, 3, 1, 3), Txt(f, 3, 1, 4), Txt(f, 3, 1, 8)})
            Assert.Equal({"1,1,青木 一郎,40,35,75", "1,2,井上 さくら,45,45,90", "1,3,上田 健太,欠,欠,欠"}, Rows(f, 0, 3))
            Assert.Equal({"2,1,佐藤 一郎,40,40,80", "2,2,鈴木 花,20,30,50", "2,3,高橋 健,45,45,90"}, Rows(f, 1, 3))
            ' Column 9 holds attitude values (see the sort test) and is hidden with the default
            ' options.
            Assert.False(f.FpSpread1_Sheet1.Columns(9).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub 開くと最初の学級の組と番号と名前から見える()
        Using f = OpenForm()
            ' Viewport 0 starts at column 0, so class, roll and name are in view on opening.
            Assert.Equal(0, f.FpSpread1.GetViewportLeftColumn(0))
        End Using
    End Sub

    <Fact>
    Public Sub 観点別表示は領域の観点だけの単元も親の観点の列にまとめる()
        ' A subject-1 unit is written with plain SQL; viewpoints 111 and 112 fall under the first
        ' column and 123 under the second. That gives allotments 20+20 = 40 and 30, and roll 1's
        ' 18+16 = 34 and 25 in row 4.
        ComDB.DBGlobal.G_DB.Connect()
        For Each strSql In {"INSERT INTO M_TANGEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,TangenNm,TangenKbn,JisakuFlg,Status,HyojiFlg,Nerai,Gengo,BaseHaitenGoukei,Sort) VALUES ('T0001',4,1,1,'4010101','白いぼうし',0,0,0,1,'',0,70,1)",
                            "INSERT INTO M_TANGEN_KANTEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,Nyujun,KantenCd,Haiten,HaitenEx) VALUES ('T0001',4,1,1,'4010101',1,111,20,20), ('T0001',4,1,1,'4010101',2,112,20,20), ('T0001',4,1,1,'4010101',3,123,30,30)",
                            "INSERT INTO D_TOKUTEN (JidoId,Gaki,SubjectCd,TangenCd,Status,Nyujun,KantenCd,Tokuten,Ketsu) VALUES ('J2026000001',1,1,'4010101',0,1,111,18,0), ('J2026000001',1,1,'4010101',0,2,112,16,0), ('J2026000001',1,1,'4010101',0,3,123,25,0)"}
            ComDB.DBGlobal.G_DB.Execute(strSql)
        Next
        ComDB.DBGlobal.G_DB.DisConnect(True)
        ' Switching to subject 1 makes OpenForm pick this unit.
        clsGlobal.G_SubjectCd = 1
        Using f = OpenForm()
            Assert.Equal({"知識・技能", "思考・判断・表現", "40", "30", "34", "25"}, {Txt(f, 1, 0, 3), Txt(f, 1, 0, 4), Txt(f, 2, 0, 3), Txt(f, 2, 0, 4), Txt(f, 4, 0, 3), Txt(f, 4, 0, 4)})
        End Using
    End Sub

    <Fact>
    Public Sub 少人数クラスの組は児童の本籍学級の組()
        ComDB.DBGlobal.G_DB.Connect()
        ' A small-group class (ClassKbn 3) for subject 3, filled with every student whose roll
        ' number is 2. That is one student from class 1 and one from class 2.
        For Each strSql In {"INSERT INTO M_CLASS (ClassId,TeacherId,Nendo,Nen,Kumi,ClassKbn,ClassNo,SubjectCd,Biko) VALUES ('M2026040301','T0001',2026,4,'算数A',3,1,3,'')",
                            "INSERT INTO D_JIDO_CLASS (JidoId,ClassIdJido,MeiboNo,SyusekiNo,ZasekiIti) SELECT JidoId,'M2026040301',MeiboNo,MeiboNo,0 FROM D_JIDO_CLASS WHERE MeiboNo = 2"}
            ComDB.DBGlobal.G_DB.Execute(strSql)
        Next
        ComDB.DBGlobal.G_DB.DisConnect(True)
        ' Reloads the teacher so the new class is in the class list before FindData.
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, "M2026040301"))
        Using f = OpenForm()
            ' The small group shows each student's home class (1 or 2) and roll number.
            Assert.Equal({"1,2,井上 さくら,45,45,90", "2,2,鈴木 花,20,30,50"}, Rows(f, 0, 2))
        End Using
    End Sub

    <Fact>
    Public Sub 並べ替えと態度の表示を切り替える()
        Using f = OpenForm()
            f.rdbSort2.Checked = True
            ' rdbSort2 orders by total, highest first: 100, 90, 75, 75, then the absent student
            ' last.
            Assert.Equal({"100", "90", "75", "75", "欠"}, Enumerable.Range(4, 5).Select(Function(r) Txt(f, r, 0, 8)).ToArray)
            ' The tie at 75 keeps roll 1 before roll 4.
            Assert.Equal({"1", "4"}, {Txt(f, 6, 0, 1), Txt(f, 7, 0, 1)})
            f.chkKanitai.Checked = True
            f.rdbTaido1.Checked = True
            ' rdbTaido1 shows code 13 in column 9; row 6 is roll 1, who has A.
            Assert.Equal({"主体的に学習に取り組む態度", "A"}, {Txt(f, 1, 0, 9), Txt(f, 6, 0, 9)})
            Assert.Equal(ComShare.CS.clsCst.Color_評価A, f.FpSpread1_Sheet1.Cells(6, 9).ForeColor)
            f.rdbTaido2.Checked = True
            ' rdbTaido2 shows children 131 and 132 in columns 9 and 10; roll 1 has B for 131.
            Assert.Equal({"粘り強さ", "自己調整", "B"}, {Txt(f, 1, 0, 9), Txt(f, 1, 0, 10), Txt(f, 6, 0, 9)})
            f.rdbKanten2.Checked = True
            ' Checking rdbKanten2 leaves it hidden, and U1's first heading stays the same.
            Assert.False(f.rdbKanten2.Visible)
            Assert.Equal("知識・技能", Txt(f, 1, 0, 3))
        End Using
    End Sub

    <Fact>
    Public Sub 印刷は4列までR_TokutenClassで表示中の列を詰め_5列からR_TokutenClass9で列の位置のまま()
        Using f = OpenForm()
            Dim rpt = Print(f)
            Dim r4 = Assert.IsType(Of R_TokutenClass)(rpt)
            ' Two classes have students.
            Assert.Equal(2, r4.CountOfClass)
            ' With four columns or fewer, the visible columns are packed left: two viewpoints, an
            ' empty slot, then the total.
            Assert.Equal({"知識・技能", "思考・判断・表現", "", "合計"}, r4.PrintInfo(1).Select(Function(p) p.KantenNm).ToArray)
            Dim dr As DataRow = r4.DataList(0).Rows(0)
            ' The first data row carries the class title and a vertical 出席番号 heading, plus roll
            ' 1's scores in Tokuten1 and 2 and the total in Tokuten4.
            Assert.Equal({"1組 5名", "出" & vbCrLf & "席" & vbCrLf & "番" & vbCrLf & "号", "40", "35", "", "75"}, {dr("Title"), dr("SyusekiNo"), dr("Tokuten1"), dr("Tokuten2"), dr("Tokuten3"), dr("Tokuten4")})
            ' This layout has only four score columns, so Tokuten5 is null.
            Assert.True(IsDBNull(dr("Tokuten5")))
            ' DataList(1) is class 2 with three students.
            Assert.Equal(3, r4.DataList(1).Rows.Count)
            f.chkKanitai.Checked = True
            f.rdbTaido2.Checked = True
            ' The two attitude child columns make more than four columns, so the nine-column
            ' report is used.
            Dim r9 = Assert.IsType(Of R_TokutenClass9)(Print(f))
            Assert.Equal(9, r9.PrintInfo(0).Count)
            dr = r9.DataList(0).Rows(0)
            ' Tokuten i matches sheet column i + 2. The total in column 8 is Tokuten6, and
            ' attitude codes 131 and 132 in columns 9 and 10 give B and B in Tokuten7 and 8.
            Assert.Equal({"40", "35", "", "", "", "75", "B", "B", ""}, Enumerable.Range(1, 9).Select(Function(i) dr("Tokuten" & i).ToString).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub 印刷の学級の表は明細を出す前に1行目の一番多い学級の高さに伸ばし2行目をその下に置く()
        Using f = OpenForm()
            Dim r4 = Print(f)
            f.chkKanitai.Checked = True
            f.rdbTaido2.Checked = True
            Dim r9 = Print(f)
            ' 同じ中身の帳票を作り直して Run し、明細を出すときの表の位置と高さを見る（1組 5名・2組 3名はどちらも1行目）
            For Each p In {Tuple.Create(r4, "SubReport4", CType(New R_TokutenClassMeisai, Object)), Tuple.Create(r9, "SubReport3", CType(New R_TokutenClassMeisai9, Object))}
                Dim t As Type = p.Item1.GetType
                ' A fresh instance is needed because the printed report has already run; its data
                ' properties are copied over below.
                Dim r = CType(Activator.CreateInstance(t), GrapeCity.ActiveReports.SectionReport)
                For Each strProp In {"C_SY", "TangenNm", "CountOfClass", "Ninzu", "DataList", "PrintInfo"}
                    t.GetProperty(strProp).SetValue(r, t.GetProperty(strProp).GetValue(p.Item1))
                Next
                Dim dt As New DataTable
                ' A one-row data source makes the detail section format exactly once.
                dt.Rows.Add(dt.NewRow)
                r.DataSource = dt
                Dim detail = r.Sections.OfType(Of GrapeCity.ActiveReports.SectionReportModel.Detail).First
                Dim sub1 = detail.Controls("SubReport1"), sub2 = detail.Controls(p.Item2)
                Dim sngHeight As Single = -1, sngTop As Single = -1
                ' Records the first-row table's height and the second-row table's top at the
                ' moment the detail is laid out.
                AddHandler detail.Format, Sub()
                                              sngHeight = sub1.Height
                                              sngTop = sub2.Top
                                          End Sub
                r.Run()
                Dim meisai As Object = p.Item3
                ' Expected height is the group header plus five detail rows, because class 1's
                ' five students are the most on the first row. The sizes are read from a new
                ' detail report through late binding.
                Dim sngExpected As Single = CSng(meisai.GroupHeaderHeight) + CSng(meisai.DetailHeight) * 5
                Assert.Equal(sngExpected, sngHeight, 3)
                ' The second-row table must start at or below the bottom of the stretched
                ' first-row table.
                Assert.True(sngTop >= sub1.Top + sngExpected, t.Name & ": " & sngTop)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub 印刷は30人の学級でも表の下に白紙のページを足さない()
        ' Adds rolls 6 to 30 to class 1, giving 30 students, before the form opens and loads them.
        Dim cl As New CL(ComDB.DBGlobal.G_DB, Nothing, Nothing, Nothing, 先生, 組1, CType(0, ComShare.CS.clsCst.メニューNO))
        For i As Integer = 6 To 30
            cl.L_JD_BASE.SetData(New JD_BASE With {.Name = "児童 " & i, .ClassIdJido = 組1, .MeiboNo = i})
        Next
        cl.L_JD_BASE.updateD_JIDO(New TC_INFO With {.TeacherId = 先生})
        Using f = OpenForm()
            ' A class of 30 still prints on one page.
            Assert.Equal(1, Print(f).Document.Pages.Count)
        End Using
    End Sub

    <Fact>
    Public Sub 児童のいる学級が無くても印刷で落ちない()
        ' 新しい年度の始め：名簿をまだ入れていない
        Dim db = ComDB.DBGlobal.G_DB
        db.Connect()
        ' With no class memberships left, no class has students.
        db.Execute("DELETE FROM D_JIDO_CLASS")
        db.DisConnect(True)
        Using f = OpenForm()
            Assert.Equal("", Txt(f, 0, 0, 0))
            ' Printing must return without throwing even with no class.
            Run(f, "OnPrintButton")
        End Using
    End Sub

    <Fact>
    Public Sub 並べ替えは得点の高い順で同点は組と出席番号の順()
        Using f As New F_TOKUTENCLASS()
            ' JIDO_SORT is a private structure nested in the form, reached through reflection.
            Dim t As Type = GetType(F_TOKUTENCLASS).GetNestedType("JIDO_SORT", BindingFlags.NonPublic)
            ' A List(Of JIDO_SORT) created at run time and used through the non-generic IList.
            Dim lst As IList = CType(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(t)), IList)
            ' Class 1 roll 3 with 80, class 2 roll 1 with 80, class 1 roll 5 with 90 and class 1
            ' roll 2 with 80.
            For Each d In {({"1", 3, 80}), ({"2", 1, 80}), ({"1", 5, 90}), ({"1", 2, 80})}
                ' o holds a boxed structure, so SetValue changes that box. The fields are set
                ' before Add because Add stores a copy.
                Dim o As ValueType = CType(Activator.CreateInstance(t), ValueType)
                t.GetField("Kumi").SetValue(o, d(0)) : t.GetField("MeiboNo").SetValue(o, d(1)) : t.GetField("Tokuten").SetValue(o, d(2))
                lst.Add(o)
            Next
            ' Score order is chosen before SortJido runs.
            f.rdbSort2.Checked = True
            Run(f, "SortJido", lst)
            ' 1-5 with 90 comes first, then the three 80s by class and roll: 1-2, 1-3, 2-1.
            Assert.Equal({"1-5", "1-2", "1-3", "2-1"}, lst.Cast(Of Object).Select(Function(o) t.GetField("Kumi").GetValue(o) & "-" & t.GetField("MeiboNo").GetValue(o)).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub 縦書きは1文字ごとに改行()
        Using f As New F_TOKUTENCLASS()
            ' A CR LF follows every character but the last, and an empty string stays empty.
            Assert.Equal("合" & vbCrLf & "計", Run(f, "ConvertTateGaki", "合計"))
            Assert.Equal("", Run(f, "ConvertTateGaki", ""))
        End Using
    End Sub

    <Fact>
    Public Sub Excelはクラスごとの枠と隠れた列を消したシートを単元名で書く()
        ' The output goes into this test's database folder.
        Dim strFile As String = IO.Path.Combine(Path.P_DBPass, "out.xlsx")
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' The save dialog is found by its title. The file-name combo is the
                               ' one whose default text ends in .xlsx; it gets the full path, then
                               ' AcceptButton is clicked.
                               For Each dlg In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Text = "保存先を指定してください").ToList
                                   Dim cmb = dlg.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".xlsx"))
                                   cmb.Text = strFile
                                   CType(dlg.AcceptButton, Button).PerformClick()
                               Next
                               ' Any other window besides the form and the dialog is closed, so
                               ' OnExcelButton can return.
                               For Each msg In Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x IsNot F_TOKUTENCLASS AndAlso x.Text <> "保存先を指定してください").ToList
                                   msg.Close()
                               Next
                           End Sub
        Using f = OpenForm()
            t.Start()
            Run(f, "OnExcelButton")
            t.Stop()
        End Using
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim wb As New NPOI.XSSF.UserModel.XSSFWorkbook(fs)
            Dim sh = wb.GetSheetAt(0)
            ' Reads a cell by A1 reference, giving Nothing when the row or cell does not exist.
            Dim v = Function(a As String)
                        Dim c As New NPOI.SS.Util.CellReference(a)
                        Return sh.GetRow(c.Row)?.GetCell(c.Col)?.ToString
                    End Function
            Assert.Equal("たし算とひき算", sh.SheetName)
            ' Class 2's block starts at I, eight columns after class 1's A, because hidden columns
            ' are dropped. Class 2's first total, 80, is likewise in O, eight columns after class
            ' 1's G.
            Assert.Equal({"クラス別得点集計表　4年【算数】", "単元名：たし算とひき算", "1組 5名", "2組 3名", "知識・技能", "合計", "青木 一郎", "40", "75", "80"},
                         {v("A1"), v("A2"), v("A5"), v("I5"), v("D6"), v("G6"), v("C9"), v("D9"), v("G9"), v("O9")})
            ' LastCellNum is one past the last cell index, so 15 means row 6 ends at column O.
            Assert.Equal(15, sh.GetRow(5).LastCellNum)
        End Using
    End Sub

    <Fact>
    Public Sub 閉じると選択をM_PRINT_DEFAULTに残し次に開くと戻す()
        Using f = OpenForm()
            f.rdbSort2.Checked = True
            f.chkKanitai.Checked = True
            f.rdbTaido1.Checked = True
            ' OnCloseButton returns True when the form may close; the chosen options are written
            ' before that.
            Assert.True(CBool(Run(f, "OnCloseButton")))
        End Using
        ComDB.DBGlobal.G_DB.Connect()
        Dim dt = ComDB.DBGlobal.G_DB.Fill("SELECT S01, S02, S03, S04 FROM M_PRINT_DEFAULT WHERE TeacherId = 'T0001' AND Title = 'F_TOKUTENCLASS'")
        ' The saved row holds "2", "1", "1", "1" for the options set above.
        Assert.Equal({"2", "1", "1", "1"}, dt.Rows(0).ItemArray.Select(Function(x) CStr(x)).ToArray)
        ' Reloads the teacher before reopening the form.
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Using f = OpenForm()
            ' All three choices come back, and rdbTaido1 is enabled as well.
            Assert.True(f.rdbSort2.Checked AndAlso f.chkKanitai.Checked AndAlso f.rdbTaido1.Checked AndAlso f.rdbTaido1.Enabled)
        End Using
    End Sub

End Class
