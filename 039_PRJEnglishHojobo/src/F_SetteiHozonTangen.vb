' A dialog that either writes the current teacher's subject-14 unit settings out to a new database
' file, or reads another teacher's settings (or a written-out file) into the current teacher's
' data. On Shown, the teacher combo box gets a placeholder entry for reading a file, plus other
' teachers of the same grade who have subject-14 adoption rows. OnOkButton sends control to
' DataExport, or to CheckRead and then DataImport. Export copies table schemas from G_DB, adds a
' marker table through CreateTableM_EXPORT_ENGLISH, and writes the rows in one transaction. Import
' checks a file with G_DB.CheckDB and CheckImportDB, merges the rows into the C_TCN lists in
' memory, and saves them to G_DB in one transaction.
Imports System.Text
Imports ComControl
Imports ComTangen
Imports ComTeacher
Imports ComClass
Imports ComDB.DBGlobal
Imports ComLib.DB
Imports ComShare.clsUtil
Imports ComShare.CS
Imports ComShare.GL
Imports ComShare.GL.clsGlobal
Imports ComShare.MS
Imports ComShare.MS.clsMsg.メッセージID

Public Class F_SetteiHozonTangen
    Inherits ComHimaSubFormA

    ''' <summary>
    ''' Export reads from the lists held here, and import merges into them. CheckRead, DataExport
    ''' and DataImport all dereference it, so it must be set before OK is pressed.
    ''' </summary>
    Public Property C_TCN As TCN = Nothing
    Public Property C_CL As CL = Nothing

    Public Property F_TEST As LIST_FX_TEST = Nothing

    Public Property F_ID As LIST_FX_SINDAN_KAN_ID = Nothing
    Public Property F_COMMENT As LIST_FX_SINDAN_KAN_COMENT = Nothing

    ''' <summary>新しく作成時するデータの名称</summary>
    Private Const NEW_SDF_NAME As String = "{0}年{1}先生外国語単元設定データ.db"


    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Builds the list of import sources each time the dialog is shown. The first entry stands for
    ''' reading a written-out file.
    ''' </summary>
    Private Sub F_SetteiHozon_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        '受け入れたものも入れる為
        Dim SY_LOGIN As New ComSys.SY_LOGIN
        SY_LOGIN.TeacherId = String.Empty
        SY_LOGIN.TeacherNm = "書き出したファイルを読み込む"
        cmbTeacherId.Items.Add(SY_LOGIN)

        '選択用先生一覧
        Try
            ' The candidate lists are read from the original database path. The Finally block
            ' disconnects even if a lookup throws.
            G_DB.Connect(Path.P_ORIGINALDB, False)

            G_SY.L_SY_LOGIN.Reload()
            ' A teacher from this list is added only if it is not the current teacher, has the
            ' same grade, and has at least one subject-14 adoption row.
            For Each TC_LOGIN As ComSys.SY_LOGIN In G_SY.L_SY_LOGIN.LIST_TAN
                If G_TeacherId = TC_LOGIN.TeacherId Then
                    '自分は除く
                    Continue For
                End If

                If G_Nen <> TC_LOGIN.Nen Then
                    Continue For
                End If

                '採用で使用する単元があるかチェック
                Dim tn_s As New LIST_TC_SAIYO(G_DB, TC_LOGIN.TeacherId, G_Nen)
                If tn_s.FindList(-1, 14).Count = 0 Then
                    Continue For
                End If

                cmbTeacherId.Items.Add(TC_LOGIN)
            Next

            ' Teachers from this list must also hold a class-type entry of the subject-teacher
            ' kind for the current grade. Teachers already added by the first loop are skipped, so
            ' each teacher appears once.
            For Each TC_LOGIN As ComSys.SY_LOGIN In G_SY.L_SY_LOGIN.LIST_SENKA
                If G_TeacherId = TC_LOGIN.TeacherId Then
                    '自分は除く
                    Continue For
                End If

                Dim tc_c As New LIST_TC_CLASS(G_DB, TC_LOGIN.TeacherId)
                If tc_c.FindList(CInt(InputCharTypeExtend.ToID(clsCst.先生区分.教科)), CInt(InputCharTypeExtend.ToID(clsCst.クラス区分.クラス)), G_Nen).Count = 0 Then
                    Continue For
                End If

                '採用で使用する単元があるかチェック
                Dim tn_s As New LIST_TC_SAIYO(G_DB, TC_LOGIN.TeacherId, G_Nen)
                If tn_s.FindList(-1, 14).Count = 0 Then
                    Continue For
                End If

                Dim tcKumi = False
                ' Every entry, the file placeholder included, is compared by TeacherId. The
                ' placeholder's id is empty, so it only matches an empty id.
                For Each TC As ComSys.SY_LOGIN In cmbTeacherId.Items
                    If TC.TeacherId = TC_LOGIN.TeacherId Then
                        tcKumi = True
                        Exit For
                    End If
                Next
                If tcKumi = True Then
                    Continue For
                End If


                cmbTeacherId.Items.Add(TC_LOGIN)
            Next

        Finally
            G_DB.DisConnect(True)
        End Try


        ' Reading from a file is preselected. The read panel starts disabled and is enabled only
        ' once rdbRead becomes checked.
        cmbTeacherId.SelectedItem = SY_LOGIN

        pnlRead.Enabled = False
    End Sub
    ''' <summary>
    ''' [処理]          単元のVisibleを変更
    ''' </summary>
    Private Sub rdbWriteRead_CheckedChanged(sender As Object, e As EventArgs) Handles rdbWrite.CheckedChanged, rdbRead.CheckedChanged
        ' One handler serves both radio buttons, so the panel follows whichever one ends up
        ' checked.
        If rdbWrite.Checked = True Then
            pnlRead.Enabled = False
        Else
            pnlRead.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' [処理]          OKボタン
    ''' </summary>
    Protected Overrides Function OnOkButton() As Boolean
        ' Returning False keeps the dialog open after a failure or a cancelled step. The form
        ' closes only once a path succeeds.
        Dim blnRet As Boolean

        If rdbWrite.Checked = True Then
            If DataExport() = False Then
                Return False
            End If
            ' A write-out leaves the current data unchanged, and the dialog result is Cancel. Only
            ' a completed import yields OK.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            If CheckRead() = False Then Return False

            blnRet = DataImport()
            If blnRet = False Then
                Return False
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

        Me.Close()
    End Function
    ''' <summary>
    ''' [機能]      データをエクスポートする
    ''' </summary>
    Private Function DataExport() As Boolean
        Dim wsfile As String = String.Format(NEW_SDF_NAME, G_Nen.ToString, G_TC.D_TC_INFO.TeacherNm)

        ' An empty path means the save dialog was dismissed, and nothing is created.
        Dim savePath = SDFSaveDialog(Me, wsfile, "保存先を指定してください")

        If String.IsNullOrEmpty(savePath) Then
            Return False
        End If

        'DB作成
        Dim Ret = clsDB.CreateDataBase(savePath)
        If Ret = False Then
            clsMsg.ShowMessage(Me, 失敗_ファイル作成)
            Return False
        End If

        Dim DB As New clsDB
        Try
            ' G_DB stays open as the source of the table definitions for clsDB.CreateTable. DB is
            ' the new file being filled.
            G_DB.Connect()
            DB.Connect(savePath, False)

            Try
                ' The tables are created before any rows are written. A failure rolls back the new
                ' file's transaction and rethrows, and both connections close in Finally.
                DB.BeginTransaction()

                'テーブル作成
                CreateTableM_EXPORT_ENGLISH(DB)
                clsDB.CreateTable(G_DB, DB, "M_SENSEI")
                clsDB.CreateTable(G_DB, DB, "M_SENKA_TANTO")
                clsDB.CreateTable(G_DB, DB, "M_SAIYO")
                clsDB.CreateTable(G_DB, DB, "M_SAIYO_KANTEN")
                clsDB.CreateTable(G_DB, DB, "M_TANGEN")
                clsDB.CreateTable(G_DB, DB, "M_TANGEN_HOJO")

                '先生基本を設定
                G_TC.D_TC_INFO.AddFlg = 1
                G_TC.D_TC_INFO.updateM_SENSEI(DB)

                ' FindList(-1, -1) takes every subject-teacher row. These are copied into a list
                ' bound to DB, so updateM_SENKA_TANTO writes into the export file.
                Dim senka As List(Of TC_SENKA) = G_TC.L_TC_SENKA.FindList(-1, -1)
                Dim senkaL As New LIST_TC_SENKA(DB, G_TeacherId, 0)

                For Each item In senka
                    senkaL.LIST.Add(item)
                Next
                senkaL.updateM_SENKA_TANTO()

                Dim saiyo As List(Of TC_SAIYO) = C_TCN.L_TC_SAIYO.FindList(-1, 14)

                For Each TC_SAIYO In saiyo
                    ' Rows whose DelFlg is 1 are left out of the export. The hojo rows below have
                    ' no such filter.
                    If TC_SAIYO.DelFlg <> 1 Then
                        TC_SAIYO.AddFlg = 1
                        TC_SAIYO.updateM_SAIYO(DB)
                    End If
                Next

                Dim saiyo_kanten As List(Of TC_SAIYOKANTEN) = C_TCN.L_TC_SAIYOKANTEN.FindList(-1, 14)

                For Each TC_SAIYO_KANTEN In saiyo_kanten
                    If TC_SAIYO_KANTEN.DelFlg <> 1 Then
                        TC_SAIYO_KANTEN.AddFlg = 1
                        TC_SAIYO_KANTEN.updateM_SAIYO_KANTEN(DB)
                    End If
                Next


                Dim tangen As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.FindList(-1, 14)

                For Each TC_TANGEN In tangen
                    If TC_TANGEN.DelFlg <> 1 Then
                        TC_TANGEN.AddFlg = 1
                        TC_TANGEN.updateM_TANGEN(DB)
                    End If
                Next

                Dim hojo As List(Of TC_TANGEN_HOJO) = C_TCN.L_TC_TANGEN_HOJO.FindList(14)

                For Each TC_TANGEN_HOJO In hojo
                    TC_TANGEN_HOJO.AddFlg = 1
                    TC_TANGEN_HOJO.updateM_TANGEN_HOJO(DB)
                Next


                DB.Commit()

            Catch ex As Exception
                DB.RollBack()
                Throw
            End Try
        Finally
            DB.DisConnect(True)
            G_DB.DisConnect(True)
        End Try

        '成功メッセージ
        clsMsg.ShowMessage(Me, 成功_書出し, "データの書き出し")
        Return True

    End Function

    ''' <summary>
    ''' [機能]      データをインポートする
    ''' </summary>
    Private Function DataImport() As Boolean
        Dim Filepass As String = String.Empty

        '選択した先生
        Dim TC_LOGIN_INFO As ComSys.SY_LOGIN = CType(cmbTeacherId.SelectedItem, ComSys.SY_LOGIN)

        ' The empty TeacherId of the placeholder entry means the source is a file the user picks.
        If String.IsNullOrEmpty(TC_LOGIN_INFO.TeacherId) Then
            'ファイル選択ダイアログ
            Filepass = SDFOpenDialog(Me, "読込むファイルを指定してください", False)
            If String.IsNullOrEmpty(Filepass) Then
                Return False
            End If
        End If

        If String.IsNullOrEmpty(TC_LOGIN_INFO.TeacherId) Then
            ' A login-number mismatch and a year mismatch both show the same wrong-year message.
            Dim chk = G_DB.CheckDB(Filepass)
            If chk = clsDB.チェック結果.ログインNo誤り OrElse _
               chk = clsDB.チェック結果.年度誤り Then
                clsMsg.ShowMessage(Me, 失敗_コピー時年度間違い, G_Nendo.ToString, G_Nendo.ToString)
                Return False
            End If
        End If

        Dim IsNotFound As Boolean = False
        Dim _UseDB As clsDB
        '使用する学期を設定　１学期=True or Falseのように
        Dim Existence_Ganer As Boolean() = {True, True, G_TC.D_TC_INFO.Gakisei = CDbl(InputCharTypeExtend.ToID(clsCst.学期制.三学期))}
        ' There are three sources: a chosen file, validated by CheckImportDB and closed here if
        ' that fails; a separate connection to the original database in LAN local-copy mode; or
        ' G_DB itself.
        If String.IsNullOrEmpty(TC_LOGIN_INFO.TeacherId) Then
            'インポート元DB
            _UseDB = New ComLib.DB.clsDB
            _UseDB.Connect(Filepass, False)

            If CheckImportDB(_UseDB) = False Then
                _UseDB.DisConnect(True)
                Return False
            End If
        ElseIf ComShare.GL.Path.P_LanDBFlg AndAlso G_LocalCopyMode Then
            _UseDB = New clsDB
            _UseDB.Connect(Path.P_ORIGINALDB, False)
        Else
            _UseDB = G_DB
        End If


        Try
            ' When _UseDB is G_DB, this Connect also serves the lists loaded just below.
            G_DB.Connect()


            Dim LIST_TC_SAIYO As New LIST_TC_SAIYO(_UseDB, TC_LOGIN_INFO.TeacherId, G_Nen)
            Dim LIST_TC_SAIYOKANTEN As New LIST_TC_SAIYOKANTEN(_UseDB, TC_LOGIN_INFO.TeacherId, G_Nen)
            Dim LIST_TC_TANGEN As New LIST_TC_TANGEN(_UseDB, TC_LOGIN_INFO.TeacherId, G_Nen, True)
            Dim LIST_TC_TANGEN_HOJO As New LIST_TC_TANGEN_HOJO(_UseDB, C_TCN, TC_LOGIN_INFO.TeacherId, G_Nen)

            ' Called with the term mask on the three lists that are refilled below, before any
            ' incoming row is set. Hojo rows go through their own Import call instead.
            C_TCN.L_TC_SAIYO.SetDeleteFlag(Existence_Ganer, 14)
            C_TCN.L_TC_SAIYOKANTEN.SetDeleteFlag(Existence_Ganer, 14)
            C_TCN.L_TC_TANGEN.SetDeleteFlag(Existence_Ganer, 14)

            '採用単元
            For Each TC_SAIYO In LIST_TC_SAIYO.FindList(-1, 14)
                ' Gaki must be 1 to 3 here, since Gaki - 1 indexes the three-element mask.
                If Existence_Ganer(TC_SAIYO.Gaki - 1) = True Then
                    TC_SAIYO.TeacherId = G_TeacherId
                    C_TCN.L_TC_SAIYO.SetData(TC_SAIYO)
                End If
            Next


            ' For each enabled term, each foreign-language viewpoint's test-kind-2 row is given
            ' fixed values: RitsuA 80, RitsuB 60, TestOmomi 1, HojoOmomi 0.5 and DelFlg 0. This
            ' runs before the imported viewpoint rows are set.
            For Gaki As Integer = 1 To 3
                If Existence_Ganer(Gaki - 1) = True Then

                Else
                    Continue For
                End If

                For Each SY_KANTEN In G_SY.L_SY_KANTEN.FindPKanten(CInt(InputCharTypeExtend.ToID(clsCst.教科コード.外国語)))
                    '採用観点
                    Dim TC_SAIYO_K As TC_SAIYOKANTEN
                    TC_SAIYO_K = C_TCN.L_TC_SAIYOKANTEN.FindData(Gaki, 14, 2, SY_KANTEN.KantenCd)
                    TC_SAIYO_K.TeacherId = G_TeacherId
                    TC_SAIYO_K.Nen = G_Nen
                    TC_SAIYO_K.Gaki = Gaki
                    TC_SAIYO_K.SubjectCd = 14
                    TC_SAIYO_K.TestKbn = 2
                    TC_SAIYO_K.KantenCd = SY_KANTEN.KantenCd
                    TC_SAIYO_K.RitsuA = 80
                    TC_SAIYO_K.RitsuB = 60
                    TC_SAIYO_K.TestOmomi = 1
                    TC_SAIYO_K.HojoOmomi = 0.5D
                    TC_SAIYO_K.DelFlg = 0
                    C_TCN.L_TC_SAIYOKANTEN.SetData(TC_SAIYO_K)
                Next

            Next

            '採用観点
            For Each TC_SAIYOKANTEN In LIST_TC_SAIYOKANTEN.FindList(-1, 14)
                ' Gaki 9 rows are taken without consulting the mask. The mask would not fit them,
                ' because 9 - 1 is past its end.
                If TC_SAIYOKANTEN.Gaki = 9 Then
                    TC_SAIYOKANTEN.TeacherId = G_TeacherId
                    C_TCN.L_TC_SAIYOKANTEN.SetData(TC_SAIYOKANTEN)
                ElseIf Existence_Ganer(TC_SAIYOKANTEN.Gaki - 1) = True Then
                    TC_SAIYOKANTEN.TeacherId = G_TeacherId
                    C_TCN.L_TC_SAIYOKANTEN.SetData(TC_SAIYOKANTEN)
                End If
            Next


            '単元
            For Each TC_TANGEN In LIST_TC_TANGEN.FindList(-1, 14)
                ' Gaki 0 rows bypass the mask for the same reason, since 0 - 1 is not a valid
                ' index.
                If TC_TANGEN.Gaki = 0 Then
                    TC_TANGEN.TeacherId = G_TeacherId
                    C_TCN.L_TC_TANGEN.SetData(TC_TANGEN)
                ElseIf Existence_Ganer(TC_TANGEN.Gaki - 1) = True Then
                    TC_TANGEN.TeacherId = G_TeacherId
                    C_TCN.L_TC_TANGEN.SetData(TC_TANGEN)
                End If
            Next

            For Gaki As Integer = 1 To 3
                If Existence_Ganer(Gaki - 1) = True Then

                Else
                    Continue For
                End If

                ' A True result from any enabled term sets IsNotFound. The data is still saved,
                ' but the final message changes to the unit-name warning.
                If C_TCN.L_TC_TANGEN_HOJO.Import(G_DB, C_TCN, LIST_TC_TANGEN_HOJO, Gaki, 14) = True Then
                    IsNotFound = True
                End If
            Next


            ' All merged lists are written to G_DB in one transaction. An exception rolls it back
            ' and is rethrown.
            G_DB.BeginTransaction()

            C_TCN.L_TC_SAIYO.updateM_SAIYO()
            C_TCN.L_TC_SAIYOKANTEN.updateM_SAIYO_KANTEN()
            C_TCN.L_TC_TANGEN.updateM_TANGEN()
            C_TCN.L_TC_TANGEN_HOJO.updateM_TANGEN_HOJO()
            G_DB.Commit()

        Catch ex As Exception
            G_DB.RollBack()
            Throw
        Finally
            G_DB.DisConnect(True)
            ' _UseDB is disconnected separately only when it is a connection of its own, so G_DB
            ' is never closed twice.
            If _UseDB Is G_DB = False Then
                _UseDB.DisConnect(True)
            End If
        End Try
        ' The commit has already happened on both branches. Only the message differs.
        If IsNotFound Then
            clsMsg.ShowMessage(Me, 失敗_単元名不確定)
        Else
            '成功メッセージ
            clsMsg.ShowMessage(Me, 成功_書出し, "データの読み込み")
        End If

        Return True
    End Function
    ''' <summary>
    ''' [機能]      エクスポートしたことを示すテーブルを作成する
    ''' </summary>
    Public Sub CreateTableM_EXPORT_ENGLISH(ByVal DB As clsDB)
        ' Writes the marker table that CheckImportDB later requires. It holds a single row with
        ' the school year, the grade and the creation time.
        Dim SQL As New StringBuilder
        SQL.AppendLine("CREATE TABLE M_EXPORT_ENGLISH (")
        SQL.AppendLine("     Nendo          smallint")
        SQL.AppendLine("    ,Nen            tinyint")
        SQL.AppendLine("    ,CreateDateTime nvarchar(30)")
        SQL.AppendLine(")")
        Call DB.Execute(SQL.ToString, False)

        Dim SQL2 As New StringBuilder
        ' The stored text carries month, day, hour and minute but no year. It is shown back to the
        ' user as is when importing.
        Dim strNow As String = Now.ToString("日付:MM/dd 時刻:HH:mm")

        SQL2.AppendLine("INSERT INTO M_EXPORT_ENGLISH (")
        SQL2.AppendLine("     Nendo ")
        SQL2.AppendLine("    ,Nen ")
        SQL2.AppendLine("    ,CreateDateTime ")
        SQL2.AppendLine(") VALUES (")
        SQL2.AppendLine("     " & gfncNullCnvInt(CStr(G_Nendo)))
        SQL2.AppendLine("    ," & gfncNullCnvInt(CStr(G_Nen)))
        SQL2.AppendLine("    ," & gfncNullCnvStr(strNow))
        SQL2.AppendLine(")")
        Call DB.Execute(SQL2.ToString, False)
    End Sub
    ''' <summary>
    ''' [処理]          チェック
    ''' </summary>
    Private Function CheckRead() As Boolean
        ' Looks for existing subject-14 adoption rows in any term of the teacher's term system. If
        ' one exists, the user must agree to overwrite.
        Dim Check As Boolean = False
        For Each Gaki As ComSys.SY_GAKI In G_SY.L_SY_GAKI.FindList(G_TC.D_TC_INFO.Gakisei)
            If C_TCN.L_TC_SAIYO.FindList(Gaki.Gaki, 14).Count > 0 Then
                Check = True
                Exit For
            End If
        Next

        ' The overwrite question is asked only when data exists. Answering No returns False, which
        ' keeps the dialog open.
        If Check AndAlso clsMsg.ShowMessage(Me, 問合せ_コピーで上書き) = Windows.Forms.DialogResult.No Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' [機能]      各データーベースのテーブルが存在するか確認します
    ''' </summary>
    Private Function CheckImportDB(ByVal DB As clsDB) As Boolean

        ' A file without the marker table was not produced by DataExport, and it is rejected. The
        ' caller then disconnects it.
        If DB.IsExist("M_EXPORT_ENGLISH") = False Then
            clsMsg.ShowMessage(Me, 失敗_読込み対象がない)
            Return False
        End If

        Dim SQL As New StringBuilder
        SQL.AppendLine("SELECT ")
        SQL.AppendLine("      Nendo ")
        SQL.AppendLine("     ,Nen ")
        SQL.AppendLine("     ,CreateDateTime ")
        SQL.AppendLine("FROM ")
        SQL.AppendLine("     M_EXPORT_ENGLISH ")
        Using dt As DataTable = DB.Fill(SQL.ToString())

            ' Only the first row is read; DataExport writes exactly one. The school year must
            ' match G_Nendo and the grade must match G_Nen before the user is asked to confirm the
            ' creation time.
            If CInt(dt.Rows(0)("Nendo").ToString()) <> G_Nendo Then
                clsMsg.ShowMessage(Me, 失敗_年度ひまわり, "ひまわり先生" & G_Nendo.ToString)
                Return False
            End If

            If CInt(dt.Rows(0)("Nen").ToString()) <> G_Nen Then
                clsMsg.ShowMessage(Me, 失敗_学年一致しない)
                Return False
            End If

            ' Answering No rejects the file just like a failed check, so DataImport returns False
            ' and disconnects it.
            If clsMsg.ShowMessage(Me, 問合せ_データ作成日, dt.Rows(0)("CreateDateTime").ToString() & " ") = Windows.Forms.DialogResult.No Then
                Return False
            End If
        End Using
        Return True
    End Function
End Class
