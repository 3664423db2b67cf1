' Exports the previous school year's pupil roster from the management database at P_ManagementPass
' into a new standalone database file chosen by the user. The print button checks that the source
' exists, asks for confirmation and a target path, confirms any overwrite, and then hands the path
' to WriteZennenJidoData. WriteZennenJidoData deletes and recreates the target file and opens both
' databases. Inside one transaction on the target, it creates M_SEITO_MANAGEMENT and M_SYSTEM and
' then copies the joined D_JIDO and D_MANAGEMENT rows for year G_Nendo - 1. The target is
' committed only when every step succeeds, and both connections are released in the Finally block.
Imports ComLib.clsUtil
Imports ComLib.DB.clsDB
Imports ComShare.GL.clsGlobal
Imports ComShare.GL.Path
Imports ComShare.MS.clsMsg
Imports ComShare.ST.clsStdSec
Imports ComShare.clsUtil
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text

''' <summary>
''' Form with a print button that runs the export and an end button that closes the form; it holds
''' no state between clicks.
''' </summary>
Public Class F_ListCreate


    ''' <summary>
    ''' 印刷ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnInsatsu_Click(sender As Object, e As EventArgs) Handles btnInsatsu.Click
        ' The dialog is created only after both preliminary checks pass, so a missing source or a
        ' "No" answer never shows it.
        Dim dlg As SaveFileDialog

        ' Without the source management database there is nothing to copy, so the path is shown in
        ' the error and nothing is written.
        If System.IO.File.Exists(P_ManagementPass) = False Then
            ShowMessage(Me, メッセージID.Ｅ131_自動生成シリーズデータは利用できません, P_ManagementPass)
            Exit Sub
        End If
        '①［質問］「前年度児童名簿を配布ファイルを作成する」
        If ShowMessage(Me, メッセージID.Ｑ128_前年度児童名簿を配布ファイルを作成する) = Windows.Forms.DialogResult.No Then
            ' Declining the first question leaves every file untouched.
            Exit Sub
        End If

        'フォルダーを選択してください
        '初期表示はデスクトップで、参照→フォルダー作成ボタンで任意に作成できる。     
        dlg = New SaveFileDialog()
        dlg.Title = "保存先を指定してください。"
        dlg.InitialDirectory = GetDesktopDir()
        dlg.FileName = "前年度児童名簿(全校管理).db"
        dlg.Filter = "SQLite ﾃﾞｰﾀﾍﾞｰｽ|*.db"
        dlg.FilterIndex = 0
        dlg.RestoreDirectory = True
        ' The built-in overwrite prompt is off because the form's own Q129 question handles an
        ' existing file below.
        dlg.OverwritePrompt = False

        ' Only Cancel aborts; any other dialog result continues with dlg.FileName.
        If dlg.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        '上書不可能なため、最優先として選択したファイルは一旦削除する。
        If System.IO.File.Exists(dlg.FileName) Then
            ' Answering No keeps the existing file intact. Answering Yes only allows the export;
            ' the actual delete happens at the start of WriteZennenJidoData.
            If ShowMessage(Me, メッセージID.Ｑ129_ファイルは既に作成されておりますが, dlg.FileName) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' The success message appears only on True. If the target database cannot be created,
        ' WriteZennenJidoData has already shown E415 and returns False, and the form still closes.
        ' An exception from the copy propagates out of this handler before Close is reached.
        If WriteZennenJidoData(dlg.FileName) Then ShowMessage(Me, メッセージID.Ｉ130_前年度児童名簿ファイルを作成しました)
        Close()

    End Sub


    ''' <summary>
    ''' Closes the form without touching either database.
    ''' </summary>
    Private Sub btnEnd_Click(sender As Object, e As EventArgs) Handles btnEnd.Click
        Close()
    End Sub


    ''' <summary>
    ''' 前年度児童名簿作成
    ''' </summary>
    ''' <param name="strSaveDB"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function WriteZennenJidoData(ByVal strSaveDB As String) As Boolean

        ' DB reads from the source management database; DB2 writes to the newly created target
        ' file.
        Dim DB As ComLib.DB.clsDB
        Dim DB2 As ComLib.DB.clsDB

        ' The result stays False on the early exit below and whenever an exception escapes.
        WriteZennenJidoData = False

        '存在している場合は一旦削除
        If File.Exists(strSaveDB) Then
            ' The user has already approved overwriting in btnInsatsu_Click, so the old file is
            ' removed without asking again before the fresh database is created.
            File.Delete(strSaveDB)
        End If

        '新規ファイル作成
        If Not CreateDataBase(strSaveDB) Then
            'DBの作成に失敗しました
            ShowMessage(Me, メッセージID.Ｅ415_DB作成失敗)
            ' No connection has been opened yet, so returning here needs no cleanup.
            Exit Function
        End If

        DB = New ComLib.DB.clsDB
        DB2 = New ComLib.DB.clsDB
        Try
            ' The source is only read with Fill, so it takes part in no transaction.
            DB.Connect(P_ManagementPass, False)
            DB2.Connect(strSaveDB, False)

            Try
                ' All table creation and every copied row share this single transaction on the
                ' target, so a failure part-way leaves none of them committed.
                DB2.BeginTransaction()

                '②新規ファイルをオープン
                CreateTableM_SEITO_MANAGEMENT(DB2)          '帳票作成データ[M_SEITO_MANAGEMENT]テーブル作成
                CreateTableM_SYSTEM(DB2)                    'システムテーブル
                '前年度データのコピー
                CopyZennenJidoData(DB, DB2)
                ' The commit happens only after the last row is inserted, and only then is the
                ' result set to True.
                DB2.Commit()
                WriteZennenJidoData = True

            Catch ex As Exception
                ' After rolling back, the exception is rethrown, so the caller sees the failure
                ' rather than a False result.
                DB2.RollBack()
                Throw
            End Try
        Finally
            ' Both connections are released on success, on failure, and after a rethrow.
            DB.DisConnect(True)
            DB2.DisConnect(True)
        End Try

    End Function

    ''' <summary>
    ''' 帳票作成データ[M_SEITO_MANAGEMENT]のテーブル作成
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Sub CreateTableM_SEITO_MANAGEMENT(ByVal DB As ComLib.DB.clsDB)

        ' The DDL is built line by line and executed as one statement against the target
        ' connection.
        Dim strSQL As New StringBuilder             'SQL

        Try
            strSQL.AppendLine("CREATE TABLE M_SEITO_MANAGEMENT (")
            strSQL.AppendLine("       ManagementNo NVARCHAR(20)")
            ' Nendo and Nen fall back to 0 when omitted, but every INSERT in CopyZennenJidoData
            ' supplies both explicitly.
            strSQL.AppendLine("      ,Nendo        SMALLINT DEFAULT 0 ")
            strSQL.AppendLine("      ,Nen          TINYINT  DEFAULT 0 ")
            strSQL.AppendLine("      ,Kumi         NVARCHAR(10) ")
            strSQL.AppendLine("      ,MeiboNo      SMALLINT ")
            strSQL.AppendLine("      ,Name         NVARCHAR(40)  ")
            strSQL.AppendLine("      ,Fname        NVARCHAR(48) ")
            strSQL.AppendLine("      ,Sex          NVARCHAR(1) ")
            strSQL.AppendLine("      ,Seinen       SMALLINT ")
            strSQL.AppendLine("      ,Seituki      TINYINT  ")
            strSQL.AppendLine("      ,Seihi        TINYINT ")
            strSQL.AppendLine("      ,Tennen       SMALLINT ")
            strSQL.AppendLine("      ,Tentuki      TINYINT ")
            strSQL.AppendLine("      ,Tenhi        TINYINT ")
            strSQL.AppendLine("      ,Hogo         NVARCHAR(40) ")
            strSQL.AppendLine("      ,Kankei       NVARCHAR(10) ")
            strSQL.AppendLine("      ,Yubin        NVARCHAR(8) ")
            strSQL.AppendLine("      ,Adre         NVARCHAR(100) ")
            strSQL.AppendLine("      ,Tel          NVARCHAR(20) ")
            strSQL.AppendLine("      ,Fax          NVARCHAR(20) ")
            strSQL.AppendLine("      ,Telkin1      NVARCHAR(20) ")
            strSQL.AppendLine("      ,Telkin2      NVARCHAR(20) ")
            strSQL.AppendLine("      ,Renraku      NVARCHAR(20) ")
            strSQL.AppendLine("      ,Family1      NVARCHAR(40) ")
            strSQL.AppendLine("      ,Fkankei1     NVARCHAR(10) ")
            strSQL.AppendLine("      ,Family2      NVARCHAR(40) ")
            strSQL.AppendLine("      ,Fkankei2     NVARCHAR(10) ")
            strSQL.AppendLine("      ,Family3      NVARCHAR(40) ")
            strSQL.AppendLine("      ,Fkankei3     NVARCHAR(10) ")
            strSQL.AppendLine("      ,Family4      NVARCHAR(40) ")
            strSQL.AppendLine("      ,Fkankei4     NVARCHAR(10) ")
            strSQL.AppendLine("      ,Family5      NVARCHAR(40) ")
            strSQL.AppendLine("      ,Fkankei5     NVARCHAR(10) ")
            strSQL.AppendLine("      ,Fmemo        NVARCHAR(144) ")
            strSQL.AppendLine("      ,RenkeiNo     TEXT(20)")
            ' The key is composite. Because the copy selects a single Nendo, two source rows
            ' sharing the same ManagementNo and Nen would collide here, and that failure would
            ' roll back the whole export.
            strSQL.AppendLine("      ,PRIMARY KEY (ManagementNo,Nendo,Nen) ")
            strSQL.AppendLine(")")
            DB.Execute(strSQL.ToString, False)

        Catch ex As Exception
            ' Rethrowing lets WriteZennenJidoData roll back the target transaction.
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' システムテーブル作成
    ''' </summary>
    ''' <param name="DB"></param>
    Private Sub CreateTableM_SYSTEM(ByVal DB As ComLib.DB.clsDB)

        Try
            Dim strSQL As New StringBuilder

            'システムテーブル
            strSQL.AppendLine("CREATE TABLE M_SYSTEM (")
            ' M_SYSTEM holds a single column and receives exactly one row below.
            strSQL.AppendLine("       Nendo        SMALLINT DEFAULT 0 ")
            strSQL.AppendLine(")")

            DB.Execute(strSQL.ToString, False)

            'レコード作成。
            strSQL = New StringBuilder
            strSQL.AppendLine("INSERT INTO M_SYSTEM (")
            strSQL.AppendLine("       Nendo")
            strSQL.AppendLine(") VALUES (")
            ' The current G_Nendo is stored here, not the copied year. For example, with G_Nendo =
            ' 5, M_SYSTEM holds 5 while every copied row carries Nendo 4.
            strSQL.AppendLine("       " & G_Nendo.ToString)
            strSQL.AppendLine(")")

            DB.Execute(strSQL.ToString, False)

        Catch ex As Exception
            ' Any failure in either statement is rethrown so the caller's rollback discards both.
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Reads the previous year's pupils together with their management details from DB1 and writes
    ''' one row per pupil into M_SEITO_MANAGEMENT on DB2, using the caller's open transaction.
    ''' </summary>
    Private Sub CopyZennenJidoData(ByVal DB1 As ComLib.DB.clsDB, ByVal DB2 As ComLib.DB.clsDB)

        Dim strSQL As StringBuilder
        Dim dtb As DataTable
        Dim dr As DataRow


        Try
            strSQL = New StringBuilder
            strSQL.AppendLine("SELECT ")
            strSQL.AppendLine("      A.Nendo")
            strSQL.AppendLine("     ,A.Nen")
            strSQL.AppendLine("     ,A.Kumi")
            strSQL.AppendLine("     ,A.MeiboNo")
            strSQL.AppendLine("     ,A.Name")
            strSQL.AppendLine("     ,A.FName")
            strSQL.AppendLine("     ,A.Sex")
            strSQL.AppendLine("     ,A.ManagementNo")
            strSQL.AppendLine("     ,B.Seinen ")
            strSQL.AppendLine("     ,B.Seituki ")
            strSQL.AppendLine("     ,B.Seihi ")
            strSQL.AppendLine("     ,B.Tennen ")
            strSQL.AppendLine("     ,B.Tentuki ")
            strSQL.AppendLine("     ,B.Tenhi ")
            strSQL.AppendLine("     ,B.Hogo ")
            strSQL.AppendLine("     ,B.Kankei ")
            strSQL.AppendLine("     ,B.Yubin ")
            strSQL.AppendLine("     ,B.Adre ")
            strSQL.AppendLine("     ,B.Tel ")
            strSQL.AppendLine("     ,B.Fax ")
            strSQL.AppendLine("     ,B.Telkin1 ")
            strSQL.AppendLine("     ,B.Telkin2 ")
            strSQL.AppendLine("     ,B.Renraku ")
            strSQL.AppendLine("     ,B.Family1 ")
            strSQL.AppendLine("     ,B.FKankei1 ")
            strSQL.AppendLine("     ,B.Family2 ")
            strSQL.AppendLine("     ,B.FKankei2 ")
            strSQL.AppendLine("     ,B.Family3 ")
            strSQL.AppendLine("     ,B.FKankei3 ")
            strSQL.AppendLine("     ,B.Family4 ")
            strSQL.AppendLine("     ,B.FKankei4 ")
            strSQL.AppendLine("     ,B.Family5 ")
            strSQL.AppendLine("     ,B.FKankei5 ")
            strSQL.AppendLine("     ,B.FMemo ")
            strSQL.AppendLine("     ,B.RenkeiNo ")
            strSQL.AppendLine(" FROM ")
            ' The inner join keeps only pupils whose ManagementNo has a matching D_MANAGEMENT row;
            ' pupils without one are not exported.
            strSQL.AppendLine("      D_JIDO A")
            strSQL.AppendLine(" INNER JOIN ")
            strSQL.AppendLine("      D_MANAGEMENT B ")
            strSQL.AppendLine(" ON ")
            strSQL.AppendLine("      A.ManagementNo = B.ManagementNo ")
            strSQL.AppendLine(" WHERE")
            ' The always-true condition lets each filter be appended uniformly with AND.
            strSQL.AppendLine("      0 = 0 ")
            strSQL.AppendLine(" AND ")
            ' The target year is always one less than the current G_Nendo; with G_Nendo = 5, only
            ' rows with Nendo = 4 are read.
            strSQL.AppendLine("      A.Nendo = " & (G_Nendo - 1).ToString)

            ' The whole result is loaded into memory first. An empty result inserts nothing, and
            ' the caller still commits empty tables and returns True.
            dtb = DB1.Fill(strSQL.ToString)


            ' Each source row becomes one INSERT statement, executed immediately on DB2 inside the
            ' transaction opened by WriteZennenJidoData.
            For Each dr In dtb.Rows

                strSQL = New StringBuilder
                strSQL.AppendLine("INSERT INTO M_SEITO_MANAGEMENT (")
                strSQL.AppendLine("      Nendo ")
                strSQL.AppendLine("     ,Nen ")
                strSQL.AppendLine("     ,Kumi ")
                strSQL.AppendLine("     ,MeiboNo ")
                strSQL.AppendLine("     ,Name ")
                strSQL.AppendLine("     ,FName ")
                strSQL.AppendLine("     ,Sex ")
                strSQL.AppendLine("     ,ManagementNo ")
                strSQL.AppendLine("     ,Seinen ")
                strSQL.AppendLine("     ,Seituki ")
                strSQL.AppendLine("     ,Seihi ")
                strSQL.AppendLine("     ,Tennen ")
                strSQL.AppendLine("     ,Tentuki ")
                strSQL.AppendLine("     ,Tenhi ")
                strSQL.AppendLine("     ,Hogo ")
                strSQL.AppendLine("     ,Kankei ")
                strSQL.AppendLine("     ,Yubin ")
                strSQL.AppendLine("     ,Adre ")
                strSQL.AppendLine("     ,Tel ")
                strSQL.AppendLine("     ,Fax ")
                strSQL.AppendLine("     ,Telkin1 ")
                strSQL.AppendLine("     ,Telkin2 ")
                strSQL.AppendLine("     ,Renraku ")
                strSQL.AppendLine("     ,Family1 ")
                strSQL.AppendLine("     ,FKankei1 ")
                strSQL.AppendLine("     ,Family2 ")
                strSQL.AppendLine("     ,FKankei2 ")
                strSQL.AppendLine("     ,Family3 ")
                strSQL.AppendLine("     ,FKankei3 ")
                strSQL.AppendLine("     ,Family4 ")
                strSQL.AppendLine("     ,FKankei4 ")
                strSQL.AppendLine("     ,Family5 ")
                strSQL.AppendLine("     ,FKankei5 ")
                strSQL.AppendLine("     ,FMemo ")
                strSQL.AppendLine("     ,RenkeiNo ")
                strSQL.AppendLine(") VALUES (")
                ' Each value is converted to text with ToString, passed through gfncNullCnvInt for
                ' numeric columns or gfncNullCnvStr for text columns, and concatenated straight
                ' into the statement. The order of these VALUES lines must therefore match the
                ' column list above exactly.
                strSQL.AppendLine("      " & gfncNullCnvInt(dr("Nendo").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvInt(dr("Nen").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Kumi").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvInt(dr("MeiboNo").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Name").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("FName").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Sex").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("ManagementNo").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvInt(dr("Seinen").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvInt(dr("Seituki").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvInt(dr("Seihi").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvInt(dr("Tennen").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvInt(dr("Tentuki").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvInt(dr("Tenhi").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Hogo").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Kankei").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Yubin").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Adre").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Tel").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Fax").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Telkin1").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Telkin2").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Renraku").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Family1").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("FKankei1").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Family2").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("FKankei2").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Family3").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("FKankei3").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Family4").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("FKankei4").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("Family5").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("FKankei5").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("FMemo").ToString))
                strSQL.AppendLine("     ," & gfncNullCnvStr(dr("RenkeiNo").ToString))
                strSQL.AppendLine(" ) ")

                ' Rows are inserted one at a time, so the first failing row stops the loop.
                DB2.Execute(strSQL.ToString, False)
            Next

        Catch ex As Exception
            ' Rethrowing leaves the rollback to WriteZennenJidoData, so a partial copy is never
            ' committed.
            Throw
        End Try

    End Sub

End Class
