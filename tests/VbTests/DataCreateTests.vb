Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComShare.MS
Imports PRJ_DataCreate
Imports PRJ_ZennenJidoWrite

''' <summary>
''' 037 全校成績データの作成・更新(F_DataCreate) と 032 前年度児童名簿書き出し(F_ListCreate)。初期データ（2026年度 4年1組）で動かす。
''' </summary>
Public Class DataCreateTests
    Implements IDisposable

    ''' <summary>
    ''' Captured when the instance is built, before the constructor swaps the handler, so Dispose
    ''' can restore whatever was installed before this test.
    ''' </summary>
    Private ReadOnly _Saved As Func(Of IWin32Window, String, String, MessageBoxButtons, MessageBoxIcon, DialogResult) = clsMsg.MessageBoxHandler
    ''' <summary>出た文言（答えは _Answer、無ければ Yes）</summary>
    Private ReadOnly _Texts As New List(Of String)
    ''' <summary>
    ''' Answers Yes by default; a test may replace it to answer No, either always or only for one
    ''' message text.
    ''' </summary>
    Private _Answer As Func(Of String, DialogResult) = Function(t) DialogResult.Yes

    Public Sub New()
        ' Each test instance points the program at its own new temporary folder, so the management
        ' database starts absent and tests never share files.
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "dc" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        ' Seeding runs before SelectTeacher so the teacher and class loaded there come from the
        ' seeded rows.
        TokutenClassTests.Seed(ComDB.DBGlobal.G_DB)
        Menu.Start.SelectTeacher("T0001", 2026, 4, 1)
        ' G_DB is left disconnected; tests that write through it call Connect first and
        ' DisConnect(True) after, while Count opens its own clsDB.
        ComDB.DBGlobal.G_DB.DisConnect()
        ' Every message text is recorded in order and answered by _Answer, so tests can check both
        ' which messages appeared and how the code continued.
        clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                       _Texts.Add(t)
                                       Return _Answer(t)
                                   End Function
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        clsMsg.MessageBoxHandler = _Saved
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>
    ''' Only methods visible on the runtime type are found, so a private method declared on a base
    ''' class would not be reached here.
    ''' </summary>
    Private Shared Function Run(ByVal f As Object, ByVal strName As String, ParamArray args() As Object) As Object
        Return f.GetType.GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(f, args)
    End Function

    ''' <summary>
    ''' Returns the first column of the first row as an Integer, so it serves both COUNT(*) and
    ''' single-value reads such as Gakisei, Totatsu or Nendo; a query with no rows throws on
    ''' Rows(0).
    ''' </summary>
    Private Shared Function Count(ByVal strFile As String, ByVal strSql As String) As Integer
        Dim db As New ComLib.DB.clsDB
        db.Connect(strFile, False)
        Try
            Return CInt(db.Fill(strSql).Rows(0)(0))
        Finally
            ' Runs even when the query or the conversion throws, so the file is not left open for
            ' the next check.
            db.DisConnect(True)
        End Try
    End Function

    ''' <summary>全校成績データを作る（確認は Yes）</summary>
    Private Sub DataCreate(ByVal intGakisei As Integer)
        Using f As New F_DataCreate
            f.Show()
            ' Pumping messages lets the form's load code set the radio buttons before the test
            ' overrides them.
            Application.DoEvents()
            ' Index 0, 1 and any other value pick rdbGaki3, rdbGaki2 and rdbGaki21; the
            ' term-system test uses the same order and expects that index to be stored for the
            ' teacher.
            Select Case intGakisei
                Case 0 : f.rdbGaki3.Checked = True
                Case 1 : f.rdbGaki2.Checked = True
                Case Else : f.rdbGaki21.Checked = True
            End Select
            Run(f, "btnRun_Click", f.btnRun, EventArgs.Empty)
        End Using
    End Sub

    ''' <summary>保存ダイアログ（Mono のファイルダイアログ）にファイル名を入れて保存する</summary>
    Private Shared Function SaveDialogAnswers(ByVal strFile As String) As Timer
        ' A WinForms Timer ticks on the UI thread, so it keeps firing while the save dialog runs
        ' its own modal message loop inside btnInsatsu_Click.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' The caller's F_ListCreate is excluded so only the dialog it
                               ' opened is searched.
                               For Each w In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso Not TypeOf x Is F_ListCreate).ToList
                                   Dim all As New List(Of Control)
                                   Dim add As Action(Of Control) = Sub(c)
                                                                       all.Add(c)
                                                                       For Each cc As Control In c.Controls : add(cc) : Next
                                                                   End Sub
                                   add(w)
                                   ' The file-name box is recognized by its prefilled name ending
                                   ' in .db; a modal form without one is skipped on this tick and
                                   ' retried on the next.
                                   Dim cmb = all.OfType(Of ComboBox).FirstOrDefault(Function(c) c.Text.EndsWith(".db"))
                                   If cmb Is Nothing Then Continue For
                                   cmb.Text = strFile
                                   ' Confirms through the dialog's AcceptButton; First throws if
                                   ' that button is not among the collected controls.
                                   all.OfType(Of Button).First(Function(b) b Is w.AcceptButton).PerformClick()
                               Next
                           End Sub
        t.Start()
        ' The caller must stop it once btnInsatsu_Click returns.
        Return t
    End Function

    <Fact>
    Public Sub 全校成績データを作ると管理DBに学級児童成績が入り学期制を先生に残す()
        Assert.False(IO.File.Exists(Path.P_ManagementPass))
        ' Argument 1 selects rdbGaki2, and the checks below expect GakiSei 1 both in M_CLASS and
        ' in the teacher's M_SENSEI row.
        DataCreate(1)
        Dim m As String = Path.P_ManagementPass
        Assert.Equal(2, Count(m, "SELECT COUNT(*) FROM M_CLASS WHERE Nendo = 2026 AND Nen = 4 AND GakiSei = 1"))
        ' Eight 2026 children carry a non-empty ManagementNo that matches a D_MANAGEMENT row.
        Assert.Equal(8, Count(m, "SELECT COUNT(*) FROM D_JIDO A INNER JOIN D_MANAGEMENT B ON A.ManagementNo = B.ManagementNo WHERE A.Nendo = 2026 AND A.ManagementNo <> ''"))
        For Each strTable In {"D_JIDO_SEISEKI", "D_CLASS_TANGEN", "D_CLASS_KANTEN", "D_CLASS_SEISEKI", "D_NEN_SEISEKI"}
            Assert.True(Count(m, "SELECT COUNT(*) FROM " & strTable & " WHERE Nendo = 2026") > 0, strTable)
        Next
        Assert.Equal(1, Count(Path.P_CURRENTDB, "SELECT Gakisei FROM M_SENSEI WHERE TeacherId = '" & clsGlobal.G_TeacherId & "'"))
        ' The management numbers are also written back to D_JIDO in the current database.
        Assert.Equal(8, Count(Path.P_CURRENTDB, "SELECT COUNT(*) FROM D_JIDO WHERE IFNULL(ManagementNo, '') <> ''"))
    End Sub

    <Fact>
    Public Sub 二つの学年を持つ先生の学級別単元はその学級の学年の単元だけ()
        ComDB.DBGlobal.G_DB.Connect()
        ' Gives the same teacher a grade 6 class with one child, one unit and one score, so units
        ' of two grades coexist.
        For Each strSql In {"INSERT INTO M_CLASS (ClassId, TeacherId, Nendo, Nen, Kumi, ClassKbn, ClassNo, SubjectCd, Biko) VALUES ('C2026060101', 'T0001', 2026, 6, '1', 1, 1, 0, '')",
                            "INSERT INTO D_JIDO (JidoId, Nendo, ClassId, Name, FName, Sex, TenFlg) VALUES ('J2026000601', 2026, 'C2026060101', '中村 陽', 'なかむら よう', 1, 0)",
                            "INSERT INTO D_JIDO_CLASS (JidoId, ClassIdJido, MeiboNo, SyusekiNo, ZasekiIti) VALUES ('J2026000601', 'C2026060101', 1, 1, 1)",
                            "INSERT INTO M_TANGEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,TangenNm,TangenKbn,JisakuFlg,Status,HyojiFlg,Nerai,Gengo,BaseHaitenGoukei,Sort) VALUES ('T0001',6,1,3,'6030101','分数',0,0,0,1,'',0,100,1)",
                            "INSERT INTO M_TANGEN_KANTEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,Nyujun,KantenCd,Haiten,HaitenEx) VALUES ('T0001',6,1,3,'6030101',1,11,100,100)",
                            "INSERT INTO D_TOKUTEN (JidoId,Gaki,SubjectCd,TangenCd,Status,Nyujun,KantenCd,Tokuten,Ketsu) VALUES ('J2026000601',1,3,'6030101',0,1,11,80,0)"}
            ComDB.DBGlobal.G_DB.Execute(strSql)
        Next
        ComDB.DBGlobal.G_DB.DisConnect(True)
        DataCreate(1)
        Dim m As String = Path.P_ManagementPass
        Assert.Equal(0, Count(m, "SELECT COUNT(*) FROM D_CLASS_TANGEN WHERE Nen = 4 AND TangenNm = '分数'"))
        Assert.Equal(0, Count(m, "SELECT COUNT(*) FROM D_CLASS_TANGEN WHERE Nen = 6 AND TangenNm IN ('大きな数', 'たし算とひき算')"))
        ' The only score is 80 against an allotment of 100 on viewpoint 11, so the grade 6 unit's
        ' class attainment is 80.
        Assert.Equal(80, Count(m, "SELECT Totatsu FROM D_CLASS_TANGEN WHERE Nen = 6 AND Kumi = '1' AND TangenNm = '分数'"))
    End Sub

    <Fact>
    Public Sub 領域の観点の単元は親の観点にも集計する()
        ComDB.DBGlobal.G_DB.Connect()
        ' The unit uses area viewpoints 111 and 123; the child scores 15 of 20 and 21 of 30.
        For Each strSql In {"INSERT INTO M_TANGEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,TangenNm,TangenKbn,JisakuFlg,Status,HyojiFlg,Nerai,Gengo,BaseHaitenGoukei,Sort) VALUES ('T0001',4,1,1,'4010101','白いぼうし',0,0,0,1,'',0,50,1)",
                            "INSERT INTO M_TANGEN_KANTEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,Nyujun,KantenCd,Haiten,HaitenEx) VALUES ('T0001',4,1,1,'4010101',1,111,20,20), ('T0001',4,1,1,'4010101',2,123,30,30)",
                            "INSERT INTO D_TOKUTEN (JidoId,Gaki,SubjectCd,TangenCd,Status,Nyujun,KantenCd,Tokuten,Ketsu) VALUES ('J2026000001',1,1,'4010101',0,1,111,15,0), ('J2026000001',1,1,'4010101',0,2,123,21,0)"}
            ComDB.DBGlobal.G_DB.Execute(strSql)
        Next
        ComDB.DBGlobal.G_DB.DisConnect(True)
        DataCreate(0)
        Dim strSql2 As String = "SELECT Totatsu FROM {0} WHERE Nen = 4 AND Gaki = 1 AND SubjectCd = 1 AND KantenCd = {1}"
        ' Area scores roll up to their parent viewpoints: 15/20 gives 75 on 11 and 21/30 gives 70
        ' on 12, in the grade table and in class 1's table alike.
        Assert.Equal({75, 70, 75, 70}, {Count(Path.P_ManagementPass, String.Format(strSql2, "D_NEN_SEISEKI", 11)), Count(Path.P_ManagementPass, String.Format(strSql2, "D_NEN_SEISEKI", 12)),
                                        Count(Path.P_ManagementPass, String.Format(strSql2, "D_CLASS_KANTEN", 11) & " AND Kumi = '1'"), Count(Path.P_ManagementPass, String.Format(strSql2, "D_CLASS_KANTEN", 12) & " AND Kumi = '1'")})
    End Sub

    <Fact>
    Public Sub 学期制は閉じると0_1_2で残り開き直すと同じ所を選びほかの値は3学期制()
        Dim strSql As String = "SELECT Gakisei FROM M_SENSEI WHERE TeacherId = '" & clsGlobal.G_TeacherId & "'"
        For intGakisei As Integer = 0 To 2
            ' True comes first, so each reopen pass sees the value stored by the close pass just
            ' before it.
            For Each blnClose In {True, False}
                Using f As New F_DataCreate
                    f.Show()
                    Application.DoEvents()
                    Dim rdb = {f.rdbGaki3, f.rdbGaki2, f.rdbGaki21}
                    If blnClose Then
                        rdb(intGakisei).Checked = True
                        Assert.True(CBool(Run(f, "OnCloseButton")))
                        Assert.Equal(intGakisei, Count(Path.P_CURRENTDB, strSql))
                    Else
                        Assert.True(rdb(intGakisei).Checked)
                    End If
                End Using
            Next
        Next
        ComDB.DBGlobal.G_DB.Connect()
        ' A Gakisei outside 0 to 2 is written directly to check which radio button a reopen falls
        ' back to.
        ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei = 7
        ComDB.DBGlobal.G_TC.D_TC_INFO.updateM_SENSEI(ComDB.DBGlobal.G_DB)
        ComDB.DBGlobal.G_DB.DisConnect(True)
        Using f As New F_DataCreate
            f.Show()
            Application.DoEvents()
            Assert.True(f.rdbGaki3.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub ひな形は管理DBが無い時だけ写しNoなら何も書かない()
        _Answer = Function(t) DialogResult.No
        DataCreate(0)
        ' The query finds an empty M_CLASS table, so after a No answer the management file exists
        ' but holds no classes.
        Assert.Equal(0, Count(Path.P_ManagementPass, "SELECT COUNT(*) FROM M_CLASS"))
        Dim db As New ComLib.DB.clsDB
        db.Connect(Path.P_ManagementPass, False)
        ' One row is placed in the existing file; the count still being 1 after the second run
        ' shows the file is neither replaced nor written.
        db.Execute("INSERT INTO M_CLASS (Nendo, Nen, Kumi, ClassId, GakiSei) VALUES (2020, 1, '9', 'X', 0)", False)
        db.DisConnect(True)
        DataCreate(0)
        Assert.Equal(1, Count(Path.P_ManagementPass, "SELECT COUNT(*) FROM M_CLASS"))
    End Sub

    <Fact>
    Public Sub 前年度児童名簿は前年度の児童だけを書き出し年度を残す()
        DataCreate(0)
        Dim db As New ComLib.DB.clsDB
        db.Connect(Path.P_ManagementPass, False)
        ' A 2025 child with its management record is added so the export has to filter by year.
        db.Execute("INSERT INTO D_JIDO (Nendo, Nen, Kumi, MeiboNo, ManagementNo, Name) VALUES (2025, 3, '1', 1, 'OLD1', '旧年度')", False)
        db.Execute("INSERT INTO D_MANAGEMENT (ManagementNo) VALUES ('OLD1')", False)
        db.DisConnect(True)
        ' With the year set to 2027 the previous year is 2026; this global setting stays for the
        ' rest of the process.
        clsGlobal.G_Nendo = 2027
        Dim strFile As String = IO.Path.Combine(Path.P_TemporaryPath, "前年度児童名簿(全校管理).db")
        Using f As New F_ListCreate
            f.Show()
            Dim t = SaveDialogAnswers(strFile)
            Run(f, "btnInsatsu_Click", f.btnInsatsu, EventArgs.Empty)
            t.Stop()
        End Using
        Assert.Equal(clsMsg.GetText(clsMsg.メッセージID.Ｉ130_前年度児童名簿ファイルを作成しました), _Texts.Last)
        ' Only the eight 2026 grade 4 children are exported, and the year 2027 goes into M_SYSTEM.
        Assert.Equal(8, Count(strFile, "SELECT COUNT(*) FROM M_SEITO_MANAGEMENT WHERE Nendo = 2026 AND Nen = 4"))
        Assert.Equal(0, Count(strFile, "SELECT COUNT(*) FROM M_SEITO_MANAGEMENT WHERE Nendo <> 2026"))
        Assert.Equal(2027, Count(strFile, "SELECT Nendo FROM M_SYSTEM"))
    End Sub

    <Fact>
    Public Sub 管理DBが無ければE131で上書きにNoなら元のファイルのまま()
        Dim strFile As String = IO.Path.Combine(Path.P_TemporaryPath, "前年度児童名簿(全校管理).db")
        Using f As New F_ListCreate
            f.Show()
            ' No management database exists yet, so the run stops with E131 alone and never
            ' reaches the save dialog.
            Run(f, "btnInsatsu_Click", f.btnInsatsu, EventArgs.Empty)
        End Using
        Assert.Equal({clsMsg.GetText(clsMsg.メッセージID.Ｅ131_自動生成シリーズデータは利用できません, Path.P_ManagementPass)}, _Texts.ToArray)
        Assert.False(IO.File.Exists(strFile))
        DataCreate(0)
        IO.File.WriteAllText(strFile, "old")
        ' Answers No only to the overwrite question for this file, so the run stops at the
        ' overwrite check.
        _Answer = Function(t) If(t = clsMsg.GetText(clsMsg.メッセージID.Ｑ129_ファイルは既に作成されておりますが, strFile), DialogResult.No, DialogResult.Yes)
        Using f As New F_ListCreate
            f.Show()
            Dim t = SaveDialogAnswers(strFile)
            Run(f, "btnInsatsu_Click", f.btnInsatsu, EventArgs.Empty)
            t.Stop()
        End Using
        Assert.Equal("old", IO.File.ReadAllText(strFile))
    End Sub

    <Fact>
    Public Sub 印刷するものの無い画面に印刷ボタンを出さない()
        Using f As New F_DataCreate
            f.Show()
            Application.DoEvents()
            ' Find searches nested controls; indexing (0) throws if no control named btnPrint
            ' exists at all.
            Assert.False(f.Controls.Find("btnPrint", True)(0).Visible)
        End Using
    End Sub

End Class
