Imports System.Reflection
Imports Xunit
Imports ComClass
Imports ComShare.GL
Imports PRJ_GAKURYOKUTORE

''' <summary>
''' 042 学力調査トレーニング：初期データ（先生 T0001・4年1組・名簿1～5、国語 G4010 は 知技60・思判表40）に名簿26を加えた一時データベースで確かめる
''' </summary>
Public Class GakuToreTests
    Implements IDisposable

    ''' <summary>
    ''' 国語 is SubjectCd 1, the subject every database check in these tests filters on.
    ''' </summary>
    Private Const 先生 As String = "T0001", 組 As String = "C2026040101", 国語 As Integer = 1

    Public Sub New()
        ' Each instance works on its own temp data folder, so saved scores never leak between
        ' tests.
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "gtr" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        ' A CL built here adds student number 26 to the class and stores it before the teacher and
        ' class are selected, so the screen opens with six students.
        Dim cl As New CL(ComDB.DBGlobal.G_DB, Nothing, Nothing, Nothing, 先生, 組, CType(0, ComShare.CS.clsCst.メニューNO))
        cl.L_JD_BASE.SetData(New JD_BASE With {.Name = "山田 花子", .ClassIdJido = 組, .MeiboNo = 26})
        cl.L_JD_BASE.updateD_JIDO(New ComTeacher.TC_INFO With {.TeacherId = 先生})
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, 組))
        ' The global subject code is set to 国語 before any form opens.
        clsGlobal.G_SubjectCd = 国語
        ' Every message box answers Yes, so confirmations never block a test.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) DialogResult.Yes
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Puts back a handler that shows a real MessageBox, with or without an owner depending on
        ' whether one is passed.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) If(o Is Nothing, MessageBox.Show(t, c, b, i), MessageBox.Show(o, t, c, b, i))
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    Private Shared Function Open() As F_GakuTore
        Dim f As New F_GakuTore
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Calls a private instance method by name; the result comes back as Object, and GetMethod
    ''' throws if the name is overloaded.
    ''' </summary>
    Private Shared Function Run(ByVal o As Object, ByVal strName As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
    End Function

    ''' <summary>
    ''' Joins the Text of the chosen columns in one row, for example Row(sp, 2, 4, 5) gives "80,80"
    ''' for total and rate.
    ''' </summary>
    Private Shared Function Row(ByVal sp As ComSpread.ComSpread, ByVal r As Integer, ParamArray cols() As Integer) As String
        Return String.Join(",", cols.Select(Function(c) sp.ActiveSheet.Cells(r, c).Text))
    End Function

    ''' <summary>セル (r, c) に入力して離れる</summary>
    Private Shared Sub Enter(ByVal f As F_GakuTore, ByVal sp As ComSpread.ComSpread, ByVal r As Integer, ByVal c As Integer, ByVal strText As String)
        sp.ActiveSheet.SetActiveCell(r, c)
        sp.ActiveSheet.Cells(r, c).Text = strText
        ' Calls the form's own FpSpread_LeaveCell handler as if focus moved to column c + 1, which
        ' runs the recalculation and checks that a real cell change would run.
        Run(f, "FpSpread_LeaveCell", sp, New FarPoint.Win.Spread.LeaveCellEventArgs(Nothing, r, c, r, c + 1))
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when there are no rows; CStr(Nothing)
    ''' is "", which is what the "is empty" checks compare against.
    ''' </summary>
    Private Shared Function Db(ByVal sql As String) As Object
        ComDB.DBGlobal.G_DB.Connect()
        Try
            Dim dt As DataTable = ComDB.DBGlobal.G_DB.Fill(sql)
            Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try
    End Function

    ''' <summary>学力調査トレーニングが集計・分析の画面に渡す単元と小設問と教科の一覧</summary>
    Private Shared Sub HandOn(ByVal f As F_GakuTore, ByVal d As Form)
        For Each n In {"L_FX_SYOSETSUMON_GAKUTORE", "L_FX_TANGEN_GAKUTORE", "L_FX_GAKUTORE_SUBJECT"}
            ' Copies three private lists of F_GakuTore into the public properties of the same
            ' names on the target form; the subject list is held in the field
            ' L_FX_GAKUTOFRE_SUBJECT, so that one name is looked up separately.
            d.GetType().GetProperty(n).SetValue(d, GetType(F_GakuTore).GetField(If(n = "L_FX_GAKUTORE_SUBJECT", "L_FX_GAKUTOFRE_SUBJECT", n), BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
        Next
    End Sub

    ''' <summary>学力調査トレーニングの単元 G4010 の小設問入力（cl を省くと画面の学級）</summary>
    Private Shared Function 小設問入力(ByVal f As F_GakuTore, Optional ByVal cl As CL = Nothing) As ComTokutenSyo
        ' Builds the small-question dialog for unit G4010 from the main screen's private list, TCN
        ' and CL; passing cl lets a test load the class afresh.
        Return New ComTokutenSyo With {.L_FX_SYOSETSUMON_GAKUTORE = GetType(F_GakuTore).GetField("L_FX_SYOSETSUMON_GAKUTORE", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f),
                                       .C_TCN = f.C_TCN, .C_CL = If(cl, f.C_CL), .TangenCd = "G4010"}
    End Function

    <Fact>
    Public Sub 開くと名簿25までは左26からは右に配点を見出しに出す()
        Using f = Open()
            ' Heading row 1, columns 2 to 4, shows the points for A, B and total: 60 + 40 = 100.
            Assert.Equal("60,40,100", Row(f.FpSpread1, 1, 2, 3, 4))
            Assert.Equal("1,青木 一郎", Row(f.FpSpread1, 2, 0, 1))
            ' The 26th student is placed on the second sheet, FpSpread2, not on FpSpread1.
            Assert.Equal("26,山田 花子", Row(f.FpSpread2, 2, 0, 1))
            Assert.False(f.FpSpread1.ActiveSheet.Cells(2, 2).Locked)
        End Using
    End Sub

    <Fact>
    Public Sub 開くと合計と到達率まで表に収まる()
        Using f = Open()
            For Each sp As ComSpread.ComSpread In {f.FpSpread1, f.FpSpread2}
                ' Columns 0 to 5 run from number and name through A, B, total and rate; together
                ' they must fit beside a vertical scroll bar.
                Dim w As Single = Enumerable.Range(0, 6).Sum(Function(c) sp.ActiveSheet.Columns(c).Width)
                Assert.True(w <= sp.ClientSize.Width - SystemInformation.VerticalScrollBarWidth, w.ToString())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub 縦書きの見出しＡ問題から到達率までが見出し行に収まる()
        Using f = Open()
            Dim sh = f.FpSpread1.ActiveSheet
            For c As Integer = 2 To 5
                Dim s As String = sh.Cells(0, c).Text
                ' Vertical headings stack one character per line, so a heading needs its length
                ' times the font height, for example four characters at 15 px need 60 px of row
                ' height.
                Dim h As Integer = s.Length * sh.Cells(0, c).Font.Height
                Assert.True(h <= sh.Rows(0).Height, s & " " & h)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub 配点の無い問題Bは入力できない()
        Dim fix As New ComLib.DB.clsDB
        ' The fixed database is changed before the screen opens, so problem B (RenNo 2) has no
        ' points row and its cell has to be locked.
        fix.Connect(Path.P_FixPass, False)
        fix.Execute("DELETE FROM FX_SYOSETSUMON_GAKUTORE WHERE TangenCd='G4010' AND RenNo=2")
        fix.DisConnect()
        Using f = Open()
            Assert.False(f.FpSpread1.ActiveSheet.Cells(2, 2).Locked)
            Assert.True(f.FpSpread1.ActiveSheet.Cells(2, 3).Locked)
        End Using
    End Sub

    <Fact>
    Public Sub Tabで問題Ｂから合計と到達率に止まらず次の児童の問題Ａへ進む()
        Using f = Open()
            f.FpSpread1.ActiveSheet.SetActiveCell(2, 3)
            ' One Tab from B at (2, 3) must pass over total and rate and land on A of the next
            ' row, (3, 2).
            f.FpSpread1.MoveBy(f.FpSpread1.TabKeyAction)
            Assert.Equal("3,2", f.FpSpread1.ActiveSheet.ActiveRowIndex & "," & f.FpSpread1.ActiveSheet.ActiveColumnIndex)
        End Using
    End Sub

    <Fact>
    Public Sub 降順では大きい番号から左に並ぶ()
        Using f = Open()
            ' In descending order, number 26 is shown first on FpSpread1.
            f.rdbOrder2.Checked = True
            Application.DoEvents()
            Assert.Equal("26,山田 花子", Row(f.FpSpread1, 2, 0, 1))
        End Using
    End Sub

    <Fact>
    Public Sub 入力すると合計と到達率が出て閉じると保存し欠も残る()
        Using f = Open()
            Enter(f, f.FpSpread1, 2, 2, "50")
            Enter(f, f.FpSpread1, 2, 3, "30")
            ' 50 + 30 = 80 out of 100, so both total and rate read 80.
            Assert.Equal("80,80", Row(f.FpSpread1, 2, 4, 5))
            Enter(f, f.FpSpread1, 3, 2, "欠")
            ' OnCloseButton returns True when the screen closes; the rows are read from the
            ' database only after the Using block ends.
            Assert.True(Run(f, "OnCloseButton"))
        End Using
        Assert.Equal("50", CStr(Db("SELECT TokutenA FROM D_GAKUTORE WHERE JidoId='J2026000001' AND SubjectCd=1")))
        Assert.Equal("1", CStr(Db("SELECT Ketsu FROM D_GAKUTORE WHERE JidoId='J2026000002' AND SubjectCd=1")))
    End Sub

    <Fact>
    Public Sub 印刷データは児童ごとに4教科と全教科()
        Using f = Open()
            Enter(f, f.FpSpread1, 2, 2, "50")
            ' UpdateJD_GAKUTORE moves the screen values into the data before GetPrintData reads
            ' them.
            Run(f, "UpdateJD_GAKUTORE")
            Dim dt As DataTable = Run(f, "GetPrintData")
            ' One row per student: the five initial students plus number 26.
            Assert.Equal(6, dt.Rows.Count)
            Assert.Equal({"50", "4 年 1 組"}, {dt.Rows(0)("intTokuten11"), dt.Rows(0)("strClass")})
        End Using
    End Sub

    <Fact>
    Public Sub 印刷データの全教科はどの教科にも入れていない問題Bを空にする()
        Using f = Open()
            Enter(f, f.FpSpread1, 2, 2, "50")
            Run(f, "UpdateJD_GAKUTORE")
            Dim dt As DataTable = Run(f, "GetPrintData")
            ' With only A entered in 国語, the all-subject B stays empty instead of 0, while A and
            ' the total both show 50.
            Assert.Equal({"50", "", "50"}, {dt.Rows(0)("intTokuten19"), dt.Rows(0)("intTokuten29"), dt.Rows(0)("intGoukei9")})
        End Using
    End Sub

    <Fact>
    Public Sub 印刷データの2つめからの教科は算数_社会_理科()
        ComDB.DBGlobal.G_DB.Connect()
        ' Rows for subjects 2, 3 and 4 with 10, 20 and 30 in the sixth value; the expected 20, 10,
        ' 30 show that the print columns follow 算数, 社会, 理科 and not SubjectCd order.
        ComDB.DBGlobal.G_DB.Execute("INSERT INTO D_GAKUTORE VALUES ('J2026000001',2,'G4020',0,0,10,5,15,15,0),('J2026000001',3,'G4030',0,0,20,10,30,30,0),('J2026000001',4,'G4040',0,0,30,15,45,45,0)")
        ComDB.DBGlobal.G_DB.DisConnect(True)
        Using f = Open()
            Dim dt As DataTable = Run(f, "GetPrintData")
            Assert.Equal({"20", "10", "30"}, {dt.Rows(0)("intTokuten12"), dt.Rows(0)("intTokuten13"), dt.Rows(0)("intTokuten14")})
        End Using
    End Sub

    <Fact>
    Public Sub 小設問で入力にすると合計を保存し得点表は両方とも読取専用()
        Using f = Open()
            Enter(f, f.FpSpread1, 2, 2, "50")
            Using s = 小設問入力(f)
                s.Show()
                s.grdTokuten.Rows(0).Cells(2).Value = "70"
                s.grdTokuten.Rows(0).Cells(3).Value = "25"
                ' Checking chkSyosetsu before SaveData switches the unit to small-question input,
                ' which gives Status 1 in M_SYOSETSU_GAKUTORE.
                s.chkSyosetsu.Checked = True
                s.SaveData()
            End Using
            Assert.Equal("1", CStr(Db("SELECT Status FROM M_SYOSETSU_GAKUTORE WHERE SubjectCd=1 AND TangenCd='G4010'")))
            Assert.Equal("60", CStr(Db("SELECT TokutenA FROM D_GAKUTORE WHERE JidoId='J2026000001' AND Status=1")))
            ' The cached small-question settings are reset, then ProcSearch redraws with 再表示 so
            ' the screen reads the new status; otherwise the old direct-input cells would still
            ' show.
            f.C_TCN.L_TC_SYOSETSU_GAKUTORE.Reset()
            Run(f, "ProcSearch", ComControl.ComHimaFormB.画面表示理由.再表示, New Object() {})
            ' 60 + 25 = 85 in the total column, and both score cells are locked because the scores
            ' now come from small questions.
            Assert.Equal("60,25,85", Row(f.FpSpread1, 2, 2, 3, 4))
            Assert.True(f.FpSpread1.ActiveSheet.Cells(2, 2).Locked And f.FpSpread1.ActiveSheet.Cells(2, 3).Locked)
            '集計は単元のいまの入力状況（小設問）の行だけ
            Assert.Equal(85, f.C_CL.L_JD_GAKUTORE.GetSubjectTotal(f.C_TCN, Nothing, "J2026000001", 国語).Tokuten)
        End Using
    End Sub

    <Fact>
    Public Sub 小設問入力のOKとキャンセルは文字が入る高さ()
        Using d As New ComTokutenSyo
            For Each n In {"btnOK", "btnCancel"}
                ' The buttons are private fields, so they are read by reflection; each must be at
                ' least 8 px taller than its measured caption.
                Dim b = CType(GetType(ComTokutenSyo).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), Button)
                Assert.True(b.Height - 8 >= TextRenderer.MeasureText(b.Text, b.Font).Height, n)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub 小設問に空_欠_0から配点のほかを入れるとメッセージを出し元の値に戻す()
        Using f = Open()
            Using s = 小設問入力(f)
                s.Show()
                s.grdTokuten.Rows(0).Cells(2).Value = "45"
                Dim titles As New List(Of String)
                ' The timer closes every modal message box and records its title, so each bad
                ' value has to raise exactly one 入力エラー box.
                Dim t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       For Each w In Application.OpenForms.OfType(Of Form).Where(Function(x) x.Modal).ToList
                                           titles.Add(w.Text)
                                           w.Close()
                                       Next
                                   End Sub
                t.Start()
                For Each v In {"999", "abc", "-3"}
                    s.grdTokuten.CurrentCell = s.grdTokuten.Rows(0).Cells(2)
                    ' Each value is typed into an open editor and then committed by moving
                    ' CurrentCell to the next cell; 999 is over the limit, abc is not a number and
                    ' -3 is below 0.
                    s.grdTokuten.BeginEdit(True)
                    s.grdTokuten.EditingControl.Text = v
                    s.grdTokuten.CurrentCell = s.grdTokuten.Rows(0).Cells(3)
                Next
                t.Stop()
                Assert.Equal({"入力エラー", "入力エラー", "入力エラー"}, titles)
                ' After three rejected edits the cell keeps the 45 set first.
                Assert.Equal("45", CStr(s.grdTokuten.Rows(0).Cells(2).Value))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub 小設問に欠を入れると欠席として保存し開き直すと欠が出る()
        Using f = Open()
            Using s = 小設問入力(f)
                s.Show()
                s.grdTokuten.Rows(0).Cells(2).Value = "欠"
                s.SaveData()
            End Using
            ' 欠 in a small question is stored as Ketsu = 1 for RenNo 1.
            Assert.Equal("1", CStr(Db("SELECT Ketsu FROM D_TOKUTEN_SYO WHERE JidoId='J2026000001' AND RenNo=1")))
            ' A CL built afresh reloads from the database, so the 欠 shown proves the value was
            ' stored and not just kept in memory.
            Using s = 小設問入力(f, New CL(ComDB.DBGlobal.G_DB, Nothing, Nothing, Nothing, 先生, 組, CType(0, ComShare.CS.clsCst.メニューNO)))
                s.Show()
                Assert.Equal("欠", CStr(s.grdTokuten.Rows(0).Cells(2).Value))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub 小設問がすべて欠の児童は欠として保存し得点表に欠を出す()
        Using f = Open()
            Using s = 小設問入力(f)
                s.Show()
                s.grdTokuten.Rows(0).Cells(2).Value = "欠" : s.grdTokuten.Rows(0).Cells(3).Value = "欠"
                ' The first student is 欠 on every question; the second is 欠 on one question only,
                ' with 25 on the other.
                s.grdTokuten.Rows(1).Cells(2).Value = "欠" : s.grdTokuten.Rows(1).Cells(3).Value = "25"
                s.chkSyosetsu.Checked = True
                s.SaveData()
            End Using
            Assert.Equal("1", CStr(Db("SELECT Ketsu FROM D_GAKUTORE WHERE JidoId='J2026000001' AND Status=1")))
            f.C_TCN.L_TC_SYOSETSU_GAKUTORE.Reset()
            Run(f, "ProcSearch", ComControl.ComHimaFormB.画面表示理由.再表示, New Object() {})
            ' All 欠 makes A, B, total and rate all show 欠.
            Assert.Equal("欠,欠,欠,欠", Row(f.FpSpread1, 2, 2, 3, 4, 5))
            ' One 欠 question leaves A blank, and B 25 gives total 25 and rate 25.
            Assert.Equal(",25,25", Row(f.FpSpread1, 3, 2, 3, 4))
        End Using
    End Sub

    <Fact>
    Public Sub 診断シートの印刷は範囲外の児童を入れない()
        Using f = Open()
            Using b As New F_GakuBunseki With {.C_TCN = f.C_TCN, .C_CL = f.C_CL}
                HandOn(f, b)
                b.Show()
                Application.DoEvents()
                Using w As New F_GakuWhere
                    ' Returns Object, so Checked and Value below are late-bound on the found
                    ' controls.
                    Dim c = Function(n As String) As Object
                                Return w.Controls.Find(n, True)(0)
                            End Function
                    c("rdbDisp2").Checked = True
                    ' rdbDisp2 with number range 2 to 3 must keep only students J2026000002 and
                    ' J2026000003 in the print data.
                    c("txtSyusekiF").Value = 2 : c("txtSyusekiT").Value = 3
                    Dim dt As DataTable = Run(b, "GetPrintData", w)
                    Assert.Equal({"J2026000002", "J2026000003"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("strJidoId"))).Distinct.ToArray)
                End Using
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub 診断シートの印刷は画面の4教科で算数の得点も出す()
        ComDB.DBGlobal.G_DB.Connect()
        ' A 算数 row (SubjectCd 3) is added, so the diagnosis sheet has a score for a subject other
        ' than the current 国語.
        ComDB.DBGlobal.G_DB.Execute("INSERT INTO D_GAKUTORE VALUES ('J2026000001',3,'G4030',0,0,30,15,45,45,0)")
        ComDB.DBGlobal.G_DB.DisConnect(True)
        Using f = Open()
            Using b As New F_GakuBunseki With {.C_TCN = f.C_TCN, .C_CL = f.C_CL}
                HandOn(f, b)
                b.Show()
                Application.DoEvents()
                Using w As New F_GakuWhere
                    Dim r1 = CType(Run(b, "GetPrintData", w), DataTable).Rows.Cast(Of DataRow).Where(Function(r) CStr(r("strJidoId")) = "J2026000001").ToList
                    ' The four subject rows come in the order 算数, 国語, 社会, 理科, and strKojin_A for
                    ' 算数 is the 45 of the added row.
                    Assert.Equal({"算数", "国語", "社会", "理科"}, r1.Select(Function(r) CStr(r("strSubjectNm"))).ToArray)
                    Assert.Equal("45", CStr(r1(0)("strKojin_A")))
                End Using
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub 診断シートの印刷は幅に入らない観点名を折り返して全部出す()
        Using rp As New R_GakuTore_Bunseki
            Dim dt As New DataTable
            ' Every non-empty DataField of every TextBox in every report section becomes a column,
            ' so the report finds all its fields and each is filled with 50.
            For Each n In rp.Sections.Cast(Of GrapeCity.ActiveReports.SectionReportModel.Section).SelectMany(Function(s) s.Controls.OfType(Of GrapeCity.ActiveReports.SectionReportModel.TextBox)).Select(Function(t) t.DataField).Where(Function(d) d <> "")
                dt.Columns.Add(n)
            Next
            Dim r = dt.NewRow
            For Each c As DataColumn In dt.Columns
                r(c) = "50"
            Next
            r("strA") = "知識・技能" : r("strB") = "思考・判断・表現" : r("strG") = "合計"
            dt.Rows.Add(r)
            rp.DataSource = dt
            rp.Run()
            Dim img = rp.Document.Pages(0).Image
            ' 思考・判断・表現（列 1.75～2.3 インチ、左余白 0.3）は 合計 の列（2.3～2.85）より字の行が一行分多い
            Dim 字の行 = Function(x0 As Double, x1 As Double) Enumerable.Range(144, img.Height - 144).Count(Function(y) Enumerable.Range(CInt(x0 * 96) + 2, CInt((x1 - x0) * 96) - 4).Any(Function(x) img.GetPixel(x, y).GetBrightness < 0.5))
            ' The wrapped heading needs one more text line than 合計, which is taken as 8 to 30 more
            ' dark pixel rows.
            Assert.InRange(字の行(2.05, 2.6) - 字の行(2.6, 3.15), 8, 30)
        End Using
    End Sub

    <Fact>
    Public Sub 診断シートの印刷は入れていない教科の到達率を0と出さない()
        Using rp As New R_GakuTore_Bunseki
            Dim dt As New DataTable
            dt.Columns.Add("strJidoId") : dt.Columns.Add("strA") : dt.Columns.Add("strKojin_AT")
            dt.Rows.Add("J2026000001", "合計", "0")
            rp.DataSource = dt
            rp.Run()
            Dim img = rp.Document.Pages(0).Image
            ' 到達率の行（上余白 1・見出し 0.5 の下の 5 行目）の合計の列（左余白 0.3 + 1.2～1.75 インチ）に字が無い
            Assert.False(Enumerable.Range(CInt(2.38 * 96), 20).Any(Function(y) Enumerable.Range(CInt(1.5 * 96), 52).Any(Function(x) img.GetPixel(x, y).GetBrightness < 0.5)))
        End Using
    End Sub

    ''' <summary>青木の問題Ａに打ち込んだまま（Enter も Tab も押さない）</summary>
    Private Shared Sub 打ち込む(ByVal f As F_GakuTore, ByVal strText As String)
        ' Focus and EditMode leave the typed text in the editor without committing it, which is
        ' the state the close tests need.
        f.FpSpread1.Focus()
        f.FpSpread1.ActiveSheet.SetActiveCell(2, 2)
        f.FpSpread1.EditMode = True
        f.FpSpread1.EditingControl.Text = strText
    End Sub

    ''' <summary>マウスでボタンの真ん中を押して離す（WM_LBUTTONDOWN・WM_LBUTTONUP）</summary>
    Friend Shared Sub マウスで押す(ByVal c As Control)
        Dim wnd = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' lParam holds y in the high word and x in the low word; for a 75 × 23 button that is (11
        ' << 16) Or 37 = 720933.
        Dim pt As New IntPtr((c.Height \ 2) << 16 Or (c.Width \ 2))
        ' wParam 1 marks the left button as down on the button-down message; WndProc is called
        ' directly so the click needs no real mouse or visible window.
        wnd.Invoke(c, {Message.Create(c.Handle, &H201, New IntPtr(1), pt)})
        wnd.Invoke(c, {Message.Create(c.Handle, &H202, IntPtr.Zero, pt)})
    End Sub

    <Fact>
    Public Sub 打ち込んだままマウスで戻るを押すとセルを離れたように入れて保存し_配点を超えると閉じない()
        Using f = Open()
            打ち込む(f, "99")
            マウスで押す(f.btnClose)
            ' 99 is over the 60 points for A, so the uncommitted entry is rejected and the screen
            ' stays open.
            Assert.True(f.Visible)
            打ち込む(f, "44")
            マウスで押す(f.btnClose)
            ' 44 is accepted, committed as if the cell were left, saved, and the screen closes.
            Assert.False(f.Visible)
        End Using
        Assert.Equal("44", CStr(Db("SELECT TokutenA FROM D_GAKUTORE WHERE JidoId='J2026000001' AND SubjectCd=1")))
    End Sub

    <Fact>
    Public Sub 打ち込んだまま閉じるボックスで閉じてもセルを離れたように入れて保存する()
        Using f = Open()
            打ち込む(f, "44")
            ComControlTests.CloseBox(f)
            Assert.True(f.IsDisposed)
        End Using
        Assert.Equal("44", CStr(Db("SELECT TokutenA FROM D_GAKUTORE WHERE JidoId='J2026000001' AND SubjectCd=1")))
    End Sub

    <Fact>
    Public Sub 診断シートの印刷はA4で出力日がページの右端の内側に出る()
        Using f = Open()
            Using b As New F_GakuBunseki With {.C_TCN = f.C_TCN, .C_CL = f.C_CL}
                HandOn(f, b)
                b.Show()
                Application.DoEvents()
                ' The timer presses OK on the conditions dialog, then waits until a viewer has a
                ' document with pages, takes that document and closes the viewer, so OnPrintButton
                ' can return.
                Dim doc As GrapeCity.ActiveReports.Document.SectionDocument = Nothing
                Dim t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       For Each w In Application.OpenForms.OfType(Of F_GakuWhere).ToList
                                           GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(w.Controls.Find("btnOK", True)(0), {EventArgs.Empty})
                                       Next
                                       For Each v In Application.OpenForms.OfType(Of ComReport.ComViewer).ToList
                                           If v.Viewer.Document Is Nothing OrElse v.Viewer.Document.Pages.Count = 0 Then Continue For ' 帳票を Run する前：次の刻みで
                                           doc = v.Viewer.Document : v.Close()
                                       Next
                                   End Sub
                t.Start()
                Run(b, "OnPrintButton")
                t.Stop()
                Dim page = doc.Pages(0)
                ' 8.27 × 11.69 inches is A4 portrait.
                Assert.Equal({8.27, 11.69}, {Math.Round(page.Width, 2), Math.Round(page.Height, 2)})
                ' 題名の行（上余白 1 インチから 0.3 インチ）の右端の文字（出力日）が右余白に掛からない
                Dim img = page.Image
                ' Pixel rows 96 to 124 cover the title line; xs holds the x of every dark pixel
                ' there.
                Dim xs = From x In Enumerable.Range(0, img.Width) From y In Enumerable.Range(96, 29) Where img.GetPixel(x, y).GetBrightness < 0.5 Select x
                ' The rightmost dark pixel must lie past 7 inches (672 px) but end 0.3 inch (28.8
                ' px) before the right edge of the page.
                Assert.InRange(xs.Max, 96 * 7, img.Width - 96 * 0.3)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub 元に戻すと合計と到達率も戻る()
        Using f = Open()
            Enter(f, f.FpSpread1, 2, 2, "50")
            f.FpSpread1.ActiveSheet.SetActiveCell(2, 3)
            ' B is set straight on the cell, and SetAfter records an undo step from empty to 30,
            ' so Undo has something to revert.
            f.FpSpread1.ActiveSheet.Cells(2, 3).Value = "30"
            f.UndoRedo.SetAfter(f.FpSpread1, Nothing, "30", 2, 3)
            ' Leaving (2, 3) for (3, 3) runs the recalculation: 50 + 30 = 80, rate 80.
            Run(f, "FpSpread_LeaveCell", f.FpSpread1, New FarPoint.Win.Spread.LeaveCellEventArgs(Nothing, 2, 3, 3, 3))
            Assert.Equal("80,80", Row(f.FpSpread1, 2, 4, 5))
            f.UndoRedo.Undo()
            ' After Undo, B is empty again and the total and rate drop back to 50.
            Assert.Equal(",50,50", Row(f.FpSpread1, 2, 3, 4, 5))
        End Using
    End Sub

    <Fact>
    Public Sub 得点集計表は学級の児童を並べる()
        Using f = Open()
            Using t As New F_GakuSyukei With {.C_TCN = f.C_TCN, .C_CL = f.C_CL}
                HandOn(f, t)
                t.Show()
                Application.DoEvents()
                ' Column 1 of the summary sheet holds names, and a student of the class must be
                ' among them.
                Assert.Contains("青木 一郎", Enumerable.Range(0, t.FpSpread1_Sheet1.RowCount).Select(Function(r) t.FpSpread1_Sheet1.Cells(r, 1).Text))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub クリアすると表が空になりその後の入力は残って画面のとおり保存する()
        Using f = Open()
            Enter(f, f.FpSpread1, 2, 2, "50")
            Enter(f, f.FpSpread1, 3, 2, "40")
            Run(f, "UpdateJD_GAKUTORE")
            ' Clearing comes after UpdateJD_GAKUTORE has stored both scores, so the clear has to
            ' empty rows that already hold data.
            Run(f, "btnClear_Click", Nothing, EventArgs.Empty)
            Assert.Equal(",,,|,,,", Row(f.FpSpread1, 2, 2, 3, 4, 5) & "|" & Row(f.FpSpread1, 3, 2, 3, 4, 5))
            Enter(f, f.FpSpread1, 3, 2, "33")
            Enter(f, f.FpSpread1, 3, 3, "22")
            ' The scores typed after the clear must survive and be saved when the screen closes.
            Assert.True(Run(f, "OnCloseButton"))
        End Using
        Using f = Open()
            Assert.Equal(",|33,22", Row(f.FpSpread1, 2, 2, 3) & "|" & Row(f.FpSpread1, 3, 2, 3))
        End Using
        ' Ordered by JidoId, the cleared first student is stored as -1/-1 and the second as 33/22.
        Assert.Equal("-1/-1,33/22", CStr(Db("SELECT group_concat(TokutenA || '/' || TokutenB) FROM (SELECT * FROM D_GAKUTORE WHERE SubjectCd=1 ORDER BY JidoId)")))
    End Sub

    <Fact>
    Public Sub 小設問入力中のクリアは学力調査の小設問の得点だけすぐ消し直接入力の得点は残す()
        ComDB.DBGlobal.G_DB.Connect()
        ' A small-question row with TGKbn 1 for another unit, which the clear must not touch.
        ComDB.DBGlobal.G_DB.Execute("INSERT INTO D_TOKUTEN_SYO (JidoId, TGKbn, SubjectCd, TangenCd, RenNo, Tokuten) VALUES ('J2026000001', 1, 1, '4010101', 1, 20)")
        ComDB.DBGlobal.G_DB.DisConnect(True)
        Using f = Open()
            Enter(f, f.FpSpread1, 2, 2, "50")
            Run(f, "UpdateJD_GAKUTORE")
            Using s = 小設問入力(f)
                s.Show()
                s.grdTokuten.Rows(0).Cells(2).Value = "45"
                s.chkSyosetsu.Checked = True
                s.SaveData()
            End Using
            f.C_TCN.L_TC_SYOSETSU_GAKUTORE.Reset()
            Run(f, "ProcSearch", ComControl.ComHimaFormB.画面表示理由.再表示, New Object() {})
            Run(f, "btnClear_Click", Nothing, EventArgs.Empty)
            Assert.Equal(",,,", Row(f.FpSpread1, 2, 2, 3, 4, 5))
            ' Only the TGKbn 1 row is left, so the G4010 small-question rows saved above were
            ' deleted as soon as Clear ran, before any close.
            Assert.Equal("1", CStr(Db("SELECT group_concat(TGKbn) FROM D_TOKUTEN_SYO")))
            Assert.True(Run(f, "OnCloseButton"))
        End Using
        ' Ordered by Status, the direct-input row keeps 50 and the small-question row reads -1.
        Assert.Equal("50,-1", CStr(Db("SELECT group_concat(TokutenA) FROM (SELECT * FROM D_GAKUTORE WHERE JidoId='J2026000001' ORDER BY Status)")))
    End Sub

    <Fact>
    Public Sub 得点集計表の平均は総合も教科も同じ四捨五入()
        Using f = Open()
            Enter(f, f.FpSpread1, 2, 2, "50") : Enter(f, f.FpSpread1, 2, 3, "30")
            Enter(f, f.FpSpread1, 3, 2, "50") : Enter(f, f.FpSpread1, 3, 3, "35")
            Using t As New F_GakuSyukei With {.C_TCN = f.C_TCN, .C_CL = f.C_CL}
                HandOn(f, t)
                t.Show()
                Application.DoEvents()
                Dim sh = t.FpSpread1_Sheet1
                ' Totals 80 and 85 average 82.5, and both 総計 columns with a value must show 83.
                Assert.Equal({"83", "83"}, Enumerable.Range(0, sh.ColumnCount).Where(Function(c) sh.Cells(1, c).Text = "総計" AndAlso sh.Cells(3, c).Text <> "").Select(Function(c) sh.Cells(3, c).Text).ToArray)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub 得点集計表の観点名と児童の名前が切れない()
        Using f = Open()
            Using t As New F_GakuSyukei With {.C_TCN = f.C_TCN, .C_CL = f.C_CL}
                HandOn(f, t)
                t.Show()
                Application.DoEvents()
                Dim sp = t.FpSpread1, sh = t.FpSpread1_Sheet1
                Using bmp As New Bitmap(sp.Width, sp.Height)
                    sp.DrawToBitmap(bmp, New Rectangle(0, 0, sp.Width, sp.Height))
                    ' 国語の 思考・判断・表現（8文字）の見出しの枠の内側（罫線を除く）で、黒い点が右端にも下端にも届かない（切れた字は届く）
                    Dim xs = Enumerable.Range(0, sp.Width).Where(Function(x) sp.GetCellFromPixel(0, 0, x, 30).Column = 4).ToList()
                    Dim ys = Enumerable.Range(0, sp.Height).Where(Function(y) sp.GetCellFromPixel(0, 0, xs(0), y).Row = 1).ToList()
                    ' Two pixels are dropped at every edge of the heading cell, so the grid lines
                    ' do not count as ink.
                    Dim ink = From x In xs.Skip(2).Take(xs.Count - 4) From y In ys.Skip(2).Take(ys.Count - 4) Where bmp.GetPixel(x, y).GetBrightness() < 0.5
                    Assert.Equal("思考・判断・表現", sh.Cells(1, 4).Text)
                    ' A cut-off character would reach the cell edge, so the darkest pixels must
                    ' stay more than 5 px inside the right and bottom edges.
                    Assert.True(ink.Max(Function(p) p.x) < xs.Max() - 5 AndAlso ink.Max(Function(p) p.y) < ys.Max() - 5, ink.Max(Function(p) p.x) & " " & ink.Max(Function(p) p.y))
                End Using
                Dim nm = sh.Cells(5, 1)
                ' The student name in row 5 has to fit the name column at its measured text width.
                Assert.True(TextRenderer.MeasureText(nm.Text, nm.Font).Width <= sh.Columns(1).Width, nm.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub 小設問入力をやめた単元の全員満点は直接入力の行を満点にし小設問の行は残す()
        ComDB.DBGlobal.G_DB.Connect()
        ' Status 0 means the unit is not using small questions, while an old Status 1 row with A =
        ' 30 is left in D_GAKUTORE.
        ComDB.DBGlobal.G_DB.Execute("INSERT INTO M_SYOSETSU_GAKUTORE (TeacherId, Nen, SubjectCd, TangenCd, Status) VALUES ('T0001', 4, 1, 'G4010', 0)")
        ComDB.DBGlobal.G_DB.Execute("INSERT INTO D_GAKUTORE VALUES ('J2026000001', 1, 'G4010', 1, 1, 30, 20, 50, 50, 0)")
        ComDB.DBGlobal.G_DB.DisConnect(True)
        Using f = Open()
            Assert.True(Run(f, "SetAllManten"))
            Assert.Equal("60,40,100", Row(f.FpSpread1, 2, 2, 3, 4))
            Assert.True(Run(f, "OnCloseButton"))
        End Using
        ' Full marks go into the direct-input row only (A = 60); the Status 1 row keeps its 30.
        Assert.Equal("60,30", CStr(Db("SELECT group_concat(TokutenA) FROM (SELECT * FROM D_GAKUTORE WHERE JidoId='J2026000001' ORDER BY Status)")))
    End Sub
End Class
