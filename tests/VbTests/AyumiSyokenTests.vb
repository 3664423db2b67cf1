Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComShare.MS
Imports ComClass
Imports ComTeacher
Imports PRJ_Ayumi

''' <summary>
''' PRJ_Ayumi の 049 から開く画面：所見一覧（F_SyokenIchiran）の保存と、所見一覧の Excel 出力（F_SyokenExcel）を、
''' 先生 T0001 の 4年1組（児童 J2026000001～05）で確かめる
''' </summary>
Public Class AyumiSyokenTests
    Implements IDisposable

    ''' <summary>
    ''' These are the teacher, class and pupil ids of the seeded data; the pupil id is the one whose
    ''' rows the assertions query.
    ''' </summary>
    Private Const 先生 As String = "T0001", 組 As String = "C2026040101", 児童 As String = "J2026000001"
    ''' <summary>
    ''' The hook is captured at construction so that Dispose can restore the global message handler
    ''' after each test.
    ''' </summary>
    Private ReadOnly _Saved As Func(Of IWin32Window, String, String, MessageBoxButtons, MessageBoxIcon, DialogResult) = clsMsg.MessageBoxHandler
    Private ReadOnly _TCN As TCN
    Private ReadOnly _CL As CL

    Public Sub New()
        ' xUnit creates a new instance for each test, so a unique temp folder keeps the databases
        ' of separate tests apart.
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "ays" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, 組))
        _TCN = New TCN(0, ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, 先生, 4)
        _CL = New CL(ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, _TCN, 先生, 組, 0)
        ' Every message box answers OK at once, so confirmation prompts cannot block the test.
        clsMsg.MessageBoxHandler = Function(o, t, c, b, i) DialogResult.OK
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        clsMsg.MessageBoxHandler = _Saved
        ' ToList copies the collection first, because disposing a form removes it from OpenForms
        ' while the loop runs.
        For Each f In Application.OpenForms.OfType(Of Form).ToList
            f.Dispose()
        Next
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>
    ''' The method opens and closes its own connection; result rows are joined with commas, so an
    ''' assertion sees every match.
    ''' </summary>
    Private Shared Function Scalar(ByVal s As String) As String
        ComDB.DBGlobal.G_DB.Connect()
        Dim dt = ComDB.DBGlobal.G_DB.Fill(s)
        ComDB.DBGlobal.G_DB.DisConnect(True)
        Return String.Join(",", From r As DataRow In dt.Rows Select CStr(r(0)))
    End Function

    ''' <summary>OK ボタンを押す（Mono のファイルの画面が出たら path を入れて保存する）</summary>
    Private Shared Function ClickOK(ByVal f As Form, Optional ByVal path As String = Nothing) As DialogResult
        ' The timer fires while the OK handler runs the save dialog; it finds the common dialog
        ' window, types the path into the editable combo and presses Save.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each w In Application.OpenForms.OfType(Of Form).Where(Function(x) x.GetType.FullName.Contains("CommonDialog")).ToList
                                   t.Stop()
                                   Dim all = AllControls(w)
                                   all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                   all.OfType(Of Button).First(Function(b) b.Text.Contains("Save")).PerformClick()
                               Next
                           End Sub
        t.Start()
        Try
            ' The result is reset first so that the returned value reflects only this click.
            f.DialogResult = DialogResult.None
            ' OnClick is protected, so it is called by reflection to raise btnOK's Click handlers
            ' directly.
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Controls.Find("btnOK", True)(0), {EventArgs.Empty})
            Application.DoEvents()
        Finally
            t.Dispose()
        End Try
        Return f.DialogResult
    End Function

    Private Shared Function AllControls(ByVal c As Control) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each x As Control In c.Controls
            lst.Add(x)
            ' The walk is depth-first with each parent before its children, so controls nested
            ' inside the dialog are found too.
            lst.AddRange(AllControls(x))
        Next
        Return lst
    End Function

    Private Function OpenIchiran(ByVal mode As F_SyokenIchiran.起動モード) As F_SyokenIchiran
        Dim f As New F_SyokenIchiran With {.ExecMode = mode, .C_TCN = _TCN, .C_CL = _CL}
        f.Show()
        ' DoEvents lets Load and the first layout finish before the sheet is read.
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub 総合所見の一覧は学期の列に入れてD_JIDO_INFOに保存する()
        Using f = OpenIchiran(F_SyokenIchiran.起動モード.入力_総合評価)
            Dim sh = f.FpSpread1.ActiveSheet
            ' Row 0 holds the headers; this mode shows three term columns plus the yearly one.
            Assert.Equal({"番号", "氏名", "1学期", "2学期", "3学期", "年間"}, Enumerable.Range(0, sh.ColumnCount).Select(Function(c) sh.Cells(0, c).Text).ToArray)
            ' COL_DATA + 1 is the second term column, so the saved row should carry Gaki 2.
            sh.Cells(F_SyokenIchiran.ROW_DATA, F_SyokenIchiran.COL_DATA + 1).Value = "よく発表した"
            Assert.Equal(DialogResult.OK, ClickOK(f))
        End Using
        ' One concatenated query checks the term, the comment text and that the moral-education
        ' comment stayed empty.
        Assert.Equal("2:よく発表した:", Scalar("SELECT Gaki || ':' || Syoken || ':' || IFNULL(DotokuSyoken, '') FROM D_JIDO_INFO WHERE JidoId = '" & 児童 & "' AND Syoken <> ''"))
    End Sub

    <Fact>
    Public Sub 特別支援学級の一覧は教科の列をD_SIDO_TOKUGAKUに保存する()
        Using f = OpenIchiran(F_SyokenIchiran.起動モード.特別支援学級帳票)
            Dim sh = f.FpSpread1.ActiveSheet
            ' Special-needs mode adds eight data columns; COL_DATA + 2 is the third one, and it is
            ' saved as Hyoka3.
            Assert.Equal(F_SyokenIchiran.COL_DATA + 8, sh.ColumnCount)
            sh.Cells(F_SyokenIchiran.ROW_DATA, F_SyokenIchiran.COL_DATA + 2).Value = "計算が速い"
            Assert.Equal(DialogResult.OK, ClickOK(f))
        End Using
        Assert.Equal("計算が速い", Scalar("SELECT Hyoka3 FROM D_SIDO_TOKUGAKU WHERE JidoId = '" & 児童 & "'"))
    End Sub

    <Fact>
    Public Sub 所見一覧のExcelに所見のある児童と学期を1行ずつ書く()
        Dim info = _CL.L_JD_INFO.FindData(9, 児童)
        ' Term 9 is the yearly slot, which the Excel output shows as 年間.
        info.JidoId = 児童 : info.Gaki = 9 : info.Syoken = "明るい" : info.GKanten = "聞く"
        _CL.L_JD_INFO.SetData(info)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "ays" & Guid.NewGuid().ToString("N") & ".xlsx")
        Using f As New F_SyokenExcel With {.C_TCN = _TCN, .C_CL = _CL, .外国語活動３観点形式 = True}
            f.Show()
            Application.DoEvents()
            Assert.Equal(DialogResult.OK, ClickOK(f, path))
        End Using
        Using x As New ComControl.ComExcelEx()
            x.OpenBook(path, String.Empty)
            Dim row = F_SyokenExcel.ROW_TITLE + 1
            ' The last element checks that the next row is empty, meaning only one pupil-and-term
            ' row was written.
            Assert.Equal({"年間", "明るい", "外国語活動（観点）", "聞く", ""}, {x.CellEx(row, 3), x.CellEx(row, 4), x.CellEx(F_SyokenExcel.ROW_TITLE, 7), x.CellEx(row, 7), x.CellEx(row + 1, 1)}.Select(Function(v) If(CStr(v), "")).ToArray)
            x.CloseBook(False)
        End Using
    End Sub

End Class
