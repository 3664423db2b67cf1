''' <summary>
''' データベースの共通オブジェクト（プログラム全体で１つ）
''' </summary>
Public Module DBGlobal

    ''' <summary>先生のデータベース（GL.Path.P_CURRENTDB など）への接続</summary>
    Public G_DB As New ComLib.DB.clsDB
    ''' <summary>ログイン中の先生の設定</summary>
    Public G_TC As ComTeacher.TC
    ''' <summary>システムマスタ</summary>
    Public G_SY As ComSys.SY

    ''' <summary>データベースの定義ファイル名（ComDB.dll の隣）</summary>
    Public Const SchemaFileName As String = "Schema.sql"

    ''' <summary>
    ''' Schema.sql の「-- @DB 名前」の区画（CURRENT / FIX / TEMPLATE）からデータベースファイルを作る。
    ''' 既にあるファイルは作り直す。フォルダが無ければ作る。
    ''' </summary>
    ''' <param name="strPath">作るデータベースファイル</param>
    ''' <param name="strSection">Schema.sql の区画名</param>
    Public Sub CreateDatabase(ByVal strPath As String, ByVal strSection As String)
        ' The section is read first, so a missing section throws before any folder or file is
        ' created.
        Dim strSql As String = ReadSchemaSection(strSection)

        Dim strDir As String = System.IO.Path.GetDirectoryName(strPath)
        ' A bare file name has an empty directory part, so no folder is created for it.
        If strDir <> "" Then System.IO.Directory.CreateDirectory(strDir)
        ' A False result from CreateDataBase is turned into an IOException that names the path.
        If ComLib.DB.clsDB.CreateDataBase(strPath) = False Then
            Throw New System.IO.IOException("データベースを作成できません: " & strPath)
        End If

        Dim DB As New ComLib.DB.clsDB
        DB.Connect(strPath, False)
        Try
            ' The whole section runs in one transaction. On failure it is rolled back and the
            ' error is rethrown, and the Finally always disconnects.
            DB.BeginTransaction()
            DB.Execute(strSql)
            DB.Commit()
        Catch
            DB.RollBack()
            Throw
        Finally
            DB.DisConnect()
        End Try
    End Sub

    ''' <summary>
    ''' Schema.sql（この dll の隣）から区画の SQL を取り出す。区画が無ければ例外
    ''' </summary>
    Public Function ReadSchemaSection(ByVal strSection As String) As String
        ' Schema.sql is looked up in the folder of the assembly containing DBGlobal.
        Dim strFile As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(GetType(DBGlobal).Assembly.Location), SchemaFileName)
        Dim sb As New System.Text.StringBuilder
        Dim blnIn As Boolean = False
        Dim blnFound As Boolean = False
        For Each strLine As String In System.IO.File.ReadAllLines(strFile, System.Text.Encoding.UTF8)
            If strLine.StartsWith("-- @DB ") Then
                ' Each marker line switches collection on or off. Lines before the first marker
                ' are ignored, and a section name that appears more than once has all its parts
                ' joined. Substring(7) skips the seven characters of "-- @DB ".
                blnIn = (strLine.Substring(7).Trim() = strSection)
                blnFound = blnFound OrElse blnIn
            ElseIf blnIn Then
                sb.AppendLine(strLine)
            End If
        Next
        ' A marker with no lines after it still counts as found and returns an empty string.
        If Not blnFound Then Throw New ArgumentException("Schema.sql に区画がありません: " & strSection)
        Return sb.ToString()
    End Function

End Module

''' <summary>
''' 教科（clsCst.教科コード と同じ値）
''' </summary>
Public Enum Subject
    外国語活動 = ComShare.CS.clsCst.教科コード.外国語活動
End Enum
