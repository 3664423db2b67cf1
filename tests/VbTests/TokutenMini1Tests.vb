Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComShare.MS
Imports PRJ_TokutenMini1

''' <summary>
''' 053 形成プリント：先生 T0001 の 4年1組（初期データの5人）で、設定・入れ替え・得点入力・集計表・成績相関シートを動かす。
''' 相関の準備は国語の単元 K1（観点 1・2・3・5・6 各10点）・算数 S1（観点 1～3）と、同じ観点のテスト T1・T2。
''' </summary>
Public Class TokutenMini1Tests
    Implements IDisposable

    ''' <summary>
    ''' The shared message-box hook is saved here and restored in Dispose. Otherwise the
    ''' replacement, which refers to this instance's list, would outlive the test.
    ''' </summary>
    Private ReadOnly _Saved As Func(Of IWin32Window, String, String, MessageBoxButtons, MessageBoxIcon, DialogResult) = clsMsg.MessageBoxHandler
    ''' <summary>
    ''' Texts of every message box raised during the test; several tests check it.
    ''' </summary>
    Private ReadOnly _Msgs As New List(Of String)
    ''' <summary>
    ''' Path that Handle types into any save or open dialog.
    ''' </summary>
    Private _Save As String

    Public Sub New()
        ' A fresh folder under the temp directory holds this test's database and output file.
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "tm1" & Guid.NewGuid().ToString("N"))
        Menu.Start.SetPath(dir)
        Menu.Start.OpenDatabase()
        Seed()
        Menu.Start.SelectTeacher("T0001", 2026, 4, 1)
        ' The teacher's first class; its five students have ids ending 1 to 5.
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.LIST(0))
        ' Subject 1 by default; tests of the mathematics print S1 switch to 3.
        clsGlobal.G_SubjectCd = 1
        _Save = IO.Path.Combine(dir, "out.xlsx")
        ' Records each text and answers OK for OK-only boxes and Yes for all others, so
        ' confirmations go ahead without showing a window.
        clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                       _Msgs.Add(t)
                                       Return If(b = MessageBoxButtons.OK, DialogResult.OK, DialogResult.Yes)
                                   End Function
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restores the saved hook so later tests see the original handler.
        clsMsg.MessageBoxHandler = _Saved
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>プリント K1/S1 とテスト T1/T2 の配点・得点（名簿 j・観点の n 番目で決まる値）</summary>
    Private Shared Sub Seed()
        Dim db = ComDB.DBGlobal.G_DB
        ' The INSERT statements have no column list, so they depend on each table's column order.
        ' K1 and T1 use viewpoints 1, 2, 3, 5 and 6 at 10 points each; S1 and T2 use 1 to 3.
        Dim sqls As New List(Of String) From {
            "INSERT INTO M_TANGEN_MINI VALUES ('T0001',4,1,1,1,'K1','国語プリント',1,0),('T0001',4,1,1,3,'S1','算数プリント',1,0)",
            "INSERT INTO M_TANGEN VALUES ('T0001',4,1,1,'T1','国語テスト',1,0,0,1,'',0,50,1),('T0001',4,1,3,'T2','算数テスト',1,0,0,1,'',0,30,1)"}
        ' kk maps the loop position n to the viewpoint code used by K1 and T1.
        Dim kk = {1, 2, 3, 5, 6}
        For n = 0 To 4
            sqls.Add(String.Format("INSERT INTO M_KANTEN_MINI VALUES ('T0001',1,'K1',{0},{1},10)", n + 1, kk(n)))
            sqls.Add(String.Format("INSERT INTO M_TANGEN_KANTEN VALUES ('T0001',4,1,1,'T1',{0},{1},10,10)", n + 1, kk(n)))
            If n < 3 Then
                sqls.Add(String.Format("INSERT INTO M_KANTEN_MINI VALUES ('T0001',1,'S1',{0},{0},10)", n + 1))
                sqls.Add(String.Format("INSERT INTO M_TANGEN_KANTEN VALUES ('T0001',4,1,3,'T2',{0},{0},10,10)", n + 1))
            End If
            For j = 1 To 5
                Dim id = "J202600000" & j
                ' K1 scores are (j*3 + n*2) mod 11. Student 1 gets 3, 5, 7, 9, 0, totalling 24;
                ' codes 5 and 6 are 漢字 (9/10) and 言葉 (0/10) in later tests.
                sqls.Add(String.Format("INSERT INTO D_TOKUTEN_MINI VALUES ('{0}',1,1,1,'K1',{1},{2},0)", id, kk(n), (j * 3 + n * 2) Mod 11))
                ' T1 scores are (j*2 + n*3) mod 11. Student 1 gets 2, 5, 8, 0, 3 = 18 of 50, which
                ' is the 36% of the correlation test.
                sqls.Add(String.Format("INSERT INTO D_TOKUTEN VALUES ('{0}',1,1,'T1',0,{1},{2},{3},0)", id, n + 1, kk(n), (j * 2 + n * 3) Mod 11))
                If n < 3 Then
                    ' S1 scores are (j + n*4) mod 11. Student 1 gets 1, 5, 9 (total 15) and
                    ' student 5 gets 5, 9, 2.
                    sqls.Add(String.Format("INSERT INTO D_TOKUTEN_MINI VALUES ('{0}',1,1,3,'S1',{1},{2},0)", id, n + 1, (j + n * 4) Mod 11))
                    ' T2 scores are (j*4 + n) mod 11, stored with Nyujun equal to the viewpoint
                    ' code.
                    sqls.Add(String.Format("INSERT INTO D_TOKUTEN VALUES ('{0}',1,3,'T2',0,{1},{1},{2},0)", id, n + 1, (j * 4 + n) Mod 11))
                End If
            Next
        Next
        For Each s In sqls
            db.Execute(s)
        Next
    End Sub

    Private Shared Function Scalar(ByVal sql As String) As String
        Dim db = ComDB.DBGlobal.G_DB
        db.Connect()
        Try
            ' Fields are joined with commas and rows with "|". Example: "M4010102,1|M4010101,2".
            ' An empty result gives "".
            Return String.Join("|", db.Fill(sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray)))
        Finally
            ' DisConnect runs even when the query throws.
            db.DisConnect(True)
        End Try
    End Function

    Private Shared Function Invoke(ByVal o As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim t As Type = o.GetType
        Dim m As MethodInfo = Nothing
        While m Is Nothing
            ' Looks at each level from the runtime type up, considering only members declared
            ' there, for the first method with this name and argument count. This reaches private
            ' and protected handlers of base forms; overloads with equal counts are not told
            ' apart.
            m = t.GetMethods(BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).FirstOrDefault(Function(x) x.Name = name AndAlso x.GetParameters.Length = args.Length)
            t = t.BaseType
        End While
        Return m.Invoke(o, args)
    End Function

    Private Shared Function Field(ByVal o As Object, ByVal name As String) As Object
        Dim t As Type = o.GetType
        ' Walks up to the class that declares the private field, then reads it there.
        While t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly) Is Nothing
            t = t.BaseType
        End While
        Return t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).GetValue(o)
    End Function

    Private Shared Function Open(Of T As Form)(ByVal f As T) As T
        ' Showing and pumping once lets the form's load code finish before the test uses it.
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>act の間、開いた子画面を片付ける：範囲の画面は rng(出席番号 from-to、Nothing は選択中の児童のみ)で OK、
    ''' 印刷の設定は OK、プレビューは帳票を report に取って閉じ、ファイルの画面は保存先を入れる、onDialog は残りの画面に</summary>
    Private Function Auto(ByVal act As Action, Optional ByVal rng As Integer() = Nothing, Optional ByVal onDialog As Func(Of Form, Boolean) = Nothing) As GrapeCity.ActiveReports.SectionReport
        ' Set by Handle when a report viewer appears; it stays Nothing if none did, which the
        ' reversed-range print check relies on.
        Dim report As GrapeCity.ActiveReports.SectionReport = Nothing
        Dim t As New Timer With {.Interval = 200}
        Dim done As New HashSet(Of Form)
        AddHandler t.Tick, Sub()
                               ' Only the most recent modal form is handled. done ensures each
                               ' form is handled once, though the timer keeps ticking.
                               Dim d = Application.OpenForms.OfType(Of Form).LastOrDefault(Function(x) x.Modal)
                               If d Is Nothing OrElse Not done.Add(d) Then Return
                               ' BeginInvoke posts the work to run after the tick returns, inside
                               ' the modal loop that act is blocked in.
                               d.BeginInvoke(New Action(Sub() Handle(d, rng, onDialog, report)))
                           End Sub
        t.Start()
        Try
            ' The timer only gets to tick while act sits inside a modal loop.
            act()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        Return report
    End Function

    Private Sub Handle(ByVal d As Form, ByVal rng As Integer(), ByVal onDialog As Func(Of Form, Boolean), ByRef report As GrapeCity.ActiveReports.SectionReport)
        If TypeOf d Is F_WhereMini1 Then
            If rng IsNot Nothing Then
                ' With a range, rdbDisp2 selects roll-number range and the from and to values are
                ' set through late binding. Without a range, the dialog's default is kept.
                CType(d.Controls.Find("rdbDisp2", True)(0), RadioButton).Checked = True
                CType(d.Controls.Find("txtSyusekiF", True)(0), Object).Value = rng(0)
                CType(d.Controls.Find("txtSyusekiT", True)(0), Object).Value = rng(1)
            End If
            Invoke(d, "btnOK_Click", Nothing, EventArgs.Empty)
            ' If OK left the dialog open, for example after rejecting the range, Cancel ends its
            ' modal loop so act can return.
            If d.DialogResult = DialogResult.None Then d.DialogResult = DialogResult.Cancel
        ElseIf TypeOf d Is ComControl.ComPrintSettei Then
            ' Print settings are accepted as shown.
            Invoke(d, "btnOK_Click", Nothing, EventArgs.Empty)
        ElseIf TypeOf d Is ComReport.ComViewer Then
            ' report is ByRef, so the value reaches the variable captured in Auto.
            report = CType(Field(d, "_Report"), GrapeCity.ActiveReports.SectionReport)
            d.Close()
        ElseIf d.GetType.FullName.Contains("CommonDialog") Then
            ' The file dialog's file-name box is the first drop-down combo. The Save or Open
            ' button confirms the path typed into it.
            Dim all = AllControls(d)
            all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = _Save
            all.OfType(Of Button).First(Function(b) b.Text.Contains("Save") OrElse b.Text.Contains("Open")).PerformClick()
        ElseIf onDialog IsNot Nothing AndAlso onDialog(d) Then
        ElseIf d.GetType.Assembly Is GetType(Form).Assembly Then
            ' Leftover forms from the Windows Forms assembly are closed; other application forms
            ' stay open.
            d.Close()
        End If
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As List(Of Control)
        Dim lst As New List(Of Control)
        ' Depth first, each control before its children, so controls inside panels are included.
        For Each x As Control In c.Controls
            lst.Add(x)
            lst.AddRange(AllControls(x))
        Next
        Return lst
    End Function

    Private Shared Function Row(ByVal sh As FarPoint.Win.Spread.SheetView, ByVal r As Integer, ByVal cols As Integer()) As String
        ' Empty cells give empty fields, as in ",,,".
        Return String.Join(",", cols.Select(Function(c) sh.Cells(r, c).Text))
    End Function

    ''' <summary>形成プリント設定で 漢字ミニテスト と最後の教科書を選び、戻るで保存する</summary>
    Private Shared Sub 教科書の漢字ミニテストを設定する()
        Dim fs = Open(New F_SetteiMini1())
        Try
            ' Type index 1 is 漢字ミニテスト, and the last textbook entry is taken.
            fs.cmbSyurui.SelectedIndex = 1
            fs.cmbTextBook.SelectedIndex = fs.cmbTextBook.Items.Count - 1
            ' Closing saves the setting; Finally closes the form even when the assert fails.
            Assert.True(CBool(Invoke(fs, "OnCloseButton")))
        Finally
            fs.Close()
            fs.Dispose()
        End Try
    End Sub

    ''' <summary>形成プリント設定の表のセルに入れる（観点の列は観点コード）</summary>
    Private Shared Sub 設定に入れる(ByVal f As F_SetteiMini1, ByVal r As Integer, ByVal c As Integer, ByVal v As String)
        ' The cell is made active first, then the Validating handler is called directly, as a grid
        ' edit is checked on leaving the cell.
        f.FpSpread1_Sheet1.SetActiveCell(r, c)
        f.FpSpread1_Sheet1.Cells(r, c).Value = v
        Invoke(f, "FpSpread1_Validating", f.FpSpread1, New System.ComponentModel.CancelEventArgs)
    End Sub

    ''' <summary>漢字ミニテストを設定し、形成プリント設定で act の後に戻るで保存、先生のデータを読み直して開いた設定の r 行（単元・観点・配点）</summary>
    Private Shared Function 設定を変えて開き直した行(ByVal act As Action(Of F_SetteiMini1), ByVal r As Integer) As String
        教科書の漢字ミニテストを設定する()
        ' Pass 1 runs act and saves. Pass 2 reloads the teacher so the form reads what was saved,
        ' then returns row r (unit, then viewpoint and allotment three times); Finally still
        ' closes it.
        For Each n In {1, 2}
            If n = 2 Then Menu.Start.SelectTeacher("T0001", 2026, 4, 1)
            Dim f = Open(New F_SetteiMini1())
            Try
                If n = 2 Then Return Row(f.FpSpread1_Sheet1, r, {0, 1, 2, 3, 4, 5, 6})
                act(f)
                Assert.True(CBool(Invoke(f, "OnCloseButton")))
            Finally
                f.Close()
                f.Dispose()
            End Try
        Next
        Return Nothing
    End Function

    ''' <summary>得点の入力（名簿1～3の 漢字/言葉…の5観点のうち1列目・2列目）と検証</summary>
    Private Shared Sub Enter(ByVal f As F_TokutenMini1, ByVal r As Integer, ByVal c As Integer, ByVal v As Object)
        ' Same steps as 設定に入れる, but for the score grid's FpSpread_Validating.
        f.FpSpread1_Sheet1.SetActiveCell(r, c)
        f.FpSpread1_Sheet1.Cells(r, c).Value = v
        Invoke(f, "FpSpread_Validating", f.FpSpread1, New System.ComponentModel.CancelEventArgs)
    End Sub

    <Fact>
    Public Sub 得点入力_単元を選び入力し全員満点とクリアを経て閉じると保存する()
        ' Subject 3 makes the unit combo list S1.
        clsGlobal.G_SubjectCd = 3
        Dim f = Open(New F_TokutenMini1())
        Try
            f.cmbTangen.SelectedIndex = 0
            ' S1's three viewpoint headings, then 合計 in column 5.
            Assert.Equal("関心・意欲・態度,思考・判断・表現,技能,合計", Row(f.FpSpread1_Sheet1, 0, {2, 3, 4, 5}))
            ' Row 0 column 0 reads 名前, and column 6 is hidden for S1.
            Assert.Equal({"名前", "False"}, {f.FpSpread1_Sheet1.Cells(0, 0).Text, f.FpSpread1_Sheet1.Columns(6).Visible.ToString})
            Enter(f, 2, 2, 10)
            ' 欠 in one viewpoint turns every cell of that student, and the total, into 欠.
            Enter(f, 3, 2, "欠")
            ' 10 replaces roll 1's seeded 1, so the total is 10 + 5 + 9 = 24.
            Assert.Equal({"1,青木 一郎,10,5,9,24", "2,井上 さくら,欠,欠,欠,欠"}, {Row(f.FpSpread1_Sheet1, 2, {0, 1, 2, 3, 4, 5}), Row(f.FpSpread1_Sheet1, 3, {0, 1, 2, 3, 4, 5})})
            ' Starts on roll 1's last viewpoint column.
            f.FpSpread1_Sheet1.SetActiveCell(2, 4)
            f.FpSpread1.MoveBy(f.FpSpread1.TabKeyAction) ' 計算の合計には止まらず次の児童へ
            Assert.Equal("3,2", f.FpSpread1_Sheet1.ActiveRowIndex & "," & f.FpSpread1_Sheet1.ActiveColumnIndex)
            ' Fills the active row 3 with each viewpoint's allotment: 10 × 3 = 30.
            Invoke(f, "ComTenkey_OnSetAllMax", Nothing, New System.ComponentModel.CancelEventArgs)
            Assert.Equal("10,10,10,30", Row(f.FpSpread1_Sheet1, 3, {2, 3, 4, 5}))
            ' Clear empties the scores; the query below shows no other student keeps a
            ' non-negative score.
            Invoke(f, "btnClear_Click", Nothing, EventArgs.Empty)
            Assert.Equal(",,,", Row(f.FpSpread1_Sheet1, 2, {2, 3, 4, 5}))
            Enter(f, 2, 2, 8)
            Assert.True(CBool(Invoke(f, "OnCloseButton")))
            ' After saving, the only non-negative S1 row is roll 1, viewpoint 1, score 8, not
            ' absent.
            Assert.Equal("J2026000001,1,8,0", Scalar("SELECT JidoId, KantenCd, Tokuten, Ketsu FROM D_TOKUTEN_MINI WHERE TangenCd = 'S1' AND Tokuten >= 0"))
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 得点入力_配点を超えた得点は後ろの表の児童でもその児童のセルに移して閉じない()
        ' 小野 翔を名簿30番（後ろの表の6行目）にし、算数プリントの2つ目の観点の配点を 8 に下げる（小野の得点 9 だけが超える）
        ComDB.DBGlobal.G_DB.Execute("UPDATE D_JIDO_CLASS SET MeiboNo = 30 WHERE JidoId = 'J2026000005'")
        ComDB.DBGlobal.G_DB.Execute("UPDATE M_KANTEN_MINI SET Haiten = 8 WHERE TangenCd = 'S1' AND KantenCd = 2")
        ' Reloads teacher and class so the new roll number and allotment are read.
        Menu.Start.SelectTeacher("T0001", 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.LIST(0))
        clsGlobal.G_SubjectCd = 3
        Dim f = Open(New F_TokutenMini1())
        Try
            f.cmbTangen.SelectedIndex = 0
            ' Row 6 of the second grid now holds roll 30: 5, 9, 2. The 9 is over the new allotment
            ' of 8.
            Assert.Equal("小野 翔,5,9,2", Row(f.FpSpread2_Sheet1, 6, {1, 2, 3, 4}))
            f.FpSpread1_Sheet1.SetActiveCell(2, 2)
            ' Closing is refused because of that score, although the first grid's active cell is
            ' elsewhere.
            Assert.False(CBool(Invoke(f, "OnCloseButton")))
            ' The second grid's active cell moves to the score at row 6, column 3. The first grid
            ' keeps row 2, column 2.
            Assert.Equal({"6,3", "2,2"}, {f.FpSpread2_Sheet1.ActiveRowIndex & "," & f.FpSpread2_Sheet1.ActiveColumnIndex,
                                          f.FpSpread1_Sheet1.ActiveRowIndex & "," & f.FpSpread1_Sheet1.ActiveColumnIndex})
            ' One message box is raised for the refusal.
            Assert.Single(_Msgs)
        Finally
            f.FpSpread2_Sheet1.Cells(6, 3).Value = 8 ' 閉じるときの検証で配点超えの入力エラーを出さない
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 得点入力_入れかけの得点はCtrlZで取り消せる()
        clsGlobal.G_SubjectCd = 3
        Dim f = Open(New F_TokutenMini1())
        Try
            f.cmbTangen.SelectedIndex = 0
            f.FpSpread1_Sheet1.SetActiveCell(2, 2)
            Dim before = f.FpSpread1_Sheet1.Cells(2, 2).Text
            ' A typed 8 starts editing the active cell.
            Invoke(f.FpSpread1, "OnKeyPress", New KeyPressEventArgs("8"c))
            ' Ctrl+Z goes to ProcessCmdKey as the grid would receive it, and the editor returns to
            ' the earlier text.
            Invoke(f.FpSpread1, "ProcessCmdKey", New Message, Keys.Control Or Keys.Z)
            Assert.Equal(before, f.FpSpread1.EditingControl.Text)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 設定_教科書から単元を作り並べ替えて基準を確かめ閉じると保存し入れ替えで保留する()
        Dim f = Open(New F_SetteiMini1())
        Try
            f.cmbSyurui.SelectedIndex = 1
            f.cmbTextBook.SelectedIndex = f.cmbTextBook.Items.Count - 1
            ' Choosing type and textbook fills rows 1 and 2 with the textbook's units.
            Assert.Equal({"漢字ミニテスト１", "漢字ミニテスト２"}, {f.FpSpread1_Sheet1.Cells(1, 0).Text, f.FpSpread1_Sheet1.Cells(2, 0).Text})
            Assert.Equal("単元,観点,配点,観点,配点,観点,配点", Row(f.FpSpread1_Sheet1, 0, {0, 1, 2, 3, 4, 5, 6}))
            f.FpSpread1_Sheet1.SetActiveCell(2, 0)
            ' Moves the active row, unit 2, above unit 1.
            Invoke(f, "btnUp_Click", Nothing, EventArgs.Empty)
            f.numKijunB.Value = 90
            Dim e As New System.ComponentModel.CancelEventArgs
            Invoke(f, "numKijunB_Validating", Nothing, e)
            ' B at 90 is rejected; A is 80, as the reopen test shows.
            Assert.True(e.Cancel)
            f.numKijunB.Value = 60
            Assert.True(CBool(Invoke(f, "OnCloseButton")))
            ' The saved sort order follows the move, with M4010102 first.
            Assert.Equal("M4010102,1|M4010101,2", Scalar("SELECT TangenCd, Sort FROM M_TANGEN_MINI WHERE TangenCd LIKE 'M401010%' ORDER BY Sort"))
            ' The reserve form shares the setting form's teacher data and opens for type 1.
            Using h As New F_Kokusan_Horyu With {.C_TCN = f.C_TCN, .SyuruiCd = 1}
                Open(h)
                Application.DoEvents()
                Dim names = Enumerable.Range(0, h.FpSpread1_Sheet1.RowCount).Select(Function(r) h.FpSpread1_Sheet1.Cells(r, 1).Text).ToList
                ' Its list follows the new order.
                Assert.True(names.IndexOf("漢字ミニテスト２") < names.IndexOf("漢字ミニテスト１"))
                h.FpSpread1_Sheet1.ClearSelection()
                h.FpSpread1_Sheet1.AddSelection(names.IndexOf("漢字ミニテスト２"), 0, 1, 1)
                ' Reserving the selected unit appends it to the second grid.
                Invoke(h, "btnReserve_Click", Nothing, EventArgs.Empty)
                Assert.Equal("漢字ミニテスト２", h.FpSpread2_Sheet1.Cells(h.FpSpread2_Sheet1.RowCount - 1, 0).Text)
                Assert.True(CBool(Invoke(h, "OnOkButton")))
                h.Close()
            End Using
            ' After OK the reserved unit's term is 0.
            Assert.Equal("0", Scalar("SELECT Gaki FROM M_TANGEN_MINI WHERE TangenCd = 'M4010102'"))
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 入れ替え_復活先の学期はミニテストを設定した学期だけ()
        Dim f = Open(New F_SetteiMini1())
        Try
            f.cmbSyurui.SelectedIndex = 1
            f.cmbTextBook.SelectedIndex = f.cmbTextBook.Items.Count - 1
            Assert.True(CBool(Invoke(f, "OnCloseButton")))
            Using h As New F_Kokusan_Horyu With {.C_TCN = f.C_TCN, .SyuruiCd = 1}
                Open(h)
                ' 採用（M_SAIYO_MINI）があるのは設定を保存した１学期だけ
                Assert.Equal("1", Scalar("SELECT Gaki FROM M_SAIYO_MINI WHERE SubjectCd = 1"))
                ' The term combo offers only term 1, the one term that has a saved setting row.
                Assert.Equal({"1学期"}, h.cmbGakki.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray)
                h.Close()
            End Using
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 設定_保存した種類と教科書と基準で開き直し変えて保存できる()
        ' The first pass sets type, textbook and B = 70. The second pass checks that reopening
        ' shows them, with A at 80, and saves B = 65.
        For Each b In {70, 65}
            Dim f = Open(New F_SetteiMini1())
            Try
                If b = 70 Then
                    f.cmbSyurui.SelectedIndex = 1
                    f.cmbTextBook.SelectedIndex = f.cmbTextBook.Items.Count - 1
                Else
                    Assert.Equal({"漢字ミニテスト", "東京書籍", "漢字ミニテスト１", "80", "70"}, {f.cmbSyurui.Text, f.cmbTextBook.Text, f.FpSpread1_Sheet1.Cells(1, 0).Text, f.numKijunA.Text, f.numKijunB.Text})
                End If
                f.numKijunB.Value = b
                Invoke(f, "numKijunB_Validating", Nothing, New System.ComponentModel.CancelEventArgs)
                Assert.True(CBool(Invoke(f, "OnCloseButton")))
            Finally
                f.Close()
                f.Dispose()
            End Try
        Next
        ' Type 1, textbook code 01 and B rate 65 are stored for term 1, subject 1.
        Assert.Equal("1,01,65", Scalar("SELECT SyuruiCd, JunkyoCd, PerB FROM M_SAIYO_MINI WHERE Gaki = 1 AND SubjectCd = 1"))
    End Sub

    <Fact>
    Public Sub 設定_ミニテストの観点を名前で出し_選んだ観点を保存して開き直しても出す()
        For Each n In {1, 2}
            Dim f = Open(New F_SetteiMini1())
            Try
                If n = 1 Then
                    f.cmbSyurui.SelectedIndex = 1
                    f.cmbTextBook.SelectedIndex = f.cmbTextBook.Items.Count - 1
                    ' Unit 2 starts with 漢字 and 言葉 at 10 each and an empty third pair.
                    Assert.Equal("漢字,10,言葉,10,,", Row(f.FpSpread1_Sheet1, 2, {1, 2, 3, 4, 5, 6}))
                    ' Code 2 with 10 goes into the third pair and is shown by name.
                    For Each cv In {({5, "2"}), ({6, "10"})}
                        f.FpSpread1_Sheet1.SetActiveCell(2, CInt(cv(0)))
                        f.FpSpread1_Sheet1.Cells(2, CInt(cv(0))).Value = cv(1)
                        Invoke(f, "FpSpread1_Validating", f.FpSpread1, New System.ComponentModel.CancelEventArgs)
                    Next
                    Assert.True(CBool(Invoke(f, "OnCloseButton")))
                Else
                    ' 開き直しても入れた順（入順）
                    Assert.Equal("漢字,10,言葉,10,思判表,10", Row(f.FpSpread1_Sheet1, 2, {1, 2, 3, 4, 5, 6}))
                End If
            Finally
                f.Close()
                f.Dispose()
            End Try
        Next
        ' Rows come back in entry order: code 4 with 20 (the 10 + 10 of codes 5 and 6), codes 5
        ' and 6, then the added code 2 at the end.
        Assert.Equal("4,20|5,10|6,10|2,10", Scalar("SELECT KantenCd, Haiten FROM M_KANTEN_MINI WHERE TangenCd = 'M4010102' ORDER BY Nyujun"))
    End Sub

    <Fact>
    Public Sub 設定_対の観点を変えると元の観点の行を置き換え_開き直しても対と配点はそのまま()
        ' 漢字ミニテスト２の 漢字 → 技能（観点 3）
        Assert.Equal("漢字ミニテスト２,技能,10,言葉,10,,", 設定を変えて開き直した行(Sub(f) 設定に入れる(f, 2, 1, "3"), 2))
    End Sub

    <Fact>
    Public Sub 設定_空いた行に入れた自作の単元を観点と配点ごと保存し_開き直しても出す()
        ' A unit typed into empty row 3 with code 6 (30) and code 5 (20) is saved with its name
        ' and comes back in that order.
        Assert.Equal("ことばテスト,言葉,30,漢字,20,,", 設定を変えて開き直した行(Sub(f)
                                                                   For Each cv In {({0, "ことばテスト"}), ({1, "6"}), ({2, "30"}), ({3, "5"}), ({4, "20"})}
                                                                       設定に入れる(f, 3, CInt(cv(0)), CStr(cv(1)))
                                                                   Next
                                                               End Sub, 3))
    End Sub

    <Fact>
    Public Sub 設定_観点を選ばずに入れた配点は観点を求めて保存しない()
        教科書の漢字ミニテストを設定する()
        Dim f = Open(New F_SetteiMini1())
        Try
            設定に入れる(f, 2, 6, "10")
            ' Closing is refused with one message, and the stored rows remain the original three.
            Assert.False(CBool(Invoke(f, "OnCloseButton")))
        Finally
            f.Close()
            f.Dispose()
        End Try
        Assert.Equal({"観点を選択してください。"}, _Msgs)
        Assert.Equal("4,20|5,10|6,10", Scalar("SELECT KantenCd, Haiten FROM M_KANTEN_MINI WHERE TangenCd = 'M4010102' ORDER BY Nyujun"))
    End Sub

    <Fact>
    Public Sub 設定_学期を替えて戻っても元の学期の設定を消さない()
        教科書の漢字ミニテストを設定する()
        Dim f = Open(New F_SetteiMini1())
        Try
            ' Term 2 has no setting, so row 1 is empty.
            f.SelectGaki(2)
            Assert.Equal("", f.FpSpread1_Sheet1.Cells(1, 0).Text)
            f.SelectGaki(1)
            ' Switching back shows term 1's type and first unit again.
            Assert.Equal({"漢字ミニテスト", "漢字ミニテスト１"}, {f.cmbSyurui.Text, f.FpSpread1_Sheet1.Cells(1, 0).Text})
        Finally
            f.Close()
            f.Dispose()
        End Try
        Assert.Empty(_Msgs)
        ' Both textbook units still exist, and no message was raised.
        Assert.Equal("2", Scalar("SELECT COUNT(*) FROM M_TANGEN_MINI WHERE TangenCd LIKE 'M40101%'"))
    End Sub

    <Fact>
    Public Sub 得点入力_漢字ミニテストの配点の合計は児童の合計と同じく言語を重ねない()
        教科書の漢字ミニテストを設定する()
        Dim f = Open(New F_TokutenMini1())
        Try
            ' FindString selects the unit by the start of its name.
            f.cmbTangen.SelectedIndex = f.cmbTangen.FindString("漢字ミニテスト２")
            ' 6 for 漢字 in column 3 and 7 for 言葉 in column 4.
            Enter(f, 2, 3, 6)
            Enter(f, 2, 4, 7)
            ' 言語 20（漢字・言葉の合計）・漢字 10・言葉 10：配点の合計も児童の合計（6 + 7）も言語を足さない
            Assert.Equal({"言語,漢字,言葉", "20,10,10,20", "13"}, {Row(f.FpSpread1_Sheet1, 0, {2, 3, 4}), Row(f.FpSpread1_Sheet1, 1, {2, 3, 4, 5}), f.FpSpread1_Sheet1.Cells(2, 5).Text})
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 設定_教科書から写した他の学期の単元も言語を出し学年の配点に数える()
        ' 国語の単元を無くし、1学期の設定で教科書の2学期の単元も写す
        ComDB.DBGlobal.G_DB.Execute("DELETE FROM M_TANGEN_MINI WHERE TangenCd = 'K1'")
        ' Reloads the teacher after the delete.
        Menu.Start.SelectTeacher("T0001", 2026, 4, 1)
        教科書の漢字ミニテストを設定する()
        ' The last argument selects term 2, where the unit copied from the textbook's second term
        ' is listed.
        Menu.Start.SelectTeacher("T0001", 2026, 4, 2)
        Dim f = Open(New F_TokutenMini1())
        Try
            f.cmbTangen.SelectedIndex = f.cmbTangen.FindString("漢字ミニテスト３")
            Assert.Equal({"言語,漢字,言葉", "20,10,10,20"}, {Row(f.FpSpread1_Sheet1, 0, {2, 3, 4}), Row(f.FpSpread1_Sheet1, 1, {2, 3, 4, 5})})
        Finally
            f.Close()
            f.Dispose()
        End Try
        ' 9 selects the year view, which the year test shows as 年間.
        Menu.Start.SelectTeacher("T0001", 2026, 4, 9)
        Dim s = Open(New F_SyukeiMin2())
        Try
            Dim sh = s.FpSpread1_Sheet1
            ' 言語の配点：1学期の漢字ミニテスト１・２の 40 と 2学期の漢字ミニテスト３の 20（漢字・言葉の年間と同じ）
            Assert.Equal("60", sh.Cells(3, Enumerable.Range(0, sh.ColumnCount).First(Function(c) sh.Cells(0, c).Text = "言語")).Text)
        Finally
            s.Close()
            s.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 初期データの単元_教科書から作った漢字ミニテストの得点が相関シートの漢字に入る()
        教科書の漢字ミニテストを設定する()
        Dim f = Open(New F_TokutenMini1())
        Try
            f.cmbTangen.SelectedIndex = f.cmbTangen.FindString("漢字ミニテスト１")
            ' Finds the 漢字 column among columns 2 to 4 by its heading.
            Dim c = Enumerable.Range(2, 3).First(Function(x) f.FpSpread1_Sheet1.Cells(0, x).Text = "漢字")
            Enter(f, 2, c, 6)
            Assert.True(CBool(Invoke(f, "OnCloseButton")))
        Finally
            f.Close()
            f.Dispose()
        End Try
        Dim s = Open(New F_SyukeiMin3())
        Try
            ' With chkGengo checked, GetKokugoKanten places code 5 (漢字) in the fourth slot, as the
            ' correlation test shows.
            s.chkGengo.Checked = True
            ' 青木の漢字：K1 の 9/10 と入れた 6/10 で 75%
            Assert.Equal("漢字/75", String.Join("/", {"Kanten4", "Print4"}.Select(Function(k) s.Controls.Find("lblKokugo" & k, True)(0).Text)))
        Finally
            s.Close()
            s.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 得点集計表_言語の到達率は入れた漢字と言葉の配点で出す()
        教科書の漢字ミニテストを設定する()
        Dim f = Open(New F_TokutenMini1())
        Try
            f.cmbTangen.SelectedIndex = f.cmbTangen.FindString("漢字ミニテスト１")
            Enter(f, 2, Enumerable.Range(2, 3).First(Function(x) f.FpSpread1_Sheet1.Cells(0, x).Text = "漢字"), 6)
            Assert.True(CBool(Invoke(f, "OnCloseButton")))
        Finally
            f.Close()
            f.Dispose()
        End Try
        Dim s = Open(New F_SyukeiMin2())
        Try
            Dim sh = s.FpSpread1_Sheet1
            ' 青木の言語：漢字ミニテスト１の漢字 6/10（言葉は入れていない）で 60%（言語の配点 20 では 30%）
            Assert.Equal("60", sh.Cells(5, Enumerable.Range(0, sh.ColumnCount).First(Function(c) sh.Cells(0, c).Text = "言語") + 2).Text)
        Finally
            s.Close()
            s.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 集計表_学期の配点は選んだ学期と教科の単元だけで言語を重ねない()
        教科書の漢字ミニテストを設定する()
        Dim f = Open(New F_SyukeiMin1())
        Try
            Dim sh = f.FpSpread1_Sheet1
            ' K1 の 50、漢字ミニテスト１の 30、２の 20（算数の S1 と言語の行は足さない）
            Assert.Equal("100", sh.Cells(3, Enumerable.Range(0, sh.ColumnCount).First(Function(c) sh.Cells(2, c).Text = "総計")).Text)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 集計表_ABCは形成プリント設定のAとBの率で分ける()
        Dim db = ComDB.DBGlobal.G_DB
        db.Connect()
        ' A term 1, subject 1 setting row whose last two values, 80 and 60, are the A and B rates.
        db.Execute("INSERT INTO M_SAIYO_MINI VALUES ('T0001',4,1,1,1,1,'01',0,100,80,60)")
        db.DisConnect(True)
        Dim f = Open(New F_SyukeiMin1())
        Try
            ' rdbDisp2 shows A, B or C instead of scores.
            f.rdbDisp2.Checked = True
            Dim sh = f.FpSpread1_Sheet1
            ' 青木の K1 の2番目の観点（思考・判断・表現）は 5/10 = 50%：B は 60% 以上なので C
            Assert.Equal("C", sh.Cells(5, 3).Text)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 集計表_縦書きの観点名と児童の名前が切れない()
        clsGlobal.G_SubjectCd = 3
        Dim f = Open(New F_SyukeiMin1())
        Try
            Dim sp = f.FpSpread1
            ' The grid is drawn into a bitmap so the header text can be checked pixel by pixel.
            Using bmp As New Bitmap(sp.Width, sp.Height)
                sp.DrawToBitmap(bmp, New Rectangle(0, 0, sp.Width, sp.Height))
                ' S1 の2番目の観点 思考・判断・表現（8文字）の見出しの枠の内側（罫線を除く）で、黒い点のある一番下の y が枠の下端より上（切れた字は下端まで届く）
                Dim xs = Enumerable.Range(0, sp.Width).Where(Function(x) sp.GetCellFromPixel(0, 0, x, 45).Column = 3).ToList()
                ' y positions in that column that belong to row 2, the vertical heading row.
                Dim ys = Enumerable.Range(0, sp.Height).Where(Function(y) sp.GetCellFromPixel(0, 0, xs(0), y).Row = 2).ToList()
                ' Collects dark pixels (brightness below 0.5) inside the cell. Two pixels on each
                ' side and the bottom two rows are left out so borders are not counted.
                Dim ink = ys.Take(ys.Count - 2).Where(Function(y) xs.Skip(2).Take(xs.Count - 4).Any(Function(x) bmp.GetPixel(x, y).GetBrightness() < 0.5)).ToList()
                ' The lowest dark pixel must be more than 5 pixels above the cell's bottom.
                Assert.True(ink.Max() < ys.Max() - 5, ink.Max() & " " & ys.Max())
            End Using
            Dim nm = f.FpSpread1_Sheet1.Cells(6, 1)
            ' The name in row 6 must fit column 1's width as measured by TextRenderer.
            Assert.True(TextRenderer.MeasureText(nm.Text, nm.Font).Width <= f.FpSpread1_Sheet1.Columns(1).Width, nm.Text)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 得点集計表_反映すると配点と得点を換算し_反映しなければ配点のまま()
        Dim db = ComDB.DBGlobal.G_DB
        db.Connect()
        ' Here a 1 precedes the 100, and the term's print total of 50 is scaled to 100. That
        ' doubles 漢字 10 to 20 and roll 1's 24 to 48.
        db.Execute("INSERT INTO M_SAIYO_MINI VALUES ('T0001',4,1,1,1,1,'01',1,100,80,50)")
        db.DisConnect(True)
        Dim f = Open(New F_SyukeiMin2())
        Try
            Dim sh = f.FpSpread1_Sheet1
            ' K1 の配点合計 50 を 100 に：学期 100・漢字（5番目のブロック）20、青木の総計 24 → 48
            Assert.Equal({"100", "20", "48"}, {sh.Cells(3, 2).Text, sh.Cells(3, 26).Text, sh.Cells(5, 2).Text})
            Assert.Contains("配点合計50点を100点に", f.lblKansan.Text)
            ' Turns reflection off in the loaded data and redraws through ProcSearch without
            ' reopening.
            f.C_TCN.L_TC_SAIYO_MINI.FindData(1, 1, 1).HaneiFlg = 0
            Invoke(f, "ProcSearch", ComControl.ComHimaFormB.画面表示理由.通常, New Object() {})
            ' Values return to the raw 50, 10 and 24, and the note label is hidden.
            Assert.Equal({"50", "10", "24", "False"}, {sh.Cells(3, 2).Text, sh.Cells(3, 26).Text, sh.Cells(5, 2).Text, f.lblKansan.Visible.ToString})
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 得点集計表_学期と言語のテストの配点と学級平均は単元の観点で読む()
        教科書の漢字ミニテストを設定する()
        Dim db = ComDB.DBGlobal.G_DB
        db.Connect()
        ' 白いぼうし：漢字読 50・漢字書 50、名簿 j は 10j 点ずつ
        db.Execute("INSERT INTO M_TANGEN VALUES ('T0001',4,1,1,'T3','白いぼうし',1,0,0,1,'',0,100,2)")
        db.Execute("INSERT INTO M_TANGEN_KANTEN VALUES ('T0001',4,1,1,'T3',1,113,50,50),('T0001',4,1,1,'T3',2,114,50,50)")
        For j = 1 To 5
            ' Student j gets 10j in both viewpoints, so totals are 20, 40, …, 100, summing to 300.
            db.Execute(String.Format("INSERT INTO D_TOKUTEN VALUES ('J202600000{0}',1,1,'T3',0,1,113,{1},0),('J202600000{0}',1,1,'T3',0,2,114,{1},0)", j, j * 10))
        Next
        db.DisConnect(True)
        Dim f = Open(New F_SyukeiMin2())
        Try
            Dim sh = f.FpSpread1_Sheet1
            ' The search starts at column 2, past the roll and name columns.
            Dim c = Enumerable.Range(2, sh.ColumnCount - 2).First(Function(x) sh.Cells(0, x).Text = "言語")
            ' 学期：T1 の 50 と白いぼうしの 100、平均 (124 + 300) / 5。言語：白いぼうしの 100、平均 60
            Assert.Equal({"150", "85", "100", "60"}, {sh.Cells(3, 3).Text, sh.Cells(4, 3).Text, sh.Cells(3, c + 1).Text, sh.Cells(4, c + 1).Text})
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 得点集計表と相関_学年は全学期のプリントを学期ごとの反映で換算して出す()
        Dim db = ComDB.DBGlobal.G_DB
        db.Connect()
        ' 1学期は K1 の 50 点を 100 点に換算、2学期の K2（関心 10 点）は反映しない。青木は K1 24 点・K2 7 点
        db.Execute("INSERT INTO M_SAIYO_MINI VALUES ('T0001',4,1,1,1,1,'01',1,100,80,50)")
        db.Execute("INSERT INTO M_TANGEN_MINI VALUES ('T0001',4,2,1,1,'K2','国語プリント2',1,0)")
        db.Execute("INSERT INTO M_KANTEN_MINI VALUES ('T0001',1,'K2',1,1,10)")
        db.Execute("INSERT INTO D_TOKUTEN_MINI VALUES ('J2026000001',2,1,1,'K2',1,7,0)")
        db.DisConnect(True)
        ' Year view.
        Menu.Start.SelectTeacher("T0001", 2026, 4, 9)
        Dim f = Open(New F_SyukeiMin2())
        Try
            Dim sh = f.FpSpread1_Sheet1
            ' 年間：配点 100 + 10、青木 48 + 7
            Assert.Equal({"年間", "110", "55"}, {sh.Cells(0, 2).Text, sh.Cells(3, 2).Text, sh.Cells(5, 2).Text})
            ' The note compares the raw year total 60 (50 + 10) with the converted 110.
            Assert.Contains("配点合計60点を110点に", f.lblKansan.Text)
        Finally
            f.Close()
            f.Dispose()
        End Try
        Dim s = Open(New F_SyukeiMin3())
        Try
            ' 年間のプリント 55 / 110
            Assert.Equal("年間/50", String.Join("/", {"Kanten6", "Print6"}.Select(Function(k) s.Controls.Find("lblKokugo" & k, True)(0).Text)))
        Finally
            s.Close()
            s.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 得点集計表_学年のExcelにも学期の反映による換算の注記を書く()
        Dim db = ComDB.DBGlobal.G_DB
        db.Connect()
        db.Execute("INSERT INTO M_SAIYO_MINI VALUES ('T0001',4,1,1,1,1,'01',1,100,80,50)")
        db.DisConnect(True)
        Menu.Start.SelectTeacher("T0001", 2026, 4, 9)
        Dim f = Open(New F_SyukeiMin2())
        Try
            ' Auto fills the save dialog with _Save and closes the remaining windows.
            Auto(Sub() Invoke(f, "OnExcelButton"))
        Finally
            f.Close()
            f.Dispose()
        End Try
        Using fs = IO.File.OpenRead(_Save)
            Dim sh = NPOI.SS.UserModel.WorkbookFactory.Create(fs).GetSheetAt(0)
            Dim texts = Enumerable.Range(0, sh.LastRowNum + 1).Select(Function(r) sh.GetRow(r)).Where(Function(r) r IsNot Nothing).
                SelectMany(Function(r) r.Cells).Where(Function(c) c.CellType = NPOI.SS.UserModel.CellType.String).Select(Function(c) c.StringCellValue)
            ' Some string cell of the sheet carries the conversion note.
            Assert.Contains(texts, Function(t) t.Contains("点に換算して表示しています"))
        End Using
    End Sub

    <Fact>
    Public Sub 評価_反映すると換算したプリントの得点を学期の単元として数え_反映しなければ数えず換算の点は残す()
        Dim seen As New List(Of String)
        For Each hanei In {True, False}
            Dim fs = Open(New F_SetteiMini1())
            Try
                If hanei Then
                    fs.cmbSyurui.SelectedIndex = 1
                    fs.cmbTextBook.SelectedIndex = fs.cmbTextBook.Items.Count - 1
                    ' Rate 100, validated as a user edit would be.
                    fs.numRitsu.Value = 100
                    Invoke(fs, "numRitsu_Validating", Nothing, New System.ComponentModel.CancelEventArgs)
                End If
                ' The second pass keeps the setting but turns reflection off.
                fs.chkHanei.Checked = hanei
                ' 学期を替える前と同じ保存をしてから閉じる
                Assert.True(CBool(Invoke(fs, "UpdateMiniTest")) AndAlso CBool(Invoke(fs, "OnCloseButton")))
            Finally
                fs.Close()
                fs.Dispose()
            End Try
            ' F_HyoteiHen is opened after each save; cell (2, 2) is the value compared below.
            Using h = Open(New PRJ_HyoteiHen.F_HyoteiHen())
                ' 国語 知識・技能の充足率
                seen.Add(h.FpSpread1.ActiveSheet.Cells(2, 2).Text)
            End Using
        Next
        ' 青木の知識・技能：プリントの技能 7・漢字 9・言葉 0 を配点 技能 20・漢字 30・言葉 30 で 20%（配点合計 100 を 100 点に換算）。テストには無い
        Assert.Equal({"20", ""}, seen)
        ' Reflection ends off, while the rate of 100 from the first pass is kept.
        Assert.Equal("0,100", Scalar("SELECT HaneiFlg, HaneiRitsu FROM M_SAIYO_MINI WHERE Gaki = 1 AND SubjectCd = 1"))
    End Sub

    <Fact>
    Public Sub 集計表_ABC表示と印刷とExcel()
        clsGlobal.G_SubjectCd = 3
        Dim f = Open(New F_TokutenMini1())
        Try
            Dim seen As String = Nothing
            ' The form opens F_SyukeiMin1 modally, and onDialog handles it once, with seen
            ' guarding against a second call. It shows A/B/C, reads roll 1's row, runs print and
            ' Excel through nested Auto calls, then closes.
            Auto(Sub() Invoke(f, "btnTokutenSyukei1_Click", Nothing, EventArgs.Empty), onDialog:=Function(d)
                                                                                                  Dim s = TryCast(d, F_SyukeiMin1)
                                                                                                  If s Is Nothing OrElse seen IsNot Nothing Then Return False
                                                                                                  s.rdbDisp2.Checked = True
                                                                                                  seen = Row(s.FpSpread1_Sheet1, 5, {0, 1, 2, 3, 4, 5})
                                                                                                  Auto(Sub() Invoke(s, "OnPrintButton"))
                                                                                                  Auto(Sub() Invoke(s, "OnExcelButton"))
                                                                                                  s.Close()
                                                                                                  Return True
                                                                                              End Function)
            ' S1's 1/10, 5/10 and 9/10 give C, B and A; the total 15 stays a number.
            Assert.Equal("1,青木 一郎,C,B,A,15", seen)
            ' The Excel output reached _Save through the file dialog.
            Assert.True(IO.File.Exists(_Save))
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 相関_児童と言語で観点と矢印を出し_国語は5枠に詰めて学期を6枠目に置く()
        Dim f = Open(New F_SyukeiMin3())
        Try
            Dim lbl = Function(s As String) f.Controls.Find(s, True)(0)
            ' Roll 1, viewpoint 1: print 3/10 = 30 and test 2/10 = 20, shown with ↓.
            Assert.Equal({"関心・意欲・態度", "30", "20", "↓"}, {"Kanten1", "Print1", "Test1", "Soukan1"}.Select(Function(k) lbl("lblKokugo" & k).Text).ToArray)
            Assert.Equal(Color.Black, lbl("lblKokugoSoukan1").ForeColor)
            Assert.Equal("36", lbl("lblKokugoTest6").Text) ' 学期（-1）のテスト：T1 の 18/50
            ' Viewpoint 2 is 5/10 in both (→). Viewpoint 3 is print 7/10 against test 8/10 (↑, in
            ' red).
            Assert.Equal({"→", "↑"}, {lbl("lblKokugoSoukan2").Text, lbl("lblKokugoSoukan3").Text})
            Assert.Equal(Color.Red, lbl("lblKokugoSoukan3").ForeColor)
            Dim fnc = ComDB.DBGlobal.G_TC.L_TC_FNC.FindData("T0001", 4)
            ' Six slots; with 言語 combined the fifth is 0. Checking chkGengo puts codes 5 and 6 in
            ' slots 4 and 5.
            Assert.Equal({1, 2, 3, 4, 0, 9}, CType(Invoke(f, "GetKokugoKanten", fnc), Integer()))
            f.chkGengo.Checked = True
            Assert.Equal({1, 2, 3, 5, 6, 9}, CType(Invoke(f, "GetKokugoKanten", fnc), Integer()))
            ' Selecting roll 2 refreshes the labels: print 6/10 = 60 and test 4/10 = 40.
            CType(Field(f, "_lstJido"), ComControl.ComListJido).SelectedIndex = 1
            Assert.Equal("60/40/↓", String.Join("/", {"Print1", "Test1", "Soukan1"}.Select(Function(k) lbl("lblKokugo" & k).Text)))
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 相関_レーダーチャートの設定は観点を名前で出す()
        Dim f = Open(New F_SyukeiMin3())
        Try
            Dim seen As String = Nothing
            f.chkGengo.Checked = True
            ' onDialog collects the chart settings dialog's check box texts and closes it.
            Auto(Sub() Invoke(f, "btnChartSettei_Click", Nothing, EventArgs.Empty), onDialog:=Function(d)
                                                                                              seen = String.Join(",", AllControls(d).OfType(Of CheckBox).Select(Function(c) c.Text))
                                                                                              d.Close()
                                                                                              Return True
                                                                                          End Function)
            ' Four names, with 言語 as a single item.
            Assert.Equal("関心・意欲・態度,思考・判断・表現,技能,言語", seen)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 相関_Excelの学期の行は画面の学期と同じ到達率()
        Dim f = Open(New F_SyukeiMin3())
        Try
            ' The term rates as shown on screen.
            Dim screen = String.Join(",", {"Print6", "Test6"}.Select(Function(k) f.Controls.Find("lblKokugo" & k, True)(0).Text))
            ' Range 1 to 1, so only roll 1 is written.
            Auto(Sub() Invoke(f, "OnExcelButton"), {1, 1})
            Using fs = IO.File.OpenRead(_Save)
                Dim sh = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheetAt(0)
                ' 国語の学期は 24 行目（H:観点 I:プリント J:テスト）
                Assert.Equal("学期," & screen, String.Join(",", {7, 8, 9}.Select(Function(c) sh.GetRow(23).GetCell(c).ToString)))
            End Using
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 相関_印刷のチャートの観点名は枠に収まる()
        Dim f = Open(New F_SyukeiMin3())
        Try
            ' Printing for roll 1 only.
            Dim r = Assert.IsType(Of R_ChartGakki)(Auto(Sub() Invoke(f, "OnPrintButton"), {1, 1}))
            Dim d = r.Sections.OfType(Of GrapeCity.ActiveReports.SectionReportModel.Detail).First()
            ' 国語の一つ目の観点 関心・意欲・態度（横書き）：8pt の字の幅（インチ）が枠の幅に入る（96 dpi で測った枠では 関心・意欲・ で切れた）
            Dim lbl = CType(d.Controls("lblKokugoTitle0"), GrapeCity.ActiveReports.SectionReportModel.Label)
            Assert.Equal("関心・意欲・態度", lbl.Text)
            ' MeasureText gives pixels; dividing by 96 gives inches to compare with the label
            ' width.
            Assert.True(TextRenderer.MeasureText(lbl.Text, lbl.Font).Width / 96.0! <= lbl.Width, lbl.Width.ToString)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 相関_印刷は出席番号の範囲の児童を1人1ページ_Excelは観点数でひな形を選び児童ごとのシート()
        Dim f = Open(New F_SyukeiMin3())
        Try
            ' Range 2 to 3 gives one page per student, two pages in all.
            Dim rpt = Auto(Sub() Invoke(f, "OnPrintButton"), {2, 3})
            Dim r = Assert.IsType(Of R_ChartGakki)(rpt)
            Assert.Equal(2, r.Document.Pages.Count)
            Assert.Equal({"↑", "→", "↓"}.Select(Function(a) r.GetArrowColor(a)), {Color.Red, Color.SeaGreen, Color.Black})
            ' A reversed range yields no report, so Auto returns Nothing.
            Assert.Null(Auto(Sub() Invoke(f, "OnPrintButton"), {3, 2}))
            ' 観点 4 つ（言語をまとめる）→ Ｂ、5 つ（漢字・言葉に分ける）→ Ｃ：国語のグラフの点の数で分かる
            For Each p In {({False, "$C$3:$C$6"}), ({True, "$C$3:$C$7"})}
                f.chkGengo.Checked = CBool(p(0))
                ' Deleting the old file ensures the file read below comes from this run.
                IO.File.Delete(_Save)
                Auto(Sub() Invoke(f, "OnExcelButton"), {1, 2})
                Using fs = IO.File.OpenRead(_Save)
                    Dim wb As New NPOI.XSSF.UserModel.XSSFWorkbook(fs)
                    ' Range 1 to 2 gives one sheet per student, named by roll number plus name.
                    Assert.Equal({"1青木 一郎", "2井上 さくら"}, Enumerable.Range(0, wb.NumberOfSheets).Select(Function(i) wb.GetSheetName(i)).ToArray)
                    Dim charts = CType(CType(wb.GetSheetAt(0), NPOI.XSSF.UserModel.XSSFSheet).GetDrawingPatriarch(), NPOI.XSSF.UserModel.XSSFDrawing).GetCharts()
                    ' The first sheet's chart XML must contain the expected range.
                    Assert.Contains(charts, Function(c) New IO.StreamReader(c.GetPackagePart().GetInputStream()).ReadToEnd.Contains(CStr(p(1))))
                End Using
            Next
            ' The completion message was raised.
            Assert.Contains("転記が終了しました。", _Msgs)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

End Class
