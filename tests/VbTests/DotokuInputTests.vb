Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComShare.MS
Imports ComTeacher
Imports PRJ_DotokuInput

''' <summary>
''' 038 道徳補助簿入力：先生 T0001 の 4年1組で、道徳設定（教材の追加・保留）、教材の入力とクリア、ねらい・デジ徳、
''' Excel、設定の書出・読込、成長の記録のグラフ、評価項目の一括設定を、メニューから開いた画面で確かめる
''' </summary>
Public Class DotokuInputTests
    Implements IDisposable

    Private ReadOnly _Saved As Func(Of IWin32Window, String, String, MessageBoxButtons, MessageBoxIcon, DialogResult) = clsMsg.MessageBoxHandler
    Private ReadOnly _Texts As New List(Of String)
    ''' <summary>
    ''' Captured at construction so Dispose can close only the forms this test opened.
    ''' </summary>
    Private ReadOnly _Before As List(Of Form) = Application.OpenForms.OfType(Of Form).ToList

    Public Sub New()
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "dtk" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Menu.Start.SelectTeacher("T0001", 2026, 4, 1)
        ' The class selected here is what C_CL on each form holds.
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData("T0001", "C2026040101"))
        ' Every message is recorded and answered Yes; one test swaps in a queue of answers
        ' instead.
        clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                       _Texts.Add(t)
                                       Return DialogResult.Yes
                                   End Function
    End Sub

    ''' <summary>このテストで開いた画面だけを閉じる（ほかのテストの画面には触れない）</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        clsMsg.MessageBoxHandler = _Saved
        ' ToList takes a snapshot first, because disposing forms changes OpenForms.
        For Each f In Application.OpenForms.OfType(Of Form).Except(_Before).ToList
            f.Dispose()
        Next
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>
    ''' Opens and closes G_DB around each call and joins the first column of all rows with commas,
    ''' so no rows gives an empty string; INSERT and DELETE go through it too and return empty.
    ''' </summary>
    Private Shared Function Scalar(ByVal s As String) As String
        ComDB.DBGlobal.G_DB.Connect()
        Dim dt = ComDB.DBGlobal.G_DB.Fill(s)
        ComDB.DBGlobal.G_DB.DisConnect(True)
        Return String.Join(",", From r As DataRow In dt.Rows Select CStr(r(0)))
    End Function

    Private Shared Function Invoke(ByVal o As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim t As Type = o.GetType()
        Dim m As MethodInfo = Nothing
        ' Walks up the base types with DeclaredOnly because GetMethod never returns private
        ' methods declared on a base class, so handlers such as OnOkButton or Control's protected
        ' OnClick are found wherever they are declared.
        While m Is Nothing
            m = t.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
            t = t.BaseType
        End While
        Return m.Invoke(o, args)
    End Function

    ''' <summary>メニューの題名の画面を作って開く</summary>
    Private Shared Function Open(Of T As Form)(ByVal title As String) As T
        ' First throws if no menu entry has this title, and the cast fails if the entry creates
        ' another form type.
        Dim f = CType(Menu.F_Menu.画面一覧().First(Function(g) g.Title = title).Create(), T)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>act の間、ファイルダイアログ（Mono の FileDialog の画面）に path を入れて閉じる</summary>
    Private Shared Sub Auto(ByVal path As String, ByVal act As Action)
        ' Ticks on the UI thread while act shows a modal file dialog, filling it in from inside
        ' that dialog's message loop.
        Using t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                                   ' Only forms whose type name contains CommonDialog are touched,
                                   ' so the form under test is left alone.
                                   For Each w In Application.OpenForms.OfType(Of Form).Where(Function(x) x.GetType.FullName.Contains("CommonDialog")).ToList
                                       Dim all = AllControls(w)
                                       ' The editable combo is taken as the file-name box, and the
                                       ' dialog is confirmed by whichever button's caption
                                       ' contains Save or Open.
                                       all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                       all.OfType(Of Button).First(Function(b) b.Text.Contains("Save") OrElse b.Text.Contains("Open")).PerformClick()
                                   Next
                               End Sub
            t.Start()
            act()
            t.Stop()
        End Using
    End Sub

    ''' <summary>
    ''' Depth-first list of every nested control, not including c itself.
    ''' </summary>
    Private Shared Function AllControls(ByVal c As Control) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each x As Control In c.Controls
            lst.Add(x)
            lst.AddRange(AllControls(x))
        Next
        Return lst
    End Function

    ''' <summary>道徳設定で１学期に教材を２つ足し（１つは保留）、OK で書く</summary>
    Private Shared Sub 教材を設定()
        Using f = Menu.F_Menu.外国語補助簿の画面(New PRJ_SetteiDotoku.F_SetteiDotoku())
            f.Show()
            Application.DoEvents()
            ' Row values are term, material code, name and hold flag: material 1 is active and
            ' material 2 is held.
            f.grdTangen.Rows.Add(1, 1, "はしの上のおおかみ", False)
            f.grdTangen.Rows.Add(1, 2, "保留する教材", True)
            Assert.True(CBool(Invoke(f, "OnOkButton")))
        End Using
    End Sub

    ''' <summary>入力画面を開いて最初の教材を選ぶ</summary>
    Private Shared Function OpenInput() As F_DotokuInput
        Dim f = Open(Of F_DotokuInput)("道徳補助簿入力")
        f.cmbTangen.SelectedIndex = 0
        Return f
    End Function

    <Fact>
    Public Sub 道徳設定_教材と保留を書き観点とチェックポイントを用意する()
        教材を設定()
        ' Material 1 is stored with HoryuFlg 0 and material 2 with 1.
        Assert.Equal("1:0,2:1", Scalar("SELECT KyozaiCd || ':' || HoryuFlg FROM M_DOTOKU_TANGEN WHERE TeacherId='T0001' ORDER BY KyozaiCd"))
        Assert.NotEqual("", Scalar("SELECT RenNo FROM M_DOTOKU_KANTEN WHERE TeacherId='T0001'"))
        Assert.NotEqual("", Scalar("SELECT RenNo FROM M_DOTOKU_CHECKPOINT WHERE TeacherId='T0001'"))
    End Sub

    <Fact>
    Public Sub 保留の教材は教材コンボに出ない()
        教材を設定()
        Dim f = Open(Of F_DotokuInput)("道徳補助簿入力")
        ' Only the material that is not held is offered.
        Assert.Equal({"はしの上のおおかみ"}, f.cmbTangen.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray)
    End Sub

    <Fact>
    Public Sub ねらいは教材名とねらいを一つの窓に出す()
        教材を設定()
        Dim f = OpenInput()
        Invoke(f, "btnNerai_Click", f, EventArgs.Empty)
        ' Clicked twice, yet exactly one owned F_Nerai may exist, so the second click reuses the
        ' window.
        Invoke(f, "btnNerai_Click", f, EventArgs.Empty)
        Dim w = Assert.Single(f.OwnedForms.OfType(Of F_Nerai))
        Assert.Equal("「はしの上のおおかみ」のねらい", w.pnlNerai.Title)
    End Sub

    <Fact>
    Public Sub デジ徳は自作教材なら連携先が無いと伝え_ほかは児童の行で連携して無ければ伝える()
        教材を設定()
        Dim f = OpenInput()
        ' Row 3 is a child row (its column 0 Tag is a JD_BASE in other tests), and column 2 is
        ' that child's observation cell.
        f.FpSpread1_Sheet1.SetActiveCell(3, 2)
        Invoke(f, "btnHimaPoke_Click", f.btnHimaPokeMa, EventArgs.Empty)
        Assert.Equal({clsMsg.GetText(clsMsg.メッセージID.該当データがなかった為_選択した教材が表示されます)}, _Texts)
        ' Changes only the cached item, so the same material counts as self-made without a
        ' database write.
        CType(f.cmbTangen.SelectedItem, TC_DOTOKU_TANGEN).JisakuFlg = 1
        Invoke(f, "btnHimaPoke_Click", f.btnHimaPokeWs, EventArgs.Empty)
        Assert.Equal(clsMsg.GetText(clsMsg.メッセージID.自作教材は他の連携先データがない為_すべて不明と表示されます), _Texts.Last)
    End Sub

    <Fact>
    Public Sub Excelは題名と見取りの見出しと児童を書く()
        教材を設定()
        Dim f = OpenInput()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "dtk" & Guid.NewGuid().ToString("N") & ".xlsx")
        Auto(path, Sub() Invoke(f, "OnExcelButton"))
        Assert.Equal({clsMsg.GetText(clsMsg.メッセージID.エクセルデータ出力完了)}, _Texts)
        Using fs = IO.File.OpenRead(path)
            Dim sh = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheetAt(0)
            Assert.Contains("はしの上のおおかみ", sh.GetRow(0).GetCell(3).ToString)
            ' The spread's header cell (0, 2) lands on Excel row 1, while child row 3 stays on
            ' Excel row 3.
            Assert.Equal(f.FpSpread1_Sheet1.Cells(0, 2).Text, sh.GetRow(1).GetCell(2).ToString)
            Assert.Equal(f.FpSpread1_Sheet1.Cells(3, 1).Text, sh.GetRow(3).GetCell(1).ToString)
        End Using
    End Sub

    <Fact>
    Public Sub 設定の書出を読み込むと観点が戻る()
        教材を設定()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "dtk" & Guid.NewGuid().ToString("N") & ".db")
        Dim f = Menu.F_Menu.外国語補助簿の画面(New F_SetteiHozon())
        f.Show()
        Application.DoEvents()
        f.rdbWrite.Checked = True
        Auto(path, Sub() Invoke(f, "OnOkButton"))
        Dim before = Scalar("SELECT RenNo || KantenNm FROM M_DOTOKU_KANTEN ORDER BY RenNo")
        ' The viewpoints are deleted between the write and the read, so only the read can bring
        ' them back.
        Scalar("DELETE FROM M_DOTOKU_KANTEN")
        Dim g = Menu.F_Menu.外国語補助簿の画面(New F_SetteiHozon())
        g.Show()
        Application.DoEvents()
        g.rdbRead.Checked = True
        Auto(path, Sub() Invoke(g, "OnOkButton"))
        Assert.Equal(DialogResult.OK, g.DialogResult)
        ' The read must restore the list exactly, compared as RenNo and name in RenNo order.
        Assert.Equal(before, Scalar("SELECT RenNo || KantenNm FROM M_DOTOKU_KANTEN ORDER BY RenNo"))
    End Sub

    <Fact>
    Public Sub グラフ_チェックポイント別に付いた授業を数える()
        教材を設定()
        Dim tcn = Menu.F_Menu.外国語補助簿の画面(New F_SetteiHozon())
        ' The form is never shown; it only supplies its class and teacher data objects.
        Dim cl = tcn.C_CL
        Dim jido = cl.L_JD_BASE.LIST(0).JidoId
        ' A single record for the first child, term 1, material 1, lesson 1, with only checkpoint
        ' 2 set.
        Dim h As New ComClass.JD_DOTOKU_HOJOBO With {.JidoId = jido, .Gaki = 1, .KyozaiCd = "1", .RenNo = 1}
        h.SetCheckPointValue(2, True)
        cl.L_JD_DOTOKU_HOJOBO.SetData(h)
        Dim g As New GraphControl With {.C_TCN = tcn.C_TCN, .C_CL = cl, .JidoId = jido,
            .L_DOTOKU_TANGEN = tcn.C_TCN.L_TC_DOTOKU_TANGEN.PickupByGaki(1), .種類 = GraphControl.グラフ種類.チェックポイント別}
        g.Initialize()
        ' From that single record the first checkpoint's bar counts 0 lessons and the second's 1.
        Assert.Equal({0, 1}, g.Bars.Take(2).Select(Function(b) b.Item2).ToArray)
    End Sub

    ''' <summary>総合（13）の１学期に「総合的な学習の時間の学習活動及び成果」の単元を作り、観点 4 の項目を n 個入れておく</summary>
    Private Shared Sub 総合の単元(ByVal n As Integer)
        Scalar("INSERT INTO M_TANGEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,TangenNm,TangenKbn,JisakuFlg,Status,HyojiFlg,Nerai,Gengo,BaseHaitenGoukei,Sort) VALUES ('T0001',4,1,13,'S1','まちたんけん',6,1,0,1,'',0,0,1)")
        For i As Integer = 1 To n
            ' Items use viewpoint 4 with Sort equal to their position, so n items take sorts 1 to
            ' n.
            Scalar("INSERT INTO M_TANGEN_HOJO VALUES ('T0001',4,13,'S1',4," & i & ",'項目" & i & "'," & i & ",0,0)")
        Next
    End Sub

    ''' <summary>メニューの「評価項目の一括設定」を開き、１学期に項目を２つ入れて OK を押す</summary>
    Private Shared Function 一括設定() As F_KyotsuSettei
        Dim f = Open(Of F_KyotsuSettei)("評価項目の一括設定")
        ' Only term 1 is checked, and text goes into the first and third item boxes while the
        ' second stays empty.
        f.chkGaki1.Checked = True
        f.txtHyoka1.Text = "課題を見つける"
        f.txtHyoka3.Text = "まとめる"
        Invoke(f.Controls.Find("btnOK", True)(0), "OnClick", EventArgs.Empty)
        Return f
    End Function

    <Fact>
    Public Sub 一括設定は総合の単元に項目を足しM_TANGEN_HOJOに書く()
        総合の単元(1)
        Assert.Equal(DialogResult.OK, 一括設定().DialogResult)
        ' The existing item keeps sort 1 and the two new items follow as 2 and 3, with the empty
        ' box skipped.
        Assert.Equal("項目1:1,課題を見つける:2,まとめる:3", Scalar("SELECT Komoku || ':' || Sort FROM M_TANGEN_HOJO WHERE SubjectCd = 13 ORDER BY Sort"))
    End Sub

    <Fact>
    Public Sub 一括設定は単元の項目が30を超えるなら何も書かない()
        総合の単元(29)
        一括設定()
        ' 29 existing items plus 2 new ones would make 31, so nothing is written and a single
        ' E_W0288 message names the unit.
        Assert.Equal("29", Scalar("SELECT COUNT(*) FROM M_TANGEN_HOJO WHERE SubjectCd = 13"))
        Assert.Equal({clsMsg.GetText(clsMsg.メッセージID.E_W0288, "まちたんけん")}, _Texts)
    End Sub

    <Fact>
    Public Sub メモの貼り付けは児童ごとに一つのメモに入り閉じると書く()
        教材を設定()
        Dim f = OpenInput()
        Dim sh = f.FpSpread1_Sheet1, memo = sh.ColumnCount - 1
        For Each s In {"よく考えた", "友だちの意見を聞いた"}
            sh.Cells(3, memo).Value = s
            ' The paste event is raised directly after setting the cell, once for each text.
            Invoke(f, "FpSpread_PasteItemExec", f.FpSpread1, New ComSpread.PasteItemExecEventArgs With {.PasteRow = 3, .PasteCol = memo, .PasteValue = s})
        Next
        Dim jido = CType(sh.Cells(3, 0).Tag, ComClass.JD_BASE).JidoId
        ' Two pastes into the same cell still leave one memo object for this child and material 1.
        Assert.Single(f.C_CL.L_JD_DOTOKU_MEMO.FindList(jido, "1"))
        Assert.True(CBool(Invoke(f, "OnCloseButton")))
        ' Closing writes the memo, and the second text has replaced the first.
        Assert.Equal("友だちの意見を聞いた", Scalar("SELECT Memo FROM D_DOTOKU_MEMO WHERE JidoId = '" & jido & "' AND KyozaiCd = '1'"))
    End Sub

    <Fact>
    Public Sub 教材を選ぶ前に児童のメモのセルからほかへ移っても落ちない()
        教材を設定()
        Dim f = Open(Of F_DotokuInput)("道徳補助簿入力")
        Assert.Null(f.cmbTangen.SelectedItem)
        Dim sh = f.FpSpread1_Sheet1, memo = sh.ColumnCount - 1
        sh.SetActiveCell(3, memo)
        ' Moves from row 3 to row 4 in the memo column, then validates; the test passes as long as
        ' neither call throws.
        Invoke(f, "FpSpread_LeaveCell", f.FpSpread1, New FarPoint.Win.Spread.LeaveCellEventArgs(Nothing, 3, memo, 4, memo))
        Invoke(f, "FpSpread_Validating", f.FpSpread1, New System.ComponentModel.CancelEventArgs)
    End Sub

    <Fact>
    Public Sub 成長の記録のチェックポイントフィルターは選んだチェックポイントの付いた教材だけを残す()
        教材を設定()
        Dim f = Open(Of F_DotokuAyumi)("成長の記録【道徳】")
        Dim jido = f.C_CL.L_JD_BASE.LIST(0).JidoId
        Dim h As New ComClass.JD_DOTOKU_HOJOBO With {.JidoId = jido, .Gaki = 1, .KyozaiCd = "1", .RenNo = 1}
        h.SetCheckPointValue(2, True)
        f.C_CL.L_JD_DOTOKU_HOJOBO.SetData(h)
        f.lstJido.SelectedValue = jido
        ' _Filter1 is an array, so writes through the fetched reference change the form's own
        ' filter.
        Dim filter = CType(GetType(F_DotokuAyumi).GetField("_Filter1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Boolean())
        Dim tangen = f.C_TCN.L_TC_DOTOKU_TANGEN.PickupByGaki(1).First(Function(t) t.KyozaiCd = 1)
        filter(0) = True
        ' With only the first flag on, the material is rejected because its record has only
        ' checkpoint 2 set.
        Assert.False(CBool(Invoke(f, "CheckKyozai", tangen)))
        filter(1) = True
        Assert.True(CBool(Invoke(f, "CheckKyozai", tangen)))
    End Sub

    <Fact>
    Public Sub 成長の記録の観点の見出しは縦に入らない字を次の列に折り返す()
        教材を設定()
        Dim f = Open(Of F_DotokuAyumi)("成長の記録【道徳】")
        f.cmbPattern.SelectedIndex = 2
        Dim sp = f.FpSpread1
        Using bmp As New Drawing.Bitmap(sp.Width, sp.Height)
            sp.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, sp.Width, sp.Height))
            ' 二つ目の観点（道徳的価値の理解を自分自身との関わりの中で深める、24 字）の見出しで、字のある x が二つの帯に分かれる（一列では上下が切れる）
            Dim xs = Enumerable.Range(0, sp.Width).Where(Function(x) sp.GetCellFromPixel(0, 0, x, 60).Column = 4).Skip(2).Reverse.Skip(2).Reverse.ToList
            ' y positions inside header row 0 at the first x, also trimmed; their order does not
            ' matter for the ink test.
            Dim ys = Enumerable.Range(0, sp.Height).Where(Function(y) sp.GetCellFromPixel(0, 0, xs(0), y).Row = 0).Skip(2).Reverse.Skip(2).ToList
            Dim ink = xs.Where(Function(x) ys.Any(Function(y) bmp.GetPixel(x, y).GetBrightness() < 0.5)).ToList
            ' A gap of more than one pixel between neighbouring ink columns means two separate
            ' bands of text, so the heading wrapped into a second column; on failure the message
            ' lists the ink x values.
            Assert.True(ink.Zip(ink.Skip(1), Function(a, b) b - a).Any(Function(d) d > 1), String.Join(",", ink))
        End Using
    End Sub

    <Fact>
    Public Sub 印刷は教材名と学年組と学期を見出しにしてプレビューを出す()
        教材を設定()
        Dim f = OpenInput()
        Dim before = Application.OpenForms.OfType(Of Form).ToList
        Dim titles As New List(Of String), hd As String = Nothing
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   ' Only forms opened after the input form are considered.
                                   For Each d In Application.OpenForms.OfType(Of Form).Except(before).ToList
                                       If TypeOf d Is ComControl.ComPrintSettei Then
                                           ' The print settings dialog is handled once; later
                                           ' ticks while it is still open skip it.
                                           If titles.Count > 0 Then Continue For
                                           titles.Add(d.Name)
                                           ' BeginInvoke posts the OK click to run after this tick
                                           ' handler returns, so printing can go on to the
                                           ' preview.
                                           d.BeginInvoke(Sub() Invoke(d, "btnOK_Click", Nothing, EventArgs.Empty))
                                       Else
                                           titles.Add(d.Text)
                                           ' The header is read while the preview is open, after
                                           ' the print code has set it, and closing the preview
                                           ' lets OnPrintButton return.
                                           hd = f.FpSpread1_Sheet1.PrintInfo.Header
                                           d.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            Invoke(f, "OnPrintButton")
            t.Stop()
        End Using
        Assert.Equal({"", "印刷プレビュー"}, titles)
        Assert.Contains("道徳補助簿入力　はしの上のおおかみ", hd)
        Assert.Contains("4 年 1 組 1学期", hd)
    End Sub

    <Fact>
    Public Sub チェックポイントの系統をコンボで選ぶと色が付きOKで書く()
        教材を設定()
        Dim f = OpenInput()
        Dim color As Color = Color.Empty
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   Dim k = Application.OpenForms.OfType(Of F_KomokuInput).FirstOrDefault
                                   ' Waits until the item input form is visible, then stops the
                                   ' timer so this work runs only once.
                                   If k Is Nothing OrElse Not k.Visible Then Return
                                   t.Stop()
                                   k.FpSpread1_Sheet1.Cells(5, 0).Value = "友達と仲よくする"
                                   k.FpSpread1_Sheet1.SetActiveCell(5, 1)
                                   k.FpSpread1.EditMode = True
                                   Dim cb = CType(k.FpSpread1.EditingControl, ComboBox)
                                   ' The entry starting with full-width Ｂ colours column 2 and is
                                   ' stored as KeitouNo 2.
                                   cb.SelectedIndex = cb.FindString("Ｂ")
                                   color = k.FpSpread1_Sheet1.Cells(5, 2).BackColor
                                   Invoke(k, "btnOK_Click", Nothing, EventArgs.Empty)
                                   ' Closes the form only if OK left it open, so
                                   ' btnCheckPoint_Click can return.
                                   If k.Visible Then k.Close()
                               End Sub
            t.Start()
            Invoke(f, "btnCheckPoint_Click", f, EventArgs.Empty)
        End Using
        Assert.False(color.IsEmpty)
        Assert.Equal("2", Scalar("SELECT KeitouNo FROM M_DOTOKU_CHECKPOINT WHERE TeacherId='T0001' AND CPNm='友達と仲よくする'"))
    End Sub

    ''' <summary>道徳設定のあと、5 行目に系統Ａのチェックポイントを置き、児童の記録にそれを付けて書いておく</summary>
    Private Shared Function 記録の付いたチェックポイント() As F_DotokuInput
        教材を設定()
        Dim f = OpenInput()
        ' Copies teacher and grade from the row with RenNo 1 to add RenNo 5 in group 1 under this
        ' name, then reloads the cache so the form sees it.
        Scalar("INSERT INTO M_DOTOKU_CHECKPOINT SELECT TeacherId, Nen, 5, 1, '友達と仲よくする' FROM M_DOTOKU_CHECKPOINT WHERE RenNo = 1")
        f.C_TCN.L_TC_DOTOKU_CHECKPOINT.Reload("T0001")
        ' The first child's record gets checkpoint 5, and UpdateHojobo writes it, so the
        ' checkpoint is in use when edited.
        CType(f.FpSpread1_Sheet1.Cells(3, 2).Tag, ComClass.JD_DOTOKU_HOJOBO).SetCheckPointValue(5, True)
        Assert.True(CBool(Invoke(f, "UpdateHojobo")))
        Return f
    End Function

    <Fact>
    Public Sub 記録の付いたチェックポイントの系統だけを変えてOKを押すと尋ねて記録から外す()
        Dim f = 記録の付いたチェックポイント()
        Using k As New F_KomokuInput With {.C_TCN = f.C_TCN}
            k.Show()
            Application.DoEvents()
            k.FpSpread1_Sheet1.SetActiveCell(5, 1)
            k.FpSpread1.EditMode = True
            Dim cb = CType(k.FpSpread1.EditingControl, ComboBox)
            cb.SelectedIndex = cb.FindString("Ｂ")
            Assert.True(CBool(Invoke(k, "OnOkButton")))
        End Using
        Assert.Equal({clsMsg.GetText(clsMsg.メッセージID.確認_チェックポイント削除)}, _Texts)
        Assert.Equal("2", Scalar("SELECT KeitouNo FROM M_DOTOKU_CHECKPOINT WHERE TeacherId='T0001' AND RenNo = 5"))
        ' CheckPoint holds one flag character per checkpoint; '____1%' matches a set fifth flag,
        ' and no record may keep one.
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM D_DOTOKU_HOJOBO WHERE CheckPoint LIKE '____1%'"))
    End Sub

    <Fact>
    Public Sub 記録の付いたチェックポイントの行を消して削除を断り書き戻してOKを押すとチェックポイントは残る()
        Dim f = 記録の付いたチェックポイント()
        ' Answers are taken in order, No and then Yes; a third message would throw from Dequeue.
        Dim answers As New Queue(Of DialogResult)({DialogResult.No, DialogResult.Yes})
        clsMsg.MessageBoxHandler = Function(o, t, c, b, i) answers.Dequeue()
        Using k As New F_KomokuInput With {.C_TCN = f.C_TCN}
            k.Show()
            Application.DoEvents()
            For Each v In {New With {.Name = "", .Keitou = ""}, New With {.Name = "友達と仲よくする", .Keitou = "Ａ"}}
                k.FpSpread1.EditMode = False
                k.FpSpread1_Sheet1.Cells(5, 0).Value = v.Name
                k.FpSpread1_Sheet1.SetActiveCell(5, 1)
                k.FpSpread1.EditMode = True
                Dim cb = CType(k.FpSpread1.EditingControl, ComboBox)
                cb.SelectedIndex = If(v.Keitou = "", 0, cb.FindString(v.Keitou))
                ' The first pass blanks the row, the deletion question is answered No and OK
                ' returns False; the second pass restores the name and group Ａ and OK returns
                ' True.
                Assert.Equal(v.Name <> "", CBool(Invoke(k, "OnOkButton")))
            Next
        End Using
        ' The checkpoint row ends as before: group 1 with its name.
        Assert.Equal("1:友達と仲よくする", Scalar("SELECT KeitouNo || ':' || CPNm FROM M_DOTOKU_CHECKPOINT WHERE TeacherId='T0001' AND RenNo = 5"))
    End Sub

    <Fact>
    Public Sub クリアは教材の見取りとメモを消して閉じると書く()
        教材を設定()
        Dim f = OpenInput()
        Dim sh = f.FpSpread1_Sheet1
        CType(sh.Cells(3, 2).Tag, ComClass.JD_DOTOKU_HOJOBO).SetCheckPointValue(1, True)
        sh.Cells(3, sh.ColumnCount - 1).Value = "よく考えた"
        Assert.True(CBool(Invoke(f, "UpdateHojobo")))
        Invoke(f, "btnDataClear_Click", f, EventArgs.Empty)
        Assert.Equal("", sh.Cells(3, 2).Text & sh.Cells(3, sh.ColumnCount - 1).Text)
        Assert.True(CBool(Invoke(f, "OnCloseButton")))
        ' After the clear and close, every stored CheckPoint is all zeros and no non-empty memo is
        ' left.
        Assert.Equal("0000000000", Scalar("SELECT DISTINCT CheckPoint FROM D_DOTOKU_HOJOBO"))
        Assert.Equal("", Scalar("SELECT IFNULL(Memo, '') FROM D_DOTOKU_MEMO WHERE Memo <> ''"))
    End Sub

    <Fact>
    Public Sub 見取りのセルは付いたチェックポイントの名前を出しアンドゥで戻す()
        教材を設定()
        Dim f = OpenInput()
        Dim h = CType(f.FpSpread1_Sheet1.Cells(3, 2).Tag, ComClass.JD_DOTOKU_HOJOBO)
        h.SetCheckPointValue(1, True)
        h.SetCheckPointValue(3, True)
        ' Looks up the overload taking one Integer by parameter type, which the name-only lookup
        ' in Invoke cannot choose between overloads.
        GetType(F_DotokuInput).GetMethod("JidoHojoboSet", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(Integer)}, Nothing).Invoke(f, {2})
        ' Checkpoints 1 and 3 appear by name, one per line.
        Assert.Equal("自分のよさに気付く" & vbCrLf & "きまりを守る", f.FpSpread1_Sheet1.Cells(3, 2).Text)
        Invoke(f, "FpSpread1_UndoRedo", 3, 2, "相手の気持ちを考える")
        ' Undo sets the cell back to checkpoint 2's name, and the flags follow the text: only the
        ' second character is 1.
        Assert.Equal("0100000000", h.CheckPoint)
    End Sub
End Class
