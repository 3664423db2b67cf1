Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComShare.MS
Imports ComClass
Imports ComTeacher
Imports PRJ_SindanTatsu

''' <summary>
''' 020 学習到達度シート：初期データ（先生 T0001、4年1組の5人、算数の単元 4030101「大きな数」（観点11・12 各50点）と
''' 4030102「折れ線グラフ」（観点11 60点・12 40点））に得点を入れ、表示・目標の設定・シートの設定・印刷・Excel を確かめる
''' </summary>
Public Class SindanTatsuTests
    Implements IDisposable

    ''' <summary>
    ''' The teacher, class 4-1 and subject code 3 used by the seed data and by every form opened
    ''' here.
    ''' </summary>
    Private Const 先生 As String = "T0001", 組 As String = "C2026040101", 算数 As Integer = 3
    Private ReadOnly _Messages As New List(Of String)
    ''' <summary>
    ''' Captured in the constructor before the handler is replaced, and put back in `Dispose`.
    ''' </summary>
    Private ReadOnly _SavedHandler As Func(Of IWin32Window, String, String, MessageBoxButtons, MessageBoxIcon, DialogResult)

    Public Sub New()
        ' A GUID-named temp folder gives each test its own database.
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "sdt" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        ' The scores are written before `SelectTeacher`, so the selection loads data that already
        ' contains them.
        Seed(ComDB.DBGlobal.G_DB)
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, 組))
        clsGlobal.G_SubjectCd = 算数
        _SavedHandler = clsMsg.MessageBoxHandler
        ' Records each message text and answers OK or Yes, so no message box blocks a test.
        clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                       _Messages.Add(t)
                                       Return If(b = MessageBoxButtons.OK, DialogResult.OK, DialogResult.Yes)
                                   End Function
    End Sub

    ''' <summary>得点：名簿1 は 大きな数 45・30、折れ線グラフ 20・40／名簿2 は 50・50 と欠席・欠席</summary>
    Private Shared Sub Seed(ByVal db As ComLib.DB.clsDB)
        ' Both objects are built straight on the database, without a form.
        Dim tcn As New TCN(CType(0, ComShare.CS.clsCst.メニューNO), db, Nothing, Nothing, 先生, 4)
        Dim cl As New CL(db, Nothing, Nothing, tcn, 先生, 組, ComShare.CS.clsCst.メニューNO.学習到達度シート)
        ' Child IDs in name-list order, so index 0 is 名簿1 and index 1 is 名簿2.
        Dim ids = cl.L_JD_BASE.FindList(組).OrderBy(Function(j) j.MeiboNo).Select(Function(j) j.JidoId).ToList
        ' Each tuple is child index, unit code, viewpoint code, entry order (Nyujun) and score; a
        ' score of -1 is stored with Ketsu 1.
        For Each s In {({0, "4030101", 11, 1, 45}), ({0, "4030101", 12, 2, 30}), ({0, "4030102", 11, 1, 20}), ({0, "4030102", 12, 2, 40}),
                       ({1, "4030101", 11, 1, 50}), ({1, "4030101", 12, 2, 50}), ({1, "4030102", 11, 1, -1}), ({1, "4030102", 12, 2, -1})}
            cl.L_JD_TEST.SetData(New JD_TEST With {.JidoId = ids(CInt(s(0))), .Gaki = 1, .SubjectCd = 算数, .TangenCd = CStr(s(1)), .KantenCd = CInt(s(2)),
                                                  .Nyujun = CInt(s(3)), .Tokuten = CInt(s(4)), .Ketsu = If(CInt(s(4)) < 0, 1, 0)})
        Next
        ' Writes all eight score rows to the database in one call.
        cl.L_JD_TEST.updateD_TOKUTEN()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        clsMsg.MessageBoxHandler = _SavedHandler
        ' Turns off the administrator flag that one test sets, so it does not carry over.
        clsGlobal.G_Authentication(ComShare.CS.clsCst.認証区分.管理者) = False
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    Private Shared Function OpenForm() As F_SINDANTATSU
        Dim f As New F_SINDANTATSU()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Run(ByVal f As Object, ByVal strName As String, ParamArray args() As Object) As Object
        Dim t As Type = f.GetType
        Do
            ' `DeclaredOnly` plus walking `BaseType` finds private handlers declared on base
            ' classes, which a single `GetMethod` call on the derived type does not return.
            Dim m = t.GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            If m IsNot Nothing Then Return m.Invoke(f, args)
            ' The loop ends only on a match; an unknown name runs past `Object`, so `t` becomes
            ' Nothing and the next lookup fails with a NullReferenceException.
            t = t.BaseType
        Loop
    End Function

    ''' <summary>行 r の列 cols の表示</summary>
    Private Shared Function Row(ByVal f As F_SINDANTATSU, ByVal r As Integer, ParamArray cols() As Integer) As String()
        ' Returns the displayed text of each requested column, in the order given.
        Return cols.Select(Function(c) f.FpSpread1_Sheet1.Cells(r, c).Text).ToArray
    End Function

    ''' <summary>モーダルの間 act を一度だけ T 型の画面に行う（ShowDialog する処理 job の間）</summary>
    Private Shared Sub WhileModal(Of T As Form)(ByVal job As Action, ByVal act As Action(Of T), Optional ByVal strFile As String = Nothing)
        ' Holds forms already handled, so `act` runs once per form even though the timer keeps
        ' ticking while the form is open.
        Dim done As New HashSet(Of Form)
        ' A Windows Forms timer, so its Tick runs on the UI thread inside the modal dialog's
        ' message loop while `job` is still blocked in ShowDialog.
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each frm In Application.OpenForms.OfType(Of T).Where(Function(x) x.Visible AndAlso Not done.Contains(x)).ToList
                                    done.Add(frm)
                                    act(frm)
                                Next
                                ' The save-file dialog is found by its title text.
                                For Each dlg In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Text = "保存先を指定してください").ToList
                                    ' Searches top-level controls and their direct children for
                                    ' the combo whose text ends in ".xlsx" (the file-name box),
                                    ' replaces it with `strFile`, and presses the dialog's accept
                                    ' button.
                                    Dim cmb = dlg.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".xlsx"))
                                    cmb.Text = strFile
                                    CType(dlg.AcceptButton, Button).PerformClick()
                                Next
                            End Sub
        tm.Start()
        Try
            job()
        Finally
            ' Stopping in `Finally` keeps the timer from acting on later forms even if `job`
            ' throws.
            tm.Stop()
        End Try
    End Sub

    ''' <summary>印刷・出力の設定画面で出席番号の範囲 f～t を選ぶ</summary>
    Private Shared Sub Range(ByVal w As F_SINDANWHERE, ByVal f As Integer, ByVal t As Integer)
        ' The radio button and the number boxes are non-public properties declared on
        ' `ComHimaSubFormP`, so they are read through reflection.
        Dim p = Function(n As String) GetType(ComControl.ComHimaSubFormP).GetProperty(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w)
        ' `rdbDisp2` switches the output to a range of seat numbers.
        CType(p("rdbDisp2"), RadioButton).Checked = True
        p("txtSyusekiF").Value = f : p("txtSyusekiT").Value = t
    End Sub

    ''' <summary>印刷・出力の設定画面を OK で閉じる</summary>
    Private Shared Sub OkWhere(ByVal w As F_SINDANWHERE)
        ' Calls the OK handler directly, with no sender.
        Run(w, "btnOK_Click", Nothing, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub 児童を選ぶと表示単元ごとの到達率と観点別到達率を出し_チェックで列を切り替える()
        Using f = OpenForm()
            ' Columns 0, 5, 12 and 13 for 名簿1's 大きな数: total (45+30)/100 = 75, viewpoint 11 = 45/50
            ' = 90, viewpoint 12 = 30/50 = 60.
            Assert.Equal({"大きな数", "75", "90", "60"}, Row(f, 2, 0, 5, 12, 13))
            ' 折れ線グラフ: (20+40)/100 = 60, viewpoint 11 = 20/60 → 33, viewpoint 12 = 40/40 = 100.
            Assert.Equal({"折れ線グラフ", "60", "33", "100"}, Row(f, 3, 0, 5, 12, 13))
            f.lstJido.SelectedIndex = 1
            ' 名簿2 scored 50+50 on 大きな数 (100), but was absent for both viewpoints of 折れ線グラフ, which
            ' shows "欠".
            Assert.Equal({"100", "欠"}, {Row(f, 2, 5)(0), Row(f, 3, 5)(0)})
            ' The target column 6 stays hidden until the target check box is ticked.
            Assert.False(f.FpSpread1_Sheet1.Columns(6).Visible)
            f.chkMokuhyo.Checked = True
            Assert.True(f.FpSpread1_Sheet1.Columns(6).Visible)
            Assert.Equal("80", Row(f, 2, 6)(0))
            f.chkHyoka.Checked = True
            ' The evaluation check swaps the rate columns for the evaluation columns (17 shown, 12
            ' hidden).
            Assert.True(f.FpSpread1_Sheet1.Columns(17).Visible AndAlso Not f.FpSpread1_Sheet1.Columns(12).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub 観点別評価はABCを先生の記号と色で出す()
        Using f = OpenForm()
            Dim fnc = ComDB.DBGlobal.G_TC.L_TC_FNC.FindData(先生, 4)
            ' Changes the teacher's display symbols in memory before ticking the check box, so the
            ' redraw uses them.
            fnc.AHyoji = "◎" : fnc.BHyoji = "○" : fnc.CHyoji = "△"
            f.chkHyoka.Checked = True
            ' 90 and 100 show as ◎, 60 as ○, 33 as △.
            Assert.Equal({"◎", "○", "△", "◎"}, {Row(f, 2, 17)(0), Row(f, 2, 18)(0), Row(f, 3, 17)(0), Row(f, 3, 18)(0)})
            ' The two upper grades are colored red and green, the lowest keeps the normal text
            ' color.
            Assert.Equal({Color.Red, Color.Green, SystemColors.ControlText}, {f.FpSpread1_Sheet1.Cells(2, 17).ForeColor, f.FpSpread1_Sheet1.Cells(2, 18).ForeColor, f.FpSpread1_Sheet1.Cells(3, 17).ForeColor})
        End Using
    End Sub

    <Fact>
    Public Sub 表示フラグ1の単元だけを行にする()
        Using f = OpenForm()
            ' Hides 大きな数 in memory, then `ProcSearch` redraws; the row count drops to 3, i.e. the
            ' two header rows plus one unit row.
            f.C_TCN.L_TC_TANGEN.FindList(-1, 算数).First(Function(t) t.TangenCd = "4030101").HyojiFlg = 0
            Run(f, "ProcSearch", ComControl.ComHimaFormB.画面表示理由.初期表示, New Object() {})
            Assert.Equal(3, f.FpSpread1_Sheet1.RowCount)
            Assert.Equal("折れ線グラフ", Row(f, 2, 0)(0))
        End Using
    End Sub

    <Fact>
    Public Sub 閉じると表示の選択をM_PRINT_DEFAULTに残し次に開くと戻す()
        Using f = OpenForm()
            f.chkHyoka.Checked = True
            f.chkMokuhyo.Checked = True
            f.rdbKanten2.Checked = True
            ' Closing saves the three display choices and returns True.
            Assert.True(CBool(Run(f, "OnCloseButton")))
        End Using
        ' Selects the teacher again so the reopened form reads the saved settings.
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Using f = OpenForm()
            Assert.True(f.chkHyoka.Checked AndAlso f.chkMokuhyo.Checked AndAlso f.rdbKanten2.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub 目標の設定で率を変えると目標の得点と到達率に出る()
        ' The administrator flag is turned on before the form opens; `Dispose` turns it off again.
        clsGlobal.G_Authentication(ComShare.CS.clsCst.認証区分.管理者) = True
        Using f = OpenForm()
            f.chkMokuhyo.Checked = True
            WhileModal(Of PRJ_Setteikyo.F_Setteikyo)(Sub() Run(f, "btnMokuhyoHenko_Click", Nothing, EventArgs.Empty),
                                                     Sub(s)
                                                         ' Row 0 of the target grid: unit name, then 80 in
                                                         ' both rate columns.
                                                         Assert.Equal({"大きな数", "80", "80"}, {s.grdTangen.Rows(0).Cells(0).Value, s.grdTangen.Rows(0).Cells(3).Value, s.grdTangen.Rows(0).Cells(4).Value}.Select(Function(v) CStr(v)).ToArray)
                                                         s.grdTangen.Rows(0).Cells(3).Value = "90"
                                                         ' Changing row 0's rate to 90 also shows 90 on row
                                                         ' 1.
                                                         Assert.Equal("90", CStr(s.grdTangen.Rows(1).Cells(3).Value))
                                                         ' `OnCloseButton` runs the save path only; `Close`
                                                         ' is called as well to end the modal dialog so `job`
                                                         ' can return.
                                                         Run(s, "OnCloseButton")
                                                         s.Close()
                                                     End Sub)
            ' Back on the main sheet, 大きな数 shows 90 in both column 4 and the target column 6.
            Assert.Equal({"90", "90"}, Row(f, 2, 4, 6))
            Assert.Equal("90", Row(f, 3, 6)(0))
        End Using
    End Sub

    <Fact>
    Public Sub シートの設定で表示単元とねらいと記号を保存しシートに出る()
        Using f = OpenForm()
            WhileModal(Of F_SINDANTATSUHEN)(Sub() Run(f, "btnSheetSettei_Click", Nothing, EventArgs.Empty),
                                            Sub(h)
                                                ' Unticks the display flag (column 0) of the second
                                                ' unit, 折れ線グラフ.
                                                h.FpSpread1_Sheet1.Cells(2, 0).Value = False
                                                ' Raises the button command for row 1, column 3,
                                                ' which fills in row 1's aim.
                                                Run(h, "FpSpread1_ButtonCommand", h.FpSpread1, New FarPoint.Win.Spread.EditorNotifyEventArgs(Nothing, Nothing, 1, 3))
                                                Assert.Equal("億・兆の単位を知り、大きな数の表し方や仕組みを理解する。", h.FpSpread1_Sheet1.Cells(1, 2).Text)
                                                ' Clear empties the aim text; the next step reads
                                                ' every unit's aim again.
                                                Run(h, "btnClear_Click", Nothing, EventArgs.Empty)
                                                Assert.Equal("", h.FpSpread1_Sheet1.Cells(1, 2).Text)
                                                Run(h, "btnAllRead_Click", Nothing, EventArgs.Empty)
                                                Assert.Equal("変わり方を折れ線グラフに表し、特徴を読み取る。", h.FpSpread1_Sheet1.Cells(2, 2).Text)
                                                ' Sets the symbol for A, which is saved to
                                                ' M_SENSEI_FNC on close.
                                                h.txtA.Text = "◎"
                                                Run(h, "OnCloseButton")
                                                h.Close()
                                            End Sub)
            ' Only 大きな数 is still shown, so two header rows plus one unit row.
            Assert.Equal(3, f.FpSpread1_Sheet1.RowCount)
            Assert.Equal("億・兆の単位を知り、大きな数の表し方や仕組みを理解する。", Row(f, 2, 1)(0))
        End Using
        ' Checks the saved values in the database; the connection stays open until `Dispose`
        ' disconnects.
        ComDB.DBGlobal.G_DB.Connect()
        Assert.Equal("0", CStr(ComDB.DBGlobal.G_DB.Fill("SELECT HyojiFlg FROM M_TANGEN WHERE TangenCd = '4030102'").Rows(0)(0)))
        Assert.Equal("◎", CStr(ComDB.DBGlobal.G_DB.Fill("SELECT AHyoji FROM M_SENSEI_FNC WHERE TeacherId = 'T0001' AND Nen = 4").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ねらいは104バイトまで()
        Using h As New F_SINDANTATSUHEN()
            h.Show()
            h.FpSpread1_Sheet1.ActiveColumnIndex = 2
            ' Column 2 is the aim column; 52 full-width characters make 104 bytes and pass, and
            ' one more ASCII byte makes 105 and fails.
            Assert.True(CBool(Run(h, "CheckValue", New String("あ"c, 52))))
            Assert.False(CBool(Run(h, "CheckValue", New String("あ"c, 52) & "a")))
        End Using
    End Sub

    <Fact>
    Public Sub ねらいをExcelに書く()
        Dim strFile As String = IO.Path.Combine(Path.P_DBPass, "nerai.xlsx")
        Using h As New F_SINDANTATSUHEN()
            h.Show()
            Application.DoEvents()
            ' `act` does nothing here; only the save dialog handling matters, and it writes the
            ' file to `strFile`.
            WhileModal(Of Form)(Sub() Run(h, "OnExcelButton"), Sub(x)
                                                                 End Sub, strFile)
        End Using
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sh = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheetAt(0)
            ' Row 1 is the first data row: subject name, then unit name.
            Assert.Equal({"算数", "大きな数"}, {sh.GetRow(1).GetCell(0).ToString, sh.GetRow(1).GetCell(1).ToString})
        End Using
    End Sub

    <Fact>
    Public Sub 印刷条件は教科と項目がひとつもなければ進まない_外国語は5つめの教科()
        Using w As New F_SINDANWHERE()
            w.Show()
            Application.DoEvents()
            ' With all four subject boxes cleared, OK is refused.
            For Each c In {w.chkSubject1, w.chkSubject2, w.chkSubject3, w.chkSubject4}
                c.Checked = False
            Next
            Assert.False(CBool(Run(w, "OnOkButton")))
            w.chkSubject3.Checked = True
            ' A subject but no item is refused too; each refusal raises a message, hence the two
            ' messages checked at the end.
            w.chkKoumoku1.Checked = False : w.chkKoumoku2.Checked = False
            Assert.False(CBool(Run(w, "OnOkButton")))
            w.chkKoumoku2.Checked = True
            Assert.True(CBool(Run(w, "OnOkButton")))
            w.chkSubject5.Checked = True
            ' The form's indexer takes a subject ID: true for foreign language once `chkSubject5`
            ' is ticked, false for Japanese, whose box was cleared.
            Assert.True(w(CInt(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.外国語))))
            Assert.False(w(CInt(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.国語))))
        End Using
        Assert.Equal(2, _Messages.Count)
    End Sub

    <Fact>
    Public Sub 高学年は外国語だけを選んでも印刷条件を通す()
        ' Grade 5 is set before the form is built, so the form starts with that grade.
        clsGlobal.G_Nen = 5
        Using w As New F_SINDANWHERE()
            w.Show()
            Application.DoEvents()
            For Each c In {w.chkSubject1, w.chkSubject2, w.chkSubject3, w.chkSubject4}
                c.Checked = False
            Next
            w.chkSubject5.Checked = True
            ' With only foreign language ticked, OK passes and no message is raised.
            Assert.True(CBool(Run(w, "OnOkButton")))
        End Using
        Assert.Empty(_Messages)
    End Sub

    <Fact>
    Public Sub 印刷データは選択児童か番号の範囲で転出児童を除く()
        Using f = OpenForm(), w As New F_SINDANWHERE()
            w.Show()
            Application.DoEvents()
            For Each c In {w.chkSubject1, w.chkSubject2, w.chkSubject4, w.chkSubject5}
                c.Checked = False
            Next
            w.chkSubject3.Checked = True
            ' Selects 名簿2; `GetPrintData` then returns one row per unit (two) for that child only.
            f.lstJido.SelectedIndex = 1
            Dim dt As DataTable = CType(Run(f, "GetPrintData", w), DataTable)
            Assert.Equal({"4 年 1 組 2 番 井上 さくら", "4 年 1 組 2 番 井上 さくら"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("SeitoName"))).ToArray)
            ' Switches to the seat-number range 2 to 4 and marks 名簿3 as transferred, so only 2 and
            ' 4 remain.
            Range(w, 2, 4)
            f.C_CL.L_JD_BASE.LIST.First(Function(j) j.MeiboNo = 3).TenFlg = 1
            dt = CType(Run(f, "GetPrintData", w), DataTable)
            Assert.Equal({"2井上 さくら", "4江藤 美咲"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("SeitoNameEx"))).Distinct.ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub 印刷はR_SindanTatsuBを児童と教科ごとのページでComViewerに出す()
        Dim rpt As R_SindanTatsuB = Nothing
        Using f = OpenForm()
            f.chkHyoka.Checked = True
            ' The print button first shows the print-condition form, then the viewer; the branches
            ' below handle each in turn.
            WhileModal(Of Form)(Sub() Run(f, "OnPrintButton"),
                                Sub(x)
                                    If TypeOf x Is F_SINDANWHERE Then
                                        Dim w = CType(x, F_SINDANWHERE)
                                        Range(w, 1, 2)
                                        OkWhere(w)
                                    ElseIf TypeOf x Is ComReport.ComViewer Then
                                        ' The viewer keeps its report in a private field, read
                                        ' here so the assertions can run after the form closes.
                                        rpt = CType(GetType(ComReport.ComViewer).GetField("_Report", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(x), R_SindanTatsuB)
                                        x.Close()
                                    End If
                                End Sub)
        End Using
        Assert.True(rpt.HyokaPrint)
        ' Range 1 to 2 gives one page per child, so two pages.
        Assert.Equal(2, rpt.Document.Pages.Count)
        Assert.Equal({Color.Red, Color.Green, Color.Black}, {rpt.HyokaColor("A"), rpt.HyokaColor("B"), rpt.HyokaColor("C")})
    End Sub

    <Fact>
    Public Sub 印刷の観点別の見出しは5列にまたがり縦線が通らない()
        Dim hed = New R_SindanTatsuB().Sections("PageHeader")
        Dim lbl = hed.Controls("lblKanten")
        ' Vertical lines (X1 = X2) lying strictly inside the label's width, with a 0.01 margin at
        ' each end, whose top is above the label's bottom edge.
        Dim cross = hed.Controls.OfType(Of GrapeCity.ActiveReports.SectionReportModel.Line).Where(
            Function(l) l.X1 = l.X2 AndAlso l.X1 > lbl.Left + 0.01! AndAlso l.X1 < lbl.Left + lbl.Width - 0.01! AndAlso l.Top < lbl.Top + lbl.Height - 0.001!)
        Assert.Empty(cross)
    End Sub

    <Fact>
    Public Sub Excelは児童ごとのシートに書く()
        Dim strFile As String = IO.Path.Combine(Path.P_DBPass, "sheet.xlsx")
        Using f = OpenForm()
            WhileModal(Of F_SINDANWHERE)(Sub() Run(f, "OnExcelButton"),
                                         Sub(w)
                                             Range(w, 1, 2)
                                             OkWhere(w)
                                         End Sub, strFile)
        End Using
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim wb As New NPOI.XSSF.UserModel.XSSFWorkbook(fs)
            ' One sheet per child, named number plus name.
            Assert.Equal({"1青木 一郎", "2井上 さくら"}, Enumerable.Range(0, wb.NumberOfSheets).Select(Function(i) wb.GetSheetName(i)).ToArray)
            ' 素点と観点別：到達率の列と観点別到達率（知技・思判表）の列が残る
            Dim sh = wb.GetSheetAt(0)
            Assert.Equal({"到達率", "観点別到達率"}, {sh.GetRow(3).GetCell(2).ToString, sh.GetRow(3).GetCell(3).ToString})
            ' Row 5 repeats the screen values for 大きな数: 75, 90, 60.
            Assert.Equal({"大きな数", "75", "90", "60"}, {0, 2, 3, 4}.Select(Function(c) sh.GetRow(5).GetCell(c).ToString).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub 国語の評価領域別は知技漢言_話聞_書_読の5領域を画面とExcelに出す()
        ComDB.DBGlobal.G_DB.Connect()
        ' A Japanese unit with five viewpoints of 20 points each, and scores of 18, 16, 10, 12 and
        ' 20 for child J2026000001.
        For Each strSql In {"INSERT INTO M_TANGEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,TangenNm,TangenKbn,JisakuFlg,Status,HyojiFlg,Nerai,Gengo,BaseHaitenGoukei,Sort) VALUES ('T0001',4,1,1,'4010101','白いぼうし',0,0,0,1,'',0,100,1)",
                            "INSERT INTO M_TANGEN_KANTEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,Nyujun,KantenCd,Haiten,HaitenEx) VALUES ('T0001',4,1,1,'4010101',1,111,20,20), ('T0001',4,1,1,'4010101',2,112,20,20), ('T0001',4,1,1,'4010101',3,121,20,20), ('T0001',4,1,1,'4010101',4,122,20,20), ('T0001',4,1,1,'4010101',5,123,20,20)",
                            "INSERT INTO D_TOKUTEN (JidoId,Gaki,SubjectCd,TangenCd,Status,Nyujun,KantenCd,Tokuten,Ketsu) VALUES ('J2026000001',1,1,'4010101',0,1,111,18,0), ('J2026000001',1,1,'4010101',0,2,112,16,0), ('J2026000001',1,1,'4010101',0,3,121,10,0), ('J2026000001',1,1,'4010101',0,4,122,12,0), ('J2026000001',1,1,'4010101',0,5,123,20,0)"}
            ComDB.DBGlobal.G_DB.Execute(strSql)
        Next
        ComDB.DBGlobal.G_DB.DisConnect(True)
        ' Subject 1 is selected before the form opens, so it loads the new unit.
        clsGlobal.G_SubjectCd = 1
        Dim strFile As String = IO.Path.Combine(Path.P_DBPass, "ryoiki.xlsx")
        Using f = OpenForm()
            f.rdbKanten2.Checked = True
            Assert.Equal({"知技(漢)", "知技(言)", "話聞", "書", "読"}, Row(f, 1, 12, 13, 14, 15, 16))
            ' Each score over 20: 18 → 90, 16 → 80, 10 → 50, 12 → 60, 20 → 100.
            Assert.Equal({"90", "80", "50", "60", "100"}, Row(f, 2, 12, 13, 14, 15, 16))
            ' Accepts the default print conditions and writes the Excel file.
            WhileModal(Of F_SINDANWHERE)(Sub() Run(f, "OnExcelButton"), Sub(w) OkWhere(w), strFile)
        End Using
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sh = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheetAt(0)
            ' In the Excel file, row 4 holds the five area headings from column 3 and row 5 the
            ' values.
            Assert.Equal({"知技(漢)", "知技(言)", "話聞", "書", "読"}, {3, 4, 5, 6, 7}.Select(Function(c) sh.GetRow(4).GetCell(c).ToString).ToArray)
            Assert.Equal({"白いぼうし", "90", "80", "50", "60", "100"}, {0, 3, 4, 5, 6, 7}.Select(Function(c) sh.GetRow(5).GetCell(c).ToString).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub 二行に折り返す学習の目標は行の高さに収まる()
        ComDB.DBGlobal.G_DB.Connect()
        ' Sets an aim long enough to wrap onto a second line.
        ComDB.DBGlobal.G_DB.Execute("UPDATE M_TANGEN SET Nerai = '億・兆の単位を知り、大きな数の表し方や仕組みを理解する。' WHERE TangenCd = '4030101'")
        ComDB.DBGlobal.G_DB.DisConnect(True)
        Using f = OpenForm()
            f.chkMokuhyo.Checked = True
            Dim sp = f.FpSpread1
            Using bmp As New Drawing.Bitmap(sp.Width, sp.Height)
                ' Draws the sheet as it appears on screen, so the check works on pixels.
                sp.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, sp.Width, sp.Height))
                ' ねらいの枠（2行目の単元）の中で、黒い点のある一番下の y が枠の下端から離れている（切れた2行目の字は下端まで届く）
                Dim xs = Enumerable.Range(0, sp.Width).Where(Function(x) sp.GetCellFromPixel(0, 0, x, 60).Column = 1).ToList
                ' Pixel rows of grid row 2 (the first unit), dropping the first and last pixel
                ' row, which hold the grid lines.
                Dim ys = Enumerable.Range(0, sp.Height).Where(Function(y) sp.GetCellFromPixel(0, 0, xs(0) + 5, y).Row = 2).Skip(1).Reverse.Skip(1).ToList ' 罫線の行を除く
                ' Pixel rows with a dark pixel (brightness below 0.5) in column 1, leaving out
                ' three pixels at each side to skip the borders.
                Dim ink = ys.Where(Function(y) xs.Skip(3).Take(xs.Count - 6).Any(Function(x) bmp.GetPixel(x, y).GetBrightness() < 0.5)).ToList
                ' The lowest ink must sit at least 2 px above the bottom of the row; on failure
                ' the message shows the lowest ink y and the row's y range.
                Assert.True(ink.Max() < ys.Max() - 1, ink.Max() & " in " & ys.Min() & "-" & ys.Max())
            End Using
        End Using
    End Sub

End Class
