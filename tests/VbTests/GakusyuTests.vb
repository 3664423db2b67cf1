Imports System.Reflection
Imports Xunit
Imports ComClass
Imports ComTeacher
Imports ComShare.GL
Imports PRJ_Gakusyu

''' <summary>
''' 043 学習の記録（F_GAKUSYU・F_HYOKAHEN・F_WHEREGAKUSYU・R_Gakusyu）。初期データ（先生 T0001・4年1組・児童5人、教科ごとの３観点 11～13 と 国語4年の文言）の一時データベースに、
''' 国語 1学期 の単元 K1（観点 11～13 配点25）と児童1 の得点（100%・60%・20%）を入れる（態度 13 の評価は補助簿から取り、得点は使わない）。
''' </summary>
Public Class GakusyuTests
    Implements IDisposable

    ''' <summary>
    ''' Teacher id, class id and subject code shared by the setup and the SQL checks.
    ''' </summary>
    Private Const 先生 As String = "T0001", 組 As String = "C2026040101", 国語 As Integer = 1
    ''' <summary>
    ''' Pupil ids of the class ordered by MeiboNo. Only _Ids(0) receives test scores.
    ''' </summary>
    Private ReadOnly _Ids As List(Of String)

    Public Sub New()
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "gk" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, 組))
        ' Every message box answers OK without showing, so confirmations inside the forms cannot
        ' block a test. Dispose puts back a handler that really shows the box.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) DialogResult.OK
        Dim db = ComDB.DBGlobal.G_DB
        ' Seeds unit K1 for grade 4, term 1 of 国語 with kanten 11–13 in order 1–3, each worth 25
        ' points.
        Dim tcn As New TCN(CType(0, ComShare.CS.clsCst.メニューNO), db, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, 先生, 4)
        tcn.L_TC_TANGEN.SetData(New TC_TANGEN With {.TeacherId = 先生, .Nen = 4, .Gaki = 1, .SubjectCd = 国語, .TangenCd = "K1", .TangenNm = "K1", .Nerai = "", .HyojiFlg = 1})
        For k As Integer = 1 To 3
            tcn.L_TC_KANTEN.SetData(New TC_KANTEN With {.TeacherId = 先生, .Nen = 4, .Gaki = 1, .SubjectCd = 国語, .TangenCd = "K1", .Nyujun = k, .KantenCd = 10 + k, .Haiten = 25})
        Next
        tcn.L_TC_TANGEN.updateM_TANGEN()
        tcn.L_TC_KANTEN.updateM_TANGEN_KANTEN()
        Dim cl As New CL(db, Nothing, Nothing, Nothing, 先生, 組, ComShare.CS.clsCst.メニューNO.学習の記録)
        _Ids = cl.L_JD_BASE.FindList(組).OrderBy(Function(j) j.MeiboNo).Select(Function(j) j.JidoId).ToList
        ' Each pair is {Nyujun, Tokuten}. Against 25 points this gives 25 → 100%, 15 → 60% and 5 →
        ' 20%. Every key field of the record returned by FindData is set explicitly before
        ' SetData, and updateD_TOKUTEN then writes them.
        For Each s In {({1, 25}), ({2, 15}), ({3, 5})}
            Dim t As JD_TEST = cl.L_JD_TEST.FindData(1, _Ids(0), 国語, "K1", 0, s(0), 10 + s(0))
            t.JidoId = _Ids(0) : t.Gaki = 1 : t.SubjectCd = 国語 : t.TangenCd = "K1" : t.Nyujun = s(0) : t.KantenCd = 10 + s(0) : t.Tokuten = s(1)
            cl.L_JD_TEST.SetData(t)
        Next
        cl.L_JD_TEST.updateD_TOKUTEN()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) If(o Is Nothing, MessageBox.Show(t, c, b, i), MessageBox.Show(o, t, c, b, i))
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    Private Shared Function Open() As F_GAKUSYU
        Dim f As New F_GAKUSYU
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Works on any object type, so the same helper drives both the main form and its dialogs.
    ''' </summary>
    Private Shared Function Run(ByVal o As Object, ByVal strName As String, ParamArray args() As Object) As Object
        Return o.GetType.GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
    End Function

    ''' <summary>
    ''' Convert.ToString turns an empty cell's Nothing into "", so blank cells compare equal to "".
    ''' </summary>
    Private Shared Function Cell(ByVal f As F_GAKUSYU, ByVal r As Integer, ByVal c As Integer) As String
        Return Convert.ToString(f.FpSpread1_Sheet1.Cells(r, c).Value)
    End Function

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when there are no rows. The Finally
    ''' block disconnects even when the SQL fails.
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

    ''' <summary>開いているダイアログ T を見つけたら act してから OK で閉じ、プレビューは帳票を取って閉じるタイマー</summary>
    Private Shared Function OkWhenOpen(Of T As Form)(ByVal act As Action(Of T)) As Timer
        ' Every 200 ms each open dialog of type T gets act applied and is confirmed through the
        ' base class's private OK handler. Each report viewer then has its private _Report taken,
        ' with a copy of its data table stored in the shared fields, and is closed. ToList
        ' snapshots are needed because closing forms changes OpenForms.
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each dlg In Application.OpenForms.OfType(Of T).ToList
                                    act(dlg)
                                    GetType(ComControl.ComHimaSubFormA).GetMethod("btnOK_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlg, {Nothing, EventArgs.Empty})
                                Next
                                For Each v In Application.OpenForms.OfType(Of ComReport.ComViewer).ToList
                                    Printed = CType(v.GetType().GetField("_Report", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(v), R_Gakusyu)
                                    Rows = CType(Printed.DataSource, DataTable).Copy
                                    v.Close()
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function
    ''' <summary>印刷条件の基本の部品（児童の範囲）</summary>
    Private Shared Function P(ByVal d As F_WHEREGAKUSYU, ByVal strName As String) As Object
        ' Reads a non-public property of the base print-condition form by name, such as the range
        ' radio buttons and number boxes.
        Return GetType(ComControl.ComHimaSubFormP).GetProperty(strName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)
    End Function
    ''' <summary>印刷条件の教科のチェックを、番号 ids の教科だけにする</summary>
    Private Shared Sub 教科だけ(ByVal d As F_WHEREGAKUSYU, ParamArray ids() As Integer)
        ' Checks exactly the subjects whose numbers 1–9 are in ids and clears all others.
        For i As Integer = 1 To 9
            CType(d.Controls.Find("chkSubject" & i, True)(0), CheckBox).Checked = ids.Contains(i)
        Next
    End Sub
    ''' <summary>
    ''' Shared so the timer lambdas can hand the last previewed report and its rows back to the test
    ''' after OnPrintButton returns.
    ''' </summary>
    Private Shared Printed As R_Gakusyu
    Private Shared Rows As DataTable

    ''' <summary>
    ''' Pupil 0's kanten 1 at 100% gives ○ in column 2 and kanten 2 at 60% gives ○ in column 3.
    ''' Kanten 3 stays blank because its score is not used. Twelve kanten rows (four subjects ×
    ''' three) follow the two header rows, and each subject cell spans three rows.
    ''' </summary>
    <Fact>
    Public Sub 児童を選ぶと教科と観点と学期の評価と文言が出る()
        Using f = Open()
            Assert.Equal("国語", Cell(f, 2, 0))
            Assert.Equal("言葉の特徴や使い方、漢字について理解し使っている。", Cell(f, 2, 1))
            f.lstJido.SelectedValue = _Ids(0)
            Assert.Equal({"○", "", "", ""}, {Cell(f, 2, 2), Cell(f, 2, 3), Cell(f, 2, 4), Cell(f, 2, 5)})
            Assert.Equal({"", "○", ""}, {Cell(f, 3, 2), Cell(f, 3, 3), Cell(f, 4, 4)})
            f.lstJido.SelectedValue = _Ids(1)
            Assert.Equal("", Cell(f, 2, 2))
            Assert.Equal({2 + 12, 3}, {f.FpSpread1_Sheet1.RowCount, f.FpSpread1_Sheet1.Cells(2, 0).RowSpan})
        End Using
    End Sub

    <Fact>
    Public Sub 学期名の見出し行が表の一番上に見える()
        Using f = Open()
            ' Row 0 column 2 holds the term-1 name for the teacher's Gakisei. The viewport must
            ' start at row 0 so this header stays visible.
            Assert.Equal(ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 1).NmGaki, Cell(f, 0, 2))
            Assert.Equal(0, f.FpSpread1.GetViewportTopRow(0))
        End Using
    End Sub

    <Fact>
    Public Sub 態度は得点入力の補助簿の評価を出す()
        Dim cl As New CL(ComDB.DBGlobal.G_DB, Nothing, Nothing, Nothing, 先生, 組, ComShare.CS.clsCst.メニューNO.学習の記録)
        Dim h As JD_TOKUTEN_HOJO = cl.L_JD_TOKUTEN_HOJO.FindData(1, _Ids(1), 国語, "K1", 1)
        ' An A in the 補助簿 under parent kanten 13 for pupil 1 must put ○ in the A column of the
        ' third kanten row, although that pupil has no scores.
        h.JidoId = _Ids(1) : h.SubjectCd = 国語 : h.TangenCd = "K1" : h.RenNo = 1 : h.PKantenCd = 13 : h.CKantenCd = 51 : h.Hyoka = "A"
        cl.L_JD_TOKUTEN_HOJO.SetData(h)
        cl.L_JD_TOKUTEN_HOJO.updateD_TOKUTEN_HOJO()
        Using f = Open()
            f.lstJido.SelectedValue = _Ids(1)
            Assert.Equal({"○", "", ""}, {Cell(f, 4, 2), Cell(f, 4, 3), Cell(f, 4, 4)})
        End Using
    End Sub

    <Fact>
    Public Sub 項目数で教科が替わり閉じると保存され開き直すと戻る()
        Using f = Open()
            ' Reads the form's private subject list by reflection. The second display choice
            ' switches it from subjects 1–4 to 6, 7, 8, 9 and 14.
            Dim subjects = Function() CType(GetType(F_GAKUSYU).GetField("L_Subject", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), List(Of Integer)).ToArray
            Assert.Equal({1, 2, 3, 4}, subjects())
            f.rdbDisp2.Checked = True
            Assert.Equal({6, 7, 8, 9, 14}, subjects())
            Assert.True(CBool(Run(f, "OnCloseButton")))
        End Using
        ' Closing stores the choice "2" in M_PRINT_DEFAULT.S01 under the form title, and a new
        ' form reads it back.
        Assert.Equal("2", CStr(Db("SELECT S01 FROM M_PRINT_DEFAULT WHERE TeacherId = 'T0001' AND Title = 'F_GAKUSYU'")))
        Using f = Open()
            Assert.True(f.rdbDisp2.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub 文言は編集して閉じると有効な観点だけ保存され記録に出て80バイトを超えると拒む()
        ' The edit dialog works on G_SubjectCd, so it is set to 国語 before opening.
        clsGlobal.G_SubjectCd = 国語
        Using f = Open()
            Dim tm As New Timer With {.Interval = 200}
            AddHandler tm.Tick, Sub()
                                    For Each h In Application.OpenForms.OfType(Of F_HYOKAHEN).ToList
                                        ' The timer is stopped first so the next tick cannot enter
                                        ' the dialog again while the checks and button calls below
                                        ' are running.
                                        tm.Stop()
                                        Assert.Equal({False, True, False}, {h.txtKanten0.Enabled, h.txtKanten1.Enabled, h.txtKanten4.Enabled})
                                        Dim e As New ComponentModel.CancelEventArgs
                                        ' 41 full-width characters exceed the 80-byte limit named
                                        ' in the test, so Validating sets Cancel.
                                        h.txtKanten1.Text = New String("あ"c, 41)
                                        Run(h, "txtKanten_Validating", h.txtKanten1, e)
                                        Assert.True(e.Cancel)
                                        h.txtKanten1.Text = "書き換えた文言"
                                        h.txtKanten2.Text = "x"
                                        Run(h, "btnRead_Click", h.btnRead2, EventArgs.Empty)
                                        Assert.Equal("話す・聞く、書く、読むことにおいて、考えを広げたりまとめたりしている。", h.txtKanten2.Text)
                                        h.txtKanten3.Text = "y"
                                        Run(h, "btnAllRead_Click", h.btnAllRead, EventArgs.Empty)
                                        Assert.Equal("進んで言葉を使い、学習の見通しをもって取り組もうとしている。", h.txtKanten3.Text)
                                        ' Kanten 1 is written again after the read-all call, so
                                        ' the value saved on close is the edited text checked
                                        ' below.
                                        h.txtKanten1.Text = "書き換えた文言"
                                        GetType(ComControl.ComHimaFormB).GetMethod("btnClose_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(h, {Nothing, EventArgs.Empty})
                                    Next
                                End Sub
            tm.Start()
            Run(f, "btnSheetSettei_Click", f.btnSheetSettei, EventArgs.Empty)
            Assert.Equal("書き換えた文言", Cell(f, 2, 1))
        End Using
        ' After saving, M_HYOKA holds exactly three rows for subject 1 and none outside kanten
        ' 11–13.
        Assert.Equal({3L, 0L}, {CLng(Db("SELECT COUNT(*) FROM M_HYOKA WHERE SubjectCd = 1")), CLng(Db("SELECT COUNT(*) FROM M_HYOKA WHERE KantenCd NOT IN (11, 12, 13)"))})
    End Sub

    <Fact>
    Public Sub 担当教科の登録が無い担任は印刷の教科をどれも選べる()
        Using f = Open()
            Dim blnAll As Boolean = False
            Dim tm = OkWhenOpen(Of F_WHEREGAKUSYU)(Sub(d)
                                                        ' With no subject registration for the teacher, all
                                                        ' nine subject boxes must be both enabled and
                                                        ' checked. Only subject 1 is kept so the printed
                                                        ' report stays small.
                                                        blnAll = Enumerable.Range(1, 9).Select(Function(i) CType(d.Controls.Find("chkSubject" & i, True)(0), CheckBox)).All(Function(c) c.Enabled AndAlso c.Checked)
                                                        教科だけ(d, 1)
                                                    End Sub)
            Run(f, "OnPrintButton")
            tm.Stop()
            Assert.True(blnAll)
        End Using
    End Sub

    <Fact>
    Public Sub 印刷は児童の範囲と選んだ教科の行を出し選ばない学期は出さない()
        Using f = Open()
            f.lstJido.SelectedValue = _Ids(0)
            Dim tm = OkWhenOpen(Of F_WHEREGAKUSYU)(Sub(d)
                                                        ' Pupils 2–3 with subjects 1 and 2 give four rows,
                                                        ' two per pupil. LastSubject is 1 only on each
                                                        ' pupil's last subject row, and the report runs to
                                                        ' two pages.
                                                        P(d, "rdbDisp2").Checked = True
                                                        P(d, "txtSyusekiF").Value = 2 : P(d, "txtSyusekiT").Value = 3
                                                        教科だけ(d, 1, 2)
                                                        d.chkGakki1.Checked = True : d.chkGakki2.Checked = False : d.chkGakki3.Checked = False : d.chkGakki9.Checked = True
                                                    End Sub)
            Run(f, "OnPrintButton")
            tm.Stop()
            Assert.Equal({"2", "2", "3", "3"}, Rows.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Syuseki"))).ToArray)
            Assert.Equal({"0", "1"}, {CStr(Rows.Rows(0)("LastSubject")), CStr(Rows.Rows(1)("LastSubject"))})
            Assert.NotEmpty(Printed.Document.Pages)
            Assert.Equal(2, Printed.Document.Pages.Count)
            ' With term 2 unchecked its column is hidden and the year column moves to 0.9 right of
            ' the term-1 column.
            Assert.False(Printed.Detail1.Controls("Kanten1Deki2").Visible)
            Assert.True(Printed.Detail1.Controls("Kanten1Deki1").Visible)
            Assert.Equal(Printed.Detail1.Controls("Kanten1Yoku1").Left + 0.9!, Printed.Detail1.Controls("Kanten1Nenkan").Left, 3)

            ' The other range choice with subject 1 prints only pupil 1's row. Kanten 1 at 100%
            ' marks Yoku1 and kanten 2 at 60% marks Deki1.
            tm = OkWhenOpen(Of F_WHEREGAKUSYU)(Sub(d)
                                                        P(d, "rdbDisp1").Checked = True : 教科だけ(d, 1)
                                                    End Sub)
            Run(f, "OnPrintButton")
            tm.Stop()
            Assert.Equal({"1", "○", "○"}, {CStr(Rows.Rows(0)("Syuseki")), CStr(Rows.Rows(0)("Kanten1Yoku1")), CStr(Rows.Rows(0)("Kanten2Deki1"))})
            Assert.Equal("国語", CType(Printed.txtSubject, GrapeCity.ActiveReports.SectionReportModel.Label).Text)
        End Using
    End Sub

    <Fact>
    Public Sub Excelは児童ごとに番号と名前のシートを作り選ばない学期は出さない()
        ' P_DBPass lies under the per-test temp folder, so the fixed file name cannot clash
        ' between tests.
        Dim strFile As String = IO.Path.Combine(Path.P_DBPass, "gk.xlsx")
        Using f = Open()
            f.lstJido.SelectedValue = _Ids(0)
            Dim tm = OkWhenOpen(Of F_WHEREGAKUSYU)(Sub(d)
                                                        P(d, "rdbDisp1").Checked = True : 教科だけ(d, 1)
                                                        d.chkGakki1.Checked = False : d.chkGakki2.Checked = True : d.chkGakki3.Checked = False : d.chkGakki9.Checked = False
                                                    End Sub)
            ' Finds the save dialog by its title and looks for the path combo among its top-level
            ' controls and their direct children. It types the target path and presses the
            ' dialog's accept button.
            AddHandler tm.Tick, Sub()
                                    For Each dlg In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Text = "保存先を指定してください").ToList
                                        Dim cmb = dlg.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".xlsx"))
                                        cmb.Text = strFile
                                        CType(dlg.AcceptButton, Button).PerformClick()
                                    Next
                                End Sub
            Run(f, "OnExcelButton")
            tm.Stop()
        End Using
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim wb = NPOI.SS.UserModel.WorkbookFactory.Create(fs)
            ' One pupil is chosen, so the workbook holds a single sheet named by MeiboNo followed
            ' by name.
            Assert.Equal(1, wb.NumberOfSheets)
            Dim sh = wb.GetSheetAt(0)
            Dim j As JD_BASE = New LIST_JD_BASE(ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_TC, 組).FindList(組).First(Function(x) x.JidoId = _Ids(0))
            Assert.Equal(j.MeiboNo & j.Name, sh.SheetName)
            Assert.Equal("学習の記録", sh.GetRow(0).GetCell(0).StringCellValue)
            Assert.Equal("国語", sh.GetRow(5).GetCell(0).StringCellValue)
            ' 2学期だけ：見出しは C 列に 2学期、1学期の○(観点1 の A) は出さない
            Assert.Equal(ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 2).NmGaki, sh.GetRow(3).GetCell(2).StringCellValue)
            ' The seeded ○ is in term 1, so with only term 2 chosen that cell is missing or empty.
            Assert.True(sh.GetRow(5).GetCell(2) Is Nothing OrElse sh.GetRow(5).GetCell(2).ToString = "")
        End Using
    End Sub

End Class
