' Exports a teacher's foreign-language-activity supplementary-book settings into a new database
' file, or reads such a file back into the current teacher's settings. OnOkButton picks the
' direction from rdbWrite. Export copies five table structures from DBGlobal.G_DB into the new
' file, writes one M_EXPORT_ENGLISH_HOJO metadata row, then inserts units, evaluation items,
' remarks and, for homeroom teachers, the G_SENKA rows. Import validates the checkboxes
' (CheckRead) and the chosen file (CheckImportDB), then copies evaluation items, base remarks and
' raw scores for the checked terms into C_TCN inside one G_DB transaction. After import it
' rebuilds C_CL.L_JD_TOKUTEN_HOJO and sets P_Import.
Imports ComShare.GL
Imports ComShare
Imports ComDB

Public Class F_SetteiHozon
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>
    ''' Default export file name: {0} receives G_Nen and {1} the teacher name from D_TC_INFO, so
    ''' with G_Nen 5 the name starts with 5年 followed by the teacher's name.
    ''' </summary>
    Private Const NEW_SDF_NAME As String = "{0}年{1}先生外国語活動補助簿設定データ.db"

    ''' <summary>全体設定</summary>
    Public Property C_TCN As ComTeacher.TCN = Nothing
    ''' <summary>年組設定</summary>
    Public Property C_CL As ComClass.CL = Nothing
    ''' <summary>読込を実行したらTrue</summary>
    Public Property P_Import As Boolean = False

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' フォーム表示後イベント
    ''' </summary>
    Private Sub F_Setteihozon_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        'チェックボックスの初期設定
        chkGaki1.Visible = False
        chkGaki2.Visible = False
        chkGaki3.Visible = False
        Dim W_SY_GAKI As ComSys.SY_GAKI
        ' Each term returned for the teacher's term system reveals and checks its box, so all
        ' existing terms start selected. Terms other than 1 to 3 have no box and are ignored;
        ' boxes for missing terms stay hidden.
        For Each W_SY_GAKI In DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei)
            Select Case W_SY_GAKI.Gaki
                Case 1
                    chkGaki1.Visible = True
                    chkGaki1.Text = W_SY_GAKI.NmGaki
                    chkGaki1.Checked = True

                Case 2
                    chkGaki2.Visible = True
                    chkGaki2.Text = W_SY_GAKI.NmGaki
                    chkGaki2.Checked = True

                Case 3
                    chkGaki3.Visible = True
                    chkGaki3.Text = W_SY_GAKI.NmGaki
                    chkGaki3.Checked = True
            End Select
        Next

        ' Import options start disabled, and rdo_CheckedChanged turns them on again when rdbWrite
        ' is unchecked.
        pnlRead.Enabled = False

    End Sub

    ''' <summary>
    ''' Only rdbWrite's CheckedChanged is handled, so enabling the panel relies on that event firing
    ''' when the selection moves to the other option.
    ''' </summary>
    Private Sub rdo_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdbWrite.CheckedChanged

        If rdbWrite.Checked Then
            pnlRead.Enabled = False
        Else
            pnlRead.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' A failed step returns False before Me.Close, so this method leaves the form open. Export
    ''' ends with DialogResult Cancel and P_Import unchanged, while a completed import sets P_Import
    ''' True and DialogResult OK for the caller.
    ''' </summary>
    Protected Overrides Function OnOkButton() As Boolean

        If rdbWrite.Checked Then        'エクスポート
            If DataExport() = False Then Return False
            DialogResult = Windows.Forms.DialogResult.Cancel
        Else                            'インポート
            If CheckRead() = False Then Return False
            If Not DataImport() Then Return False
            P_Import = True
            DialogResult = Windows.Forms.DialogResult.OK
        End If

        Me.Close()

    End Function

    ''' <summary>
    ''' データエクスポート
    ''' </summary>
    ''' <remarks></remarks>
    Private Function DataExport() As Boolean

        '保存先DBパス
        Dim W_DBPath As String = String.Format(NEW_SDF_NAME, G_Nen.ToString, DBGlobal.G_TC.D_TC_INFO.TeacherNm)
        ' The built name is only the dialog's suggestion; an empty result means the user cancelled
        ' and nothing is created.
        W_DBPath = clsUtil.SDFSaveDialog(Me, W_DBPath, "保存先を指定してください")
        If String.IsNullOrEmpty(W_DBPath) Then Return False


        '保存先DB作成
        If ComLib.DB.clsDB.CreateDataBase(W_DBPath) = False Then
            ComShare.MS.clsMsg.ShowMessage(Me, 415) '保存ファイルを作成できませんでした。
            Return False
        End If

        ' Two connections are open: G_DB is only read from, and the transaction exists only on the
        ' new file W_DB.
        Dim W_DB As New ComLib.DB.clsDB
        Try
            'DB接続
            DBGlobal.G_DB.Connect()
            W_DB.Connect(W_DBPath, False)
            W_DB.BeginTransaction()

            'エクスポート日時のテーブル作成
            CreateTableM_EXPORT(W_DB)

            ' Table structures must be copied from G_DB before the update calls below, since those
            ' calls write rows into these tables of the new file.
            ComLib.DB.clsDB.CreateTable(DBGlobal.G_DB, W_DB, "M_TANGEN")
            ComLib.DB.clsDB.CreateTable(DBGlobal.G_DB, W_DB, "M_TANGEN_HOJO")
            ComLib.DB.clsDB.CreateTable(DBGlobal.G_DB, W_DB, "M_SAIYO")
            ComLib.DB.clsDB.CreateTable(DBGlobal.G_DB, W_DB, "M_SAIYO_KANTEN")
            ComLib.DB.clsDB.CreateTable(DBGlobal.G_DB, W_DB, "M_SENKA_TANTO")


            '分野単元データを移動する
            Dim W_TC_TANGEN_List As List(Of ComTeacher.TC_TANGEN) = Nothing
            ' -1 sits in the term position where CheckRead passes a single term 1 to 3. AddFlg = 1
            ' on each row lets updateM_TANGEN, on a list bound to W_DB, insert it into the new
            ' file.
            W_TC_TANGEN_List = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, -1, ComDB.Subject.外国語活動)

            Dim L_INS_TANGEN As New ComTeacher.LIST_TC_TANGEN(W_DB, G_TeacherId, G_Nen)
            For Each TC_TANGEN As ComTeacher.TC_TANGEN In W_TC_TANGEN_List
                '追加フラグを立てる
                TC_TANGEN.AddFlg = 1
                L_INS_TANGEN.LIST.Add(TC_TANGEN)
            Next
            L_INS_TANGEN.updateM_TANGEN()


            '評価項目データを移動する
            Dim W_TC_TANGEN_HOJO_List As List(Of ComTeacher.TC_TANGEN_HOJO) = C_TCN.L_TC_TANGEN_HOJO.FindList(ComDB.Subject.外国語活動)
            Dim L_INS_TANGEN_HOJO As New ComTeacher.LIST_TC_TANGEN_HOJO(W_DB, Nothing, String.Empty, G_Nen)

            For Each W_TC_TANGEN_HOJO As ComTeacher.TC_TANGEN_HOJO In W_TC_TANGEN_HOJO_List
                '移動した単元に無いデータは含めない
                Dim W_TC_TANGEN As ComTeacher.TC_TANGEN = L_INS_TANGEN.FindData(-1, -1, W_TC_TANGEN_HOJO.TangenCd)
                If String.IsNullOrEmpty(W_TC_TANGEN.TeacherId) = True Then Continue For
                W_TC_TANGEN_HOJO.AddFlg = 1
                L_INS_TANGEN_HOJO.LIST.Add(W_TC_TANGEN_HOJO)
            Next
            L_INS_TANGEN_HOJO.updateM_TANGEN_HOJO()


            '評価項目の所見データを移動する
            Dim W_TC_SAIYO_List As List(Of ComTeacher.TC_SAIYO) = C_TCN.L_TC_SAIYO.FindList(-1, ComDB.Subject.外国語活動)
            Dim L_INS_SAIYO As New ComTeacher.LIST_TC_SAIYO(W_DB, G_TeacherId, G_Nen)
            For Each W_TC_SAIYO As ComTeacher.TC_SAIYO In W_TC_SAIYO_List
                '追加フラグを立てる
                W_TC_SAIYO.AddFlg = 1
                L_INS_SAIYO.LIST.Add(W_TC_SAIYO)
            Next
            L_INS_SAIYO.updateM_SAIYO()


            '観点ごとの所見データを移動する
            Dim W_TC_SAIYOKANTEN_List As List(Of ComTeacher.TC_SAIYOKANTEN) = C_TCN.L_TC_SAIYOKANTEN.FindList(-1, ComDB.Subject.外国語活動, 2)
            Dim L_INS_SAIYOKANTEN As New ComTeacher.LIST_TC_SAIYOKANTEN(W_DB, G_TeacherId, G_Nen)
            For Each W_TC_SAIYOKANTEN As ComTeacher.TC_SAIYOKANTEN In W_TC_SAIYOKANTEN_List
                '追加フラグを立てる
                W_TC_SAIYOKANTEN.AddFlg = 1
                ' Rows go in through SetData here rather than LIST.Add as in the lists above.
                L_INS_SAIYOKANTEN.SetData(W_TC_SAIYOKANTEN)
            Next
            L_INS_SAIYOKANTEN.updateM_SAIYO_KANTEN()


            '新規作成DBにデータを作成後、戦力分析データを作成
            If G_TeacherKbn.ToString = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.先生区分.担任) Then

                Dim L_SENKA_List As List(Of ComTeacher.TC_SENKA) = DBGlobal.G_TC.L_TC_SENKA.FindList(G_Nen, -1)
                Dim L_INS_SENKA As New ComTeacher.LIST_TC_SENKA(W_DB, G_TeacherId, 0)

                For Each W_TC_SENKA As ComTeacher.TC_SENKA In L_SENKA_List
                    L_INS_SENKA.SetData(W_TC_SENKA)
                Next

                L_INS_SENKA.updateM_SENKA_TANTO()

            End If


            ' All inserts into the new file become visible together.
            W_DB.Commit()

        Catch ex As Exception
            ' Only W_DB is rolled back, because G_DB was only read. The exception is rethrown, so
            ' message 107 and Return True happen only on success, while Finally still disconnects
            ' both databases.
            W_DB.RollBack()
            Throw
        Finally
            DBGlobal.G_DB.DisConnect(True)
            W_DB.DisConnect(True)
        End Try

        'エクスポート完了しました。
        ComShare.MS.clsMsg.ShowMessage(Me, 107)

        Return True

    End Function

    ''' <summary>
    ''' エクスポート日時格納のテーブル作成
    ''' </summary>
    ''' <param name="DB">DBコネクション</param>
    ''' <remarks></remarks>
    Public Shadows Sub CreateTableM_EXPORT(ByVal DB As ComLib.DB.clsDB)

        Dim strSQL As System.Text.StringBuilder
        Dim W_Date As String

        'エクスポート日時を格納するテーブル作成
        strSQL = New System.Text.StringBuilder
        ' M_EXPORT_ENGLISH_HOJO is the marker that CheckImportDB looks for. It is created in the
        ' file CreateDataBase has just made.
        strSQL.AppendLine("CREATE TABLE M_EXPORT_ENGLISH_HOJO (")
        strSQL.AppendLine("     Nendo          smallint")
        strSQL.AppendLine("    ,Nen            tinyint")
        strSQL.AppendLine("    ,TeacherKbn     tinyint")
        strSQL.AppendLine("    ,CreateDateTime nvarchar(30)")
        strSQL.AppendLine(")")
        DB.Execute(strSQL.ToString, False)

        strSQL = New System.Text.StringBuilder
        ' The stamp holds month, day, hour and minute but no year; the year is stored separately
        ' in the Nendo column.
        W_Date = Now.ToString("日付:MM/dd 時刻:HH:mm")

        strSQL.AppendLine("INSERT INTO M_EXPORT_ENGLISH_HOJO (")
        strSQL.AppendLine("     Nendo ")
        strSQL.AppendLine("    ,Nen ")
        strSQL.AppendLine("    ,TeacherKbn")
        strSQL.AppendLine("    ,CreateDateTime ")
        strSQL.AppendLine(") VALUES (")
        ' Values are concatenated into the SQL through the gfncNullCnv helpers. CheckImportDB
        ' later compares this Nen with G_Nen and shows CreateDateTime in its confirmation.
        strSQL.AppendLine("     " & clsUtil.gfncNullCnvInt(G_Nendo))
        strSQL.AppendLine("    ," & clsUtil.gfncNullCnvInt(G_Nen))
        strSQL.AppendLine("    ," & clsUtil.gfncNullCnvInt(G_TeacherKbn))
        strSQL.AppendLine("    ," & clsUtil.gfncNullCnvStr(W_Date))
        strSQL.AppendLine(")")

        DB.Execute(strSQL.ToString, False)

    End Sub

    ''' <summary>
    ''' インポート時のチェック
    ''' </summary>
    ''' <returns>True:OK/False:エラー</returns>
    ''' <remarks></remarks>
    Private Function CheckRead() As Boolean

        ' At least one term and at least one evaluation kind must be chosen. Message 28 names the
        ' missing group, and focus moves to that group's first box.
        If chkGaki1.Checked = False AndAlso chkGaki2.Checked = False AndAlso chkGaki3.Checked = False Then
            ComShare.MS.clsMsg.ShowMessage(Me, 28, "学期")
            chkGaki1.Focus()
            Return False
        End If

        If chkHyokakomoku.Checked = False AndAlso chkHyokakijun.Checked = False AndAlso chkHyokanyuryoku.Checked = False Then
            ComShare.MS.clsMsg.ShowMessage(Me, 28, "評価")
            chkHyokakomoku.Focus()
            Return False
        End If

        ' Flg becomes True if any checked term already has SAIYOKANTEN rows for the subject in
        ' C_TCN. A single confirmation (607) then covers all checked terms, and answering No
        ' cancels the import.
        Dim Flg As Boolean = False
        If chkGaki1.Checked = True Then
            Dim W_TC_SAIYOKANTEN_List As List(Of ComTeacher.TC_SAIYOKANTEN) = C_TCN.L_TC_SAIYOKANTEN.FindList(1, ComDB.Subject.外国語活動)
            If W_TC_SAIYOKANTEN_List.Count > 0 Then
                Flg = True
            End If
        End If

        If chkGaki2.Checked = True Then
            Dim W_TC_SAIYOKANTEN_List As List(Of ComTeacher.TC_SAIYOKANTEN) = C_TCN.L_TC_SAIYOKANTEN.FindList(2, ComDB.Subject.外国語活動)
            If W_TC_SAIYOKANTEN_List.Count > 0 Then
                Flg = True
            End If
        End If

        If chkGaki3.Checked = True Then
            Dim W_TC_SAIYOKANTEN_List As List(Of ComTeacher.TC_SAIYOKANTEN) = C_TCN.L_TC_SAIYOKANTEN.FindList(3, ComDB.Subject.外国語活動)
            If W_TC_SAIYOKANTEN_List.Count > 0 Then
                Flg = True
            End If
        End If

        If Flg = True Then
            If ComShare.MS.clsMsg.ShowMessage(Me, 607) = Windows.Forms.DialogResult.No Then
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' データインポート
    ''' </summary>
    ''' <returns>True:OK/False:エラー</returns>
    ''' <remarks></remarks>
    Private Function DataImport() As Boolean

        ' An empty path means the open dialog was cancelled.
        Dim W_sdfPath As String = ComShare.clsUtil.SDFOpenDialog(Me, "読込むファイルを指定してください", False)
        If String.IsNullOrEmpty(W_sdfPath) Then Return False

        Dim W_DB As New ComLib.DB.clsDB

        Dim W_importFlg As Boolean = False

        Try
            ' Both the error result and the copy-to-another-year-folder result stop the import
            ' with message 605 before any connection is made.
            Dim W_CheckDbKbn As Object = W_DB.CheckDB(W_sdfPath)
            If W_CheckDbKbn = ComLib.DB.clsDB.チェック結果.エラー OrElse W_CheckDbKbn = ComLib.DB.clsDB.チェック結果.別年度フォルダにコピー Then
                '別年度フォルダにコピーしてください。
                ComShare.MS.clsMsg.ShowMessage(Me, 605, G_Nendo.ToString, G_Nendo.ToString)
                Return False
            End If
            W_DB.Connect(W_sdfPath, False)

            Dim W_TeacherKbn As Integer
            Dim W_Nendo As Integer
            Dim W_M_TANGEN As Boolean
            ' A Return inside Try still runs Finally, which disconnects both W_DB and G_DB.
            If CheckImportDB(W_DB, W_TeacherKbn, W_Nendo, W_M_TANGEN) = False Then Return False

            '直接参照してるので前年度を無視
            W_DB.読込時に年度を無視 = True

            'DB登録用戦力分析クラス
            Dim L_INS_SENKA As New ComTeacher.LIST_TC_SENKA(W_DB, String.Empty, 0)

            '読込む先生の単元データ
            Dim L_SEL_TANGEN As ComTeacher.LIST_TC_TANGEN = Nothing
            ' The source unit list is loaded only when the file has M_TANGEN. Leaving it Nothing
            ' makes CopyHyokaKomoku match units by the presence of source items instead of by unit
            ' name.
            If W_M_TANGEN = True Then
                L_SEL_TANGEN = New ComTeacher.LIST_TC_TANGEN(W_DB, String.Empty, G_Nen)
            End If

            ' Writes of all three branches below share this one transaction and are committed
            ' together.
            DBGlobal.G_DB.Connect()
            DBGlobal.G_DB.BeginTransaction()

            'M_SAIYO
            Dim L_SEL_SAIYO As New ComTeacher.LIST_TC_SAIYO(W_DB, String.Empty, G_Nen)

            '評価項目を取り込む
            If chkHyokakomoku.Checked = True Then

                Dim L_SEL_TANGEN_HOJO As New ComTeacher.LIST_TC_TANGEN_HOJO(W_DB, Nothing, String.Empty, G_Nen)

                ' Example: with chkGaki2 unchecked, term 2 is skipped while terms 1 and 3 are
                ' copied. Any True result marks that some unit was left out, which later selects
                ' message 381.
                For Each W_SY_GAKI As ComSys.SY_GAKI In DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei)
                    If W_SY_GAKI.Gaki = 1 AndAlso chkGaki1.Checked = False Then Continue For
                    If W_SY_GAKI.Gaki = 2 AndAlso chkGaki2.Checked = False Then Continue For
                    If W_SY_GAKI.Gaki = 3 AndAlso chkGaki3.Checked = False Then Continue For
                    '評価項目の取り込み
                    If CopyHyokaKomoku(L_SEL_TANGEN_HOJO, W_SY_GAKI.Gaki, ComDB.Subject.外国語活動, L_SEL_TANGEN) = True Then W_importFlg = True
                Next

                '年間評価を更新
                Dim W_SAIYO As ComTeacher.TC_SAIYO = L_SEL_SAIYO.FindData(1, ComDB.Subject.外国語活動)
                ' The HojoboGengo of the source file's term-1 row is copied into the current rows
                ' for terms 1, 2 and 3. A row returned with Gaki -1 is treated as missing and
                ' skipped, and ModFlg = 1 marks each changed row for updateM_SAIYO on
                ' C_TCN.L_TC_SAIYO.
                For i As Integer = 1 To 3
                    Dim W_TC_SAIYO As ComTeacher.TC_SAIYO = C_TCN.L_TC_SAIYO.FindData(i, ComDB.Subject.外国語活動)
                    If W_TC_SAIYO.Gaki = -1 Then Continue For
                    W_TC_SAIYO.HojoboGengo = W_SAIYO.HojoboGengo
                    W_TC_SAIYO.ModFlg = 1
                Next

            End If

            '基準所見を取り込む
            If chkHyokakijun.Checked = True Then

                Dim L_SEL_SAIYOKANTEN As New ComTeacher.LIST_TC_SAIYOKANTEN(W_DB, String.Empty, G_Nen)

                ' The same term filter applies to remarks. A row whose Gaki is not 1, 2 or 3
                ' passes every check and is copied.
                For Each W_TC_SAIYOKANTEN As ComTeacher.TC_SAIYOKANTEN In L_SEL_SAIYOKANTEN.FindList(-1, ComDB.Subject.外国語活動, 2)
                    If W_TC_SAIYOKANTEN.Gaki = 1 AndAlso chkGaki1.Checked = False Then Continue For
                    If W_TC_SAIYOKANTEN.Gaki = 2 AndAlso chkGaki2.Checked = False Then Continue For
                    If W_TC_SAIYOKANTEN.Gaki = 3 AndAlso chkGaki3.Checked = False Then Continue For
                    W_TC_SAIYOKANTEN.TeacherId = G_TeacherId
                    ' The second argument is always True inside this branch. TeacherId is
                    ' rewritten so the imported rows belong to the current teacher.
                    C_TCN.L_TC_SAIYOKANTEN.SetData(W_TC_SAIYOKANTEN, chkHyokakijun.Checked, False)
                Next
                For Each W_TC_SAIYO As ComTeacher.TC_SAIYO In L_SEL_SAIYO.LIST
                    If W_TC_SAIYO.Gaki = 1 AndAlso chkGaki1.Checked = False Then Continue For
                    If W_TC_SAIYO.Gaki = 2 AndAlso chkGaki2.Checked = False Then Continue For
                    If W_TC_SAIYO.Gaki = 3 AndAlso chkGaki3.Checked = False Then Continue For
                    W_TC_SAIYO.TeacherId = G_TeacherId
                    ' The flag pair False, True here is the reverse of True, False in the
                    ' raw-score branch, so each branch passes its own choice to SetDataHojobo.
                    C_TCN.L_TC_SAIYO.SetDataHojobo(W_TC_SAIYO, False, True)
                Next
                ' Both lists are written once after the loops, inside the G_DB transaction.
                C_TCN.L_TC_SAIYOKANTEN.updateM_SAIYO_KANTEN()
                C_TCN.L_TC_SAIYO.updateM_SAIYO()

            End If

            '素点を取り込む
            If chkHyokanyuryoku.Checked = True Then

                For Each W_TC_SAIYO As ComTeacher.TC_SAIYO In L_SEL_SAIYO.LIST
                    If W_TC_SAIYO.Gaki = 1 AndAlso chkGaki1.Checked = False Then Continue For
                    If W_TC_SAIYO.Gaki = 2 AndAlso chkGaki2.Checked = False Then Continue For
                    If W_TC_SAIYO.Gaki = 3 AndAlso chkGaki3.Checked = False Then Continue For
                    W_TC_SAIYO.TeacherId = G_TeacherId
                    C_TCN.L_TC_SAIYO.SetDataHojobo(W_TC_SAIYO, True, False)
                Next
                C_TCN.L_TC_SAIYO.updateM_SAIYO()
            End If

            ' If any unit was skipped, the closing message is 381; otherwise it is 109.
            DBGlobal.G_DB.Commit()

            ' The class's score list is rebuilt from G_DB after the commit, so it reads the data
            ' just imported.
            C_CL.L_JD_TOKUTEN_HOJO = New ComClass.LIST_JD_TOKUTEN_HOJO(DBGlobal.G_DB, C_CL, G_ClassId)

        Catch ex As Exception
            ' Only G_DB is rolled back, since the source file is only read.
            DBGlobal.G_DB.RollBack()
            Throw
        Finally
            DBGlobal.G_DB.DisConnect(True)
            W_DB.DisConnect(True)
        End Try

        '終了メッセージ

        If W_importFlg = True Then
            '選択単元のうち取込済みの単元はコピーされませんでした
            ComShare.MS.clsMsg.ShowMessage(Me, 381)
        Else
            'データの読込が正常に終了しました。
            ComShare.MS.clsMsg.ShowMessage(Me, 109)
        End If

        Return True

    End Function

    ''' <summary>
    ''' インポート時のチェック処理：C_DB
    ''' </summary>
    ''' <param name="DB">DBコネクション</param>
    ''' <param name="prmTeacherKbn">コピー元の先生区分</param>
    ''' <param name="prmNendo">コピー元データ作成年度</param>
    ''' <param name="prmM_TANGEN">M_TANGENの有無</param>
    ''' <returns>True:OK/False:エラー</returns>
    ''' <remarks></remarks>
    Private Function CheckImportDB(ByVal DB As ComLib.DB.clsDB, ByRef prmTeacherKbn As Integer, ByRef prmNendo As Integer, ByRef prmM_TANGEN As Boolean) As Boolean

        'テーブルが無い場合、別年度フォルダのファイルを選択されていると考えられる
        If DB.IsExist("M_EXPORT_ENGLISH_HOJO") = False Then
            '別年度フォルダにコピーしてださい。別年度フォルダのファイルが指定された場合もあります
            ComShare.MS.clsMsg.ShowMessage(Me, 111)
            ' A file without the marker table was not made by DataExport, so it is rejected before
            ' anything else is read.
            Return False
        End If

        'M_TANGENの有無を調べる
        prmM_TANGEN = DB.IsExist("M_TANGEN")


        Dim strSQL As System.Text.StringBuilder

        ' Only Rows(0) of the result is used; DataExport writes exactly one row.
        strSQL = New System.Text.StringBuilder
        strSQL.AppendLine("SELECT ")
        strSQL.AppendLine("      Nendo ")
        strSQL.AppendLine("     ,Nen ")
        strSQL.AppendLine("     ,TeacherKbn ")
        strSQL.AppendLine("     ,CreateDateTime ")
        strSQL.AppendLine("FROM ")
        strSQL.AppendLine("     M_EXPORT_ENGLISH_HOJO ")

        '存在チェック
        Using dt As DataTable = DB.Fill(strSQL.ToString)
            'コピー元データが選択された年と違った場合
            If CInt(dt.Rows(0)("Nen").ToString) <> G_Nen Then
                ' The exported Nen must equal the current G_Nen. Example: a file exported with Nen
                ' 4 is refused while G_Nen is 5.
                ComShare.MS.clsMsg.ShowMessage(Me, 110)
                Return False
            End If

            ' The ByRef outputs are filled only after the Nen check passes.
            prmTeacherKbn = CInt(dt.Rows(0)("TeacherKbn").ToString)
            prmNendo = CInt(dt.Rows(0)("Nendo").ToString)

            'データの上書きを行うため確認メッセージを表示
            If ComShare.MS.clsMsg.ShowMessage(Me, 607, dt.Rows(0)("CreateDateTime").ToString & " ") = Windows.Forms.DialogResult.No Then
                ' The export time is shown with the same message number CheckRead may already have
                ' used, so the user can be asked twice.
                Return False
            End If
        End Using

        Return True


    End Function

    ''' <summary>
    ''' 評価項目のコピー
    ''' </summary>
    ''' <param name="prmTC_TANGEN_HOJO">コピー元：単元ごとの評価項目リスト(ただしList0は全データがほしい)</param>
    ''' <param name="prmGaki">設定を取得する学期</param>
    ''' <param name="prmSubjectCd">教科コード</param>
    ''' <param name="W_TC_TANGEN">分析を行う場合の元データ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CopyHyokaKomoku(ByVal prmTC_TANGEN_HOJO As ComTeacher.LIST_TC_TANGEN_HOJO, ByVal prmGaki As Integer, ByVal prmSubjectCd As Integer, ByVal W_TC_TANGEN As ComTeacher.LIST_TC_TANGEN) As Boolean

        ' Becomes True when at least one unit is skipped because score data already exists.
        Dim W_importFlg As Boolean = False

        '学期の分野・単元の一覧を取る
        Dim W_TC_TANGEN_List As List(Of ComTeacher.TC_TANGEN) = Nothing
        ' Iteration runs over the current teacher's units for the term, not over the file's units.
        W_TC_TANGEN_List = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, prmGaki, prmSubjectCd)

        '成績処理の単元から取り込む
        '成績処理の単元に取り込む
        For Each W_TC_TANGEN_ As ComTeacher.TC_TANGEN In W_TC_TANGEN_List

            ' Only the small-unit and viewpoint-evaluation unit kinds are processed; every other
            ' kind is skipped without setting the flag.
            Select Case W_TC_TANGEN_.TangenKbn.ToString
                Case Is = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.単元区分.小単元)
                Case Is = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.単元区分.観点別学習状況の評価)
                Case Else
                    Continue For
            End Select

            'すでに評価データが入っている場合は取り込まない
            If ComClass.LIST_JD_TOKUTEN_HOJO.HasTokutenData(DBGlobal.G_DB, prmSubjectCd, W_TC_TANGEN_.TangenCd) = True Then
                ' Units that already have score data in G_DB keep their current items, and the
                ' flag makes DataImport show message 381.
                W_importFlg = True
                Continue For
            End If

            '取り込み先にデータがある場合は取り込まない
            Dim U_TC_TANGEN_HOJO As List(Of ComTeacher.TC_TANGEN_HOJO) = C_TCN.L_TC_TANGEN_HOJO.FindList(prmSubjectCd, W_TC_TANGEN_.TangenCd)

            ' With the source unit list, a unit is copied only if the file has the same code for
            ' this term with an identical name. Without it, the file only needs at least one item
            ' for the code.
            If W_TC_TANGEN IsNot Nothing Then   '分析用

                '取り込み元にデータがない場合もスルー
                Dim R_TC_TANGEN As ComTeacher.TC_TANGEN = W_TC_TANGEN.FindData(prmGaki, prmSubjectCd, W_TC_TANGEN_.TangenCd)
                ' A lookup miss comes back as a row with an empty TangenCd.
                If String.IsNullOrEmpty(R_TC_TANGEN.TangenCd) = True Then Continue For

                If R_TC_TANGEN.TangenNm <> W_TC_TANGEN_.TangenNm Then
                    Continue For
                End If

            Else

                Dim R_TC_TANGEN_HOJO As List(Of ComTeacher.TC_TANGEN_HOJO) = prmTC_TANGEN_HOJO.FindList(prmSubjectCd, W_TC_TANGEN_.TangenCd)
                If R_TC_TANGEN_HOJO.Count = 0 Then Continue For

            End If

            ' When units are matched by name and the file has no items for the unit, this list is
            ' empty. The loop below then still deletes the current items and adds none.
            Dim TC_TANGEN_HOJO As List(Of ComTeacher.TC_TANGEN_HOJO) = prmTC_TANGEN_HOJO.FindList(prmSubjectCd, W_TC_TANGEN_.TangenCd)

            '取り込み先にデータがあれば削除
            For Each W_TC_TANGEN_HOJO As ComTeacher.TC_TANGEN_HOJO In U_TC_TANGEN_HOJO
                ' Existing items are only flagged with DelFlg here; the flagged rows and the new
                ' rows are written together by updateM_TANGEN_HOJO.
                W_TC_TANGEN_HOJO.DelFlg = 1
            Next

            '取り込み元のデータをセット
            For Each R_TC_TANGEN_HOJO As ComTeacher.TC_TANGEN_HOJO In TC_TANGEN_HOJO
                '取り込み先と言えど、それは自分のもの
                R_TC_TANGEN_HOJO.TeacherId = G_TeacherId
                ' TeacherId and TangenCd are set to the current teacher's values, and DelFlg is
                ' reset to 0.
                R_TC_TANGEN_HOJO.TangenCd = W_TC_TANGEN_.TangenCd
                R_TC_TANGEN_HOJO.DelFlg = 0
                C_TCN.L_TC_TANGEN_HOJO.SetData(R_TC_TANGEN_HOJO)
            Next

        Next

        ' This method writes the collected deletions and insertions for one term each time
        ' DataImport calls it.
        C_TCN.L_TC_TANGEN_HOJO.updateM_TANGEN_HOJO()

        'データが取り込まれなかったものがあればTrue
        Return W_importFlg

    End Function


End Class
