Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports PRJ_ClassHensei

''' <summary>
''' 026 学級編成サポート：初期データの 4年1組 5人に 国・社・算・理 ほかの観点評価（学年 9、観点 11～13）と評定を入れ、
''' 順位・性別の絞り込み・印刷・個人カード・Excel・印刷設定の保存を確かめる。小野 翔 は転出（TenFlg 1）。
''' </summary>
Public Class ClassHenseiTests
    Implements IDisposable

    ''' <summary>児童ごとの観点 11・12・13 の評価（評定は先頭の評価から A=3 B=2 C=1）</summary>
    Private Shared ReadOnly 評価 As New Dictionary(Of String, String) From {
        {"J2026000001", "AAA"}, {"J2026000002", "BBB"}, {"J2026000003", "ABC"}, {"J2026000004", "CCC"}, {"J2026000005", "AAB"}}

    ''' <summary>
    ''' Each test gets its own new temp folder and database. Five students are then seeded: three
    ''' viewpoint ratings (viewpoints 11, 12 and 13, term value 9) for each of subjects 1, 2, 3, 4,
    ''' 6, 7 and 9, plus one grade per subject.
    ''' </summary>
    Public Sub New()
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "chs" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Dim db = ComDB.DBGlobal.G_DB
        For Each kv In 評価
            For Each s In {1, 2, 3, 4, 6, 7, 9}
                For k As Integer = 0 To 2
                    ' Letter k of the student's rating string goes to viewpoint 11+k. For "ABC",
                    ' viewpoint 11 gets A, 12 gets B and 13 gets C.
                    db.Execute("INSERT INTO D_SIDO_HYOKA VALUES (@j, 9, @s, @k, @h)", New Dictionary(Of String, Object) From {{"@j", kv.Key}, {"@s", s}, {"@k", 11 + k}, {"@h", kv.Value(k).ToString}})
                Next
                ' The grade comes only from the first letter. "CBA".IndexOf gives C=0, B=1, A=2,
                ' so adding 1 makes C=1, B=2, A=3. For "ABC", A is at index 2, so the grade is 3.
                db.Execute("INSERT INTO D_SIDO_HYOTEI VALUES (@j, 9, @s, @h)", New Dictionary(Of String, Object) From {{"@j", kv.Key}, {"@s", s}, {"@h", "CBA".IndexOf(kv.Value(0)) + 1}})
            Next
        Next
        ' Marking the fifth student as transferred is why every ranking assertion below expects
        ' four rows, not five.
        db.Execute("UPDATE D_JIDO SET TenFlg = 1 WHERE JidoId = 'J2026000005'")
        ' The class lookup on the next line reads the global teacher data, so the teacher, year
        ' and grade are selected first.
        Menu.Start.SelectTeacher("T0001", 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData("T0001", "C2026040101"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The connection is global, so it is closed here. The next test's constructor then opens
        ' its own database.
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    Private Shared Function OpenForm() As F_ClassHensei
        Dim f As New F_ClassHensei()
        f.Show()
        ' Pumps pending window messages once, so work queued while showing the form runs before
        ' the test reads its controls.
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Run(ByVal o As Object, ByVal strName As String, ParamArray args() As Object) As Object
        ' Only non-public instance methods are searched. If the name matches none, GetMethod
        ' returns Nothing and the Invoke call fails with a null reference.
        Return o.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
    End Function

    ''' <summary>基底画面のコンボ</summary>
    Private Shared Function Combo(ByVal f As F_ClassHensei, ByVal strName As String) As ComboBox
        ' The property is looked up on the base form type rather than on F_ClassHensei. This
        ' reaches combos declared in the base class, whatever their visibility.
        Return DirectCast(GetType(ComControl.ComHimaFormB).GetProperty(strName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f), ComboBox)
    End Function

    ''' <summary>一覧の児童の 順位,名前 を上から（下の集計行は除く）</summary>
    Private Shared Function Rows(ByVal f As F_ClassHensei) As String()
        ' Rows 0–2 are headers, so data rows start at 3. Joining with a comma means the string is
        ' never empty, so s(0) is safe. Rows whose rank cell does not start with a digit (the
        ' summary rows) are dropped.
        Dim sh = f.FpSpreadGak.ActiveSheet
        Return Enumerable.Range(3, sh.RowCount - 3).Select(Function(r) sh.Cells(r, 0).Text & "," & sh.Cells(r, 1).Text).Where(Function(s) Char.IsDigit(s(0))).ToArray
    End Function

    ''' <summary>
    ''' 印刷・Excel のボタンを押し、出てくる画面を順に片付ける：F_PrintSettei は個人カード/成績一覧表を選んで OK、
    ''' 保存ダイアログは strFile、ComViewer は帳票を受け取って閉じる。ほかの画面（プレビュー・メッセージ）は題名を控えて閉じる。
    ''' blnOnePage なら「１ページに収める」を選び、プレビューの 1 ページ目の絵を返す。
    ''' </summary>
    Private Shared Function Drive(ByVal f As F_ClassHensei, ByVal strButton As String, ByVal blnKojin As Boolean, Optional ByVal strFile As String = "", Optional ByVal blnOnePage As Boolean = False) As (Report As GrapeCity.ActiveReports.SectionReport, Titles As List(Of String), Page As Bitmap)
        Dim rpt As GrapeCity.ActiveReports.SectionReport = Nothing
        Dim page As Bitmap = Nothing
        Dim titles As New List(Of String)
        ' The button handler blocks inside modal dialogs. A WinForms timer ticks on the UI thread
        ' while those dialogs pump messages, so the dialogs can be answered from the tick every
        ' 200 ms.
        Dim t As New Timer With {.Interval = 200}
        ' Forms that were already open are snapshotted, so each tick handles only windows the
        ' button opened.
        Dim before = Application.OpenForms.Cast(Of Form).ToList
        AddHandler t.Tick, Sub()
                               ' ToList copies the form list first, because closing a form during
                               ' the loop changes Application.OpenForms.
                               For Each frm In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot f AndAlso Not before.Contains(x)).ToList
                                   If TypeOf frm Is F_PrintSettei Then
                                       Dim p = DirectCast(frm, F_PrintSettei)
                                       ' blnKojin picks the personal card report; otherwise the
                                       ' grade list is chosen.
                                       If blnKojin Then p.rdbKojin.Checked = True Else p.rdbIchiran.Checked = True
                                       If blnOnePage Then p.rdbBairitsu2.Checked = True
                                       ' The OK handler is declared on the shared base dialog
                                       ' class, so it is fetched from that type and invoked with
                                       ' the dialog as sender.
                                       GetType(ComControl.ComHimaSubFormA).GetMethod("btnOK_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(p, {p, EventArgs.Empty})
                                   ElseIf frm.Text = "保存先を指定してください" Then
                                       ' Searches top-level controls and their direct children for
                                       ' the combo whose default text ends in ".xlsx", which is
                                       ' the file name box. First throws if no such combo exists.
                                       Dim cmb = frm.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".xlsx"))
                                       cmb.Text = strFile
                                       CType(frm.AcceptButton, Button).PerformClick()
                                   ElseIf TypeOf frm Is ComReport.ComViewer Then
                                       ' The report is read from the viewer's private field before
                                       ' the viewer is closed. It is returned through the closure
                                       ' variable.
                                       rpt = CType(GetType(ComReport.ComViewer).GetField("_Report", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), GrapeCity.ActiveReports.SectionReport)
                                       frm.Close()
                                   Else
                                       ' The first preview page's image is copied into a new
                                       ' Bitmap, so it stays usable after the preview form closes.
                                       If frm.Text = "印刷プレビュー" Then page = New Bitmap(DirectCast(frm.Controls(0).Controls(0), PictureBox).Image)
                                       ' Every other new window's title is recorded, for example
                                       ' the completion message after an Excel export.
                                       titles.Add(frm.Text)
                                       frm.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Run(f, strButton)
        ' The timer is stopped only after the button handler returns, so every dialog it opened
        ' has been answered by then.
        t.Stop()
        Return (rpt, titles, page)
    End Function

    <Fact>
    Public Sub 学級のある学年を出し_4教科の評価の合計の高い順に同点は組と番号の順で同じ順位_転出者は除く()
        Using f = OpenForm()
            Dim nen = Combo(f, "cmbNen")
            Assert.Equal({"4年"}, nen.Items.Cast(Of Object).Select(Function(i) nen.GetItemText(i)).ToArray)
            ' Ranks use competition numbering. The second and third students total 6 per subject
            ' (BBB and ABC), so they share rank 2. The next student gets rank 4, not 3, and ties
            ' keep class and number order.
            Assert.Equal({"1,青木 一郎", "2,井上 さくら", "2,上田 健太", "4,江藤 美咲"}, Rows(f))
            ' Row 3 is the top-ranked student. Columns 4–7 hold the first subject's three ratings
            ' and its grade of 3.
            Assert.Equal({"A", "A", "A", "3"}, Enumerable.Range(4, 4).Select(Function(c) f.FpSpreadGak.ActiveSheet.Cells(3, c).Text).ToArray)
            Combo(f, "cmbKumi").SelectedValue = "1"
            ' The class change handler is invoked directly after setting the value. All four
            ' remaining students are in class 1, so the count does not change.
            Run(f, "OnPostKumiChanged")
            Assert.Equal(4, Rows(f).Length)
        End Using
    End Sub

    <Fact>
    Public Sub 組と学期のコンボは名前を出し_学年で開くと学年を選べる()
        Using f = OpenForm()
            Dim kumi = Combo(f, "cmbKumi"), gaki = Combo(f, "cmbGaki")
            Assert.Equal({"全て", "1組"}, kumi.Items.Cast(Of Object).Select(Function(i) kumi.GetItemText(i)).ToArray)
            Assert.Equal({"1学期", "2学期", "3学期", "学年"}, gaki.Items.Cast(Of Object).Select(Function(i) gaki.GetItemText(i)).ToArray)
            Assert.Equal("学年", gaki.Text)
        End Using
    End Sub

    <Fact>
    Public Sub 性別を選ぶと男子だけ女子だけで順位を付け直す()
        Using f = OpenForm()
            ' Value 2 filters to girls and 1 to boys. Ranks restart from 1 inside each filtered
            ' set.
            f.cmbSex.SelectedValue = 2
            Assert.Equal({"1,井上 さくら", "2,江藤 美咲"}, Rows(f))
            f.cmbSex.SelectedValue = 1
            Assert.Equal({"1,青木 一郎", "2,上田 健太"}, Rows(f))
        End Using
    End Sub

    <Fact>
    Public Sub 性別を絞ってから全てに戻すと全員の行が見える()
        Using f = OpenForm()
            f.cmbSex.SelectedValue = 2
            f.cmbSex.SelectedValue = 0
            Assert.Equal(4, Rows(f).Length)
            ' Each of the four data rows must be visible again. The student's name cell is used as
            ' the failure message.
            Assert.All(Enumerable.Range(3, 4), Sub(r) Assert.True(f.FpSpreadGak.ActiveSheet.Rows(r).Visible, f.FpSpreadGak.ActiveSheet.Cells(r, 1).Text))
        End Using
    End Sub

    <Fact>
    Public Sub 評価の数の列の見出しABCはそれぞれ一列で読める()
        Using f = OpenForm()
            Dim sh = f.FpSpreadGak.ActiveSheet
            ' The three count columns start five columns before the last one. A ColumnSpan of 1
            ' means each heading letter is not merged into its neighbour.
            Assert.Equal({"A:1", "B:1", "C:1"}, Enumerable.Range(sh.ColumnCount - 5, 3).Select(Function(c) sh.Cells(0, c).Text & ":" & sh.Cells(0, c).ColumnSpan).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub 印刷は成績一覧表をプレビューし_個人カードはR_ClassGakuryokuに教科ごとと合計を出す()
        Using f = OpenForm()
            Assert.Contains("印刷プレビュー", Drive(f, "OnPrintButton", False).Titles)
            ' With blnKojin True, the viewer receives a report of the personal card type.
            Dim rpt = Assert.IsType(Of R_ClassGakuryoku)(Drive(f, "OnPrintButton", True).Report)
            Assert.NotEmpty(rpt.Document.Pages)
            Dim dt = DirectCast(rpt.DataSource, DataTable)
            ' The data source has four rows because the transferred student is excluded.
            Assert.Equal(4, dt.Rows.Count)
            ' Each of the student's subjects holds A, B and C, so each rating total is 3+2+1=6.
            ' Subjects 1–4 give 6×4=24 and grades give 3×4=12. Subject 5 was never seeded, so
            ' Hyoka5 is empty.
            Dim r = dt.Rows(2) ' 上田：A・B・C は 6、評定 3
            Assert.Equal({"2", "上田 健太", "4年1組", "6", "6", "3", "", "24", "12", "生活"},
                         {"Juni", "Name", "Class", "Hyoka1", "Hyoka7", "Hyotei1", "Hyoka5", "HyokaGokei", "HyoteiGokei", "SubjectNm5"}.Select(Function(c) r(c).ToString).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub 一ページに収めて拡大した成績一覧表でも見出しは表に隠れない()
        Dim page As Bitmap
        Using f = OpenForm()
            ' The page bitmap is taken before the form is disposed. The copy made in Drive keeps
            ' it valid afterwards.
            page = Drive(f, "OnPrintButton", False, blnOnePage:=True).Page
            Assert.True(f.FpSpreadGak.ActiveSheet.PrintInfo.ZoomFactor > 1)
        End Using
        ' 上から最初の字（見出し）と表の上の罫線の間に空いた行がある（見出しの字が表に切られていない）
        Dim ink = Function(y As Integer) Enumerable.Range(0, page.Width).Count(Function(x) page.GetPixel(x, y).GetBrightness < 0.5)
        Dim top = Enumerable.Range(0, page.Height).First(Function(y) ink(y) > 0)
        ' The first row below the heading with more than 300 dark pixels is taken as the table's
        ' top border line.
        Dim grid = Enumerable.Range(top, page.Height - top).First(Function(y) ink(y) > 300)
        ' At least one row between the heading and that border must have no ink. This shows the
        ' heading is not overlapped by the table.
        Assert.Contains(0, Enumerable.Range(top, grid - top).Select(ink))
    End Sub

    <Fact>
    Public Sub Excelは成績一覧表と_3人ずつのシートに分けたクラス編成カードを書く()
        ' Both workbooks are written under the data path that SetPath pointed at this test's temp
        ' folder.
        Dim strList As String = IO.Path.Combine(Path.P_DBPass, "list.xlsx"), strCard As String = IO.Path.Combine(Path.P_DBPass, "card.xlsx")
        Using f = OpenForm()
            Assert.Contains("情報", Drive(f, "OnExcelButton", False, strList).Titles) ' 終わりのメッセージ
            Drive(f, "OnExcelButton", True, strCard)
        End Using
        Dim v = Function(sh As NPOI.SS.UserModel.ISheet, a As String)
                    Dim c As New NPOI.SS.Util.CellReference(a)
                    ' Returns Nothing instead of failing when the row or cell does not exist.
                    Return sh.GetRow(c.Row)?.GetCell(c.Col)?.ToString
                End Function
        Using fs As New IO.FileStream(strList, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sh = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheetAt(0)
            Assert.Equal({"成績一覧表", "1", "青木 一郎", "2", "上田 健太"}, {v(sh, "A1"), v(sh, "A4"), v(sh, "B4"), v(sh, "A6"), v(sh, "B6")})
            Assert.Equal({"4年全て", "4年全て　　年　間　全て"}, {sh.SheetName, v(sh, "O1")})
        End Using
        Using fs As New IO.FileStream(strCard, IO.FileMode.Open, IO.FileAccess.Read)
            Dim wb = New NPOI.XSSF.UserModel.XSSFWorkbook(fs)
            ' Cards are split three students per sheet. Four students give one sheet for 1 to 3
            ' and one for 4 to 4.
            Assert.Equal({"1～3", "4～4"}, Enumerable.Range(0, wb.NumberOfSheets).Select(Function(i) wb.GetSheetName(i)).ToArray)
            Dim sh = wb.GetSheetAt(0)
            Assert.Equal({"1", "青木 一郎", "9", "3", "36", "2", "井上 さくら"}, {v(sh, "B7"), v(sh, "W7"), v(sh, "P15"), v(sh, "AA15"), v(sh, "P27"), v(sh, "BY7"), v(sh, "CT7")})
        End Using
    End Sub

    <Fact>
    Public Sub 印刷設定で保存した用紙と倍率が次に開いたとき戻る()
        Using p As New F_PrintSettei With {.ExecMode = F_PrintSettei.起動モード.印刷, .学年 = 4}
            p.Show()
            p.cmbPaperSize.Text = "B4"
            p.rdbBairitsu1.Checked = True
            p.numScale.Value = 80
            ' ProcExecute saves the chosen paper size and scale. The second dialog below is a new
            ' instance, so its values must come from that saved setting.
            Run(p, "ProcExecute")
        End Using
        Using p As New F_PrintSettei With {.ExecMode = F_PrintSettei.起動モード.印刷, .学年 = 4}
            p.Show()
            Assert.Equal({"B4", "80"}, {p.cmbPaperSize.Text, CInt(p.numScale.Value).ToString})
        End Using
    End Sub

    <Fact>
    Public Sub 一ページに収める倍率は印刷できる幅と高さの小さい方の比()
        Using p As New F_PrintSettei With {.ExecMode = F_PrintSettei.起動モード.印刷, .学年 = 4}
            p.Show()
            p.TotalWidth = 1000
            p.TotalHeight = 500
            ' A4 横：幅 (1169 - 56 - 0) * 96 / 100000 = 1.068、高さ (827 - 80) * 96 / 50000 = 1.43
            Assert.Equal(106, p.GetScale(New Drawing.Printing.PrintDocument))
        End Using
    End Sub

End Class
