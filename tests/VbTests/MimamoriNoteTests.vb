Imports System.Reflection
Imports Xunit
Imports ComClass
Imports ComShare.GL
Imports PRJ_MimamoriNote

''' <summary>
''' 045 みまもりノート（F_MimamoriNote・TokoPanel・TokoItem・F_AddTag・F_SelectSensei・R_Mimamori）。
''' 初期データ（先生 T0001・4年1組・児童5人・タグ 学習/生活/友人関係/健康/家庭）の一時データベースで、先生ログインとして開く。
''' </summary>
Public Class MimamoriNoteTests
    Implements IDisposable

    ''' <summary>
    ''' Drives the みまもりノート forms against a fresh temporary database per test, logged in as teacher
    ''' T0001 on 2026-04-01 with class C2026040101 selected. The constructor also replaces the
    ''' message-box handler so prompts answer themselves, and it picks the child with the lowest
    ''' MeiboNo for the tests to use. Tests call private handlers through reflection (Run) and check
    ''' both the form's controls and the D_MIMAMORI rows read back by Db. Dialogs that open modally
    ''' inside a handler are filled and closed by a 200 ms WinForms Timer. Dispose puts back the
    ''' real message box and disconnects.
    ''' </summary>
    Private Const 先生 As String = "T0001", 組 As String = "C2026040101"
    ''' <summary>
    ''' Child with the lowest MeiboNo; every post inserted by AddNote belongs to this child, and
    ''' tests pass it to SetJidoInfo.
    ''' </summary>
    Private ReadOnly _Jido As JD_BASE

    Public Sub New()
        ' A new GUID folder per test instance keeps each test's database separate from the others.
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "mm" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, 組))
        ' Answers OK when the only button is OK and Yes otherwise, so confirmations such as delete
        ' go ahead without blocking the test.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) If(b = MessageBoxButtons.OK, DialogResult.OK, DialogResult.Yes)
        _Jido = New LIST_JD_BASE(ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_TC, 組).FindList(組).OrderBy(Function(j) j.MeiboNo).First
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restores a handler that shows a real MessageBox, with the owner when one is given.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) If(o Is Nothing, MessageBox.Show(t, c, b, i), MessageBox.Show(o, t, c, b, i))
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>
    ''' With blnTeacher False, P_TC_INFO is left unset and the form opens as a non-teacher login.
    ''' DoEvents lets Load-time work finish before the caller asserts.
    ''' </summary>
    Private Shared Function Open(Optional ByVal blnTeacher As Boolean = True) As F_MimamoriNote
        Dim f As New F_MimamoriNote
        If blnTeacher Then f.P_TC_INFO = ComDB.DBGlobal.G_TC.D_TC_INFO
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Run(ByVal o As Object, ByVal strName As String, ParamArray args() As Object) As Object
        ' Only non-public instance methods are searched. For an unknown or public name GetMethod
        ' returns Nothing, and the call then throws a NullReferenceException.
        Return o.GetType.GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
    End Function

    ''' <summary>
    ''' Opens its own connection for each query and disconnects in Finally even when Fill throws.
    ''' Returns the first column of the first row, or Nothing when no row matches.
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

    ''' <summary>日付・タグを指定した投稿を直接入れる</summary>
    Private Sub AddNote(ByVal no As Integer, ByVal d As Date, ByVal strTag As String)
        ComDB.DBGlobal.G_DB.Connect()
        Try
            ' Values are positional: TokoNo, the child's JidoId, teacher 鈴木, an empty field,
            ' comment "n" & no, year, month, day, TagFlag, and an empty field. For example,
            ' AddNote(2, Today, "0000100000") stores comment n2 with only the fifth flag set.
            ComDB.DBGlobal.G_DB.Execute(String.Format("INSERT INTO D_MIMAMORI VALUES ({0}, '{1}', '鈴木', '', 'n{0}', {2}, {3}, {4}, '{5}', '')", no, _Jido.JidoId, d.Year, d.Month, d.Day, strTag))
        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try
    End Sub

    Private Shared Function Items(ByVal f As F_MimamoriNote) As List(Of TokoItem)
        ' Returns the panel's children in control order; the tests rely on that order showing the
        ' newest post first.
        Return f.TokoPanel1.Controls.OfType(Of TokoItem).ToList
    End Function

    ''' <summary>開いたダイアログ T に act してから OK で閉じ、プレビューは帳票を取って閉じるタイマー</summary>
    Private Shared Function OkWhenOpen(Of T As Form)(ByVal act As Action(Of T)) As Timer
        ' The Tick event runs on the UI thread while the modal dialog's message loop is running.
        ' This lets the callback reach a dialog that the handler under test is still waiting on.
        ' Callers must Stop the timer once the call returns.
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each dlg In Application.OpenForms.OfType(Of T).ToList
                                    act(dlg)
                                    ' btnOK_Click is non-public and declared on the
                                    ' ComHimaSubFormA base, so it is looked up on that type rather
                                    ' than on T.
                                    GetType(ComControl.ComHimaSubFormA).GetMethod("btnOK_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlg, {Nothing, EventArgs.Empty})
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    Private Shared Sub Check(ByVal dlg As Form, ParamArray nos() As Integer)
        For Each n In nos
            ' Searches nested controls for chkTag & n. If the box is absent, index 0 throws. For
            ' example, Check(d, 2, 5) ticks chkTag2 and chkTag5.
            CType(dlg.Controls.Find("chkTag" & n, True)(0), CheckBox).Checked = True
        Next
    End Sub

    <Fact>
    Public Sub 投稿は児童と先生と本文がそろって押せ先頭に出てDに入る()
        Using f = Open()
            f.txtComment.Text = "よく発表した"
            ' Comment text alone does not enable posting; a child must also be set and
            ' EnableTokoButton re-evaluated.
            Assert.False(f.btnTokou.Enabled)
            Run(f, "SetJidoInfo", _Jido)
            Run(f, "EnableTokoButton")
            Assert.True(f.btnTokou.Enabled)
            Run(f, "btnToko_Click", Nothing, EventArgs.Empty)
            Assert.Equal("よく発表した", Items(f)(0).Contents.Comment)
            Assert.Equal(_Jido.JidoId, CStr(Db("SELECT JidoId FROM D_MIMAMORI WHERE Comment = 'よく発表した'")))
            Assert.Equal(String.Empty, f.txtComment.Text)
        End Using
    End Sub

    <Fact>
    Public Sub 最新の投稿は先生ログインのときだけ範囲の先頭に出る()
        Using f = Open()
            ' The 最新の投稿 entry is offered only when teacher info is present, which shifts the other
            ' range entries down by one.
            Assert.Equal("最新の投稿", f.cmbRange.Items(0).ToString)
        End Using
        Using f = Open(False)
            Assert.Equal("１週間以内", f.cmbRange.Items(0).ToString)
            Assert.False(f.btnTokou.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub 範囲は投稿日で絞りページは10件ずつ()
        ' One post is two months old and eleven are dated today. So 1カ月以内 counts 11, 全件 counts 12,
        ' and at ten per page the second page shows items 11～12.
        AddNote(1, Date.Today.AddMonths(-2), "0000000000")
        For i As Integer = 2 To 12
            AddNote(i, Date.Today, "0000000000")
        Next
        Using f = Open()
            f.cmbRange.SelectedIndex = 2 ' １カ月以内
            Assert.Equal("11件中1～10件目を表示しています。", f.lblPage.Text)
            f.cmbRange.SelectedIndex = 5 ' 全件
            Assert.Equal("12件中1～10件目を表示しています。", f.lblPage.Text)
            f.TokoPanel1.NextPage()
            Assert.Equal("12件中11～12件目を表示しています。", f.lblPage.Text)
        End Using
    End Sub

    <Fact>
    Public Sub タグ追加はチェックしたRenNoでTagFlagを作り保存し絞り込みはRenNo引く1で見る()
        AddNote(1, Date.Today, "0000000000")
        AddNote(2, Date.Today, "0000100000")
        Using f = Open()
            Dim item = Items(f).First(Function(x) x.Contents.TokoNo = 1)
            ' Ticking RenNo 2 and 5 sets characters 2 and 5 of the flag, which gives 0100100000
            ' for post 1.
            Dim tm = OkWhenOpen(Of F_AddTag)(Sub(d) Check(d, 2, 5))
            Run(item, "ComButton1_Click", Nothing, EventArgs.Empty)
            ' Stopped before the next call so the old action is not applied to the filter dialog.
            tm.Stop()
            Assert.Equal("0100100000", CStr(Db("SELECT TagFlag FROM D_MIMAMORI WHERE TokoNo = 1")))

            ' Filtering on RenNo 2 checks flag character 2 (index RenNo-1). Post 1 now has it set,
            ' while post 2's 0000100000 sets only character 5, so only post 1 remains.
            tm = OkWhenOpen(Of F_AddTag)(Sub(d) Check(d, 2))
            Run(f, "btnFilter_Click", Nothing, EventArgs.Empty)
            tm.Stop()
            Assert.Equal({1}, Items(f).Select(Function(x) x.Contents.TokoNo).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub 削除ボタンで投稿が消える()
        AddNote(1, Date.Today, "0000000000")
        Using f = Open()
            ' The delete confirmation is answered Yes by the handler installed in the constructor.
            Run(Items(f)(0), "btnDelete_Click", Nothing, EventArgs.Empty)
            Assert.Empty(Items(f))
            Assert.Equal(0L, CLng(Db("SELECT COUNT(*) FROM D_MIMAMORI")))
        End Using
    End Sub

    <Fact>
    Public Sub 先生の登録は同じ名前を断り通常の先生は削除できる()
        Using d As New F_SelectSensei
            d.P_DB = New ComLib.DB.clsDB
            d.Show()
            Application.DoEvents()
            ' The second registration of the same name is refused, so only one row exists
            ' afterwards.
            For k As Integer = 1 To 2
                d.txtSensei.TextValue = "佐藤みまもり"
                Run(d, "btnToutoku_Click", Nothing, EventArgs.Empty)
            Next
            Assert.Equal(1L, CLng(Db("SELECT COUNT(*) FROM M_SENSEI WHERE TeacherNm = '佐藤みまもり'")))
            ' Finds the row whose column-1 Tag holds this teacher's TC_INFO, then clicks column 3
            ' of that row to delete it.
            Dim r As Integer = Enumerable.Range(0, d.FpSpread1_Sheet1.RowCount).First(Function(i) TypeOf d.FpSpread1_Sheet1.Cells(i, 1).Tag Is ComTeacher.TC_INFO AndAlso CType(d.FpSpread1_Sheet1.Cells(i, 1).Tag, ComTeacher.TC_INFO).TeacherNm = "佐藤みまもり")
            Run(d, "FpSpread1_CellClick", Nothing, New FarPoint.Win.Spread.CellClickEventArgs(Nothing, r, 3, 0, 0, MouseButtons.Left, False, False))
            Assert.Equal(0L, CLng(Db("SELECT COUNT(*) FROM M_SENSEI WHERE TeacherNm = '佐藤みまもり'")))
        End Using
    End Sub

    <Fact>
    Public Sub 印刷はプレビューにGetPrintDataの行を渡しExcelはひな形に書く()
        AddNote(1, Date.Today, "0100000000")
        Dim rows As DataTable = Nothing
        Dim strFile As String = IO.Path.Combine(Path.P_DBPass, "mm.xlsx")
        Using f = Open()
            Dim tm As New Timer With {.Interval = 200}
            ' Each tick handles whichever dialog is open. From the preview it copies the report's
            ' DataTable before closing the viewer. In the save dialog it puts strFile into the
            ' combo box whose text ends in .xlsx and presses the accept button.
            AddHandler tm.Tick, Sub()
                                    For Each v In Application.OpenForms.OfType(Of ComReport.ComViewer).ToList
                                        Dim rpt = GetType(ComReport.ComViewer).GetField("_Report", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(v)
                                        rows = CType(CType(rpt, GrapeCity.ActiveReports.SectionReport).DataSource, DataTable).Copy
                                        v.Close()
                                    Next
                                    For Each dlg In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Text = "保存先を指定してください").ToList
                                        Dim cmb = dlg.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".xlsx"))
                                        cmb.Text = strFile
                                        CType(dlg.AcceptButton, Button).PerformClick()
                                    Next
                                End Sub
            tm.Start()
            Run(f, "btnPrint_Click", Nothing, EventArgs.Empty)
            Run(f, "btnExcel_Click", Nothing, EventArgs.Empty)
            tm.Stop()
        End Using
        ' TagFlag 0100000000 sets the second tag, which is 生活 in the seeded order 学習/生活/…, and the
        ' teacher name 鈴木 gets 先生 appended.
        Assert.Equal({"4年1組", "n1", "生活", "鈴木先生"}, {CStr(rows.Rows(0)("NenKumi")), CStr(rows.Rows(0)("comment")), CStr(rows.Rows(0)("Tag")), CStr(rows.Rows(0)("Sensei"))})
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sh = NPOI.SS.UserModel.WorkbookFactory.Create(fs).GetSheetAt(0)
            ' In the workbook, H1 carries the output date and row 3 holds class (B), comment (F)
            ' and teacher (H).
            Assert.StartsWith("出力日：", sh.GetRow(0).GetCell(7).StringCellValue)
            Assert.Equal({"4年1組", "n1", "鈴木先生"}, {sh.GetRow(2).GetCell(1).StringCellValue, sh.GetRow(2).GetCell(5).StringCellValue, sh.GetRow(2).GetCell(7).StringCellValue})
        End Using
    End Sub

    <Fact>
    Public Sub 印刷の出力日と先生の列はA4の紙に収まる()
        Dim dt As New DataTable
        ' The report is fed a hand-built table with its column names, so no database or form is
        ' involved.
        For Each c In {"TokoDate", "OutputDate", "NenKumi", "Name", "comment", "Tag", "Sensei"}
            dt.Columns.Add(c)
        Next
        dt.Rows.Add("2026年12月15日（火）", "出力日：2026/12/15", "4年1組", "青木 一郎", "n1", "", "山田 花子先生")
        Dim rpt As New R_Mimamori With {.DataSource = dt}
        rpt.Run()
        Dim img As Bitmap = rpt.Document.Pages(0).Image
        ' 見出しの灰色の帯（と出力日）の右端が紙の端にかからない
        Dim right = Enumerable.Range(0, img.Width).Where(Function(x) Enumerable.Range(0, img.Height \ 4).Any(Function(y) img.GetPixel(x, y).ToArgb() <> Color.White.ToArgb())).Max()
        Assert.True(right < img.Width - 20, right & " / " & img.Width)
    End Sub

    <Fact>
    Public Sub 投稿の無いときのクラスごとは空の一覧で開く()
        ' All ten filter flags start False, which matches the tooltip saying no filtering is
        ' applied.
        Using f As New F_Class With {.P_DB = New ComLib.DB.clsDB, .P_TC_INFO = ComDB.DBGlobal.G_TC.D_TC_INFO, .P_Filter = New Boolean(9) {}}
            f.Show()
            Application.DoEvents()
            ' With no posts, no class is selected and the list is empty.
            Assert.Equal(-1, f.cmbClass.SelectedIndex)
            Assert.Equal("絞り込みは行っていません。", f.ToolTip1.GetToolTip(f.btnFilter))
            Assert.Empty(f.TokoPanel1.Controls.OfType(Of TokoItem))
        End Using
    End Sub

    <Fact>
    Public Sub クラスごとの学級は年と組で出す()
        AddNote(1, Date.Today, "0000000000")
        Using f As New F_Class With {.P_DB = New ComLib.DB.clsDB, .P_TC_INFO = ComDB.DBGlobal.G_TC.D_TC_INFO, .P_Filter = New Boolean(9) {}}
            f.Show()
            Application.DoEvents()
            Assert.Equal("4年1組", f.cmbClass.Text)
        End Using
    End Sub

    <Fact>
    Public Sub 選んだ児童の名前は名前のボタンに読める色で出る()
        Using f = Open()
            Run(f, "SetJidoInfo", _Jido)
            Using bmp As New Bitmap(f.btnSelectJido.Width, f.btnSelectJido.Height)
                f.btnSelectJido.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
                ' Counts pixels with brightness below 0.3; more than 20 such pixels means the name
                ' text is drawn dark enough to read.
                Dim dark = Enumerable.Range(0, bmp.Width * bmp.Height).Count(Function(i) bmp.GetPixel(i Mod bmp.Width, i \ bmp.Width).GetBrightness() < 0.3F)
                Assert.True(dark > 20, dark.ToString)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub 最新の投稿は前回閉じたときの最後の投稿から出す()
        AddNote(1, Date.Today, "0000000000")
        AddNote(2, Date.Today, "0000000000")
        Dim strLastNo As String
        Using f = Open()
            ' Closing records the last post number in P_LAST_NO. That value is then handed to a
            ' new form.
            Run(f, "btnClose_Click", Nothing, EventArgs.Empty)
            strLastNo = f.P_LAST_NO
        End Using
        AddNote(3, Date.Today, "0000000000")
        Using f As New F_MimamoriNote With {.P_TC_INFO = ComDB.DBGlobal.G_TC.D_TC_INFO, .P_LAST_NO = strLastNo}
            f.Show()
            Application.DoEvents()
            ' The list starts from the post that was last at close (n2) and adds the newer n3,
            ' newest first; n1 is left out.
            Assert.Equal({"n3", "n2"}, Items(f).Select(Function(i) i.Contents.Comment))
        End Using
    End Sub
End Class
