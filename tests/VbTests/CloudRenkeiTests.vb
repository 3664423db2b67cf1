Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComShare.MS
Imports PRJ_CloudRenkei

''' <summary>
''' 035 ひまわり先生クラウドデータ連携(F_CloudRenkei)。初期データ（2026年度 4年1組、先生 T0001 の書式 標準）の書式 標準 に国語の観点3つを足して動かす。
''' </summary>
Public Class CloudRenkeiTests
    Implements IDisposable

    ''' <summary>
    ''' The shared static message handler is captured here so Dispose can put it back. Otherwise
    ''' later tests would keep this class's fake handler.
    ''' </summary>
    Private ReadOnly _Saved As Func(Of IWin32Window, String, String, MessageBoxButtons, MessageBoxIcon, DialogResult) = clsMsg.MessageBoxHandler
    ''' <summary>
    ''' Collects the text of every message shown, in order, so tests can assert on completion and
    ''' error messages.
    ''' </summary>
    Private ReadOnly _Texts As New List(Of String)
    Private ReadOnly _Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "cr" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' Adds three viewpoints (1–3) for subject 1 to the named format for grade 4, term 1, and saves
    ''' them. The exported evaluation entries come from these rows.
    ''' </summary>
    Public Sub New()
        Menu.Start.SetPath(_Dir)
        Menu.Start.OpenDatabase()
        Dim l As New ComTeacher.LIST_TC_GAKUSYU_YOSU_SAVE(ComDB.DBGlobal.G_DB, "標準", 4)
        For k As Integer = 1 To 3
            l.SetData(New ComTeacher.TC_GAKUSYU_YOSU_SAVE With {.SyoshikiMei = "標準", .Nen = 4, .Gaki = 1, .SubjectCd = 1, .KantenCd = k, .SubjectNm = "国語",
                      .SubjectNmRenkei = "国語", .KantenNm = "観点" & k, .Komoku = "項目" & k, .KyokaSort = 1, .KantenSort = k, .HyojiFlg = 1, .KantenFlg = 0})
        Next
        l.updateM_GAKUSYU_YOSU_SAVE(ComDB.DBGlobal.G_DB)
        Menu.Start.SelectTeacher("T0001", 2026, 4, 1)
        ' The connection is left closed after setup. Scalar and the direct inserts in the tests
        ' connect explicitly around their own work.
        ComDB.DBGlobal.G_DB.DisConnect()
        ' Every message box becomes a recorded text that answers OK, so no dialog blocks the test
        ' run.
        clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                       _Texts.Add(t)
                                       Return DialogResult.OK
                                   End Function
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restores the original handler before closing the global connection.
        clsMsg.MessageBoxHandler = _Saved
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    Private Shared Function Run(ByVal o As Object, ByVal strName As String, ParamArray args() As Object) As Object
        ' Unlike the form test helper, this also finds public methods. The button handlers can
        ' therefore be called whatever their visibility.
        Return o.GetType.GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(o, args)
    End Function

    Private Shared Sub SetField(ByVal o As Object, ByVal strName As String, ByVal v As Object)
        ' Sets a private instance field. It is used to point the reader/writer at chosen file
        ' paths without its own dialogs.
        o.GetType.GetField(strName, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(o, v)
    End Sub

    ''' <summary>ファイルダイアログにファイル名を入れて決定し、F_Read が出たら OK を押す</summary>
    Private Shared Function Answer(ByVal strFiles As String()) As Timer
        ' File names are used in order, one per file dialog that the button opens.
        Dim q As New Queue(Of String)(strFiles)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' Only modal windows are considered. F_Read is confirmed through
                               ' the base class OK handler with a null sender.
                               For Each w In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList
                                   If TypeOf w Is F_Read Then
                                       GetType(ComControl.ComHimaSubFormA).GetMethod("btnOK_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(w, {Nothing, EventArgs.Empty})
                                       Continue For
                                   End If
                                   ' Controls are collected recursively, because the editable file
                                   ' name combo can sit several levels deep in the dialog.
                                   Dim all As New List(Of Control)
                                   Dim add As Action(Of Control) = Sub(c)
                                                                       all.Add(c)
                                                                       For Each cc As Control In c.Controls : add(cc) : Next
                                                                   End Sub
                                   add(w)
                                   ' An editable (DropDown style) combo plus an AcceptButton marks
                                   ' a file dialog. Windows without either are skipped.
                                   Dim cmb = all.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                   If cmb Is Nothing OrElse w.AcceptButton Is Nothing Then Continue For
                                   ' Once the queue is empty, further dialogs are left untouched.
                                   If q.Count = 0 Then Continue For
                                   cmb.Text = q.Dequeue()
                                   CType(w.AcceptButton, Button).PerformClick()
                               Next
                           End Sub
        t.Start()
        ' The timer is returned already running. The caller stops and disposes it after the button
        ' handler returns.
        Return t
    End Function

    ''' <summary>画面を開いて（ModuleInitialize でキーが決まる）ボタンの処理を、ダイアログに strFiles を順に答えて動かす</summary>
    Private Sub Click(ByVal strButton As String, ParamArray strFiles() As String)
        Using f As New F_CloudRenkei
            f.Show()
            Application.DoEvents()
            Using t = Answer(strFiles)
                ' Button handlers are named "<button>_Click" and are called with a null sender.
                Run(f, strButton & "_Click", Nothing, EventArgs.Empty)
                t.Stop()
            End Using
        End Using
    End Sub

    ''' <summary>JSON を画面のキー(G_Version 1.0 → V1)で暗号化した16進ファイルにする（DataReadWrite の EnCrypt）</summary>
    Private Function MakeFile(ByVal strJson As String) As String
        ' The V1 key and IV are used because the global version is "1.0" in these tests. The test
        ' on key selection shows that version 1 or higher picks the V1 pair.
        Dim d As New DataReadWrite With {.Key = PRJ_CloudRenkei.My.MySettings.Default.EncryptionKeyV1, .IV = PRJ_CloudRenkei.My.MySettings.Default.EncryptionIVV1}
        Dim j As String = IO.Path.Combine(_Dir, "in.json")
        IO.File.WriteAllText(j, strJson)
        Dim f As String = IO.Path.Combine(_Dir, "in.en16")
        ' EnCrypt reads the JSON file, writes an intermediate file and then the hex file, so all
        ' three paths are set first. Each call reuses the same names, and Click reads the file
        ' before the next call overwrites it.
        SetField(d, "_JsonFilePath", j)
        SetField(d, "_EnFilePath", IO.Path.Combine(_Dir, "in.en"))
        SetField(d, "_En16FilePath", f)
        Run(d, "EnCrypt")
        Return f
    End Function

    ''' <summary>
    ''' The file holds one rating B for student 2 (term 1, subject 1, labelled 観点2/項目2) and one
    ''' finding for student 1. Only the year and class name vary between tests.
    ''' </summary>
    Private Shared Function Hyoka(ByVal intYear As Integer, ByVal strKumi As String) As String
        Return "{""D_AYUMI_HYOKA"":[{""clazz_year"":" & intYear & ",""clazz_school_year"":4,""clazz_name"":""" & strKumi & """,""student_number"":2,""evaluation_term"":1," &
               """evaluation_entry_subject_code"":1,""evaluation_entry_display_1"":""観点2"",""evaluation_entry_display_2"":""項目2"",""evaluation_value"":""B""}]," &
               """D_AYUMI_JIDO"":[{""clazz_year"":" & intYear & ",""clazz_school_year"":4,""clazz_name"":""" & strKumi & """,""student_number"":1,""overall_findings_term"":1,""overall_findings_content"":""よく頑張りました。""}]}"
    End Function

    Private Shared Function Scalar(ByVal strSql As String) As Object
        ComDB.DBGlobal.G_DB.Connect()
        Try
            Dim dt = ComDB.DBGlobal.G_DB.Fill(strSql)
            ' Returns Nothing when the query yields no rows. This is how tests check that nothing
            ' was written.
            Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
        Finally
            ' The connection is closed in Finally, so a failing query still leaves it closed for
            ' the next step.
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try
    End Function

    <Fact>
    Public Sub 先生の書式で書き出し復号すると評価項目と6学年の科目と段階が入りその項目の評価を読み込む()
        Dim strFile As String = IO.Path.Combine(_Dir, "out.json")
        ' The single file name answers the save dialog for the export.
        Click("btnWrite", strFile)
        Assert.Contains("処理が完了しました。", _Texts)
        Dim d As New DataReadWrite With {.Key = PRJ_CloudRenkei.My.MySettings.Default.EncryptionKeyV1, .IV = PRJ_CloudRenkei.My.MySettings.Default.EncryptionIVV1}
        Dim j As String = IO.Path.Combine(_Dir, "dec.json")
        SetField(d, "_En16FilePath", strFile)
        SetField(d, "_EnFilePath", IO.Path.Combine(_Dir, "dec.en"))
        SetField(d, "_JsonFilePath", j)
        ' Decrypting uses the same three-path arrangement as MakeFile, in the reverse direction.
        Run(d, "DeCrypt")
        Dim o = Newtonsoft.Json.Linq.JObject.Parse(IO.File.ReadAllText(j))
        Assert.Equal("観点1", CStr(o("evaluation_entries")(0)("display_1")))
        Assert.Equal(3, o("evaluation_entries").Count)
        ' Exactly six grade keys, "1" to "6", appear under the subjects and the levels.
        Assert.Equal({"1", "2", "3", "4", "5", "6"}, o("assist_subjects").Cast(Of Newtonsoft.Json.Linq.JProperty).Select(Function(p) p.Name).ToArray)
        Assert.Equal({"1", "2", "3", "4", "5", "6"}, o("assist_levels").Cast(Of Newtonsoft.Json.Linq.JProperty).Select(Function(p) p.Name).ToArray)
        Assert.Equal("A", CStr(o("assist_levels")("4")(0)("evaluation_a")))
        ' 書き出した項目（観点2 項目2）へ返った評価 B を、画面で C に変えたあとに読み込む
        Assert.Equal("観点2", CStr(o("evaluation_entries")(1)("display_1")))
        Assert.Equal("項目2", CStr(o("evaluation_entries")(1)("display_2")))
        ComDB.DBGlobal.G_DB.Connect()
        ' A C rating is stored first. The B read from the file must then overwrite an existing
        ' row, not only insert a new one.
        ComDB.DBGlobal.G_DB.Execute("INSERT INTO D_AYUMI_HYOKA (JidoId, Gaki, SubjectCd, KantenCd, Hyoka) VALUES ('J2026000002', 1, 1, 2, 'C')")
        ComDB.DBGlobal.G_DB.DisConnect(True)
        Click("btnRead", MakeFile(Hyoka(2026, "1")))
        Assert.Contains("データの読み込みが完了しました。", _Texts)
        ' The imported B replaced the C at the viewpoint matching the 観点2/項目2 labels.
        Assert.Equal("B", Scalar("SELECT Hyoka FROM D_AYUMI_HYOKA WHERE JidoId = 'J2026000002' AND Gaki = 1 AND SubjectCd = 1 AND KantenCd = 2"))
        Assert.Equal("よく頑張りました。", Scalar("SELECT Syoken FROM D_AYUMI_JIDO WHERE JidoId = 'J2026000001' AND Gaki = 1"))
    End Sub

    <Fact>
    Public Sub 他の年度のファイルと無い学級のファイルは書かずにメッセージ()
        Click("btnRead", MakeFile(Hyoka(2025, "9")))
        Click("btnRead", MakeFile(Hyoka(2026, "9")))
        ' Each rejected file produces exactly one message, and no completion message follows.
        Assert.Equal(2, _Texts.Count)
        Assert.Contains("9組", _Texts(1))
        ' With no rows in the rating table at all, Scalar returns Nothing. So neither file wrote
        ' anything.
        Assert.Null(Scalar("SELECT Hyoka FROM D_AYUMI_HYOKA"))
    End Sub

    <Fact>
    Public Sub キーはG_Versionが1以上ならV1の組を使う()
        Dim keys As New List(Of String)
        ' "1.5" must pick the V1 key and "0.9" the older key. ModuleInitialize is run directly
        ' without showing the form.
        For Each v In {"1.5", "0.9"}
            clsGlobal.G_Version = v
            Using f As New F_CloudRenkei
                Run(f, "ModuleInitialize")
                keys.Add(CStr(GetType(F_CloudRenkei).GetField("_Key", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
            End Using
        Next
        ' The global version is reset before asserting, so a failure here cannot leave other tests
        ' on the older key.
        clsGlobal.G_Version = "1.0"
        Assert.Equal({PRJ_CloudRenkei.My.MySettings.Default.EncryptionKeyV1, PRJ_CloudRenkei.My.MySettings.Default.EncryptionKey}, keys.ToArray)
    End Sub

    <Fact>
    Public Sub 英語を表示する書式は書き出せない()
        Dim l As New ComTeacher.LIST_TC_GAKUSYU_YOSU_SAVE(ComDB.DBGlobal.G_DB, "標準", 4)
        ComDB.DBGlobal.G_DB.Connect()
        ' Adds a subject 11 row with the display flag on. This makes the format fail the export
        ' check.
        l.SetData(New ComTeacher.TC_GAKUSYU_YOSU_SAVE With {.SyoshikiMei = "標準", .Nen = 4, .Gaki = 1, .SubjectCd = 11, .KantenCd = 1, .KantenNm = "英語", .Komoku = "", .HyojiFlg = 1})
        l.updateM_GAKUSYU_YOSU_SAVE(ComDB.DBGlobal.G_DB)
        Assert.True(PRJ_TsutiSakusei.mdlInterface.CheckSyoshiki(Nothing, "標準", 0))
        Dim d As New DataReadWrite
        Try
            ' The connection stays open across both checks and is closed in Finally.
            Assert.False(d.CheckExportData())
        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try
        Assert.Equal({"この教科は書き出しできません。"}, _Texts.ToArray)
    End Sub

    <Fact>
    Public Sub 読込ファイルをExcelの3シートに書き出す()
        Dim strIn As String = MakeFile(Hyoka(2026, "1"))
        ' The Excel export asks for two files in order: the encrypted input to read, then the
        ' workbook to write.
        Click("btnCsv", strIn, IO.Path.Combine(_Dir, "クラウド連携読込.xlsx"))
        Dim x As New ComControl.ComExcel
        x.OpenBook(IO.Path.Combine(_Dir, "クラウド連携読込.xlsx"), String.Empty)
        x.SheetNo = 2
        ' The finding text from the input file lands in cell G3 of the sheet selected with SheetNo
        ' 2.
        Assert.Equal("よく頑張りました。", CStr(x.Cell("G3").Value))
        x.CloseBook(False)
    End Sub

    <Fact>
    Public Sub 評価が空で所見だけのファイルは所見の学級で読み込む()
        ' With an empty rating list, the class can only be found from the finding record.
        Click("btnRead", MakeFile("{""D_AYUMI_HYOKA"":[],""D_AYUMI_JIDO"":[{""clazz_year"":2026,""clazz_school_year"":4,""clazz_name"":""1"",""student_number"":1,""overall_findings_term"":1,""overall_findings_content"":""よく頑張りました。""}]}"))
        Assert.Contains("データの読み込みが完了しました。", _Texts)
        Assert.Equal("よく頑張りました。", Scalar("SELECT Syoken FROM D_AYUMI_JIDO WHERE JidoId = 'J2026000001' AND Gaki = 1"))
    End Sub
End Class
