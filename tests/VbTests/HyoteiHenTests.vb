Imports System.Reflection
Imports Xunit
Imports ComClass
Imports ComShare.GL
Imports PRJ_HyoteiHen
Imports PRJ_Ayumi

''' <summary>
''' 018 評価・評定の編集（F_HyoteiHen）と、そこから使う PRJ_Ayumi の貼り付け・評定の設定・一覧表入力。
''' 初期データ（先生 T0001・4年1組・児童5人）の一時データベースで動かす。
''' </summary>
Public Class HyoteiHenTests
    Implements IDisposable

    ''' <summary>
    ''' Subject codes. Rows 2–4 of the upper sheet are the 国語 viewpoints, and row 8 starts 算数.
    ''' </summary>
    Private Const 国語 As Integer = 1, 社会 As Integer = 2, 算数 As Integer = 3
    ''' <summary>
    ''' Column 5 holds each viewpoint's letter and column 6 the subject grade; only a subject's
    ''' first row carries a grade Tag, as the first test checks.
    ''' </summary>
    Private Const COL_Hyoka As Integer = 5, COL_Hyotei As Integer = 6
    ''' <summary>
    ''' Child ids in the order FindList returns them; _Ids(0) is the child shown when the form
    ''' opens.
    ''' </summary>
    Private ReadOnly _Ids As List(Of String)

    Public Sub New()
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "hh" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Dim login = ComDB.DBGlobal.G_SY.L_SY_LOGIN.LIST(0)
        ' Math.Max keeps the year at least 1 even when the login row stores 0.
        Menu.Start.SelectTeacher(login.TeacherId, 2026, Math.Max(login.Nen, 1), 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.LIST(0))
        ' Every prompt is answered Yes without being shown, so save confirmations go through.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) DialogResult.Yes
        _Ids = New LIST_JD_BASE(ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_TC, clsGlobal.G_ClassId).FindList(clsGlobal.G_ClassId).Select(Function(j) j.JidoId).ToList
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose installs a handler that shows real message boxes, using the owner overload only
        ' when an owner is given.
        ComShare.MS.clsMsg.MessageBoxHandler = Function(o, t, c, b, i) If(o Is Nothing, MessageBox.Show(t, c, b, i), MessageBox.Show(o, t, c, b, i))
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>
    ''' Shared: the form reads everything it needs from the globals set in the constructor.
    ''' </summary>
    Private Shared Function Open() As F_HyoteiHen
        Dim f As New F_HyoteiHen
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Private handlers are reached by name through reflection. GetMethod would throw on an
    ''' overloaded name, and exceptions come back wrapped in TargetInvocationException.
    ''' </summary>
    Private Shared Function Run(ByVal o As Object, ByVal strName As String, ParamArray args() As Object) As Object
        Return o.GetType.GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
    End Function

    Private Shared Sub Search(ByVal f As F_HyoteiHen)
        ' Reloads the grid as after a normal redisplay; tests call it after changing G_Gaki or the
        ' data under the form.
        Run(f, "ProcSearch", ComControl.ComHimaFormB.画面表示理由.最後に表示した内容, New Object() {})
    End Sub

    Private Shared Function Sh(ByVal f As F_HyoteiHen) As FarPoint.Win.Spread.SheetView
        Return f.FpSpread1.ActiveSheet
    End Function

    Private Shared Function Db(ByVal sql As String, ParamArray prms() As Object) As Object
        ComDB.DBGlobal.G_DB.Connect()
        Try
            Dim d As New Dictionary(Of String, Object)
            For i As Integer = 0 To prms.Length - 1
                d.Add("@p" & i, prms(i))
            Next
            Dim dt As DataTable = ComDB.DBGlobal.G_DB.Fill(sql, d)
            Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try
    End Function

    Private Shared Sub SetHyoka(ByVal f As F_HyoteiHen, ByVal id As String, ByVal gaki As Integer, ByVal subj As Integer, ByVal kanten As Integer, ByVal v As String)
        ' Writes through the form's own C_CL list, so the form sees the value on its next search
        ' or change of child.
        f.C_CL.L_JD_SIDO_HYOKA.SetData(New JD_SIDO_HYOKA With {.JidoId = id, .Gaki = gaki, .SubjectCd = subj, .KantenCd = kanten, .Hyoka = v})
    End Sub

    Private Function Yosu(ByVal f As F_HyoteiHen) As clsGakusyuYosu
        ' Shares the form's objects and works on the first child.
        Return New clsGakusyuYosu With {.C_DB = ComDB.DBGlobal.G_DB, .C_SY = ComDB.DBGlobal.G_SY, .C_TC = ComDB.DBGlobal.G_TC, .C_TCN = f.C_TCN, .C_CL = f.C_CL, .JidoId = _Ids(0)}
    End Function

    <Fact>
    Public Sub 開くと最初の児童の観点が行ごとに出て児童を選ぶと替わる()
        Using f = Open()
            Assert.Equal(_Ids(0), f.JidoId)
            Assert.Equal({"国語", "知識・技能", "1", ""}, {Sh(f).Cells(2, 0).Value, Sh(f).Cells(2, 1).Value, Sh(f).Cells(2, COL_Hyotei).Tag, Sh(f).Cells(3, COL_Hyotei).Tag})
            Assert.Equal("算数", Sh(f).Cells(8, 0).Value)
            ' The second child's 国語 viewpoint 11 in term 1 is set to B; choosing that child
            ' redraws the grid with it.
            SetHyoka(f, _Ids(1), 1, 国語, 11, "B")
            f.lstJido.SelectedValue = _Ids(1)
            Assert.Equal(_Ids(1), f.JidoId)
            Assert.Equal("B", Sh(f).Cells(2, COL_Hyoka).Text)
        End Using
    End Sub

    <Fact>
    Public Sub 学年末は1から3学期の評価も出す()
        Using f = Open()
            SetHyoka(f, _Ids(0), 1, 国語, 11, "A")
            SetHyoka(f, _Ids(0), 3, 国語, 11, "B")
            SetHyoka(f, _Ids(0), 9, 国語, 11, "C")
            ' Term 9 is the year end: columns 2–5 then hold terms 1, 2, 3 and the year, and term 2
            ' shows empty since it has no value.
            clsGlobal.G_Gaki = 9
            Search(f)
            Assert.Equal({"A", "", "B", "C", "年間"}, {Sh(f).Cells(2, 2).Text, Sh(f).Cells(2, 3).Text, Sh(f).Cells(2, 4).Text, Sh(f).Cells(2, 5).Text, Sh(f).Cells(1, 5).Text})
        End Using
    End Sub

    <Fact>
    Public Sub キー入力は数字を評価に文字を評定に換え修飾キー付きの文字は入れない()
        Using f = Open()
            Dim key = Sub(c As Integer, k As Keys)
                          Sh(f).SetActiveCell(2, c)
                          Run(f, "FpSpread1_CustomEditingControlKeyDown", f.FpSpread1, New KeyEventArgs(k))
                      End Sub
            ' Digit keys map to letters in the evaluation column: 1 gives C and 3 gives A, and the
            ' value is stored in the list at once.
            key(COL_Hyoka, Keys.D1)
            Assert.Equal("C", Sh(f).Cells(2, COL_Hyoka).Text)
            key(COL_Hyoka, Keys.D3)
            Assert.Equal("A", Sh(f).Cells(2, COL_Hyoka).Text)
            Assert.Equal("A", f.C_CL.L_JD_SIDO_HYOKA.FindData(_Ids(0), 1, 国語, 11).Hyoka)
            ' Shift+B is ignored, leaving A; the letter A in the grade column gives 3.
            key(COL_Hyoka, Keys.B Or Keys.Shift)
            Assert.Equal("A", Sh(f).Cells(2, COL_Hyoka).Text)
            key(COL_Hyotei, Keys.A)
            Assert.Equal("3", Sh(f).Cells(2, COL_Hyotei).Text)
        End Using
    End Sub

    <Fact>
    Public Sub クリックは評価をABC空に評定を321空に回し最初のクリックは選ぶだけ()
        Using f = Open()
            Dim click = Sub() Run(f, "FpSpread_EditingControlClick", f.FpSpread1, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Sh(f).SetActiveCell(3, COL_Hyoka)
            ' With no cell in edit, the next click only selects the cell and leaves it empty.
            f.FpSpread1.EditCell = Nothing
            click()
            Assert.Equal("", Sh(f).Cells(3, COL_Hyoka).Text)
            Dim seen As New List(Of String)
            ' Four more clicks cycle A, B, C and back to empty; the fifth click opens the editor.
            For i As Integer = 1 To 4
                click()
                seen.Add(Sh(f).Cells(3, COL_Hyoka).Text)
            Next
            Assert.Equal({"A", "B", "C", ""}, seen)
            click()
            Assert.True(f.FpSpread1.EditMode)
            Run(f, "FpSpread1_CustomEditingControlKeyDown", f.FpSpread1, New KeyEventArgs(Keys.C)) ' クリックで開いた編集中のセルにキーで入れた値が残る
            Assert.Equal("C", Sh(f).Cells(3, COL_Hyoka).Text)
            Sh(f).SetActiveCell(2, COL_Hyotei)
            ' In the grade column, one click on the empty cell gives 3.
            click()
            Assert.Equal("3", Sh(f).Cells(2, COL_Hyotei).Text)
        End Using
    End Sub

    <Fact>
    Public Sub 貼り付けは全角と小文字を直し数字を換え他は取り消す()
        Using f = Open()
            Dim paste = Function(c As Integer, v As String)
                            Dim e As New ComSpread.PasteItemCheckEventArgs With {.PasteRow = 2, .PasteCol = c, .PasteValue = v}
                            Run(f, "FpSpread_PasteItemCheck2", f.FpSpread1, e)
                            ' Returns the cleaned value with × appended when the paste was
                            ' cancelled, so one string records both outcomes.
                            Return e.PasteValue & If(e.Cancel, "×", "")
                        End Function
            ' Full-width and lower-case input is normalised (１→C, ａ→A, b→2, ３→3), while 4 and AB
            ' are cancelled with an empty value.
            Assert.Equal({"C", "A", "×", "2", "3", "×"},
                         {paste(COL_Hyoka, "１"), paste(COL_Hyoka, "ａ"), paste(COL_Hyoka, "4"), paste(COL_Hyotei, "b"), paste(COL_Hyotei, "３"), paste(COL_Hyotei, "AB")})
        End Using
    End Sub

    <Fact>
    Public Sub テンキーは評価の列にだけ値を入れる()
        Using f = Open()
            Run(f, "OnTenkeyButton")
            ' GetTenkey returns the pad that OnTenkeyButton opened. Its A button does nothing in
            ' the grade column and writes A in the evaluation column.
            Dim tk As F_TenkeyGak = CType(Run(f, "GetTenkey"), F_TenkeyGak)
            Assert.NotNull(tk)
            f.FpSpread1.Activate = True
            Sh(f).SetActiveCell(2, COL_Hyotei)
            tk.btnHyokaA.PerformClick()
            Assert.Equal("", Sh(f).Cells(2, COL_Hyotei).Text)
            Sh(f).SetActiveCell(2, COL_Hyoka)
            tk.btnHyokaA.PerformClick()
            Assert.Equal("A", Sh(f).Cells(2, COL_Hyoka).Text)
            Assert.True(f.TenkeySet1)
            tk.Close()
        End Using
    End Sub

    <Fact>
    Public Sub クリアはロックの無い評価と評定だけ消す()
        Using f = Open()
            f.FpSpread1.SetValue(2, COL_Hyoka, "A")
            ' Row 8 of the lower sheet is locked, so clearing leaves its B while the upper sheet's
            ' row 2 letter and grade are emptied.
            f.FpSpread2.ActiveSheet.Cells(8, COL_Hyoka).Value = "B"
            Run(f, "btnClear_Click", Nothing, EventArgs.Empty)
            Assert.Equal("", Sh(f).Cells(2, COL_Hyoka).Text)
            Assert.Equal("", Sh(f).Cells(2, COL_Hyotei).Text)
            Assert.True(f.FpSpread2.ActiveSheet.Cells(8, COL_Hyoka).Locked)
            Assert.Equal("B", f.FpSpread2.ActiveSheet.Cells(8, COL_Hyoka).Text)
        End Using
    End Sub

    <Fact>
    Public Sub 使わない教科と担任の専科外の教科はロックする()
        Using f = Open()
            ' 4年の家庭（下の表の8行目）は使わない
            Assert.True(f.FpSpread2.ActiveSheet.Cells(8, COL_Hyotei).Locked)
            Assert.False(Sh(f).Cells(2, COL_Hyotei).Locked)
            ' With teacher kind 1 and 算数 registered as the teacher's subject, ControlLock locks
            ' the 国語 grade and unlocks the 算数 one.
            ComDB.DBGlobal.G_TC.D_TC_INFO.TeacherKbn = 1
            ComDB.DBGlobal.G_TC.L_TC_SENKA.SetData(New ComTeacher.TC_SENKA With {.TeacherId = clsGlobal.G_TeacherId, .Nen = clsGlobal.G_Nen, .SubjectCd = 算数})
            Run(f, "ControlLock")
            Assert.True(Sh(f).Cells(2, COL_Hyotei).Locked)
            Assert.False(Sh(f).Cells(8, COL_Hyotei).Locked)
        End Using
    End Sub

    <Fact>
    Public Sub 評定の設定で自動にすると評定がロックされ評価に評定が付いてくる()
        Using f = Open()
            Assert.False(CBool(Run(f, "GetHyoteiAutoFlg")))
            Using h As New F_AyumiHyotei With {.C_TCN = f.C_TCN, .C_CL = f.C_CL}
                h.Show()
                ' Checking term 1 and pressing OK turns automatic grading on for that term.
                h.chkGaki.First(Function(c) CInt(c.Tag) = 1).Checked = True
                Assert.True(CBool(Run(h, "OnOkButton")))
            End Using
            Assert.True(CBool(Run(f, "GetHyoteiAutoFlg")))
            Search(f)
            Assert.True(Sh(f).Cells(2, COL_Hyotei).Locked)
            ' All three 国語 viewpoints get A. SetHyoka runs per row as after a normal edit, and the
            ' locked grade cell then shows 3.
            For r As Integer = 2 To 4
                f.FpSpread1.SetValue(r, COL_Hyoka, "A")
                Run(f, "SetHyoka", f.FpSpread1, r)
            Next
            Assert.Equal("3", Sh(f).Cells(2, COL_Hyotei).Text)
        End Using
    End Sub

    <Fact>
    Public Sub 評定の設定から戻ると担任の受け持つ教科の評定だけ付け直す()
        Using f = Open()
            Dim g As Integer = clsGlobal.G_Gaki
            clsGakusyuYosu.SetAutoFlg(f.C_TCN, g, True, True)
            ' The click below waits on the settings form, so every 200 ms this timer presses OK
            ' and sets DialogResult on any open F_AyumiHyotei.
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each h In Application.OpenForms.OfType(Of F_AyumiHyotei).ToList
                                       Run(h, "OnOkButton")
                                       h.DialogResult = DialogResult.OK
                                   Next
                               End Sub
            t.Start()
            Dim Hyotei = Function(subj As Integer) CInt(f.C_CL.L_JD_SIDO_HYOTEI.FindData(_Ids(1), g, subj).Hyotei)
            For Each senka As Boolean In {False, True}
                For Each subj As Integer In {国語, 算数}
                    ' The viewpoint code is subject×10+1: 11 for 国語 and 31 for 算数.
                    SetHyoka(f, _Ids(1), g, subj, subj * 10 + 1, "A")
                    ' The grade is reset to 1 before each pass, so a recalculated grade shows as
                    ' 3.
                    f.C_CL.L_JD_SIDO_HYOTEI.SetData(New JD_SIDO_HYOTEI With {.JidoId = _Ids(1), .Gaki = g, .SubjectCd = subj, .Hyotei = 1})
                Next
                If senka Then ComDB.DBGlobal.G_TC.L_TC_SENKA.SetData(New ComTeacher.TC_SENKA With {.TeacherId = clsGlobal.G_TeacherId, .Nen = clsGlobal.G_Nen, .SubjectCd = 算数})
                Run(f, "btnFncHyotei_Click", f.btnFncHyotei, EventArgs.Empty)
                ' 専科の登録が無い担任は全教科、あれば受け持つ算数だけ付け直す
                Assert.Equal({If(senka, 1, 3), 3}, {Hyotei(国語), Hyotei(算数)})
            Next
            ' Disposing stops the timer so it cannot fire into later tests.
            t.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub 自動評定でキーで入れた評価も元に戻しやり直せ評定が付いてくる()
        Using f = Open()
            Using h As New F_AyumiHyotei With {.C_TCN = f.C_TCN, .C_CL = f.C_CL}
                h.Show()
                h.chkGaki.First(Function(c) CInt(c.Tag) = 1).Checked = True
                Run(h, "OnOkButton")
            End Using
            Search(f)
            Dim hyotei As New List(Of String)
            For r As Integer = 2 To 4
                Sh(f).SetActiveCell(r, COL_Hyoka)
                ' Keys go to the spread's own OnKeyDown, and the grade after each key is kept for
                ' the undo check.
                Run(f.FpSpread1, "OnKeyDown", New KeyEventArgs(Keys.A))
                hyotei.Add(Sh(f).Cells(2, COL_Hyotei).Text)
            Next
            Assert.True(f.UndoRedo.CanUndo)
            f.UndoRedo.Undo()
            ' Undo empties row 4, and the grade goes back to its value after the second key; redo
            ' restores A and 3.
            Assert.Equal({"", hyotei(1)}, {Sh(f).Cells(4, COL_Hyoka).Text, Sh(f).Cells(2, COL_Hyotei).Text})
            f.UndoRedo.Redo()
            Assert.Equal({"A", "3"}, {Sh(f).Cells(4, COL_Hyoka).Text, Sh(f).Cells(2, COL_Hyotei).Text})
        End Using
    End Sub

    <Fact>
    Public Sub 評定の再検索は教科を指定するとその教科の評定行だけ全教科なら全行()
        Using f = Open()
            f.C_CL.L_JD_SIDO_HYOTEI.SetData(New JD_SIDO_HYOTEI With {.JidoId = _Ids(0), .Gaki = 1, .SubjectCd = 国語, .Hyotei = 2})
            f.C_CL.L_JD_SIDO_HYOTEI.SetData(New JD_SIDO_HYOTEI With {.JidoId = _Ids(0), .Gaki = 1, .SubjectCd = 社会, .Hyotei = 1})
            ' With 国語, only the 国語 grade row is refilled (2), while row 5, the 社会 row, stays empty
            ' despite its stored 1; -1 refills every row.
            Run(f, "HyoReSearch", f.FpSpread1, 国語)
            Assert.Equal({"2", "", ""}, {Sh(f).Cells(2, COL_Hyotei).Text, Sh(f).Cells(3, COL_Hyotei).Text, Sh(f).Cells(5, COL_Hyotei).Text})
            Run(f, "HyoReSearch", f.FpSpread1, -1)
            Assert.Equal({"2", "1"}, {Sh(f).Cells(3, COL_Hyotei).Text, Sh(f).Cells(5, COL_Hyotei).Text})
        End Using
    End Sub

    <Fact>
    Public Sub テスト補助簿の貼り付けは児童1人か全員に補助簿フラグで元を替える()
        Using f = Open()
            For Each id In {_Ids(0), _Ids(1)}
                f.C_CL.L_JD_TOKUTEN_HOJO.SetData(New JD_TOKUTEN_HOJO With {.JidoId = id, .Gaki = 1, .SubjectCd = 算数, .TangenCd = "H1", .RenNo = 1, .KantenCd = 11, .Hyoka = "A"})
            Next
            f.C_CL.L_JD_TOKUTEN_HOJO.SetData(New JD_TOKUTEN_HOJO With {.JidoId = _Ids(0), .Gaki = 1, .SubjectCd = 算数, .TangenCd = "H1", .RenNo = 2, .KantenCd = 13, .Hyoka = "C"})
            Dim y = Yosu(f)
            Dim hyoka = Function(id As String, g As Integer, k As Integer) f.C_CL.L_JD_SIDO_HYOKA.FindData(id, g, 算数, k).Hyoka
            ' テストの評価（テストが無いので空のまま）、態度は補助簿
            y.PasteHyoka(1, False)
            Assert.Equal({"", "C"}, {hyoka(_Ids(0), 1, 11), hyoka(_Ids(0), 1, 13)})
            y.HojoHyokaFlg = True
            ' With the flag, viewpoint 11 takes the A. The second argument False limits the paste
            ' to the first child, True covers every child, and term 9 is filled the same way.
            y.PasteHyoka(1, False)
            Assert.Equal({"A", ""}, {hyoka(_Ids(0), 1, 11), hyoka(_Ids(1), 1, 11)})
            y.PasteHyoka(1, True)
            Assert.Equal("A", hyoka(_Ids(1), 1, 11))
            y.PasteHyoka(9, False)
            Assert.Equal("A", hyoka(_Ids(0), 9, 11))
            Search(f)
            ' Row 8 is the first 算数 viewpoint, so the search shows the pasted A.
            Assert.Equal("A", Sh(f).Cells(8, COL_Hyoka).Text)
        End Using
    End Sub

    <Fact>
    Public Sub 通知表の貼り付けは評価と評定を写し自動評定を外す()
        Using f = Open()
            f.C_CL.L_JD_AYUMI_HYOKA.SetData(New JD_AYUMI_HYOKA With {.JidoId = _Ids(0), .Gaki = 1, .SubjectCd = 国語, .KantenCd = 11, .Hyoka = "B"})
            f.C_CL.L_JD_AYUMI_HYOTEI.SetData(New JD_AYUMI_HYOTEI With {.JidoId = _Ids(0), .Gaki = 1, .SubjectCd = 国語, .Hyotei = 2})
            clsGakusyuYosu.SetAutoFlg(f.C_TCN, 1, True, True)
            Yosu(f).PasteAyumiHyoka(1, False)
            Assert.Equal("B", f.C_CL.L_JD_SIDO_HYOKA.FindData(_Ids(0), 1, 国語, 11).Hyoka)
            Assert.Equal(2, f.C_CL.L_JD_SIDO_HYOTEI.FindData(_Ids(0), 1, 国語).Hyotei)
            ' Copying from the report card turns automatic grading off only for 国語, the subject
            ' that received a grade; 算数 keeps 1.
            Assert.Equal({0, 1}, {f.C_TCN.L_TC_SIDO_HYOTEI.FindData(1, 国語).AutoFlg, f.C_TCN.L_TC_SIDO_HYOTEI.FindData(1, 算数).AutoFlg})
        End Using
    End Sub

    <Fact>
    Public Sub 一覧表入力は全児童の評価と評定を保存する()
        Using f = Open()
            Using l As New F_AyumiL With {.C_TCN = f.C_TCN, .C_CL = f.C_CL}
                l.Show()
                ' Full-width ａ in the second child's first cell is stored as A, and 2 three
                ' columns on is stored as the grade.
                l.FpSpread1.ActiveSheet.Cells(F_AyumiL.ROW_DATA + 1, F_AyumiL.COL_DATA).Text = "ａ"
                l.FpSpread1.ActiveSheet.Cells(F_AyumiL.ROW_DATA + 1, F_AyumiL.COL_DATA + 3).Text = "2"
                Assert.True(CBool(Run(l, "OnOkButton")))
            End Using
        End Using
        ' Read from the database after both forms are disposed.
        Assert.Equal("A", Db("SELECT Hyoka FROM D_SIDO_HYOKA WHERE JidoId=@p0 AND Gaki=1 AND SubjectCd=1 AND KantenCd=11", _Ids(1)))
        Assert.Equal(2L, CLng(Db("SELECT Hyotei FROM D_SIDO_HYOTEI WHERE JidoId=@p0 AND Gaki=1 AND SubjectCd=1", _Ids(1))))
    End Sub

    <Fact>
    Public Sub 一覧表入力で空けた評定は評定の編集でも空のまま()
        Using f = Open()
            Using l As New F_AyumiL With {.C_TCN = f.C_TCN, .C_CL = f.C_CL}
                l.Show()
                ' OK with no edits must not fill the empty grade, and the grid still shows it
                ' empty.
                Assert.True(CBool(Run(l, "OnOkButton")))
            End Using
            Search(f)
            Assert.Equal("", Sh(f).Cells(2, COL_Hyotei).Text)
        End Using
    End Sub

    <Fact>
    Public Sub 閉じると保存され開き直しても残る()
        Using f = Open()
            f.FpSpread1.SetValue(2, COL_Hyoka, "B")
            Run(f, "SetHyoka", f.FpSpread1, 2)
            f.FpSpread1.SetValue(2, COL_Hyotei, "2")
            Assert.True(CBool(Run(f, "OnCloseButton")))
        End Using
        ' The value reaches the database on close, and the reopened form reads it back.
        Assert.Equal("B", Db("SELECT Hyoka FROM D_SIDO_HYOKA WHERE JidoId=@p0 AND Gaki=1 AND SubjectCd=1 AND KantenCd=11", _Ids(0)))
        Using f = Open()
            Assert.Equal({"B", "2"}, {Sh(f).Cells(2, COL_Hyoka).Text, Sh(f).Cells(2, COL_Hyotei).Text})
        End Using
    End Sub

    <Fact>
    Public Sub 空の評定は保存して開き直しても空のまま()
        Using f = Open()
            f.FpSpread1.SetValue(5, COL_Hyotei, "2")
            Assert.True(CBool(Run(f, "OnCloseButton")))
            Assert.Equal({"", "2"}, {Sh(f).Cells(2, COL_Hyotei).Text, Sh(f).Cells(5, COL_Hyotei).Text})
        End Using
        ' An empty grade is stored as -1 and shown empty again on reopening, while row 5's 2 is
        ' kept.
        Assert.Equal(-1L, CLng(Db("SELECT Hyotei FROM D_SIDO_HYOTEI WHERE JidoId=@p0 AND Gaki=1 AND SubjectCd=1", _Ids(0))))
        Using f = Open()
            Assert.Equal({"", "2"}, {Sh(f).Cells(2, COL_Hyotei).Text, Sh(f).Cells(5, COL_Hyotei).Text})
        End Using
    End Sub

    <Fact>
    Public Sub 上書きボタンは画面の保存を通して閉じる()
        Using f = Open()
            f.FpSpread1.SetValue(2, COL_Hyoka, "A")
            Run(f, "SetHyoka", f.FpSpread1, 2)
            ' The btnCancel click goes through the form's save before hiding it, as the database
            ' read below confirms.
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Controls.Find("btnCancel", True)(0), {EventArgs.Empty})
            Assert.False(f.Visible)
        End Using
        Assert.Equal("A", Db("SELECT Hyoka FROM D_SIDO_HYOKA WHERE JidoId=@p0 AND Gaki=1 AND SubjectCd=1 AND KantenCd=11", _Ids(0)))
    End Sub

    <Fact>
    Public Sub 評定の設定は年間も選べ閉じると保存される()
        Using f = Open()
            Using h As New F_AyumiHyotei With {.C_TCN = f.C_TCN, .C_CL = f.C_CL}
                h.Show()
                Assert.Equal({"1学期", "2学期", "3学期", "年間"}, h.chkGaki.Select(Function(c) c.Text).ToArray)
                ' The Tag 9 box is the year; its automatic flag is written to M_SIDO_HYOTEI when
                ' the main form closes.
                h.chkGaki.First(Function(c) CInt(c.Tag) = 9).Checked = True
                Assert.True(CBool(Run(h, "OnOkButton")))
            End Using
            Assert.True(CBool(Run(f, "OnCloseButton")))
        End Using
        Assert.Equal(1L, CLng(Db("SELECT AutoFlg FROM M_SIDO_HYOTEI WHERE Gaki=9 AND SubjectCd=1")))
    End Sub
End Class
