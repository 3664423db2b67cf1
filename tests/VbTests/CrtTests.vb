Imports System.Reflection
Imports Xunit
Imports ComClass
Imports ComShare.GL
Imports PRJ_Crt

''' <summary>
''' 036 学力テスト(ＣＲＴなど)：初期データ（先生 T0001・4年1組・名簿1～5）に名簿25（転出）と26を加え、
''' 国語の D_CRT（名簿1：観点1～4 が 80A・60B・70C・90A、評定 3／名簿2：観点1 が 40）を入れた一時データベースで確かめる
''' </summary>
Public Class CrtTests
    Implements IDisposable

    ''' <summary>
    ''' These IDs match the seeded teacher and class, and subject code 1 is 国語 in every test.
    ''' </summary>
    Private Const 先生 As String = "T0001", 組 As String = "C2026040101", 国語 As Integer = 1

    Public Sub New()
        ' Each test points the program at a new temporary path before opening the database, so
        ' tests do not see each other's data.
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "crt" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Dim db = ComDB.DBGlobal.G_DB
        Dim cl As New CL(db, Nothing, Nothing, Nothing, 先生, 組, CType(0, ComShare.CS.clsCst.メニューNO))
        ' Pupils 25 (TenFlg 1) and 26 are added and saved before the score rows are inserted.
        cl.L_JD_BASE.SetData(New JD_BASE With {.Name = "転出 太郎", .ClassIdJido = 組, .MeiboNo = 25, .TenFlg = 1})
        cl.L_JD_BASE.SetData(New JD_BASE With {.Name = "山田 花子", .ClassIdJido = 組, .MeiboNo = 26})
        cl.L_JD_BASE.updateD_JIDO(New ComTeacher.TC_INFO With {.TeacherId = 先生})
        ' The score rows go in directly by SQL. J2026000001 and J2026000002 are the IDs the tests
        ' later query for pupils 1 and 2.
        db.Execute("INSERT INTO D_CRT VALUES ('J2026000001',1,1,80,0,'A'),('J2026000001',1,2,60,0,'B'),('J2026000001',1,3,70,0,'C')," &
                   "('J2026000001',1,4,90,0,'A'),('J2026000001',1,9,3,0,''),('J2026000002',1,1,40,0,'')")
        ' The teacher, class and subject are all set here, before any test opens the form.
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, 組))
        clsGlobal.G_SubjectCd = 国語
        ' Every message answers Yes, so no dialog blocks and every confirmation goes ahead.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) DialogResult.Yes
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The restored handler shows a real MessageBox, with an owner when one is given.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) If(o Is Nothing, MessageBox.Show(t, c, b, i), MessageBox.Show(o, t, c, b, i))
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    Private Shared Function Open() As F_Crt
        Dim f As New F_Crt
        f.Show()
        ' DoEvents lets the form finish showing before the test reads its grids.
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Run(ByVal o As Object, ByVal strName As String, ParamArray args() As Object) As Object
        ' Private members of F_Crt are invoked by name through reflection, with the arguments
        ' passed unchanged.
        Return GetType(F_Crt).GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
    End Function

    ''' <summary>行 r の列 cols の表示</summary>
    Private Shared Function Row(ByVal sp As ComSpread.ComSpread, ByVal r As Integer, ParamArray cols() As Integer) As String
        Return String.Join(",", cols.Select(Function(c) sp.ActiveSheet.Cells(r, c).Text))
    End Function

    ''' <summary>セル (r, c) に入力して離れる</summary>
    Private Shared Sub Enter(ByVal f As F_Crt, ByVal sp As ComSpread.ComSpread, ByVal r As Integer, ByVal c As Integer, ByVal strText As String)
        sp.ActiveSheet.SetActiveCell(r, c)
        sp.ActiveSheet.Cells(r, c).Text = strText
        ' Setting Text alone does not run the form's handler, so FpSpread_LeaveCell is called
        ' directly with a move to the next column.
        Run(f, "FpSpread_LeaveCell", sp, New FarPoint.Win.Spread.LeaveCellEventArgs(Nothing, r, c, r, c + 1))
    End Sub

    Private Shared Function Crt(ByVal f As F_Crt, ByVal strJidoId As String, ByVal k As Integer) As JD_CRT
        ' The lookup reads the form's loaded data for the current subject, not the database.
        Return f.C_CL.L_JD_CRT.FindData(strJidoId, clsGlobal.G_SubjectCd, k)
    End Function

    Private Shared Function Db(ByVal sql As String) As Object
        ' The helper opens its own connection, returns the first column of the first row or
        ' Nothing, and disconnects in Finally. Tests use it to check what was saved after the form
        ' closed.
        ComDB.DBGlobal.G_DB.Connect()
        Try
            Dim dt As DataTable = ComDB.DBGlobal.G_DB.Fill(sql)
            Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try
    End Function

    <Fact>
    Public Sub 学級を開くと名簿25までは左26からは右に観点と得点と平均を並べる()
        Using f = Open()
            ' Header row 0 names the viewpoints in columns 2, 4, 6 and 8, each followed by its
            ' grade column. Column 10 holds the total and 11 the 評定, and pupil 1's total is
            ' 80+60+70+90 = 300.
            Assert.Equal("関心・意欲・態度,思考・判断・表現,技能,言語", Row(f.FpSpread1, 0, 2, 4, 6, 8))
            Assert.Equal("1,青木 一郎,80,A,60,B,70,C,90,A,300,3", Row(f.FpSpread1, 2, 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11))
            Assert.Equal("3,上田 健太,,", Row(f.FpSpread1, 4, 0, 1, 2, 10))
            ' Pupil rows start at grid row 2, so pupil 25 sits on row 26 of the left grid, with
            ' its score cell locked.
            Assert.Equal("25,転出 太郎", Row(f.FpSpread1, 26, 0, 1))
            Assert.True(f.FpSpread1_Sheet1.Cells(26, 2).Locked)
            ' Pupil 26 is the first row of the right grid, at row 2.
            Assert.Equal("26,山田 花子", Row(f.FpSpread2, 2, 0, 1))
            ' Row 22 of the right grid holds the averages. Viewpoint 1 has 80 and 40, giving 60,
            ' and the totals 300 and 40 give 170.
            Assert.Equal("60,60,70,90,170", Row(f.FpSpread2, 22, 2, 4, 6, 8, 10))
            ' Subject 3 has three viewpoints, so the fourth header is blank and that cell carries
            ' no Tag.
            f.SelectSubject(3)
            Assert.Equal("関心・意欲・態度,思考・判断・表現,技能,", Row(f.FpSpread1, 0, 2, 4, 6, 8))
            Assert.Null(f.FpSpread1_Sheet1.Cells(2, 8).Tag)
            ' 3観点の教科で欠を入れても、使わない4列目に欠は出ず観点コード0の記録もできない
            Enter(f, f.FpSpread1, 4, 2, "欠")
            Assert.Equal("欠,欠,欠,,欠", Row(f.FpSpread1, 4, 2, 4, 6, 8, 10))
            Assert.True(String.IsNullOrEmpty(Crt(f, "J2026000003", 0).JidoId))
            Assert.True(f.FpSpread1_Sheet1.Cells(4, 3).Locked)
        End Using
    End Sub

    <Fact>
    Public Sub 入力して離れると合計と平均が変わり欠は全観点を欠席にし空の行は削除扱いで評定は残し児童の無い行は何もしない()
        Using f = Open()
            ' Row 10 has no pupil, so entering there must change nothing.
            Enter(f, f.FpSpread1, 10, 2, "")
            Enter(f, f.FpSpread1, 4, 2, "55")
            ' The viewpoint 1 average becomes (80+40+55)/3 = 58.33, shown as 58.
            Assert.Equal("55,55", Row(f.FpSpread1, 4, 2, 10))
            Assert.Equal("58", Row(f.FpSpread2, 22, 2))
            ' 欠 in any viewpoint marks them all absent, with Ketsu 1 and Tokuten -1 for codes 1–4
            ' and 9.
            Enter(f, f.FpSpread1, 4, 4, "欠")
            Assert.Equal("欠,欠,欠,欠,欠", Row(f.FpSpread1, 4, 2, 4, 6, 8, 10))
            Assert.True({1, 2, 3, 4, 9}.All(Function(k) Crt(f, "J2026000003", k).Ketsu = 1 AndAlso Crt(f, "J2026000003", k).Tokuten = -1))
            ' Only a 評定 is entered for pupil 4. The empty viewpoint rows are stored with DelFlg 1,
            ' while code 9 stays live with the value 4.
            Enter(f, f.FpSpread1, 5, 11, "4")
            Assert.Equal({1, 1, 1, 1, 0}, {1, 2, 3, 4, 9}.Select(Function(k) Crt(f, "J2026000004", k).DelFlg).ToArray)
            Assert.Equal(4, Crt(f, "J2026000004", 9).Tokuten)
        End Using
    End Sub

    <Fact>
    Public Sub 評定の列は文字を打っても受けず数字の評定だけ入り離れても閉じても落ちない()
        Using f = Open()
            Dim sp = f.FpSpread1
            sp.ActiveSheet.SetActiveCell(4, 11)
            ' OnKeyPress is invoked by reflection to simulate typing. "A" in the 評定 column does
            ' not start editing, "4" does, and "B" typed into the editor is marked handled.
            Dim keyPress = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
            keyPress.Invoke(sp, {New KeyPressEventArgs("A"c)})
            Assert.False(sp.EditMode)
            keyPress.Invoke(sp, {New KeyPressEventArgs("4"c)})
            Dim letter As New KeyPressEventArgs("B"c)
            keyPress.Invoke(sp.EditingControl, {letter})
            Assert.True(letter.Handled)
            ' Moving down commits the 4 to code 9 for pupil 3.
            sp.MoveBy(ComSpread.ComSpread.移動方向.下)
            Assert.Equal(4, Crt(f, "J2026000003", 9).Tokuten)
            ' Pasting a letter into the 評定 cell leaves it empty, and closing afterwards still
            ' succeeds.
            Clipboard.SetText("C")
            sp.ActiveSheet.SetActiveCell(5, 11)
            sp.ActiveSheet.ClipboardPaste()
            Assert.Equal("", Row(sp, 5, 11))
            Assert.True(CBool(Run(f, "OnCloseButton")))
        End Using
    End Sub

    <Fact>
    Public Sub 満点と欠席の設定解除と貼り付けが記録と平均に入る()
        Using f = Open()
            f.FpSpread1_Sheet1.SetActiveCell(5, 2)
            ' Full marks put 100 on pupil 4, so the viewpoint 1 average becomes (80+40+100)/3 =
            ' 73.33, shown as 73.
            f.FpSpread1.SetManten()
            Assert.Equal(100, Crt(f, "J2026000004", 1).Tokuten)
            Assert.Equal("73", Row(f.FpSpread2, 22, 2))
            ' Marking absence on viewpoint 2 turns the row total into 欠. Unsetting it through the
            ' handler clears Ketsu on viewpoint 1 as well.
            f.FpSpread1.CustomKessekiSetCell(5, 4)
            Assert.Equal("欠", Row(f.FpSpread1, 5, 10))
            Run(f, "FpSpread_CustomKessekiUnset", f.FpSpread1, New ComSpread.CustomCellEventArgs(5, 4))
            Assert.Equal(0, Crt(f, "J2026000004", 1).Ketsu)
            Assert.Equal("", Row(f.FpSpread1, 5, 10))
            ' The tab-separated 77 and A paste into pupil 5's score and grade columns for
            ' viewpoint 1. Pupil 4's 100 no longer counts after the unset, so the average is
            ' (80+40+77)/3 = 65.67, shown as 66.
            Clipboard.SetText("77" & vbTab & "A")
            f.FpSpread1_Sheet1.SetActiveCell(6, 2)
            f.FpSpread1_Sheet1.ClipboardPaste()
            Assert.Equal({77, 0}, {Crt(f, "J2026000005", 1).Tokuten, Crt(f, "J2026000005", 1).Ketsu})
            Assert.Equal("A", Crt(f, "J2026000005", 1).Hyoka)
            Assert.Equal("66", Row(f.FpSpread2, 22, 2))
        End Using
    End Sub

    <Fact>
    Public Sub テンキーは観点コード1から4の列へ入力し合計が変わる()
        Using f = Open()
            Run(f, "OnTenkeyButton")
            Dim tk = CType(GetType(F_Crt).GetProperty("_ComTenkey", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), ComDialog.ComTenkey)
            ' The ten-key pairs viewpoint codes 1–4 with the score columns 2, 4, 6 and 8.
            Assert.Equal({1, 2, 3, 4}, tk.KantenInfo.Select(Function(k) k.KantenCd).ToArray)
            Assert.Equal({2, 4, 6, 8}, tk.KantenInfo.Select(Function(k) k.Col).ToArray)
            f.FpSpread1_Sheet1.SetActiveCell(2, 4)
            ' "C" clears the cell and 4, 5 key in 45. Calling the Validating handler commits it,
            ' making pupil 1's total 300-60+45 = 285.
            For Each s In {"C", "4", "5"}
                tk.Controls.OfType(Of ComControl.ComButton).First(Function(b) b.Text = s).PerformClick()
            Next
            Run(f, "FpSpread_Validating", f.FpSpread1, New ComponentModel.CancelEventArgs)
            Assert.Equal("45,285", Row(f.FpSpread1, 2, 4, 10))
            Assert.Equal(45, Crt(f, "J2026000001", 2).Tokuten)
            tk.Close()
        End Using
    End Sub

    <Fact>
    Public Sub テンキーの3は観点評価のセルにAを入れる()
        Using f = Open()
            Run(f, "OnTenkeyButton")
            Dim tk = CType(GetType(F_Crt).GetProperty("_ComTenkey", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), ComDialog.ComTenkey)
            ' (3,3) is pupil 2's grade column for viewpoint 1, and ten-key 3 stores A there.
            f.FpSpread1_Sheet1.SetActiveCell(3, 3)
            tk.Controls.OfType(Of ComControl.ComButton).First(Function(b) b.Text = "3").PerformClick()
            Run(f, "FpSpread_Validating", f.FpSpread1, New ComponentModel.CancelEventArgs)
            Assert.Equal("A", Crt(f, "J2026000002", 1).Hyoka)
            tk.Close()
        End Using
    End Sub

    <Fact>
    Public Sub クリアを確かめると学級の教科の得点をすべて消す()
        Using f = Open()
            ' The stubbed Yes confirms the clear. After closing, no D_CRT rows remain for subject
            ' 1.
            Run(f, "btnClear_Click", f.btnClear, EventArgs.Empty)
            Assert.Equal(",,,,,", Row(f.FpSpread1, 2, 2, 3, 4, 10, 11) & "," & Row(f.FpSpread2, 22, 2))
            Assert.True(CBool(Run(f, "OnCloseButton")))
        End Using
        Assert.Equal(0L, CLng(Db("SELECT COUNT(*) FROM D_CRT WHERE SubjectCd = 1")))
    End Sub

    <Fact>
    Public Sub 閉じると得点と表示フラグとカーソル方向を保存し開き直すと戻る()
        Using f = Open()
            Enter(f, f.FpSpread1, 4, 2, "55")
            f.chkHyoji.Checked = False
            f.rdbCursor2.Checked = True
            Assert.True(CBool(Run(f, "OnCloseButton")))
        End Using
        ' Closing has saved: viewpoint 2, left empty, has no row while code 9 has one. The display
        ' flag is stored as Crt1Flg 0, and the cursor choice as S01 "2" under title F_Crt.
        Assert.Equal(55L, CLng(Db("SELECT Tokuten FROM D_CRT WHERE JidoId = 'J2026000003' AND KantenCd = 1")))
        Assert.Equal({0L, 1L}, {CLng(Db("SELECT COUNT(*) FROM D_CRT WHERE JidoId = 'J2026000003' AND KantenCd = 2")),
                                CLng(Db("SELECT COUNT(*) FROM D_CRT WHERE JidoId = 'J2026000003' AND KantenCd = 9"))})
        Assert.Equal("0,1", CStr(Db("SELECT Crt1Flg || ',' || Crt2Flg FROM M_SENSEI_FNC WHERE TeacherId = 'T0001'")))
        Assert.Equal("2", CStr(Db("SELECT S01 FROM M_PRINT_DEFAULT WHERE TeacherId = 'T0001' AND Title = 'F_Crt'")))
        Using f = Open()
            Assert.True(f.rdbCursor2.Checked)
            Assert.False(f.chkHyoji.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub 教科コンボは学級と学期のコンボに重ならずに見える()
        Using f = Open()
            Dim 位置 = Function(strName As String) f.Controls.Find(strName, True)(0).Bounds
            Assert.False(位置("cmbSubject").IntersectsWith(位置("cmbClass")))
            Assert.False(位置("cmbSubject").IntersectsWith(位置("cmbGaki")))
        End Using
    End Sub

    <Fact>
    Public Sub 教科を変えると保存して表示フラグは教科ごとに選ぶ()
        Using f = Open()
            Enter(f, f.FpSpread1, 4, 2, "55")
            f.chkHyoji.Checked = False
            ' Changing subject saves first. The display flag is set again for subject 2, where it
            ' is checked, while Crt1Flg keeps subject 1's 0. OnPreClassDataReload then saves the
            ' subject 2 entry.
            Assert.True(f.SelectSubject(2))
            Assert.True(f.chkHyoji.Checked)
            Assert.Equal("0,1", CStr(Db("SELECT Crt1Flg || ',' || Crt2Flg FROM M_SENSEI_FNC WHERE TeacherId = 'T0001'")))
            Assert.Equal(55L, CLng(Db("SELECT Tokuten FROM D_CRT WHERE JidoId = 'J2026000003' AND SubjectCd = 1 AND KantenCd = 1")))
            Enter(f, f.FpSpread1, 4, 2, "33")
            Assert.True(CBool(Run(f, "OnPreClassDataReload")))
            Assert.Equal(33L, CLng(Db("SELECT Tokuten FROM D_CRT WHERE JidoId = 'J2026000003' AND SubjectCd = 2 AND KantenCd = 1")))
        End Using
    End Sub
End Class
