Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComShare.MS
Imports ComTeacher
Imports PRJ_EnglishHojobo

''' <summary>
''' 039 外国語活動補助簿の設定：先生 T0001 の 4年1組、外国語活動（14）1学期の単元 4140101 で、素点の初期値・大小の検査、
''' 共通の評価項目の追加、クリアの学期を確かめる
''' </summary>
Public Class EnglishHojoboTests
    Implements IDisposable

    ''' <summary>
    ''' The class code and unit code here match the literal values in the seed SQL below, so the
    ''' screens and the SQL asserts all point at the same teacher, class, subject 14 and unit.
    ''' </summary>
    Private Const 先生 As String = "T0001", 組 As String = "C2026040101", 外国語活動 As Integer = 14, 単元 As String = "4140101"
    ''' <summary>
    ''' The handler in place when the instance is built is kept so that Dispose can put it back
    ''' after this instance replaces it.
    ''' </summary>
    Private ReadOnly _Saved As Func(Of IWin32Window, String, String, MessageBoxButtons, MessageBoxIcon, DialogResult) = clsMsg.MessageBoxHandler
    ''' <summary>
    ''' Holds the text of every message box raised during a test; tests check either how many were
    ''' shown or what the last one said.
    ''' </summary>
    Private ReadOnly _Texts As New List(Of String)

    Public Sub New()
        ' xUnit builds a new instance for each test, so each test gets its own temp folder and
        ' database and cannot see rows written by another test.
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "ehj" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        ' Seeds the one unit that every test starts from (grade 4, term 1, subject 14, code
        ' 4140101); the tests that pick index 0 of cmbTangen rely on it being the only unit.
        Sql("INSERT INTO M_TANGEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,TangenNm,TangenKbn,JisakuFlg,Status,HyojiFlg,Nerai,Gengo,BaseHaitenGoukei,Sort) VALUES ('T0001',4,1,14,'4140101','Hello',0,0,0,1,'',0,100,1)")
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, 組))
        clsGlobal.G_SubjectCd = 外国語活動
        ' The second argument is the message text. Answering Yes lets confirmation prompts inside
        ' the screens go ahead without a user, and each call is recorded in _Texts.
        clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                       _Texts.Add(t)
                                       Return DialogResult.Yes
                                   End Function
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The handler is restored before forms are disposed. Tests that open forms without Using
        ' leave them open, so every open form is disposed here.
        clsMsg.MessageBoxHandler = _Saved
        For Each f In Application.OpenForms.OfType(Of Form).ToList
            f.Dispose()
        Next
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>
    ''' Each statement opens and closes its own connection, so seed rows are in the database before
    ''' a screen reads them.
    ''' </summary>
    Private Shared Sub Sql(ByVal s As String)
        ComDB.DBGlobal.G_DB.Connect()
        ComDB.DBGlobal.G_DB.Execute(s)
        ComDB.DBGlobal.G_DB.DisConnect(True)
    End Sub

    ''' <summary>
    ''' Returns the first column of every row, joined by commas, and an empty string when there are
    ''' no rows. For example, two rows "2:a" and "3:b" give "2:a,3:b".
    ''' </summary>
    Private Shared Function Scalar(ByVal s As String) As String
        ComDB.DBGlobal.G_DB.Connect()
        Dim dt = ComDB.DBGlobal.G_DB.Fill(s)
        ComDB.DBGlobal.G_DB.DisConnect(True)
        Return String.Join(",", From r As DataRow In dt.Rows Select CStr(r(0)))
    End Function

    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        ' Searches the whole control tree and takes the first match. If no control has that name,
        ' indexing the empty result throws.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>画面の非公開メソッドを呼ぶ</summary>
    Private Shared Function Invoke(ByVal o As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        ' Walks from the runtime type up through its base types, looking only at members each
        ' level declares, so non-public methods of a base class are found. If no level has the
        ' name, t becomes Nothing and the next GetMethod call throws.
        Dim t As Type = o.GetType()
        Dim m As MethodInfo = Nothing
        While m Is Nothing
            m = t.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
            t = t.BaseType
        End While
        Return m.Invoke(o, args)
    End Function

    Private Function OpenSettei() As F_SetteiHojobo
        ' The form is passed through the menu's helper, then shown, and DoEvents is pumped so its
        ' load handlers have filled the controls before the test reads them.
        Dim f = Menu.F_Menu.外国語補助簿の画面(New F_SetteiHojobo())
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>開いた子画面は OK で、ファイルダイアログ（Mono の FileDialog の画面）は path を入れて閉じる。act を実行する間だけ見張る</summary>
    Private Shared Sub Auto(ByVal path As String, ByVal act As Action)
        ' The Windows Forms timer ticks on the UI message loop. A modal dialog opened inside act
        ' runs its own loop, so the ticks keep firing while act is blocked and can close the
        ' dialog.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               ' Every modal sub form gets its OK click on each tick, so a chain
                               ' of prompts is answered one after another.
                               For Each d In Application.OpenForms.OfType(Of ComControl.ComHimaSubFormA).Where(Function(x) x.Modal).ToList
                                   Invoke(d.Controls.Find("btnOK", True)(0), "OnClick", EventArgs.Empty)
                               Next
                               For Each w In Application.OpenForms.OfType(Of Form).Where(Function(x) x.GetType.FullName.Contains("CommonDialog")).ToList
                                   ' The timer stops before the file dialog is filled, so a later
                                   ' tick cannot type the path again or click a second time.
                                   ' Callers pass Nothing when no file dialog is expected.
                                   t.Stop()
                                   Dim all = AllControls(w)
                                   ' The editable combo, the one in DropDown style, is taken as
                                   ' the file name box, and the first button whose caption has
                                   ' Save or Open confirms it.
                                   all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                   all.OfType(Of Button).First(Function(b) b.Text.Contains("Save") OrElse b.Text.Contains("Open")).PerformClick()
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            ' The timer is stopped even when act throws, so it does not go on clicking dialogs
            ' opened later in the test.
            t.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Depth first: each control is listed before its own children, and nested panels of any depth
    ''' are included.
    ''' </summary>
    Private Shared Function AllControls(ByVal c As Control) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each x As Control In c.Controls
            lst.Add(x)
            lst.AddRange(AllControls(x))
        Next
        Return lst
    End Function

    <Fact>
    Public Sub 評価基準の設定は学期ごとにＡとＢの見出しを出し観点コードの列を隠す()
        Using f = Menu.F_Menu.外国語補助簿の画面(New F_Setteiritsu())
            f.Show()
            Application.DoEvents()
            Dim sh = Ctl(Of FarPoint.Win.Spread.FpSpread)(f, "FpSpread1").ActiveSheet
            ' Columns 1 to 6 are three terms times the two headings, so the expected row
            ' alternates Ａ and Ｂ three times.
            Assert.Equal({"Ａ", "Ｂ", "Ａ", "Ｂ", "Ａ", "Ｂ"}, Enumerable.Range(1, 6).Select(Function(c) sh.Cells(1, c).Text).ToArray)
            Assert.False(sh.Columns(7).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub 評価基準の設定の通知表の印刷とExcelは重ならずに押せる()
        Using f = Menu.F_Menu.外国語補助簿の画面(New F_Setteiritsu())
            f.Show()
            Application.DoEvents()
            ComControlTests.重ならずに見える(f, "btnPrint", "btnExcel")
            Assert.True(f.Controls.Find("btnExcel", True)(0).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub 採用の無い学期は素点5_3_1で開き閉じるとM_SAIYOに書く()
        Dim f = OpenSettei()
        ' No M_SAIYO row is seeded, so the three numbers on the form are its defaults for a term
        ' with none saved.
        Assert.Equal({5D, 3D, 1D}, {Ctl(Of ComControl.ComNumber)(f, "numA").Value, Ctl(Of ComControl.ComNumber)(f, "numB").Value, Ctl(Of ComControl.ComNumber)(f, "numC").Value})
        Assert.True(CBool(Invoke(f, "UpdateHojobo")))
        ' The || joins the three columns so that one string compares all of them.
        Assert.Equal("5/3/1", Scalar("SELECT KanA || '/' || KanB || '/' || KanC FROM M_SAIYO WHERE SubjectCd = 14 AND Gaki = 1"))
    End Sub

    <Fact>
    Public Sub 学年で開いても1学期の素点5_3_1で開き戻るで閉じる()
        ' 9 is not a term number; the assert below expects the combo to show term 1 and the boxes
        ' to show its defaults all the same.
        clsGlobal.G_Gaki = 9 ' 学級編成サポートを閉じた後、メニューで 学年 を選んだ時も
        Dim f = OpenSettei()
        Assert.Equal({"1学期", "5", "3", "1"}, {Ctl(Of ComboBox)(f, "cmbGaki").Text, Ctl(Of Control)(f, "numA").Text, Ctl(Of Control)(f, "numB").Text, Ctl(Of Control)(f, "numC").Text})
        ' OnClick is raised through reflection, which works for any Control type, not just Button.
        ' After the click the form is expected to be disposed and term 1 saved.
        Invoke(Ctl(Of Control)(f, "btnClose"), "OnClick", EventArgs.Empty)
        Assert.True(f.IsDisposed)
        Assert.Equal("5/3/1", Scalar("SELECT KanA || '/' || KanB || '/' || KanC FROM M_SAIYO WHERE SubjectCd = 14 AND Gaki = 1"))
    End Sub

    <Fact>
    Public Sub 評価基準の設定はキャンセルを出し入れた値を書かずに閉じる()
        Dim f = Menu.F_Menu.外国語補助簿の画面(New F_Setteiritsu())
        f.Show()
        Application.DoEvents()
        Dim btn = Ctl(Of Control)(f, "btnCancel")
        Assert.True(btn.Visible)
        ' A value typed into the grid before Cancel; the asserts check that no prompt was shown
        ' and that no M_SAIYO_KANTEN row was written.
        Ctl(Of FarPoint.Win.Spread.FpSpread)(f, "FpSpread1").ActiveSheet.Cells(2, 1).Value = 80
        Invoke(btn, "OnClick", EventArgs.Empty)
        Assert.True(f.IsDisposed)
        Assert.Equal({"", "0"}, {String.Join("", _Texts), Scalar("SELECT COUNT(*) FROM M_SAIYO_KANTEN")})
    End Sub

    <Fact>
    Public Sub 学期コンボを出し学期を替えると前の学期の素点を書く()
        Dim f = OpenSettei()
        Dim cmb = Ctl(Of ComboBox)(f, "cmbGaki")
        Assert.True(cmb.Visible)
        ' Index 1 is the second term. The change moves the global term to 2 and saves the numbers
        ' of term 1, the term being left.
        cmb.SelectedIndex = 1
        Assert.Equal(2, ComShare.GL.clsGlobal.G_Gaki)
        Assert.Equal("5/3/1", Scalar("SELECT KanA || '/' || KanB || '/' || KanC FROM M_SAIYO WHERE SubjectCd = 14 AND Gaki = 1"))
    End Sub

    <Fact>
    Public Sub 素点はAからCへ下がらなければ書かない()
        Dim f = OpenSettei()
        ' A=5 and B=5 is not a strict fall, so the check fails. Then A=5, B=3, C=3 fails at B=C.
        ' Each failure shows one message, which gives the count of 2.
        Ctl(Of ComControl.ComNumber)(f, "numB").Value = 5
        Assert.False(CBool(Invoke(f, "CheckSoten")))
        Ctl(Of ComControl.ComNumber)(f, "numB").Value = 3
        Ctl(Of ComControl.ComNumber)(f, "numC").Value = 3
        Assert.False(CBool(Invoke(f, "CheckSoten")))
        Assert.Equal(2, _Texts.Count)
    End Sub

    <Fact>
    Public Sub 共通の評価項目はチェックした学期の単元に加える()
        Dim tcn As New TCN(0, ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, 先生, 4)
        Dim f As New F_KyotsuSetteiEnglish With {.C_TCN = tcn}
        f.Show()
        Application.DoEvents()
        ' Only the checkbox whose Tag is 1 stays checked, so only term 1 is picked; the seeded
        ' unit is in term 1, so the query below returns a single row.
        f.chkGaki.ForEach(Sub(c) c.Checked = (CInt(c.Tag) = 1))
        f.txtHyoka2.Text = "英語で挨拶する"
        Invoke(f.Controls.Find("btnOK", True)(0), "OnClick", EventArgs.Empty)
        Assert.Equal(DialogResult.OK, f.DialogResult)
        Assert.Equal("11:英語で挨拶する", Scalar("SELECT KantenCd || ':' || Komoku FROM M_TANGEN_HOJO WHERE SubjectCd = 14 AND TangenCd = '4140101'"))
    End Sub

    <Fact>
    Public Sub 学期のクリアはチェックした学期を返し学期未選択は通さない()
        ' With no unit selected, the form is expected to start in term mode with term 1 picked.
        ' Once every term is unchecked, OK must refuse.
        Dim f As New F_SetteiClear With {.TangenSelected = False}
        f.Show()
        Application.DoEvents()
        Assert.Equal(F_SetteiClear.クリアモード.学期, f.ClearMode)
        Assert.Equal({1}, f.Gaki.ToArray)
        f.chkGaki.ForEach(Sub(c) c.Checked = False)
        Assert.False(CBool(Invoke(f, "OnOkButton")))
    End Sub

    <Fact>
    Public Sub 初期値の項目をExcelに書き単元のクリアで消す()
        Dim f = OpenSettei()
        Dim cmb = Ctl(Of ComboBox)(f, "cmbTangen")
        ' Index 0 is the seeded unit. Each action runs inside Auto so that its confirmation sub
        ' forms and the save dialog are answered.
        cmb.SelectedIndex = 0
        Auto(Nothing, Sub() Invoke(f, "btnDefault_Click", f, EventArgs.Empty))
        Assert.True(CBool(Invoke(f, "UpdateHojobo")))
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "ehj" & Guid.NewGuid().ToString("N") & ".xlsx")
        Auto(path, Sub() Invoke(f, "OnExcelButton"))
        Assert.True(IO.File.Exists(path))
        Auto(Nothing, Sub() Invoke(f, "btnClear_Click", f, EventArgs.Empty))
        Assert.True(CBool(Invoke(f, "UpdateHojobo")))
        ' An empty result means no item rows are left for subject 14 after the clear and save.
        Assert.Equal("", Scalar("SELECT Komoku FROM M_TANGEN_HOJO WHERE SubjectCd = 14"))
    End Sub

    <Fact>
    Public Sub 初期値の項目は表の観点の欄にそれぞれの観点名を出す()
        Dim f = OpenSettei()
        Ctl(Of ComboBox)(f, "cmbTangen").SelectedIndex = 0
        Auto(Nothing, Sub() Invoke(f, "btnDefault_Click", f, EventArgs.Empty))
        Dim sh = Ctl(Of FarPoint.Win.Spread.FpSpread)(f, "FpSpread1").ActiveSheet
        ' Column 0 of rows 1 to 3 holds the viewpoint, and each default item row is expected to
        ' show a different viewpoint name.
        Assert.Equal({"知識・技能", "思考・判断・表現", "主体的に学習に取り組む態度"}, {sh.Cells(1, 0).Text, sh.Cells(2, 0).Text, sh.Cells(3, 0).Text})
    End Sub

    <Fact>
    Public Sub 全学期の一括設定は044の画面で入れた素点を出し閉じるとM_SAIYOに書く()
        ' The global subject is left at 3 on purpose. The asserts below query subject 14, so the
        ' screen opened from the menu list must switch to it by itself.
        clsGlobal.G_SubjectCd = 3 ' ほかの画面で使った教科（算数）のまま、メニューから開く
        Dim f = CType(Menu.F_Menu.画面一覧().First(Function(g) g.Title = "外国語活動補助簿の設定").Create(), F_SetteiHojobo)
        f.Show()
        Application.DoEvents()
        Dim shown As Decimal() = Nothing
        ' This timer reads the dialog's starting values before it overwrites them, so the test can
        ' check both what was shown and what was saved.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.OfType(Of PRJ_HojoboInput.F_ItirituSettei).Where(Function(x) x.Modal).ToList
                                   t.Stop()
                                   shown = {d.numA.Value, d.numB.Value, d.numC.Value, d.numM.Value}
                                   d.numA.Value = 9
                                   d.numB.Value = 6
                                   d.numC.Value = 2
                                   Invoke(d.Controls.Find("btnOK", True)(0), "OnClick", EventArgs.Empty)
                               Next
                           End Sub
        t.Start()
        Try
            Invoke(f, "btnItirituSettei_Click", f, EventArgs.Empty)
        Finally
            t.Dispose()
        End Try
        ' The fourth value comes from numM; 100 is expected, the same as the base total on the
        ' seeded unit.
        Assert.Equal({5D, 3D, 1D, 100D}, shown)
        Assert.Equal({9D, 6D, 2D}, {Ctl(Of ComControl.ComNumber)(f, "numA").Value, Ctl(Of ComControl.ComNumber)(f, "numB").Value, Ctl(Of ComControl.ComNumber)(f, "numC").Value})
        Assert.True(CBool(Invoke(f, "OnCloseButton")))
        ' COUNT of 3 with KanA = 9 means every term got the new values. MIN and MAX fold those
        ' rows into one string, "3,9/6/2".
        Assert.Equal("3,9/6/2", Scalar("SELECT COUNT(*) || ',' || MIN(KanA) || '/' || MIN(KanB) || '/' || MAX(KanC) FROM M_SAIYO WHERE SubjectCd = 14 AND KanA = 9"))
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM M_SAIYO WHERE Manten <> 100"))
    End Sub

    <Fact>
    Public Sub 単元を選ばない学期の初期値とクリアはM_TANGEN_HOJOに書く()
        Dim f = OpenSettei()
        ' No unit is picked from cmbTangen; the default still has to write rows for the term's
        ' unit, and the clear has to remove them.
        Auto(Nothing, Sub() Invoke(f, "btnDefault_Click", f, EventArgs.Empty))
        Assert.NotEqual("0", Scalar("SELECT COUNT(*) FROM M_TANGEN_HOJO WHERE SubjectCd = 14 AND TangenCd = '4140101'"))
        Auto(Nothing, Sub() Invoke(f, "btnClear_Click", f, EventArgs.Empty))
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM M_TANGEN_HOJO WHERE SubjectCd = 14"))
    End Sub

    <Fact>
    Public Sub 設定の書出読込は通常の単元の評価項目を戻す()
        Sql("INSERT INTO M_TANGEN_HOJO (TeacherId,Nen,SubjectCd,TangenCd,KantenCd,RenNo,Komoku,Sort,Gengo,UseTest) VALUES ('T0001',4,14,'4140101',11,1,'英語で挨拶する',1,0,0)")
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "ehj" & Guid.NewGuid().ToString("N") & ".db")
        Dim f = OpenSettei()
        ' The save/load dialog shares the teacher and class objects of the open settings form, so
        ' it writes and reads the same data.
        Dim d As New F_SetteiHozon With {.C_TCN = f.C_TCN, .C_CL = f.C_CL}
        d.Show()
        Application.DoEvents()
        Ctl(Of RadioButton)(d, "rdbWrite").Checked = True
        Auto(path, Sub() Invoke(d, "OnOkButton"))
        ' The rows are deleted between export and import, so the final assert can only pass if the
        ' import restored them.
        Sql("DELETE FROM M_TANGEN_HOJO WHERE SubjectCd = 14")
        Dim r As New F_SetteiHozon With {.C_TCN = f.C_TCN, .C_CL = f.C_CL}
        r.Show()
        Application.DoEvents()
        Ctl(Of RadioButton)(r, "rdbRead").Checked = True
        Ctl(Of CheckBox)(r, "chkHyokakomoku").Checked = True
        Auto(path, Sub() Invoke(r, "OnOkButton"))
        Assert.Equal("英語で挨拶する", Scalar("SELECT Komoku FROM M_TANGEN_HOJO WHERE SubjectCd = 14 AND TangenCd = '4140101'"))
    End Sub

    <Fact>
    Public Sub 単元の設定は書き出したファイルから読み込める()
        Sql("INSERT INTO M_TANGEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,TangenNm,TangenKbn,JisakuFlg,Status,HyojiFlg,Nerai,Gengo,BaseHaitenGoukei,Sort) VALUES ('T0001',4,1,14,'4140102','Colors',0,0,0,1,'',0,100,1)")
        ' A saved term row is seeded alongside the second unit, so the export has a complete unit
        ' setup to write.
        Sql("INSERT INTO M_SAIYO VALUES ('T0001',4,1,14,0,100,5,3,1,0,0,1.0,0,0.0,0,0,0,0)")
        Sql("INSERT INTO M_TANGEN_HOJO (TeacherId,Nen,SubjectCd,TangenCd,KantenCd,RenNo,Komoku,Sort,Gengo,UseTest) VALUES ('T0001',4,14,'4140102',11,1,'色を言う',1,0,0)")
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "ehj" & Guid.NewGuid().ToString("N") & ".db")
        Dim f = Menu.F_Menu.外国語補助簿の画面(New F_SetteiHozonTangen())
        f.Show()
        Application.DoEvents()
        Ctl(Of RadioButton)(f, "rdbWrite").Checked = True
        Auto(path, Sub() Invoke(f, "OnOkButton"))
        Assert.True(IO.File.Exists(path))
        ' All subject 14 units are removed before the import. The unit name and its item must both
        ' come back from the file, and the last message is expected to report the load.
        Sql("DELETE FROM M_TANGEN WHERE SubjectCd = 14")
        Dim g = Menu.F_Menu.外国語補助簿の画面(New F_SetteiHozonTangen())
        g.Show()
        Application.DoEvents()
        Ctl(Of RadioButton)(g, "rdbRead").Checked = True
        Auto(path, Sub() Invoke(g, "OnOkButton"))
        Assert.Equal("Colors", Scalar("SELECT TangenNm FROM M_TANGEN WHERE TangenCd = '4140102'"))
        Assert.Equal("色を言う", Scalar("SELECT Komoku FROM M_TANGEN_HOJO WHERE TangenCd = '4140102'"))
        Assert.Contains("データの読み込み", _Texts.Last())
    End Sub

    <Fact>
    Public Sub 表に入れた評価項目は単元のテストの行RenNo1を空けて2から番号を付ける()
        Dim f = OpenSettei()
        Ctl(Of ComboBox)(f, "cmbTangen").SelectedIndex = 0
        Dim sh = Ctl(Of FarPoint.Win.Spread.FpSpread)(f, "FpSpread1").ActiveSheet
        ' Two items with viewpoints 11 and 12 are entered. The expected RenNo values 2 and 3 show
        ' that numbering skips 1.
        sh.Cells(1, 0).Value = 11 : sh.Cells(1, 1).Value = "英語で挨拶できる"
        sh.Cells(2, 0).Value = 12 : sh.Cells(2, 1).Value = "数を尋ね合う"
        Assert.True(CBool(Invoke(f, "UpdateHojobo")))
        Assert.Equal("2:英語で挨拶できる,3:数を尋ね合う", Scalar("SELECT RenNo || ':' || Komoku FROM M_TANGEN_HOJO WHERE SubjectCd = 14 ORDER BY RenNo"))
    End Sub

    <Fact>
    Public Sub 表で観点を替えた項目は書き替え観点と項目を消した項目は消す()
        ' The seed gives RenNo 2 and 3. Row 1's viewpoint then changes to 13, and row 2 is cleared
        ' in both cells.
        Sql("INSERT INTO M_TANGEN_HOJO (TeacherId,Nen,SubjectCd,TangenCd,KantenCd,RenNo,Komoku,Sort,Gengo,UseTest) VALUES ('T0001',4,14,'4140101',11,2,'英語で挨拶する',1,0,0),('T0001',4,14,'4140101',12,3,'数を尋ね合う',2,0,0)")
        Dim f = OpenSettei()
        Ctl(Of ComboBox)(f, "cmbTangen").SelectedIndex = 0
        Dim sh = Ctl(Of FarPoint.Win.Spread.FpSpread)(f, "FpSpread1").ActiveSheet
        sh.Cells(1, 0).Value = 13
        sh.Cells(2, 0).Value = Nothing : sh.Cells(2, 1).Value = Nothing
        Assert.True(CBool(Invoke(f, "UpdateHojobo")))
        ' Only RenNo 2 remains, now with viewpoint 13: the changed row keeps its number, and the
        ' fully blank row is deleted.
        Assert.Equal("2:13:英語で挨拶する", Scalar("SELECT group_concat(RenNo || ':' || KantenCd || ':' || Komoku) FROM M_TANGEN_HOJO WHERE SubjectCd = 14"))
    End Sub

    <Fact>
    Public Sub 表に入れた評価項目は開き直しても入れた順に出す()
        Dim f = OpenSettei()
        Ctl(Of ComboBox)(f, "cmbTangen").SelectedIndex = 0
        Dim sh = Ctl(Of FarPoint.Win.Spread.FpSpread)(f, "FpSpread1").ActiveSheet
        ' The viewpoints are entered as 11, 13, 12, out of code order. After a reopen the items
        ' must keep that entered order, not be sorted by viewpoint.
        sh.Cells(1, 0).Value = 11 : sh.Cells(1, 1).Value = "英語で挨拶できる"
        sh.Cells(2, 0).Value = 13 : sh.Cells(2, 1).Value = "学び方を振り返る"
        sh.Cells(3, 0).Value = 12 : sh.Cells(3, 1).Value = "気持ちを伝える"
        Assert.True(CBool(Invoke(f, "UpdateHojobo")))
        Dim g = OpenSettei()
        Ctl(Of ComboBox)(g, "cmbTangen").SelectedIndex = 0
        sh = Ctl(Of FarPoint.Win.Spread.FpSpread)(g, "FpSpread1").ActiveSheet
        Assert.Equal({"英語で挨拶できる", "学び方を振り返る", "気持ちを伝える"}, {sh.Cells(1, 1).Text, sh.Cells(2, 1).Text, sh.Cells(3, 1).Text})
    End Sub

    <Fact>
    Public Sub Excelは題名を最初の単元の上にだけ書く()
        ' A second term 1 unit with Sort 2, so the export has two unit blocks in a known order.
        Sql("INSERT INTO M_TANGEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,TangenNm,TangenKbn,JisakuFlg,Status,HyojiFlg,Nerai,Gengo,BaseHaitenGoukei,Sort) VALUES ('T0001',4,1,14,'4140102','Colors',0,0,0,1,'',0,100,2)")
        Sql("INSERT INTO M_TANGEN_HOJO (TeacherId,Nen,SubjectCd,TangenCd,KantenCd,RenNo,Komoku,Sort,Gengo,UseTest) VALUES ('T0001',4,14,'4140101',11,2,'英語で挨拶する',1,0,0),('T0001',4,14,'4140102',11,2,'色を言う',1,0,0)")
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "ehj" & Guid.NewGuid().ToString("N") & ".xlsx")
        Auto(path, Sub() Invoke(OpenSettei(), "OnExcelButton"))
        Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sh = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheetAt(0)
            ' Column B of rows 0 to 7. Rows or cells that are missing become empty strings through
            ' the null-conditional calls, so blank spacer rows compare as "".
            Dim b = Enumerable.Range(0, 8).Select(Function(r) If(sh.GetRow(r)?.GetCell(1)?.ToString, "")).ToArray
            ' The title appears only in row 0. Each unit block then has its heading, the 観点 header
            ' and the item's viewpoint name; the blank row between the blocks has no title
            ' repeated above the second unit.
            Assert.Equal({"外国語活動補助簿の設定　4年", "Hello【1学期】", "観点", "知識・技能", "", "Colors【1学期】", "観点", "知識・技能"}, b)
        End Using
    End Sub

End Class
