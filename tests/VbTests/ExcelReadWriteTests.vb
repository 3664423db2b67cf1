Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComShare.MS
Imports PRJ_ExcelReadWrite
Imports XL = Microsoft.Office.Interop.Excel

''' <summary>
''' 040 Excel 書出・読込：先生 T0001 の 4年1組・1学期で、データ区分ごとに 書出 → セルを書き換え → 読込 を F_ReadWriteSelect から行う
''' </summary>
Public Class ExcelReadWriteTests
    Implements IDisposable

    ''' <summary>
    ''' 先生 and 組 are the keys passed to SelectTeacher and L_TC_CLASS.FindData, so every test runs
    ''' against this one teacher and class.
    ''' </summary>
    Private Const 先生 As String = "T0001", 組 As String = "C2026040101"
    ''' <summary>
    ''' Captured when the instance is built, before the constructor swaps the handler, so Dispose
    ''' can put back whatever handler was active before this test.
    ''' </summary>
    Private ReadOnly _Saved As Func(Of IWin32Window, String, String, MessageBoxButtons, MessageBoxIcon, DialogResult) = clsMsg.MessageBoxHandler
    ''' <summary>
    ''' Gets the text of every message box shown during a test; tests join it into assertion
    ''' messages and search it for expected wording.
    ''' </summary>
    Private ReadOnly _Texts As New List(Of String)
    ''' <summary>
    ''' Filled only by Auto, one "cell:message" entry per error-list row, and never cleared by the
    ''' helpers, so a test that reads twice must clear it between checks.
    ''' </summary>
    Private ReadOnly _Errors As New List(Of String)
    ''' <summary>
    ''' A fresh folder per test instance, so exported workbooks and the database opened through
    ''' SetPath never collide between tests.
    ''' </summary>
    Private ReadOnly _Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "erw" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Owner for every screen opened through Open, and the parent of the error list shown in the
    ''' error-list test.
    ''' </summary>
    Private ReadOnly _Owner As New Form

    ''' <summary>
    ''' Setup runs in a fixed order: the data path goes to the unique temp folder, the database is
    ''' opened there, then teacher 先生 is chosen with 2026, 4, 1 and the class is looked up under
    ''' that teacher. Only after that is the message handler swapped, so a message raised during
    ''' setup still uses the saved handler.
    ''' </summary>
    Public Sub New()
        Menu.Start.SetPath(_Dir)
        Menu.Start.OpenDatabase()
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, 組))
        ' Every message box returns OK without blocking the test thread, and its text is recorded
        ' in _Texts.
        clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                       _Texts.Add(t)
                                       Return DialogResult.OK
                                   End Function
    End Sub

    ''' <summary>
    ''' Cleanup order: the message handler first, then all open forms, then the owner and the
    ''' database connection.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        clsMsg.MessageBoxHandler = _Saved
        ' ToList takes a copy, because disposing a form removes it from Application.OpenForms
        ' while the loop runs.
        For Each f In Application.OpenForms.OfType(Of Form).ToList
            f.Dispose()
        Next
        _Owner.Dispose()
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>
    ''' Opens a connection for a single statement and closes it straight away, so seed rows are
    ''' written before any screen reads them.
    ''' </summary>
    Private Shared Sub Sql(ByVal s As String)
        ComDB.DBGlobal.G_DB.Connect()
        ComDB.DBGlobal.G_DB.Execute(s)
        ComDB.DBGlobal.G_DB.DisConnect(True)
    End Sub

    Private Shared Function Scalar(ByVal s As String) As String
        ComDB.DBGlobal.G_DB.Connect()
        Dim dt = ComDB.DBGlobal.G_DB.Fill(s)
        ComDB.DBGlobal.G_DB.DisConnect(True)
        ' Joins the first column of every returned row with commas, so two rows 45 and 50 give
        ' "45,50" and no rows give "", which the tests use to assert that nothing was written.
        Return String.Join(",", From r As DataRow In dt.Rows Select CStr(r(0)))
    End Function

    ''' <summary>メニューと同じく、選んだ先生・学級・学期の TCN / CL で開く（親画面付き）</summary>
    Private Function Open(ByVal kubun As F_ReadWriteSelect.Enumデータ区分) As F_ReadWriteSelect
        ' Goes through the same menu entry a user would use, with the 評価入力 menu number; DirectCast
        ' throws if that entry returns any other form type.
        Dim f = DirectCast(Menu.F_Menu.Excel書出読込を開く(ComShare.CS.clsCst.メニューNO.評価入力, kubun), F_ReadWriteSelect)
        f.Owner = _Owner
        ' Show plus DoEvents lets the form's load and first paint finish before the test works on
        ' its controls.
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>act の間、ファイルダイアログに path を入れて閉じ、子画面（シート選択・エラー一覧）は OK で閉じる（エラー一覧の内容は _Errors へ）</summary>
    Private Sub Auto(ByVal path As String, ByVal act As Action)
        ' A WinForms timer ticks on the UI thread even while act sits inside a modal dialog's
        ' message loop, which is the only way these dialogs can be answered from the same thread.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' Only modal ComHimaSubFormA windows are answered; an error list is
                               ' read before it is closed, since clicking OK would make its rows
                               ' unreachable.
                               For Each d In Application.OpenForms.OfType(Of ComControl.ComHimaSubFormA).Where(Function(x) x.Modal).ToList
                                   Dim es = d.Controls.OfType(Of ErrorSpread).FirstOrDefault
                                   If es IsNot Nothing Then
                                       ' Row 0 is skipped as the heading row; columns 1 and 2 give
                                       ' entries such as "D12:" followed by the message text.
                                       For r As Integer = 1 To es.ActiveSheet.RowCount - 1
                                           _Errors.Add(es.ActiveSheet.Cells(r, 1).Value & ":" & es.ActiveSheet.Cells(r, 2).Value)
                                       Next
                                   End If
                                   ' Find(...)(0) throws if the child form has no btnOK, so each
                                   ' modal child must have one.
                                   Dim b = d.Controls.Find("btnOK", True)(0)
                                   ' OnClick is protected, so it is reached by reflection; this
                                   ' raises Click the same way a real press does.
                                   b.GetType.GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(b, {EventArgs.Empty})
                               Next
                               ' File dialogs are recognised by "CommonDialog" in their type name;
                               ' the editable combo box takes the full path and the Save or Open
                               ' button confirms it.
                               For Each w In Application.OpenForms.OfType(Of Form).Where(Function(x) x.GetType.FullName.Contains("CommonDialog")).ToList
                                   Dim all = AllControls(w)
                                   all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                   ' Relies on the button captions containing the English words
                                   ' Save or Open.
                                   all.OfType(Of Button).First(Function(b) b.Text.Contains("Save") OrElse b.Text.Contains("Open")).PerformClick()
                               Next
                           End Sub
        ' The timer starts before act so it is already ticking when act opens a dialog, and
        ' Finally stops it so later ticks cannot touch forms from the next step.
        t.Start()
        Try
            act()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first walk that lists each control before its own children, so controls nested in
    ''' panels inside the dialog are found.
    ''' </summary>
    Private Shared Function AllControls(ByVal c As Control) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each x As Control In c.Controls
            lst.Add(x)
            lst.AddRange(AllControls(x))
        Next
        Return lst
    End Function

    ''' <summary>Excel（相互運用の代替）でシートのセルを書き換えて保存する</summary>
    Private Shared Sub Edit(ByVal path As String, ByVal sheet As Integer, ByVal ParamArray cells() As Object)
        ' Opens the workbook in a real Excel instance, so the test changes cells just as a user
        ' would and the file is saved in Excel's own format.
        Dim app As New XL.Application()
        Dim wb As XL.Workbook = app.Workbooks.Open(path)
        Try
            ' sheet is zero-based to match GetSheetAt-style numbering, while Worksheets is
            ' 1-based; for example sheet 7 opens Worksheets(8).
            Dim ws As XL.Worksheet = DirectCast(wb.Worksheets(sheet + 1), XL.Worksheet)
            ' cells comes in address/value pairs, so ("D12", 45, "E13", "欠") writes 45 to D12 and
            ' 欠 to E13.
            For i As Integer = 0 To cells.Length - 1 Step 2
                ws.Range(cells(i)).Value = cells(i + 1)
            Next
            wb.Save()
        Finally
            ' Close and Quit sit in Finally so the Excel instance ends even when a range address
            ' or value is rejected.
            wb.Close()
            app.Quit()
        End Try
    End Sub

    ''' <summary>書出して edit で書き換え、読込む。読込の結果を返す</summary>
    Private Function RoundTrip(ByVal f As F_ReadWriteSelect, ByVal edit As Action(Of String)) As Boolean
        ' Each round trip gets a new file name, so a test that runs two round trips never reads
        ' the first export.
        Dim path As String = IO.Path.Combine(_Dir, Guid.NewGuid().ToString("N") & ".xlsx")
        Dim blnWrite As Boolean
        Auto(path, Sub() blnWrite = f.書出())
        ' Export has to succeed before the edit runs; the collected message texts become the
        ' failure message.
        Assert.True(blnWrite, String.Join("/", _Texts))
        edit(path)
        Dim blnRead As Boolean
        Auto(path, Sub() blnRead = f.読込())
        ' The read result is returned rather than asserted, so tests can expect either True or
        ' False.
        Return blnRead
    End Function

    <Fact>
    Public Sub 得点入力集計表は書き換えた得点と欠をD_TOKUTENに書く()
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.得点入力集計表)
        ' E13 is the second student's row, so 欠 appears as Ketsu = 1 for J2026000002 while D12
        ' gives the first student 45.
        Assert.True(RoundTrip(f, Sub(p) Edit(p, 0, "D12", 45, "E13", "欠")), String.Join("/", _Texts))
        Assert.Equal("45", Scalar("SELECT Tokuten FROM D_TOKUTEN WHERE JidoId='J2026000001' AND TangenCd='4030101' AND Nyujun=1"))
        Assert.Equal("1", Scalar("SELECT Ketsu FROM D_TOKUTEN WHERE JidoId='J2026000002' AND TangenCd='4030101' AND Nyujun=1"))
        Assert.True(f.P_Result)
    End Sub

    <Fact>
    Public Sub 得点入力集計表の態度は得点入力と同じく主体的に学習に取り組む態度の記録になる()
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.得点入力集計表)
        '単元別：大きな数の態度は G 列
        Assert.True(RoundTrip(f, Sub(p) Edit(p, 0, "G12", "A")), String.Join("/", _Texts))
        Assert.True(f.P_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(1, "J2026000001", 3, 13).ExistKanten)
    End Sub

    ''' <summary>学習のようすの項目（書式 T0001：算数の2観点、1学期と年間）と、補助簿のシートを作る単元（導入）</summary>
    Private Shared Sub 項目()
        ' Four rows: the two 算数 kanten 11 and 12 for term 1 and for term 9, seeded before Open so
        ' the screen sees them.
        Sql("INSERT INTO M_GAKUSYU_YOSU_SAVE VALUES ('T0001',4,1,3,11,'算数','','知識・技能','',1,1,1,1),('T0001',4,1,3,12,'算数','','思考・判断・表現','',1,2,1,1)," &
            "('T0001',4,9,3,11,'算数','','知識・技能','',1,1,1,1),('T0001',4,9,3,12,'算数','','思考・判断・表現','',1,2,1,1)")
    End Sub

    <Fact>
    Public Sub 得点入力集計表は配点を超える得点をエラー一覧に出し何も書かない()
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.得点入力集計表)
        ' 999 is over the 50-point limit the export sets on D12, so the whole read is refused, and
        ' the valid 10 in D13 is not written either.
        Assert.False(RoundTrip(f, Sub(p) Edit(p, 0, "D12", 999, "D13", 10)))
        Assert.Equal({"D12:0以上、配点以下の整数か「欠」を入力してください。"}, _Errors)
        ' No Tokuten for the unit at all, confirming that one bad cell blocks every row.
        Assert.Equal("", Scalar("SELECT Tokuten FROM D_TOKUTEN WHERE TangenCd='4030101'"))
        Assert.False(f.P_Result)
    End Sub

    <Fact>
    Public Sub エラー一覧は見出しのシートを左上の隅に編集枠なしで出す()
        ' One error row is enough to check the layout; the error list is built directly instead of
        ' through a read.
        Using f As New F_ErrorList(F_ErrorList.Enum起動モード.通常, New List(Of Object()) From {New Object() {"得点", 12, "D", "誤り"}})
            f.Show(_Owner)
            Application.DoEvents()
            Dim es = f.Controls.OfType(Of ErrorSpread).First
            Assert.Null(es.EditingControl)
            ' Pixel (3, 3) lies just inside the top-left corner, so the hit has to be row 0,
            ' column 0, the heading cell.
            Dim hit = es.GetCellFromPixel(0, 0, 3, 3)
            Assert.Equal({0, 0}, {hit.Row, hit.Column})
            Assert.Equal("シート", es.ActiveSheet.Cells(hit.Row, hit.Column).Text)
        End Using
    End Sub

    <Fact>
    Public Sub 得点入力集計表の書出は得点の欄に配点までか欠の入力規則を付ける()
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.得点入力集計表)
        Dim path As String = IO.Path.Combine(_Dir, "v.xlsx")
        Auto(path, Sub() f.書出())
        Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
            Dim ws = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheetAt(0)
            ' The rule is picked by its first region being D12; First throws if the export added
            ' no such rule.
            Dim dv = ws.GetDataValidations().First(Function(v) v.Regions.CellRangeAddresses(0).FormatAsString() = "D12")
            ' Lets D12 take 0 through 50 or the text 欠.
            Assert.Equal("OR( AND(D12>=0, D12<= 50), D12=""欠"")", dv.ValidationConstraint.Formula1)
            ' GetRow(11) is Excel row 12; column D (index 3) is left unlocked for input, while
            ' column A (index 0) stays locked.
            Assert.False(ws.GetRow(11).GetCell(3).CellStyle.IsLocked)
            Assert.True(ws.GetRow(11).GetCell(0).CellStyle.IsLocked)
        End Using
    End Sub

    <Fact>
    Public Sub 補助簿は評価とメモをD_TOKUTEN_HOJOとD_HOJO_MEMOに書く()
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.補助簿)
        Assert.True(RoundTrip(f, Sub(p) Edit(p, 0, "D6", "b", "E7", "よく考えた")), String.Join("/", _Texts))
        ' The edit writes lower-case b, and the stored value is expected as upper-case B for Gaki
        ' 1.
        Assert.Equal("1:B", Scalar("SELECT Gaki || ':' || Hyoka FROM D_TOKUTEN_HOJO WHERE JidoId='J2026000001' AND TangenCd='4030101' AND RenNo=1"))
        Assert.Equal("よく考えた", Scalar("SELECT Memo FROM D_HOJO_MEMO WHERE JidoId='J2026000002' AND TangenCd='4030101'"))
    End Sub

    <Fact>
    Public Sub 補助簿のテストの態度は主体的に学習に取り組む態度の記録になる()
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.補助簿)
        Assert.True(RoundTrip(f, Sub(p) Edit(p, 0, "D6", "A")), String.Join("/", _Texts))
        Assert.True(f.P_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(1, "J2026000001", 3, 13).ExistKanten)
    End Sub

    <Fact>
    Public Sub 補助簿のファイルは得点入力集計表として読まない()
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.補助簿)
        Dim path As String = IO.Path.Combine(_Dir, "h.xlsx")
        Auto(path, Sub() f.書出())
        ' Exports as 補助簿, then switches the same screen to 得点入力集計表 and reads that file back.
        f.P_Kubun = F_ReadWriteSelect.Enumデータ区分.得点入力集計表
        ' Starts True so the assertion only passes if 読込 really returned False.
        Dim blnRead As Boolean = True
        Auto(path, Sub() blnRead = f.読込())
        Assert.False(blnRead)
        Assert.Contains(_Texts, Function(t) t.Contains("得点入力集計表"))
    End Sub

    <Fact>
    Public Sub 通知表は評価と所見をCLに入れメニューの画面を閉じるとD_AYUMI_HYOKAとD_AYUMI_JIDOに書く()
        項目()
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.通知表)
        ' The first pass holds one bad cell (E5 = D), and the lower-case a in D4 is not reported,
        ' so exactly one error is expected and nothing is read.
        Assert.False(RoundTrip(f, Sub(p)
                                      Edit(p, 0, "D4", "a", "E5", "D")
                                      Edit(p, 7, "D4", "がんばった")
                                  End Sub))
        Assert.Equal({"E5:A、B、Cのいずれかを入力してください。"}, _Errors)
        ' Auto only appends to _Errors, so it is emptied before the second pass.
        _Errors.Clear()
        Assert.True(RoundTrip(f, Sub(p)
                                     Edit(p, 0, "D4", "a")
                                     Edit(p, 7, "D4", "がんばった")
                                 End Sub), String.Join("/", _Texts))
        ' After a successful read the values are in P_CL at once.
        Assert.Equal("A", f.P_CL.L_JD_AYUMI_HYOKA.FindData("J2026000001", 1, 3, 11).Hyoka)
        Assert.Equal("がんばった", f.P_CL.L_JD_AYUMI_JIDO.FindData("J2026000001", 1).Syoken)
        ' The rows are only expected in D_AYUMI_HYOKA and D_AYUMI_JIDO after the screen closes.
        f.Close()
        Assert.Equal("A", Scalar("SELECT Hyoka FROM D_AYUMI_HYOKA WHERE JidoId='J2026000001' AND Gaki=1 AND SubjectCd=3 AND KantenCd=11"))
        Assert.Equal("がんばった", Scalar("SELECT Syoken FROM D_AYUMI_JIDO WHERE JidoId='J2026000001' AND Gaki=1"))
    End Sub

    <Fact>
    Public Sub 指導要録は評価と所見をD_SIDO_HYOKAとD_JIDO_INFOに書く()
        項目()
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.指導要録)
        Assert.True(RoundTrip(f, Sub(p)
                                     Edit(p, 0, "E4", "C")
                                     Edit(p, 5, "D5", "明るい")
                                 End Sub), String.Join("/", _Texts))
        Assert.Equal("C", Scalar("SELECT Hyoka FROM D_SIDO_HYOKA WHERE JidoId='J2026000001' AND KantenCd=12"))
        Assert.Equal("明るい", Scalar("SELECT Syoken FROM D_JIDO_INFO WHERE JidoId='J2026000002'"))
    End Sub

    <Fact>
    Public Sub 通知表と指導要録の評価は2字の入力を誤りにして読まない()
        項目()
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.通知表)
        ' A two-letter grade is an error even though each letter alone is allowed.
        Assert.False(RoundTrip(f, Sub(p) Edit(p, 0, "D4", "ab")))
        Assert.Equal({"D4:A、B、Cのいずれかを入力してください。"}, _Errors)
        _Errors.Clear()
        ' The same screen is reused for 指導要録 with a new export, and its rejection must leave
        ' D_SIDO_HYOKA empty.
        f.P_Kubun = F_ReadWriteSelect.Enumデータ区分.指導要録
        Assert.False(RoundTrip(f, Sub(p) Edit(p, 0, "E4", "BC")))
        Assert.Equal({"E4:A、B、Cのいずれかを入力してください。"}, _Errors)
        Assert.Equal("", Scalar("SELECT Hyoka FROM D_SIDO_HYOKA WHERE JidoId='J2026000001' AND KantenCd=12"))
    End Sub

    <Fact>
    Public Sub 指導要録は1枚だけ選んでも別の学期のファイルを読まない()
        項目()
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.指導要録)
        Dim path As String = IO.Path.Combine(_Dir, "s.xlsx")
        Auto(path, Sub() f.書出())
        Edit(path, 0, "E4", "C")
        Dim lstError As New List(Of Object())
        ' Calls the reader directly with one sheet index in the list, so the term check is
        ' exercised even when only a single sheet is picked.
        Assert.False(ExcelReadWrite.指導要録読込(f, path, f.P_TCN, f.P_CL, 2, False, New List(Of Integer) From {0}, lstError))
        Assert.Contains(clsMsg.GetText(clsMsg.メッセージID.e643違う学期が選択されています), _Texts)
        Assert.Equal("", Scalar("SELECT Hyoka FROM D_SIDO_HYOKA WHERE JidoId='J2026000001' AND KantenCd=12"))
    End Sub

    <Fact>
    Public Sub 教科所見は1枠の所見をD_SIDO_TOKUGAKUに書く()
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.指導_教科所見)
        ' P_1Waku is set before the round trip, so the export already uses the one-frame layout
        ' that sheet 6 holds.
        f.P_1Waku = True
        Assert.True(RoundTrip(f, Sub(p) Edit(p, 6, "D4", "計算が速い")), String.Join("/", _Texts))
        Assert.Equal("計算が速い", Scalar("SELECT Hyoka FROM D_SIDO_TOKUGAKU WHERE JidoId='J2026000001'"))
    End Sub

    <Fact>
    Public Sub 校務支援の通知表と指導要録は評価をD_AYUMI_HYOKAとD_SIDO_HYOKAに書く()
        項目()
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.校務支援システム連携_通知表)
        Assert.True(RoundTrip(f, Sub(p) Edit(p, 0, "D4", "B")), String.Join("/", _Texts))
        Assert.Equal("B", Scalar("SELECT Hyoka FROM D_AYUMI_HYOKA WHERE JidoId='J2026000001' AND KantenCd=11"))
        ' The same screen goes on to the 指導要録 variant, with a new export and a new file.
        f.P_Kubun = F_ReadWriteSelect.Enumデータ区分.校務支援システム連携_指導要録
        Assert.True(RoundTrip(f, Sub(p) Edit(p, 0, "D5", "A")), String.Join("/", _Texts))
        Assert.Equal("A", Scalar("SELECT Hyoka FROM D_SIDO_HYOKA WHERE JidoId='J2026000002' AND KantenCd=11"))
    End Sub

    <Fact>
    Public Sub 観点別の得点入力集計表は観点と態度の欄を読んでD_TOKUTENに書く()
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.得点入力集計表)
        ' Checking rdbKanten switches the export to the per-kanten column layout described in the
        ' next comment.
        DirectCast(f.Controls.Find("rdbKanten", True)(0), RadioButton).Checked = True
        '算数：知技 D～F・思判表 G～I（単元 2 つと合計）、態度 J（大きな数）
        Assert.True(RoundTrip(f, Sub(p) Edit(p, 0, "D11", 45, "H12", 30, "J11", "b")), String.Join("/", _Texts))
        Assert.Equal("45", Scalar("SELECT Tokuten FROM D_TOKUTEN WHERE JidoId='J2026000001' AND TangenCd='4030101' AND Nyujun=1 AND KantenCd=11"))
        Assert.Equal("30", Scalar("SELECT Tokuten FROM D_TOKUTEN WHERE JidoId='J2026000002' AND TangenCd='4030102' AND Nyujun=2 AND KantenCd=12"))
        Assert.Equal("B", Scalar("SELECT Hyoka FROM D_TOKUTEN_HOJO WHERE JidoId='J2026000001' AND TangenCd='4030101'"))
    End Sub

    <Fact>
    Public Sub 観点別の漢字言葉は読むたびに漢字と言葉の行に書く()
        '国語 白いぼうし：知技 20・知技(漢字) 30・知技(言葉) 20・思判表 30
        Sql("INSERT INTO M_TANGEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,TangenNm,TangenKbn,JisakuFlg,Status,HyojiFlg,Nerai,Gengo,BaseHaitenGoukei,Sort) VALUES ('T0001',4,1,1,'4010101','白いぼうし',0,0,0,1,'',1,100,1)")
        ' Nyujun 2 and 3 carry kanten 111 and 112, so D11 (漢字) and F11 (言葉) are expected as
        ' "2:111=18" and "3:112=15".
        Sql("INSERT INTO M_TANGEN_KANTEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,Nyujun,KantenCd,Haiten,HaitenEx) VALUES ('T0001',4,1,1,'4010101',1,11,20,20),('T0001',4,1,1,'4010101',2,111,30,30),('T0001',4,1,1,'4010101',3,112,20,20),('T0001',4,1,1,'4010101',4,12,30,30)")
        Sql("INSERT INTO M_SAIYO VALUES ('T0001',4,1,1,0,10,10,6,3,0,0,1.0,0,0.0,0,0,0,0)")
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.得点入力集計表)
        DirectCast(f.Controls.Find("rdbKanten", True)(0), RadioButton).Checked = True
        ' chkKanjiKotoba splits 知技 into the 漢字 and 言葉 columns, and only 国語 is left checked in
        ' lstSubject.
        DirectCast(f.Controls.Find("chkKanjiKotoba", True)(0), CheckBox).Checked = True
        Dim lst = DirectCast(f.Controls.Find("lstSubject", True)(0), CheckedListBox)
        For i = 0 To lst.Items.Count - 1
            lst.SetItemChecked(i, lst.Items(i).ToString = "国語")
        Next
        '漢字 D・合計 E、言葉 F・合計 G、思判表 H・合計 I
        For Each n In {1, 2}
            Assert.True(RoundTrip(f, Sub(p) Edit(p, 0, "D11", 18, "F11", 15)), String.Join("/", _Texts))
            ' Tokuten >= 0 leaves out rows below zero, so only the two entered scores are
            ' compared, in Nyujun order.
            Assert.Equal("2:111=18,3:112=15", Scalar("SELECT Nyujun || ':' || KantenCd || '=' || Tokuten FROM D_TOKUTEN WHERE JidoId='J2026000001' AND TangenCd='4010101' AND Tokuten >= 0 ORDER BY Nyujun"))
        Next
    End Sub

    <Fact>
    Public Sub 別の学期のファイルは読まない()
        Dim f = Open(F_ReadWriteSelect.Enumデータ区分.得点入力集計表)
        Dim path As String = IO.Path.Combine(_Dir, "t.xlsx")
        Auto(path, Sub() f.書出())
        ' The file was written for term 1; changing P_Gaki to 2 makes the read refuse it, so
        ' D_TOKUTEN stays empty.
        f.P_Gaki = 2
        Dim blnRead As Boolean = True
        Auto(path, Sub() blnRead = f.読込())
        Assert.False(blnRead)
        Assert.Equal("", Scalar("SELECT Tokuten FROM D_TOKUTEN"))
    End Sub

End Class
