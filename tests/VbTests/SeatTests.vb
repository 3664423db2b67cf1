Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComClass
Imports PRJ_Seat

''' <summary>
''' 022 座席表：先生 T0001 の 4年1組（初期データの5人、名簿1～4 が座席1～4、名簿5 は席なし）に 7×7・2人席・教卓中央の後ろの配置を入れ、
''' 開く・座らせる・動かす・教卓・配置・全員戻す・印刷・Excel・保存を確かめる
''' </summary>
Public Class SeatTests
    Implements IDisposable

    ''' <summary>
    ''' Tests the seating form F_Seat for the five-pupil class, covering layout, seating, dragging,
    ''' the lectern, printing, Excel export and saving. The constructor builds a fresh database per
    ''' test and selects the teacher and class without any layout. Tests that need a layout call
    ''' Seed first. Forms are opened with Open, and private members are reached by reflection
    ''' through Run, Drop and field reads. OkWhenOpen runs on a timer while a blocking call is in
    ''' progress: it fills in and confirms the chosen dialog type and also catches report previews.
    ''' The caught report is stored in the shared Printed field and read once the call returns.
    ''' </summary>
    Private Const 組 As String = "C2026040101"

    Public Sub New()
        ' A GUID folder gives each test its own database.
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "seat" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Menu.Start.SelectTeacher("T0001", 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData("T0001", 組))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Tests replace the message handler themselves, so Dispose installs one that shows real
        ' message boxes.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) MessageBox.Show(o, t, c, b, i)
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>配置（2人席 7×7、教卓 KyoTak・KyotakuIti）を入れ、名簿5 を席なしにする</summary>
    Private Shared Sub Seed(Optional ByVal intKyotakuIti As Integer = 2)
        Dim db = ComDB.DBGlobal.G_DB
        Dim z As New LIST_JD_ZASEKI(db)
        ' Layout 2 with a 7×7 grid (49 desks) and lectern KyoTak 2. Front or back comes from the
        ' parameter: 2 by default and 1 for the front-lectern print test.
        z.SetData(New JD_ZASEKI With {.ClassId = 組, .Haiti = 2, .TukueTate = 7, .TukueYoko = 7, .KyoTak = 2, .KyotakuIti = intKyotakuIti})
        z.updateM_ZASEKI()
        ' The CL instance is created with the teacher and class so the class's pupil list can be
        ' changed and saved.
        Dim cl As New CL(db, Nothing, Nothing, Nothing, "T0001", 組, ComShare.CS.clsCst.メニューNO.座席表)
        ' Last is taken as roster 5; the tests then expect exactly that pupil in the unseated
        ' list.
        Dim j5 = cl.L_JD_BASE.FindList(組).Last
        ' ZasekiIti 0 means no seat, and updateD_JIDO writes the change to the database before any
        ' form opens.
        j5.ZasekiIti = 0
        cl.L_JD_BASE.SetData(j5)
        cl.L_JD_BASE.updateD_JIDO(New ComTeacher.TC_INFO With {.TeacherId = "T0001"})
    End Sub

    Private Shared Function Open() As F_Seat
        Dim f As New F_Seat()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Run(ByVal f As Object, ByVal strName As String, ParamArray args() As Object) As Object
        ' Matches on name, argument count and the first parameter's type, so overloaded handlers
        ' resolve; a Nothing first argument accepts the first overload with the right count.
        Dim m = f.GetType().GetMethods(BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).First(
            Function(x) x.Name = strName AndAlso x.GetParameters.Length = args.Length AndAlso (args.Length = 0 OrElse args(0) Is Nothing OrElse x.GetParameters(0).ParameterType.IsInstanceOfType(args(0))))
        Return m.Invoke(f, args)
    End Function

    ''' <summary>名簿 n の児童（画面の学級データ）</summary>
    Private Shared Function Jido(ByVal f As F_Seat, ByVal n As Integer) As JD_BASE
        ' Reads the form's in-memory class data, so results of form actions are visible before
        ' anything is saved.
        Return f.C_CL.L_JD_BASE.FindList(組).First(Function(j) j.MeiboNo = n)
    End Function

    Private Shared Function ListIds(ByVal f As F_Seat) As String()
        ' The list's DataTable keeps JidoId in the ValueMember column.
        Return CType(f.lstJidou.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ValueMember"))).ToArray
    End Function

    ''' <summary>pnl 上で DragDrop（MouseDownCtrl に運ぶ児童を入れて）</summary>
    Private Shared Sub Drop(ByVal f As F_Seat, ByVal j As JD_BASE, ByVal target As Control, ByVal strHandler As String)
        ' The drop handlers take the dragged pupil from the private MouseDownCtrl field, so it is
        ' set here in place of a real mouse-down.
        GetType(F_Seat).GetField("MouseDownCtrl", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, j)
        Dim d As New DataObject(DataFormats.Text, "x")
        ' The target control is passed as sender, and Copy is both the allowed effect and the
        ' current effect.
        Run(f, strHandler, target, New DragEventArgs(d, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>開いているダイアログ T を見つけたら act してから OK で閉じるタイマー</summary>
    Private Shared Function OkWhenOpen(Of T As Form)(ByVal act As Action(Of T)) As Timer
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each dlg In Application.OpenForms.OfType(Of T).ToList
                                    act(dlg)
                                    ' After act runs, the dialog's private btnOK_Click confirms it
                                    ' just as a click on OK would.
                                    GetType(ComControl.ComHimaSubFormA).GetMethod("btnOK_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlg, {Nothing, EventArgs.Empty})
                                Next
                                For Each v In Application.OpenForms.OfType(Of ComReport.ComViewer).ToList
                                    ' The preview's private _Report is kept in Tag and in Printed
                                    ' before the preview closes, so the test can inspect it after
                                    ' the print call returns.
                                    v.Tag = v.GetType().GetField("_Report", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(v)
                                    Printed = CType(v.Tag, GrapeCity.ActiveReports.SectionReport)
                                    v.Close()
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function
    ''' <summary>
    ''' Shared, so it keeps the last report caught across print calls.
    ''' </summary>
    Private Shared Printed As GrapeCity.ActiveReports.SectionReport

    <Fact>
    Public Sub 配置がなければ先に机の設定を開き_席の児童を机に席なしを一覧に並べる()
        Dim settei As Integer = 0
        ' With no layout stored, opening must show the desk-settings dialog; settei counts how
        ' often it appears, and its defaults are accepted.
        Dim tm = OkWhenOpen(Of F_Seat_Settei)(Sub(d) settei += 1)
        Using f = Open()
            tm.Stop()
            Assert.Equal(1, settei)
            Dim z = New LIST_JD_ZASEKI(ComDB.DBGlobal.G_DB).FindData(組)
            Assert.Equal({2, 7, 7, 2, 2}, {z.Haiti, z.TukueTate, z.TukueYoko, z.KyoTak, z.KyotakuIti})
            '新しい配置は席をクリアする
            Assert.Equal(5, ListIds(f).Length)
        End Using
        Seed()
        Using f = Open()
            ' After Seed only roster 5 is unseated.
            Assert.Equal({Jido(f, 5).JidoId}, ListIds(f))
            ' Desk 2 carries the JidoId of the pupil seated there in its Tag.
            Assert.Equal(Jido(f, 2).JidoId, f.Tuk_2.Tag)
            ' 7×7 makes the 49th desk visible, and lectern position 2 shows the centre lectern.
            Assert.True(f.Tuk_49.Visible)
            Assert.True(f.KyotakCenter.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ダブルクリックで選んだ児童を座らせ_座っていた児童は一覧に戻る()
        Seed()
        Using f = Open()
            ' Index 0 is the only unseated pupil, roster 5.
            f.lstJidou.SelectedIndex = 0
            ' Double-clicking occupied desk 1 seats the selected pupil there and sends roster 1
            ' back to the list.
            Run(f, "Tukue_DoubleClick", f.Tuk_1, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
            Assert.Equal(1, Jido(f, 5).ZasekiIti)
            Assert.Equal(0, Jido(f, 1).ZasekiIti)
            Assert.Equal({Jido(f, 1).JidoId}, ListIds(f))
            Assert.Equal(Jido(f, 5).JidoId, f.Tuk_1.Tag)
        End Using
    End Sub

    <Fact>
    Public Sub 児童一覧の行は名前の字の高さがある()
        Seed()
        Using f = Open(), g = f.lstJidou.CreateGraphics
            ' The row must be at least as tall as the measured text of the first item, so names
            ' are not clipped.
            Assert.True(f.lstJidou.GetItemRectangle(0).Height >= g.MeasureString(f.lstJidou.GetItemText(f.lstJidou.Items(0)), f.lstJidou.Font).Height)
        End Using
    End Sub

    <Fact>
    Public Sub 一覧から机へ_机から机へは入れ替え_机から一覧へは席なし()
        Seed()
        Using f = Open()
            ' Dropping from the list onto empty desk 10 empties the list.
            Drop(f, Jido(f, 5), f.Tuk_10, "Tukue_DragDrop")
            Assert.Equal(10, Jido(f, 5).ZasekiIti)
            Assert.Empty(ListIds(f))
            ' Dropping a seated pupil on an occupied desk swaps them: roster 2 goes to desk 3 and
            ' roster 3 to desk 2.
            Drop(f, Jido(f, 2), f.Tuk_3, "Tukue_DragDrop")
            Assert.Equal({3, 2}, {Jido(f, 2).ZasekiIti, Jido(f, 3).ZasekiIti})
            Assert.Equal({Jido(f, 2).JidoId, Jido(f, 3).JidoId}, {f.Tuk_3.Tag, f.Tuk_2.Tag})
            ' Dropping on the list unseats the pupil and leaves the desk's Tag empty.
            Drop(f, Jido(f, 4), f.lstJidou, "lstJidou_DragDrop")
            Assert.Equal(0, Jido(f, 4).ZasekiIti)
            Assert.Equal({Jido(f, 4).JidoId}, ListIds(f))
            Assert.Equal("", f.Tuk_4.Tag)
        End Using
    End Sub

    <Fact>
    Public Sub 学級を切り替えると切り替えた学級の児童を一覧と机に出す()
        Seed()
        Dim db = ComDB.DBGlobal.G_DB
        ' Adds a second class with one unseated pupil and its own layout.
        db.Execute("INSERT INTO M_CLASS (ClassId, TeacherId, Nendo, Nen, Kumi, ClassKbn, ClassNo, SubjectCd, Biko) VALUES ('C2026040102', 'T0001', 2026, 4, '2', 1, 2, 0, '')")
        db.Execute("INSERT INTO D_JIDO (JidoId, Nendo, ClassId, Name, FName, Sex, TenFlg) VALUES ('J2026000011', 2026, 'C2026040102', '佐藤 一', 'さとう はじめ', 1, 0)")
        db.Execute("INSERT INTO D_JIDO_CLASS (JidoId, ClassIdJido, MeiboNo, SyusekiNo, ZasekiIti) VALUES ('J2026000011', 'C2026040102', 1, 1, 0)")
        Dim z As New LIST_JD_ZASEKI(db)
        z.SetData(New JD_ZASEKI With {.ClassId = "C2026040102", .Haiti = 2, .TukueTate = 7, .TukueYoko = 7, .KyoTak = 2, .KyotakuIti = 2})
        z.updateM_ZASEKI()
        ' SelectTeacher reloads the teacher data so the new class is known; the form still opens
        ' on the first class before switching.
        Menu.Start.SelectTeacher("T0001", 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData("T0001", 組))
        Using f = Open()
            f.SelectClass("C2026040102")
            Assert.Equal({"J2026000011"}, ListIds(f))
            ' The new class's only pupil has no seat, so desk 2 no longer shows the first class's
            ' pupil.
            Assert.Equal("", f.Tuk_2.Tag)
        End Using
    End Sub

    <Fact>
    Public Sub マウスを押した位置からドラッグが始まる()
        Seed()
        Using f = Open()
            ' A left-button press on a desk stores the press point (5, 6), which is where the drag
            ' is measured from.
            Run(f, "Tukue_MouseDown", f.Tuk_1, New MouseEventArgs(MouseButtons.Left, 1, 5, 6, 0))
            Assert.Equal(New Point(5, 6), GetType(F_Seat).GetField("mMouseDownPointTukue", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
            ' A right-button press on the list must leave its press point empty.
            Run(f, "lstJidou_MouseDown", f.lstJidou, New MouseEventArgs(MouseButtons.Right, 1, 5, 6, 0))
            Assert.Equal(Point.Empty, GetType(F_Seat).GetField("mMouseDownPoint", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
        End Using
    End Sub

    <Fact>
    Public Sub 教卓の左右と前後を切り替え_閉じると保存され開き直しても残る()
        Seed()
        Using f = Open()
            ' Choosing left shows the left lectern and hides the centre one.
            f.Kyotaku_L.Checked = True
            Assert.True(f.KyotakLeft.Visible)
            Assert.False(f.KyotakCenter.Visible)
            ' After the switch to front, the right lectern shows and the GrpTukuT group moves
            ' above GrpTukuJ.
            f.Kyotaku_O.Checked = True
            '前へ移すと左右が入れ替わる
            Assert.True(f.KyotakRight.Visible)
            Assert.True(f.GrpTukuT.Top < f.GrpTukuJ.Top)
            Drop(f, Jido(f, 5), f.Tuk_7, "Tukue_DragDrop")
            ' Closing saves both the lectern choice and the new seat.
            Run(f, "OnCloseButton")
        End Using
        Using f = Open()
            Dim z = New LIST_JD_ZASEKI(ComDB.DBGlobal.G_DB).FindData(組)
            ' The stored values after the change are KyoTak 3 and KyotakuIti 1, and the reopened
            ' form checks the right option from them.
            Assert.Equal({3, 1}, {z.KyoTak, z.KyotakuIti})
            Assert.True(f.Kyotaku_R.Checked)
            Assert.Equal(Jido(f, 5).JidoId, f.Tuk_7.Tag)
            Assert.Empty(ListIds(f))
        End Using
    End Sub

    <Fact>
    Public Sub 机の設定で列数を変えると席をクリアし_全員戻すは全員を一覧へ()
        Seed()
        ' Every confirmation, including the ones for all-back and for changing the layout, is
        ' answered Yes.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) DialogResult.Yes
        Using f = Open()
            Run(f, "btnListAllBack_Click", Nothing, EventArgs.Empty)
            Assert.Equal(5, ListIds(f).Length)
            Assert.True(f.C_CL.L_JD_BASE.FindList(組).All(Function(j) j.ZasekiIti = 0))
            Drop(f, Jido(f, 1), f.Tuk_1, "Tukue_DragDrop")
            ' Changing the horizontal count to 6 gives a 7×6 grid of 42 desks, so desk 49 is
            ' hidden, and the changed layout clears seat 1 again.
            Dim tm = OkWhenOpen(Of F_Seat_Settei)(Sub(d) d.TukueKazu_Y.SelectedItem = 6)
            Run(f, "btnSetting_Click", Nothing, EventArgs.Empty)
            tm.Stop()
            Assert.Equal(6, New LIST_JD_ZASEKI(ComDB.DBGlobal.G_DB).FindData(組).TukueYoko)
            Assert.Equal(5, ListIds(f).Length)
            Assert.False(f.Tuk_49.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub 印刷はアイコンでR_Icon_罫線でR_Ruleに席の児童を並べる()
        Seed()
        Using f = Open()
            ' The print dialog is set to icon style before it is confirmed.
            Dim tm = OkWhenOpen(Of F_Seat_Print)(Sub(d) d.rdbIcon.Checked = True)
            Run(f, "OnPrintButton")
            ' Printed was filled by the timer during the print call, so it can be read before the
            ' timer stops.
            Dim r1 = Assert.IsType(Of R_Icon)(Printed)
            tm.Stop()
            ' Desk 1 shows roster 1's number and name.
            Assert.Equal({"1", "青木 一郎"}, {CType(r1.Detail1.Controls("LblNo_1"), GrapeCity.ActiveReports.SectionReportModel.Label).Text, CType(r1.Detail1.Controls("LblName_1"), GrapeCity.ActiveReports.SectionReportModel.Label).Text})
            ' Seat 5 has nobody on it, and its desk is hidden in the report.
            Assert.False(r1.Detail1.Controls("Tuk_5").Visible)
            Assert.True(r1.Kyotak_C.Visible)
            tm = OkWhenOpen(Of F_Seat_Print)(Sub(d) d.rdbKeisen.Checked = True)
            Run(f, "OnPrintButton")
            tm.Stop()
            Dim r2 = Assert.IsType(Of R_Rule)(Printed)
            ' The class label is printed with a leading space.
            Assert.Equal(" 4年1組", r2.LClass.Text)
            Assert.NotEmpty(r2.Document.Pages)
        End Using
    End Sub

    <Fact>
    Public Sub 印刷のアイコンの出席番号はアイコンの色の帯に収まる()
        Seed()
        Using f = Open()
            Dim tm = OkWhenOpen(Of F_Seat_Print)(Sub(d) d.rdbIcon.Checked = True)
            Run(f, "OnPrintButton")
            tm.Stop()
            Dim r1 = Assert.IsType(Of R_Icon)(Printed)
            Dim tuk = CType(r1.Detail1.Controls("Tuk_1"), GrapeCity.ActiveReports.SectionReportModel.Picture)
            Dim no = r1.Detail1.Controls("LblNo_1")
            Dim bmp = CType(tuk.Image, Bitmap)
            ' Counts pixels from the left edge at mid-height that match the leftmost colour, which
            ' gives the band width in image pixels.
            Dim intBand = Enumerable.Range(0, bmp.Width).TakeWhile(Function(x) bmp.GetPixel(x, bmp.Height \ 2) = bmp.GetPixel(0, bmp.Height \ 2)).Count
            Assert.InRange(no.Left, tuk.Left, tuk.Left + tuk.Width)
            ' The band width is scaled to report units; with a 100-pixel image and a 20-pixel
            ' band, the number's right edge must lie within the first fifth of the desk.
            Assert.True(no.Left + no.Width <= tuk.Left + tuk.Width * intBand / bmp.Width, (no.Left + no.Width - tuk.Left) & " > " & (tuk.Width * intBand / bmp.Width))
        End Using
    End Sub

    <Fact>
    Public Sub Excelは罫線のひな形に席の番号と名前と教卓を書く()
        Seed()
        Dim strFile As String = IO.Path.Combine(Path.P_DBPass, "seat.xlsx")
        ' Message boxes, including the save notice, are answered OK without showing.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) DialogResult.OK
        Using f = Open()
            Dim tm = OkWhenOpen(Of F_Seat_Print)(Sub(d) d.rdbKeisen.Checked = True)
            ' A second tick handler on the same timer fills the save dialog, recognised by its
            ' title, with the target path and confirms it.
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
            Assert.Equal(1, wb.NumberOfSheets)
            Dim sh = wb.GetSheetAt(0)
            Assert.Equal("4年1組", sh.SheetName)
            ' The class name is written into cell G2 (row index 1, column index 6).
            Assert.Equal("4年1組", sh.GetRow(1).GetCell(6).StringCellValue)
            ' Flattens every cell of every row to text so that names and the lectern label can be
            ' found anywhere on the sheet.
            Dim cells = sh.Cast(Of NPOI.SS.UserModel.IRow).SelectMany(Function(r) r.Cells).Select(Function(c) c.ToString).ToList
            Assert.Contains("青木 一郎", cells)
            Assert.Contains("教卓", cells)
        End Using
    End Sub

    <Fact>
    Public Sub 印刷の机の開始位置は教卓が前なら中央寄せの左上_後ろなら右下()
        Seed(1)
        Using f = Open()
            ' Seed(1) puts the lectern at the front; the two arguments are passed as the test
            ' gives them.
            Dim p As PointF = Run(f, "calcStandardLocation", 2, 0)
            '7席(1.059)+通路3つ(0.44) = 8.733 を 10.6 の中央へ
            Assert.Equal(0.93, p.X, 2)
            Assert.Equal(1.04, p.Y, 2)
        End Using
        Seed(2)
        Using f = Open()
            Dim p As PointF = Run(f, "calcStandardLocation", 2, 1)
            ' A block 8.733 wide centred on 7.15 ends at 7.15 + 0.7915 = 7.9415; one desk (1.059)
            ' left of that gives about 6.88, compared to 1 decimal place.
            Assert.Equal(7.15 - (7.15 - 8.733) / 2 - 1.059, p.X, 1)
            Assert.Equal(6.7, p.Y, 2)
        End Using
    End Sub

    <Fact>
    Public Sub 教卓のセルと表示名の書式()
        ' Lectern positions come back as A1-style cell addresses.
        Assert.Equal({"D6", "DP56", "A1"}, {Constants.PosSetting_E.GetKyoTakPosition(1, 1, 1), Constants.PosSetting_E.GetKyoTakPosition(0, 2, 3), Constants.PosSetting_E.GetKyoTakPosition(0, 3, 1)})
        Seed()
        Using f = Open()
            ' The roster number is right-aligned to two characters before the name, so 5 gets a
            ' leading space and 12 does not.
            Assert.Equal(" 5 小野 翔", Run(f, "fncFormatDispName", Jido(f, 5)))
            Assert.Equal("12 小野 翔", Run(f, "fncFormatDispName", New JD_BASE With {.JidoId = "x", .MeiboNo = 12, .Name = "小野 翔"}))
            ' A pupil with no data formats to an empty string.
            Assert.Equal("", Run(f, "fncFormatDispName", New JD_BASE))
        End Using
    End Sub

End Class
