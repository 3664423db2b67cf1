Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComClass
Imports PRJ_Syoken

''' <summary>
''' 024 日常の記録（所見用）：先生 T0001 の 4年1組（初期データの5人）で、F_Syoken の表示・編集・クリア・印刷・Excel・一覧表、
''' F_SyokenL の編集・クリア・語尾変換・印刷・Excel、SyokenPrintData の範囲・転校生・帳票名を確かめる
''' </summary>
Public Class SyokenTests
    Implements IDisposable

    ''' <summary>
    ''' The same class id is used by SelectClass and by every CL reload, so all helpers read the
    ''' same class.
    ''' </summary>
    Private Const 組 As String = "C2026040101"
    ''' <summary>
    ''' Shared so that the timer lambda in OkWhenOpen and the test body see the same report; each
    ''' print overwrites it with the report taken from the viewer.
    ''' </summary>
    Private Shared Printed As GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' xUnit creates a new instance per test, so each test gets its own temp database. SelectClass
    ''' looks the class up in G_TC, so it runs after OpenDatabase and SelectTeacher.
    ''' </summary>
    Public Sub New()
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "syoken" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Menu.Start.SelectTeacher("T0001", 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData("T0001", 組))
        ' Every confirmation through clsMsg is answered Yes without showing a dialog; Dispose puts
        ' a real MessageBox back.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) DialogResult.Yes
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restoring the real box keeps later tests in the same process from inheriting the
        ' automatic answer.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) MessageBox.Show(o, t, c, b, i)
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>データベースに入っている学級の記録（読み直し）</summary>
    Private Shared Function Saved() As CL
        ' A new CL is built on every call, so callers see what is stored rather than what an open
        ' form holds in memory.
        Return New CL(ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, Nothing, "T0001", 組, ComShare.CS.clsCst.メニューNO.所見用)
    End Function

    ''' <summary>名簿順 n 番目の児童に学期 gaki の記録を入れて保存する</summary>
    Private Shared Sub Seed(ByVal n As Integer, ByVal gaki As Integer, ByVal study As String, ByVal life As String)
        Dim cl = Saved()
        ' n is a zero-based index into the roster list, so Seed(1, 2, …) writes term 2 for the
        ' second child.
        Dim j = cl.L_JD_BASE.LIST(n)
        cl.L_JD_INFO.SetData(New JD_INFO With {.JidoId = j.JidoId, .Gaki = gaki, .Study = study, .Life = life})
        ' The SetData record is only staged until updateD_JIDO_INFO writes it.
        cl.L_JD_INFO.updateD_JIDO_INFO()
    End Sub

    Private Shared Function Note(ByVal n As Integer, ByVal gaki As Integer) As JD_INFO
        Dim cl = Saved()
        ' Looks the record up by term, then by the n-th child's id, through a freshly loaded CL.
        Return cl.L_JD_INFO.FindData(gaki, cl.L_JD_BASE.LIST(n).JidoId)
    End Function

    Private Shared Function Run(ByVal f As Object, ByVal strName As String, ParamArray args() As Object) As Object
        ' Reaches private handlers such as txtGakusyu1_Validated. The method is matched by name
        ' and argument count; if several overloads share that count, the first one found is used.
        Dim m = f.GetType().GetMethods(BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).First(Function(x) x.Name = strName AndAlso x.GetParameters.Length = args.Length)
        Return m.Invoke(f, args)
    End Function

    Private Shared Function Prop(Of T)(ByVal o As Object, ByVal strName As String) As T
        ' Reads a property by name, non-public included, to get a control when the form's static
        ' type doesn't expose it.
        Return CType(o.GetType().GetProperty(strName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(o), T)
    End Function

    ''' <summary>出力条件で「出席番号」（全員の範囲）を選ぶ</summary>
    Private Shared Sub 全員(ByVal d As Form)
        Prop(Of RadioButton)(d, "rdbDisp2").Checked = True
    End Sub

    Private Shared Function Open(Of T As {Form, New})() As T
        ' DoEvents lets load-time work and layout that were posted by Show run before the test
        ' touches controls.
        Dim f As New T()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>ダイアログ T が開いたら act してから OK、ComViewer は帳票を取って閉じ、保存ダイアログには strFile を入れる</summary>
    Private Shared Function OkWhenOpen(Of T As Form)(ByVal act As Action(Of T), Optional ByVal strFile As String = Nothing) As Timer
        ' Each tick handles three kinds of window: condition dialogs of type T, report viewers,
        ' and the save dialog. The timer is returned so the caller can stop it once the blocking
        ' call returns.
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each dlg In Application.OpenForms.OfType(Of T).ToList
                                    act(dlg)
                                    ' btnOK_Click is private to ComHimaSubFormA, so it is taken
                                    ' from that base type and invoked with a null sender.
                                    GetType(ComControl.ComHimaSubFormA).GetMethod("btnOK_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlg, {Nothing, EventArgs.Empty})
                                Next
                                For Each v In Application.OpenForms.OfType(Of ComReport.ComViewer).ToList
                                    ' The report is taken out of the viewer's private _Report
                                    ' field before closing, so the test can inspect its DataSource
                                    ' and pages.
                                    Printed = CType(v.GetType().GetField("_Report", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(v), GrapeCity.ActiveReports.SectionReport)
                                    v.Close()
                                Next
                                For Each dlg In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Text = "保存先を指定してください").ToList
                                    ' Searches the dialog's children and their children for the
                                    ' combo box whose text ends in ".xlsx", writes strFile into it
                                    ' and presses the dialog's accept button.
                                    Dim cmb = dlg.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".xlsx"))
                                    cmb.Text = strFile
                                    CType(dlg.AcceptButton, Button).PerformClick()
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    Private Shared Function Cells(ByVal strFile As String) As List(Of String)()
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim wb = NPOI.SS.UserModel.WorkbookFactory.Create(fs)
            ' Returns one list per sheet holding every cell's string form, so tests can check both
            ' the sheet count and the sheet contents.
            Return Enumerable.Range(0, wb.NumberOfSheets).Select(Function(i) wb.GetSheetAt(i).Cast(Of NPOI.SS.UserModel.IRow).SelectMany(Function(r) r.Cells).Select(Function(c) c.ToString).ToList).ToArray
        End Using
    End Function

    <Fact>
    Public Sub 児童を選ぶと六つの欄に出し_書いた所見は児童を替えると保存される()
        ' Child index 1 gets term-2 text only, so the form should fill just the term-2 boxes.
        Seed(1, 2, "二学期の学習", "二学期の生活")
        Using f = Open(Of F_Syoken)()
            f.lstJido.SelectedIndex = 1
            Application.DoEvents()
            ' Term-1 boxes are empty and term-2 boxes hold the seeded text.
            Assert.Equal({"", "二学期の学習", "", "二学期の生活"}, {f.txtGakusyu1.Text, f.txtGakusyu2.Text, f.txtSeikatsu1.Text, f.txtSeikatsu2.Text})
            f.txtGakusyu3.Text = "三学期の学習"
            ' Validated fires only on a real focus change, so the handler is called directly. The
            ' sender is txtGakusyu3, and the later Note(1, 3) check confirms that the term-3 text
            ' is stored.
            Run(f, "txtGakusyu1_Validated", f.txtGakusyu3, EventArgs.Empty)
            f.txtSeikatsu1.Text = "一学期の生活"
            Run(f, "txtSeikatsu1_Validated", f.txtSeikatsu1, EventArgs.Empty)
            ' Switching children is where the edits must be written; the term-3 box then shows
            ' child 0's empty record.
            f.lstJido.SelectedIndex = 0
            Application.DoEvents()
            Assert.Equal("", f.txtGakusyu3.Text)
        End Using
        ' Checked after the form is disposed, through a fresh CL.
        Assert.Equal("三学期の学習", Note(1, 3).Study)
        Assert.Equal("一学期の生活", Note(1, 1).Life)
    End Sub

    <Fact>
    Public Sub 保存して閉じる右上のボタンはキャンセルでなくメニューに戻ると出す()
        Using f = Open(Of F_Syoken)()
            Assert.Equal("メニューに戻る", f.btnClose.ImageName)
        End Using
    End Sub

    <Fact>
    Public Sub クリアは選んだ児童の三学期分を空にして保存する()
        Seed(0, 1, "学習", "生活")
        Seed(0, 3, "学習3", "生活3")
        ' Child 1 is seeded as an untouched neighbour, to show that the clear affects only the
        ' selected child.
        Seed(1, 1, "ほかの子", "")
        Using f = Open(Of F_Syoken)()
            f.lstJido.SelectedIndex = 0
            Run(f, "btnClear_Click", Nothing, EventArgs.Empty)
            Assert.Equal("", f.txtGakusyu3.Text)
        End Using
        ' Term 2 of child 0 was never seeded; it is included so that all three terms of the
        ' cleared child are checked.
        Assert.Equal({"", "", "", ""}, {Note(0, 1).Study, Note(0, 1).Life, Note(0, 3).Study, Note(0, 2).Life})
        Assert.Equal("ほかの子", Note(1, 1).Study)
    End Sub

    <Fact>
    Public Sub 印刷は学期別でR_SyokenGakki_個人別でR_SyokenSeito()
        Seed(0, 1, "よく発表した。", "係をがんばった。")
        Using f = Open(Of F_Syoken)()
            ' The timer answers F_Where with the by-term layout and the whole-class range and
            ' presses OK; the viewer that follows is closed and its report kept in Printed.
            Dim tm = OkWhenOpen(Of F_Where)(Sub(d)
                                                           d.rdbSelectGaki.Checked = True
                                                           全員(d)
                                                       End Sub)
            ' OnPrintButton returns only after the dialogs close, so tm.Stop just ends the
            ' polling.
            Run(f, "OnPrintButton")
            tm.Stop()
            Dim r1 = Assert.IsType(Of R_SyokenGakki)(Printed)
            Dim t1 = CType(r1.DataSource, DataTable)
            ' One row per child in the seeded class of five.
            Assert.Equal(5, t1.Rows.Count)
            Assert.Equal("よく発表した。", t1.Rows(0)("Gakusyu"))
            Assert.NotEmpty(r1.Document.Pages)
            tm = OkWhenOpen(Of F_Where)(Sub(d)
                                                           d.rdbSelectKojin.Checked = True
                                                           全員(d)
                                                       End Sub)
            Run(f, "OnPrintButton")
            tm.Stop()
            Dim r2 = Assert.IsType(Of R_SyokenSeito)(Printed)
            Assert.Equal("係をがんばった。", CType(r2.DataSource, DataTable).Rows(0)("Seikatsu1"))
            ' The per-child layout prints one page per child: five pages.
            Assert.Equal(5, r2.Document.Pages.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Excelは学期別で一人一行_個人別で一人一枚()
        Seed(0, 1, "よく発表した。", "係をがんばった。")
        Dim strGaki = IO.Path.Combine(Path.P_DBPass, "gaki.xlsx")
        Dim strKojin = IO.Path.Combine(Path.P_DBPass, "kojin.xlsx")
        ' Messages are answered OK instead of Yes during the exports.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) DialogResult.OK
        Using f = Open(Of F_Syoken)()
            Dim tm = OkWhenOpen(Of F_Where)(Sub(d)
                                                           d.rdbSelectGaki.Checked = True
                                                           全員(d)
                                                       End Sub, strGaki)
            Run(f, "OnExcelButton")
            tm.Stop()
            tm = OkWhenOpen(Of F_Where)(Sub(d)
                                                           d.rdbSelectKojin.Checked = True
                                                           全員(d)
                                                       End Sub, strKojin)
            Run(f, "OnExcelButton")
            tm.Stop()
        End Using
        Dim g = Cells(strGaki)
        ' The by-term export writes a single sheet.
        Assert.Single(g)
        Assert.Contains("よく発表した。", g(0))
        ' The test expects exactly one cell per child containing 番 followed by a full-width space,
        ' so the five children give five.
        Assert.Equal(5, g(0).Where(Function(s) s.Contains("番　")).Count)
        Dim k = Cells(strKojin)
        ' The per-child export writes one sheet per child.
        Assert.Equal(5, k.Length)
        Assert.Contains("係をがんばった。", k(0))
    End Sub

    <Fact>
    Public Sub 一覧表入力は保存してから開き_閉じた後に読み直す()
        Using f = Open(Of F_Syoken)()
            f.lstJido.SelectedIndex = 0
            f.txtGakusyu1.Text = "先に書いた"
            Run(f, "txtGakusyu1_Validated", f.txtGakusyu1, EventArgs.Empty)
            Dim seen As String = Nothing
            Dim tm As New Timer With {.Interval = 200}
            ' While the list form is open, the tick records what the database holds, edits a cell,
            ' saves through OnCloseButton and closes the form.
            AddHandler tm.Tick, Sub()
                                    For Each l In Application.OpenForms.OfType(Of F_SyokenL).ToList
                                        ' Reading here, while the list is still open, shows
                                        ' whether the typed text was stored before the list
                                        ' opened.
                                        seen = Note(0, 1).Study
                                        ' Sheet row = child index + 1 and column 2 is the study
                                        ' text, so (1, 2) is child 0's term-1 study.
                                        l.sprBody_Sheet1.Models.Data.SetValue(1, 2, "一覧で直した")
                                        Run(l, "OnCloseButton")
                                        l.Close()
                                    Next
                                End Sub
            tm.Start()
            Run(f, "btnIchiranhyo_Click", Nothing, EventArgs.Empty)
            tm.Stop()
            Assert.Equal("先に書いた", seen)
            ' The text box shows the list's edit, so the form reloads after the list closes.
            Assert.Equal("一覧で直した", f.txtGakusyu1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub 一覧は学期の所見を表に出し_閉じると保存_クリアは全員を空にする()
        Seed(2, 1, "三番目", "")
        Using f = Open(Of F_SyokenL)()
            Dim d = f.sprBody_Sheet1.Models.Data
            ' Seeded child index 2 appears at row 3, column 2, confirming row = index + 1.
            Assert.Equal("三番目", d.GetValue(3, 2))
            ' Child index 3 has no record, so its cell is Nothing rather than "".
            Assert.Null(d.GetValue(4, 2))
            ' Column 3 is the life text; row 4 is child index 3, as the Note(3, 1) check confirms.
            d.SetValue(4, 3, "四番目の生活")
            Run(f, "OnCloseButton")
            Assert.Equal("四番目の生活", Note(3, 1).Life)
            Run(f, "btnClear_Click", Nothing, EventArgs.Empty)
        End Using
        ' Checked after the form closes: both the seeded text and the newly saved text are empty
        ' once the clear has run.
        Assert.Equal({"", ""}, {Note(2, 1).Study, Note(3, 1).Life})
    End Sub

    <Fact>
    Public Sub 印刷_Excel_語尾の変換_元に戻す_やり直しは重ならずに押せる()
        Using f = Open(Of F_SyokenL)()
            ComControlTests.重ならずに見える(f, "btnPrint", "btnExcel", "btnWordChanged", "btnUndo", "btnRedo")
            ' btnWordChanged is left out of the visible count, so four names are counted.
            Assert.Equal(4, {"btnPrint", "btnExcel", "btnUndo", "btnRedo"}.Count(Function(n) f.Controls.Find(n, True)(0).Visible))
        End Using
    End Sub

    <Fact>
    Public Sub 語尾変換は選択中の児童だけ_全児童なら全員を変える()
        Seed(0, 1, "できました。", "")
        Seed(1, 1, "できました。", "います。")
        ' Runs once for the selected child only and once for all children, each with a freshly
        ' opened form.
        For Each allJido In {False, True}
            Using f = Open(Of F_SyokenL)()
                ' Row 2 is child index 1, the only child seeded with both texts.
                f.sprBody_Sheet1.ActiveRowIndex = 2
                Dim tm = OkWhenOpen(Of PRJ_Sido.F_EndWordChangedSettei)(Sub(d) Prop(Of RadioButton)(d, If(allJido, "rdbSelectAllJido", "rdbSelectJido")).Checked = True)
                Run(f, "btn_SidoWordChanged_Click", Nothing, EventArgs.Empty)
                tm.Stop()
                ' Row 1 (child 0) changes from "できました。" to "できた。" only when all children are
                ' chosen.
                Assert.Equal(If(allJido, "できた。", "できました。"), f.sprBody_Sheet1.Models.Data.GetValue(1, 2))
                ' The selected child's study and life texts change in both runs.
                Assert.Equal({"できた。", "いる。"}, {f.sprBody_Sheet1.Models.Data.GetValue(2, 2), f.sprBody_Sheet1.Models.Data.GetValue(2, 3)})
            End Using
        Next
    End Sub

    <Fact>
    Public Sub 一覧の印刷とExcelは学期別()
        Seed(0, 1, "表から印刷", "")
        Dim strFile = IO.Path.Combine(Path.P_DBPass, "list.xlsx")
        Using f = Open(Of F_SyokenL)()
            ' The assignment changes nothing; it just lets OkWhenOpen press OK with the dialog's
            ' defaults.
            Dim tm = OkWhenOpen(Of F_WhereI)(Sub(d) d.Text = d.Text)
            Run(f, "OnPrintButton")
            tm.Stop()
            Assert.Equal("表から印刷", CType(Assert.IsType(Of R_SyokenGakki)(Printed).DataSource, DataTable).Rows(0)("Gakusyu"))
            ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) DialogResult.OK
            tm = OkWhenOpen(Of F_WhereI)(Sub(d) d.Text = d.Text, strFile)
            Run(f, "OnExcelButton")
            tm.Stop()
        End Using
        ' The first sheet of the list export contains the seeded study text.
        Assert.Contains("表から印刷", Cells(strFile)(0))
    End Sub

    <Fact>
    Public Sub 一覧の印刷の条件画面は印刷の設定と題を出す()
        Dim strTitle As String = Nothing
        Using f = Open(Of F_SyokenL)()
            ' The title is captured before OK closes the dialog.
            Dim tm = OkWhenOpen(Of F_WhereI)(Sub(d) strTitle = d.Text)
            Run(f, "OnPrintButton")
            tm.Stop()
        End Using
        Assert.Equal("印刷の設定", strTitle)
    End Sub

    ''' <summary>SyokenPrintData（学期 1、名簿 lo～hi）</summary>
    Private Shared Function PrintData(ByVal lo As Integer, ByVal hi As Integer) As SyokenPrintData
        Dim cl = Saved()
        ' MinMeiboNo and MaxMeiboNo are roster numbers, not list indexes; callers pass 1 and 99 to
        ' cover everyone, or real MeiboNo values.
        Return New SyokenPrintData With {.C_TC = ComDB.DBGlobal.G_TC, .C_CL = cl, .ClassId = 組, .ClassName = "4 年 1 組", .Nen = 4, .Gaki = 1, .MinMeiboNo = lo, .MaxMeiboNo = hi}
    End Function

    <Fact>
    Public Sub 印刷データは名簿の範囲内で転校生を除き_記録の無い児童は空欄()
        Dim cl = Saved()
        Dim j = cl.L_JD_BASE.LIST(2)
        ' Marks child index 2 as transferred and saves it, so that child must be dropped even
        ' though its roster number lies inside the range.
        j.TenFlg = 1
        cl.L_JD_BASE.SetData(j)
        cl.L_JD_BASE.updateD_JIDO(New ComTeacher.TC_INFO With {.TeacherId = "T0001"})
        Seed(1, 1, "記録あり", "")
        ' The range from child 1's to child 3's roster number covers indexes 1–3; without the
        ' transferred child, 1 and 3 remain.
        Dim p = PrintData(cl.L_JD_BASE.LIST(1).MeiboNo, cl.L_JD_BASE.LIST(3).MeiboNo)
        Dim t = p.GetPrintDataGaki()
        Assert.Equal({cl.L_JD_BASE.LIST(1).JidoId, cl.L_JD_BASE.LIST(3).JidoId}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("JidoId"))))
        Assert.Equal("記録あり", t.Rows(0)("Gakusyu"))
        ' Child 3 has no record, so its cell is DBNull rather than empty text.
        Assert.Equal(DBNull.Value, t.Rows(1)("Gakusyu"))
        ' The per-child data uses the same range and transfer filter, so it also has two rows.
        Assert.Equal(2, p.GetPrintDataSeito().Rows.Count)
    End Sub

    <Fact>
    Public Sub 学期別の印刷は長い所見の行を伸ばして下の罫線を下げる()
        ' 16 characters repeated 12 times gives 192 characters, enough to wrap past one default
        ' row.
        Seed(0, 1, String.Concat(Enumerable.Repeat("漢字の練習をよくがんばりました。", 12)), "")
        Using rpt As New R_SyokenGakki With {.DataSource = PrintData(1, 99).GetPrintDataGaki()}
            rpt.Run()
            Dim page = rpt.Document.Pages(0).Image
            ' 左余白のすぐ右（番号の字の左）で、見出しの下にある最初の黒い点＝一人目の行の下の罫線。既定の行の高さ（余白 0.5＋見出し 1.0＋行 0.9 インチ）より下にある
            Dim y = Enumerable.Range(CInt(1.6 * 96), page.Height - CInt(1.6 * 96)).First(Function(i) page.GetPixel(CInt(0.57 * 96), i).GetBrightness() < 0.5)
            ' At 96 pixels per inch the default line would sit at 2.4 × 96 = 230.4 px, so the line
            ' must lie lower than about 240 px. The scan starts at CInt(153.6) = 154 px in column
            ' CInt(54.72) = 55.
            Assert.True(y > 2.4 * 96 + 10, y.ToString)
        End Using
    End Sub

    <Fact>
    Public Sub 担任の帳票名には受け持ち教科をつなげて付ける()
        ComDB.DBGlobal.G_TC.L_TC_SENKA.LIST.Add(New ComTeacher.TC_SENKA With {.TeacherId = "T0001", .Nen = 4, .SubjectCd = 1})
        ComDB.DBGlobal.G_TC.L_TC_SENKA.LIST.Add(New ComTeacher.TC_SENKA With {.TeacherId = "T0001", .Nen = 4, .SubjectCd = 3})
        Dim t = PrintData(1, 99).GetPrintDataGaki()
        Assert.Equal("日常の記録（所見用）【国語・算数】", t.Rows(0)("ReportName"))
    End Sub

    <Fact>
    Public Sub 個人別の印刷は欄に入る長さの所見を終わりまで出す()
        ' 欄（幅 3.0・高さ 2.6 インチ、10pt）は ＭＳ ゴシック なら 21 字×18 行入る。320 字が欄の下で切れると、最後の字を除いた所見と同じ絵になる
        Dim text = String.Concat(Enumerable.Repeat("算数の面積の学習では、図を分けて考える方法を友達に説明し、", 12)).Substring(0, 319) & "終"
        ' Each call reseeds child 0's term-1 study, prints that child's per-child report and
        ' returns page 0 as BMP bytes.
        Dim page = Function(study As String)
                       Seed(0, 1, study, "")
                       Using rpt As New R_SyokenSeito With {.DataSource = PrintData(1, 1).GetPrintDataSeito()}, ms As New IO.MemoryStream()
                           rpt.Run()
                           rpt.Document.Pages(0).Image.Save(ms, Drawing.Imaging.ImageFormat.Bmp)
                           Return ms.ToArray()
                       End Using
                   End Function
        ' Raw bytes are compared, so any pixel of the final character that is drawn makes the
        ' arrays differ.
        Assert.False(page(text).SequenceEqual(page(text.Substring(0, 319))))
    End Sub

End Class
