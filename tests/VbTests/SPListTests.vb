Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComShare.MS
Imports PRJ_SPList

''' <summary>
''' 027 小設問反応表／Ｓ－Ｐ表：先生 T0001 の 4年1組（初期データの5人）、算数 1学期の自作単元 4039901（小設問 10・10・20 点）。
''' 得点（名簿1〜5）：1 = 10,10,20／2 = 0,10,20／3 = 欠席／4 = 5,（なし）,-1／5 = 10,5,20
''' </summary>
Public Class SPListTests
    Implements IDisposable

    ''' <summary>
    ''' Tests the response-table and S-P-table form F_SP against a seeded custom unit that has three
    ''' subquestions scored by five pupils. The constructor builds a fresh database under a unique
    ''' temp folder and seeds it. It then selects the teacher, class and subject, and routes message
    ''' boxes into _Msgs. Most tests open the form through OpenForm and read the grid back as
    ''' comma-joined text with Txt and Foot. Private handlers are reached by reflection through Run.
    ''' Print and Excel tests start a Closer timer before the call, because the private method shows
    ''' modal dialogs that the timer must close or fill in. Dispose disposes leftover forms,
    ''' restores the saved handler and disconnects.
    ''' </summary>
    Private Const 先生 As String = "T0001", 組1 As String = "C2026040101", 自作 As String = "4039901"
    ''' <summary>
    ''' Receives the text of every message box shown through clsMsg during a test; the Excel test
    ''' looks here for the save message.
    ''' </summary>
    Private ReadOnly _Msgs As New List(Of String)
    Private ReadOnly _Saved As Func(Of IWin32Window, String, String, MessageBoxButtons, MessageBoxIcon, DialogResult) = clsMsg.MessageBoxHandler

    Public Sub New()
        ' A new GUID per test-class instance gives each test its own database folder, so seeded
        ' rows and saved settings never leak between tests.
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "spl" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        ' Seeding comes before SelectTeacher; the fixed-unit test likewise calls SelectTeacher
        ' again after changing the database so the change is picked up.
        Seed(ComDB.DBGlobal.G_DB)
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, 組1))
        ' Subject 3 matches the SubjectCd written into every seeded row.
        clsGlobal.G_SubjectCd = 3
        ' Records the text and answers OK to every box whatever its buttons, so no modal message
        ' blocks the test.
        clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                       _Msgs.Add(t)
                                       Return DialogResult.OK
                                   End Function
    End Sub

    ''' <summary>自作単元・小設問・児童の小設問得点を入れる（評価は満点なら○、ほかは×）</summary>
    Friend Shared Sub Seed(ByVal DB As ComLib.DB.clsDB)
        ' The Finally block disconnects even when an insert throws.
        DB.Connect()
        Try
            Dim p As New Dictionary(Of String, Object) From {{"@t", 先生}, {"@c", 自作}}
            ' BaseHaitenGoukei 40 is 10 + 10 + 20 from the subquestion rows below; the form shows
            ' it in txtScore.
            DB.Execute("INSERT INTO M_TANGEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,TangenNm,TangenKbn,JisakuFlg,Status,HyojiFlg,Nerai,Gengo,BaseHaitenGoukei,Sort) VALUES (@t,4,1,3,@c,'わり算',0,1,1,1,'',0,40,3)", p)
            ' Three subquestions with RenNo 1 to 3, points 10, 10 and 20, and viewpoints 11, 11
            ' and 12.
            DB.Execute("INSERT INTO M_TANGEN_SYO (TeacherId,Nen,Gaki,SubjectCd,TangenCd,RenNo,Daisetsu,Cyusetsu,Syosetsu,KantenCd,Haiten) VALUES (@t,4,1,3,@c,1,'１','(1)','計算',11,10),(@t,4,1,3,@c,2,'１','(2)','筆算',11,10),(@t,4,1,3,@c,3,'２','(1)','説明',12,20)", p)
            ' One array per roster number 1 to 5. The value -2 means no row is written at all,
            ' while -1 is stored as a score. Roster 3 has full scores but is flagged absent
            ' through Ketsu.
            Dim scores = {({10, 10, 20}), ({0, 10, 20}), ({10, 10, 20}), ({5, -2, -1}), ({10, 5, 20})}
            Dim haiten = {10, 10, 20}
            For i As Integer = 0 To 4
                For k As Integer = 0 To 2
                    If scores(i)(k) = -2 Then Continue For
                    ' JidoId becomes J2026000001 to J2026000005. Hyoka is ○ only when the score
                    ' equals the item's points, － for a negative score and × otherwise. For
                    ' example, roster 4 item 1 (5 of 10) is ×, item 3 (-1) is －, and roster 2 item
                    ' 1 (0) is ×.
                    DB.Execute("INSERT INTO D_TOKUTEN_SYO (JidoId,TGKbn,SubjectCd,TangenCd,RenNo,PKantenCd,CKantenCd,NyuJun,Tokuten,Ketsu,Hyoka) VALUES (@j,1,3,@c,@r,0,0,@r,@s,@k,@h)",
                               New Dictionary(Of String, Object) From {{"@j", "J202600000" & (i + 1)}, {"@c", 自作}, {"@r", k + 1}, {"@s", scores(i)(k)}, {"@k", If(i = 2, 1, 0)},
                                                                       {"@h", If(scores(i)(k) = haiten(k), "○", If(scores(i)(k) < 0, "－", "×"))}})
                Next
            Next
        Finally
            DB.DisConnect(True)
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies the open-form list first, because disposing a form removes it from
        ' OpenForms during the loop.
        For Each f In Application.OpenForms.OfType(Of F_SP).ToList
            f.Dispose()
        Next
        clsMsg.MessageBoxHandler = _Saved
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>
    ''' Looks up a non-public instance method by name alone, so the target must not be overloaded;
    ''' the return value of the private method is passed back as Object.
    ''' </summary>
    Private Shared Function Run(ByVal f As Object, ByVal strName As String, ParamArray args() As Object) As Object
        Return GetType(F_SP).GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    ''' <summary>開いて自作単元を選ぶ（S-P 表なら先に切り替える）</summary>
    Private Shared Function OpenForm(Optional ByVal blnSP As Boolean = False) As F_SP
        ' Show followed by DoEvents lets the form's load handlers run before the test touches its
        ' controls.
        Dim f As New F_SP()
        f.Show()
        Application.DoEvents()
        ' The S-P mode is switched on before the unit is chosen, so the grid is built in S-P order
        ' on the first selection.
        If blnSP Then f.rdoSPList.Checked = True
        ' First throws if the custom unit is not in the combo, which fails the test early.
        f.cmbTangenCd.SelectedItem = f.cmbTangenCd.Items.Cast(Of ComTeacher.TC_TANGEN).First(Function(t) t.TangenCd = 自作)
        Return f
    End Function

    ''' <summary>行 r の列 c から n 列の表示（, 区切り）</summary>
    Private Shared Function Txt(ByVal f As F_SP, ByVal r As Integer, ByVal c As Integer, Optional ByVal n As Integer = 1) As String
        ' Reads n cells from column c rightwards in row r; for example, Txt(f, 2, 7, 3) joins the
        ' headers in columns 7, 8 and 9.
        Return String.Join(",", Enumerable.Range(c, n).Select(Function(i) f.sprList_Sheet1.Cells(r, i).Text))
    End Function

    ''' <summary>下の4行（平均点・正答人数・通過率・誤答人数）の列 c から n 列</summary>
    Private Shared Function Foot(ByVal f As F_SP, ByVal c As Integer, ByVal n As Integer) As String()
        ' k runs 1 to 4, so the rows read are RowCount-4 to RowCount-1; with RowCount 13 that is
        ' rows 9 to 12.
        Return Enumerable.Range(1, 4).Select(Function(k) Txt(f, f.sprList_Sheet1.RowCount - 5 + k, c, n)).ToArray
    End Function

    ''' <summary>開いている画面のうち F_SP でないものに act をする（ダイアログを閉じるタイマー）</summary>
    Private Shared Function Closer(ByVal act As Action(Of Form)) As Timer
        ' A WinForms timer ticks on the UI thread, and a modal dialog's message loop keeps it
        ' ticking, so act can reach dialogs opened inside a blocking call; the caller must Stop it
        ' afterwards.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' The form under test is excluded so that act touches only the
                               ' dialogs and previews it opens.
                               For Each frm In Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x IsNot F_SP).ToList
                                   act(frm)
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub 反応表は名簿順に各設問の評価_満点だけ正答_欠席と得点マイナス1は数えない()
        Using f = OpenForm()
            ' 40 comes from BaseHaitenGoukei in the seeded unit row.
            Assert.Equal("40", f.txtScore.Text)
            Assert.Equal("計算,筆算,説明", Txt(f, 2, 7, 3))
            ' Grid row 4 is the first pupil. Columns 0 to 5 are number, name, total, correct
            ' count, rate and wrong count, column 6 is blank, and columns 7 to 9 are the item
            ' marks.
            Assert.Equal("1,青木 一郎,40,3,100,0,,○,○,○", Txt(f, 4, 0, 10))
            Assert.Equal("2,井上 さくら,30,2,67,1,,×,○,○", Txt(f, 5, 0, 10))
            ' The absent pupil shows 欠 on every item and blank figures even though full scores
            ' were seeded.
            Assert.Equal("3,上田 健太,,,,,,欠,欠,欠", Txt(f, 6, 0, 10))
            ' The missing item-2 row shows blank. The total of 5 leaves out the -1, and the single
            ' wrong answer is the × on item 1.
            Assert.Equal("4,江藤 美咲,5,0,0,1,,×,,－", Txt(f, 7, 0, 10))
            ' 平均は受けた4人で 110/4→28、7/4→2、正答率は 7/10、誤答 3/4→1。設問ごとは 2/4、2/3→67、3/3（-1 は児童の合計と同じく受けた数に入らない）
            Assert.Equal({"28,2,70,1", "2,2,3", "50,67,100", "2,1,0"}, {Foot(f, 2, 4)(0), Foot(f, 7, 3)(1), Foot(f, 7, 3)(2), Foot(f, 7, 3)(3)})
        End Using
    End Sub

    <Fact>
    Public Sub SP表は児童を正答数の多い順_設問を正答数の多い順に並べる()
        Using f = OpenForm()
            ' Setting Checked in code does not raise Click, so the click handler is invoked
            ' directly.
            f.rdoSPList.Checked = True
            Run(f, "rdoSPList_Click", f.rdoSPList, EventArgs.Empty)
            ' Correct answers per item among those present are 2, 2 and 3, so the 説明 item (3)
            ' moves to the first item column.
            Assert.Equal({"説明", "3,2,2"}, {Txt(f, 2, 7), Foot(f, 7, 3)(1)})
            ' Correct counts are 3, 2, absent, 0 and 2 for rosters 1 to 5. The tie at 2 keeps
            ' roster 2 before roster 5, and the absent pupil is last.
            Assert.Equal({"1", "2", "5", "4", "3"}, Enumerable.Range(4, 5).Select(Function(r) Txt(f, r, 0)).ToArray)
            ' After reordering, column 7 holds the 説明 item, which roster 2 answered correctly.
            Assert.Equal("2,井上 さくら,30,2,67,1,,○", Txt(f, 5, 0, 8))
        End Using
    End Sub

    <Fact>
    Public Sub 印刷は画面の順の行と平均を帳票に渡す()
        Using f = OpenForm(True)
            Dim rpt As R_SP = Nothing
            Dim t = Closer(Sub(frm)
                               ' The preview keeps its report in a private _Report field; every
                               ' non-F_SP form, preview or otherwise, is then closed so the print
                               ' call can return.
                               If TypeOf frm Is ComReport.ComViewer Then rpt = CType(GetType(ComReport.ComViewer).GetField("_Report", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), R_SP)
                               frm.Close()
                           End Sub)
            Run(f, "OnPrintButton")
            t.Stop()
            ' The form was opened in S-P mode, and the report receives that as view kind 1.
            Assert.Equal(1, rpt.SetViewKbn)
            ' Footer averages do not depend on row order, so they match the reaction-table footer
            ' of 28, 2, 70 and 1.
            Assert.Equal({"28", "2", "70", "1"}, {rpt.SetAvgTokuten, rpt.SetAvgSeito, rpt.SetAvgSeitoRitu, rpt.SetAvgGoto})
            Assert.Equal("説明", CStr(DirectCast(CObj(rpt.SetHeaderData), DataTable).Rows(0)("strSyosetsu")))
            ' Report rows follow the same S-P order as the screen.
            Assert.Equal({1S, 2S, 5S, 4S, 3S}, DirectCast(rpt.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CShort(r("intSyuseki"))).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub SP表の印刷プレビューに赤いS曲線と青いP曲線()
        Using f = OpenForm(True)
            Dim blnRed As Boolean = False, blnBlue As Boolean = False
            Dim t = Closer(Sub(frm)
                               If TypeOf frm Is ComReport.ComViewer Then
                                   ' Only page 0 is scanned, pixel by pixel.
                                   Dim bmp = CType(GetType(ComReport.ComViewer).GetField("_Report", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), R_SP).Document.Pages(0).Image
                                   For y As Integer = 0 To bmp.Height - 1
                                       For x As Integer = 0 To bmp.Width - 1
                                           Dim c = bmp.GetPixel(x, y)
                                           ' OrElse stops re-testing once a strong red pixel is
                                           ' found; the thresholds demand a channel above 200 with
                                           ' the other two below 80.
                                           blnRed = blnRed OrElse (c.R > 200 AndAlso c.G < 80 AndAlso c.B < 80)
                                           blnBlue = blnBlue OrElse (c.B > 200 AndAlso c.R < 80 AndAlso c.G < 80)
                                       Next
                                   Next
                               End If
                               frm.Close()
                           End Sub)
            Run(f, "OnPrintButton")
            t.Stop()
            Assert.Equal({True, True}, {blnRed, blnBlue})
        End Using
    End Sub

    <Fact>
    Public Sub ExcelのSP表は見出しと児童を書き赤いS曲線と青い点線のP曲線を引く()
        ' The workbook goes into the test's own database folder, so it is removed along with that
        ' folder's contents.
        Dim strFile As String = IO.Path.Combine(Path.P_DBPass, "sp.xlsx")
        Dim t = Closer(Sub(frm)
                           ' The save dialog is recognised by its title; any other form, such as a
                           ' completion message window, is simply closed.
                           If frm.Text = "保存先を指定してください" Then
                               ' Searches each top-level control and its direct children for the
                               ' combo box whose text already ends in .xlsx, which is taken as the
                               ' file-name box.
                               Dim cmb = frm.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".xlsx"))
                               cmb.Text = strFile
                               CType(frm.AcceptButton, Button).PerformClick()
                           Else
                               frm.Close()
                           End If
                       End Sub)
        Using f = OpenForm(True)
            Run(f, "OnExcelButton")
            t.Stop()
        End Using
        ' The message recorded by the replaced handler shows the save finished.
        Assert.Contains(_Msgs, Function(m) m.Contains("保存"))
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sh = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheetAt(0)
            ' Converts 1-based row and column numbers to NPOI's 0-based indexes; a missing row
            ' yields Nothing instead of throwing.
            Dim c = Function(r As Integer, col As Integer) sh.GetRow(r - 1)?.GetCell(col - 1)
            Assert.Equal({"【算数】", "40", "わり算", "説明", "青木 一郎", "井上 さくら", "○"}, {c(1, 4).ToString, c(1, 9).ToString, c(1, 15).ToString, c(4, 8).ToString, c(6, 2).ToString, c(7, 2).ToString, c(6, 8).ToString})
            ' S 曲線：名簿1（正答3）は 10 列目の右、名簿2（正答2）は 9 列目の右に赤い実線。P 曲線：正答2人の設問（9・10 列目）は 3 人目（8 行目）の上に青い点線
            Assert.Equal({"Medium", "Medium", "MediumDashed"}, {c(6, 10).CellStyle.BorderRight.ToString, c(7, 9).CellStyle.BorderRight.ToString, c(8, 10).CellStyle.BorderTop.ToString})
            ' Colours are compared as NPOI palette indexes.
            Assert.Equal({NPOI.HSSF.Util.HSSFColor.Red.Index, NPOI.HSSF.Util.HSSFColor.Blue.Index}, {c(6, 10).CellStyle.RightBorderColor, c(8, 10).CellStyle.TopBorderColor})
        End Using
    End Sub

    <Fact>
    Public Sub 閉じると表示の種類を残し次に開くと戻す()
        Using f = OpenForm(True)
            ' OnCloseButton returns True when the close is allowed.
            Assert.True(CBool(Run(f, "OnCloseButton")))
        End Using
        ' Reloading the teacher makes the new form read the stored display kind.
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Using f As New F_SP()
            f.Show()
            Application.DoEvents()
            Assert.True(f.rdoSPList.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub 固定の単元は固定データベースの小設問を使う()
        ComDB.DBGlobal.G_DB.Connect()
        ' Status 1 on the provided unit 4030101 makes it appear in the unit list after the teacher
        ' is reloaded.
        ComDB.DBGlobal.G_DB.Execute("UPDATE M_TANGEN SET Status = 1 WHERE TangenCd = '4030101'", New Dictionary(Of String, Object))
        ComDB.DBGlobal.G_DB.DisConnect(True)
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Using f As New F_SP()
            f.Show()
            Application.DoEvents()
            f.cmbTangenCd.SelectedItem = f.cmbTangenCd.Items.Cast(Of ComTeacher.TC_TANGEN).First(Function(x) x.TangenCd = "4030101")
            ' The score total and subquestion headers come from the fixed database, not from
            ' M_TANGEN_SYO.
            Assert.Equal({"100", "大きな数の読み方,数の仕組みを説明する"}, {f.txtScore.Text, Txt(f, 2, 7, 2)})
        End Using
    End Sub

    <Fact>
    Public Sub 平均など下の4行は表の下に止めて見せる()
        Using f = OpenForm()
            Dim sp = f.sprList
            ' Scans down the column at x = 5 for the lowest pixel that still lands on a cell,
            ' which is the visible bottom of the grid.
            Dim bottom As Integer = Enumerable.Range(0, sp.Height).Last(Function(y) sp.GetCellFromPixel(0, 0, 5, y).Row >= 0)
            ' The test treats rows as 17 pixels tall, so three rows up from the bottom must be the
            ' first footer row; finding it there shows the footer stays pinned below the scrolling
            ' rows.
            Assert.Equal({f.sprList_Sheet1.RowCount - 1, f.sprList_Sheet1.RowCount - 4}, {sp.GetCellFromPixel(0, 0, 5, bottom).Row, sp.GetCellFromPixel(0, 0, 5, bottom - 3 * 17).Row})
            Assert.Equal("平 均 点", f.sprList_Sheet1.Cells(sp.GetCellFromPixel(0, 0, 5, bottom - 3 * 17).Row, 0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub 得点の縦書きの見出しは見出し4行の中に上下に描く()
        Using f = OpenForm()
            Dim sp = f.sprList
            Using bmp As New Bitmap(sp.Width, sp.Height)
                sp.DrawToBitmap(bmp, New Rectangle(0, 0, sp.Width, sp.Height))
                ' 得点の列（2）の見出し（行 0～3）の枠の内側で、黒い点のある y
                Dim xs = Enumerable.Range(0, sp.Width).Where(Function(x) sp.GetCellFromPixel(0, 0, x, 40).Column = 2).ToList
                ' ys is every y inside header rows 0 to 3 of the score column, and xs every x
                ' inside column 2 measured at y = 40.
                Dim ys = Enumerable.Range(0, sp.Height).Where(Function(y) sp.GetCellFromPixel(0, 0, xs(0), y).Row >= 0 AndAlso sp.GetCellFromPixel(0, 0, xs(0), y).Row <= 3).ToList
                ' Three pixels are dropped on each side to keep cell borders out; dark means
                ' brightness below 0.3.
                Dim dark = ys.Skip(3).Take(ys.Count - 6).Where(Function(y) xs.Skip(3).Take(xs.Count - 6).Any(Function(x) bmp.GetPixel(x, y).GetBrightness < 0.3)).ToList
                ' Dark pixels both more than 4 pixels above and more than 4 pixels below the
                ' middle show vertical text running through the four header rows.
                Dim mid As Integer = (ys.First + ys.Last) \ 2
                Assert.Equal({True, True}, {dark.Any(Function(y) y < mid - 4), dark.Any(Function(y) y > mid + 4)})
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub 列番号をA1形式にする()
        Using f As New F_SP()
            ' Arguments are row, column and, for a range, a second row and column. Column 67 =
            ' 2×26 + 15 gives BO, 26 gives Z and 27 gives AA, and non-zero second coordinates
            ' produce a range such as A6:BO9.
            Assert.Equal({"H6", "BO1", "A6:BO9", "Z1", "AA1"}, {Run(f, "fncR1ToA1", 6, 8, 0, 0), Run(f, "fncR1ToA1", 1, 67, 0, 0), Run(f, "fncR1ToA1", 6, 1, 9, 67), Run(f, "fncR1ToA1", 1, 26, 0, 0), Run(f, "fncR1ToA1", 1, 27, 0, 0)})
        End Using
    End Sub

End Class
