' Wraps one System.Data.SQLite connection per instance, together with at most one open transaction
' and an exclusively held ".lck" file beside the database, and builds on it routines that check,
' copy, empty and update database files. Callers Connect (optionally locking), BeginTransaction,
' run Fill or Execute, then Commit or RollBack, DisConnect and finally Unlock, because
' disconnecting keeps the lock. When the local database is opened in LAN local-copy mode, S_DB
' holds a second instance: Commit, RollBack and DisConnect cascade to it, and Execute or
' ExecuteServer connect it on first use to the original database. The shared copy helpers read
' rows from a source instance with Fill and replay them into a destination as literal INSERT
' statements, filtered by subqueries built from G_TeacherId, while DeleteData removes the same row
' sets.
Option Strict Off
Imports System.Data.SQLite
Imports ComShare
Imports ComShare.CS
Imports ComShare.clsUtil

Namespace DB
''' <summary>
''' Every instance owns its own connection, transaction and lock, so copy routines open two
''' instances, one per file, and pass both to the shared helpers.
''' </summary>
Public Class clsDB

#Region "プロパティ"

    ''' <summary>
    ''' データベースの状態を表す定数
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum チェック結果
        正常
        破損
        アクセス権なし
        内部エラー
        エラー
        ログインNo誤り
        年度誤り
        別年度フォルダにコピー
        年度ファイル不整合
        空ファイル
        古いバージョン
        新しいバージョン
    End Enum

    ''' <summary>
    ''' Companion instance for the original database. Connect creates it, unconnected, only for the
    ''' local database in local-copy mode; otherwise it stays Nothing. Each cascade below acts on it
    ''' only while its IsConnected is True.
    ''' </summary>
    Public S_DB As clsDB = Nothing
    ''' <summary>
    ''' True for every connection except the local database in LAN mode, and recomputed on each
    ''' Connect. Only while it is False do Execute with blnServer and ExecuteServer send statements
    ''' to S_DB.
    ''' </summary>
    Private _ServerDB As Boolean = False    ''ローカルコピーするか否か
    Private _SleepTime As Integer = 500
    ''' <summary>
    ''' Nothing means not connected, which is all IsConnected tests. Fill and Execute dereference it
    ''' directly, so they need Connect first.
    ''' </summary>
    Private _CNSL As SQLiteConnection = Nothing
    ''' <summary>
    ''' The single open transaction. BeginTransaction does nothing while it is set, and Commit and
    ''' RollBack dispose it and set it back to Nothing. Fill and Execute attach it to every command,
    ''' so reads see this instance's uncommitted writes.
    ''' </summary>
    Private _TransSL As SQLiteTransaction
    ''' <summary>
    ''' Held open with FileShare.None while this instance owns the lock. DisConnect leaves it alone;
    ''' only Unlock closes it.
    ''' </summary>
    Private _LockFile As System.IO.FileStream = Nothing

    Public Property 読込時に年度を無視 As Boolean = False

#End Region

#Region "イベント"
    ''' <summary>
    ''' Raised by the instance DeleteData after each table of the Jido, Syuuan_Jido, Tuchi, Syuuan,
    ''' Class and Sensei lists, so a listener can count progress. The Syuuan_Zenko loop raises
    ''' nothing.
    ''' </summary>
    Public Event StepEnd()
#End Region

#Region "関数"

    ''' <summary>
    ''' [Get]DB接続
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Connect()
        Try
            ' Opens the current database path without a lock. The Catch only rethrows, so the
            ' caller sees the original exception.
            Connect(GL.Path.P_CURRENTDB)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' [Get]DB接続
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Connect(ByVal DBPass As String, Optional blnLock As Boolean = False)
        ' The two-argument form always passes False as the middle flag and forwards the lock
        ' choice unchanged.
        Connect(DBPass, False, blnLock)
    End Sub

    ''' <summary>
    ''' Opens DBPass into _CNSL. With blnLock the lock file is taken first and stays held after
    ''' DisConnect until Unlock is called.
    ''' </summary>
    Public Sub Connect(ByVal DBPass As String, ByVal prmCE As Boolean, ByVal blnLock As Boolean)
        ' A missing file is reported as clsNetworkErrorExp before any lock is taken or connection
        ' opened, so nothing needs undoing when it throws.
        If System.IO.File.Exists(DBPass) = False Then
            Throw New ComShare.Exp.clsNetworkErrorExp("ネットワークに接続されていません。" & vbCrLf & "LANケーブルが抜けていないかご確認ください。")
        End If
        ' Lock retries every 100 ms until it can open the lock file exclusively, so this call can
        ' wait without limit while another holder keeps it.
        If blnLock Then
            ''lockファイルを作成
            Lock(DBPass)
        End If

        ' This is decided before the path is rewritten below, so the comparison with P_LOCALDB
        ' uses the path exactly as passed. Example: with P_LanDBFlg True and DBPass equal to
        ' P_LOCALDB it becomes False; any other path leaves it True.
        _ServerDB = True
        If GL.Path.P_LanDBFlg AndAlso DBPass = GL.Path.P_LOCALDB Then
            _ServerDB = False
        End If

        Dim strConn As String
        Try
            ' A path beginning with two backslashes gets two more, so "\\srv\d\a.db" goes into the
            ' connection string as "\\\\srv\d\a.db". CheckConnect, CheckDB and CreateDataBase
            ' rewrite paths the same way, so all of them address the file alike.
            If DBPass.StartsWith("\\") Then
                DBPass = "\\" & DBPass
            End If
            ' Journal Mode=Off and Synchronous=Off turn off SQLite's rollback journal and its sync
            ' waits. PasswordOption adds "Password=...;" only when a password is configured, and
            ' BusyTimeout sets how long a busy database is waited for before an error.
            ' CheckConnect and CheckDB build the same string, so a change here belongs there too.
            strConn = "data source=" & DBPass & ";Version=3;Journal Mode=Off;Synchronous=Off;" & PasswordOption() & "BusyTimeout=300000"
            _CNSL = New SQLiteConnection(strConn)
            ' An exception from Open is rethrown unchanged, and a lock taken above stays held on
            ' that path until Unlock.
            _CNSL.Open()
        Catch ex As Exception
            '例外処理
            Throw
        End Try

        ''ローカルコピーの場合にはローカルDB接続処理
        If _ServerDB = False Then
            ' The companion is created only when G_LocalCopyMode is also set, on top of the LAN
            ' flag and the local path. It starts marked as a server connection; its own Connect
            ' later recomputes that flag from the path it opens.
            If GL.Path.P_LanDBFlg AndAlso
               GL.clsGlobal.G_LocalCopyMode AndAlso
               DBPass = GL.Path.P_LOCALDB Then
                ' The new instance has no connection yet. Execute with blnServer or ExecuteServer
                ' connects it to P_ORIGINALDB and begins a transaction on it on first use.
                S_DB = New clsDB
                S_DB._ServerDB = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Probes whether the current database can be opened. It returns False when the file is missing
    ''' or Open throws, and True after a successful open and close, with _CNSL left Nothing on
    ''' success. It takes no lock and starts no transaction.
    ''' </summary>
    Public Function CheckConnect() As Boolean
        If System.IO.File.Exists(GL.Path.P_CURRENTDB) = False Then
            Return False
        End If

        Dim strConn As String

        Dim DBPass As String = GL.Path.P_CURRENTDB
        If DBPass.StartsWith("\\") Then
            DBPass = "\\" & DBPass
        End If
        strConn = "data source=" & DBPass & ";Version=3;Journal Mode=Off;Synchronous=Off;" & PasswordOption() & "BusyTimeout=300000"
        ' Built the same way as in Connect, including the backslash doubling and the password
        ' option, so the probe opens the file exactly as Connect would.
        _CNSL = New SQLiteConnection(strConn)

        Try
            _CNSL.Open()
            _CNSL.Close()
            _CNSL = Nothing
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Classifies a database file as a チェック結果 value by opening it, starting and rolling back a
    ''' transaction, and checking the read-only attribute. A missing file throws clsNetworkErrorExp,
    ''' and SQLite errors other than the ones mapped below are rethrown. With LockFlag set, each
    ''' mapped problem releases the lock before returning, but a result of 正常 returns with the lock
    ''' still held, so the caller must Unlock.
    ''' </summary>
    Public Function CheckDB(ByVal DBPass As String, ByVal LockFlag As Boolean) As チェック結果
        Dim strDBPass As String
        Dim strConn As String

        If System.IO.File.Exists(DBPass) = False Then
            Throw New ComShare.Exp.clsNetworkErrorExp("ネットワークに接続されていません。" & vbCrLf & "LANケーブルが抜けていないかご確認ください。")
        End If

        If LockFlag Then
            ''lockファイルを作成
            Lock(DBPass)
        End If

        ' Stays 正常 unless one of the branches below replaces it. Only 正常, アクセス権なし, 破損 and 内部エラー
        ' are returned here.
        Dim ReturnCode As チェック結果 = チェック結果.正常

        Try
            '' USBメモリ上（読み取り専用）のDBを作成すると「無効なファイル名です。」という例外が発生する為、対応
            strDBPass = DBPass
            If DBPass.StartsWith("\\") Then
                DBPass = "\\" & DBPass
            End If
            strConn = "data source=" & DBPass & ";Version=3;Journal Mode=Off;Synchronous=Off;" & PasswordOption() & "BusyTimeout=300000"
            _CNSL = New SQLiteConnection(strConn)

            Try
                '' DB接続してトランザクションを開始～終了
                _CNSL.Open()
                ' Opening a SQLite connection need not read the file. Beginning and rolling back a
                ' transaction makes the library touch it, so permission problems and damage
                ' surface here as a SQLiteException for the Catch below to sort.
                BeginTransaction()
                RollBack()
                ' Closes the probe connection before the attribute check. DisConnect keeps the
                ' lock file open.
                DisConnect(True)

                '' 書込み権なしのチェック（CEはFileInfo.IsReadOnlyで制御）
                Dim strFInfo As New System.IO.FileInfo(strDBPass)
                ' A file marked read-only on disk is reported as アクセス権なし even though the rollback
                ' above succeeded.
                If strFInfo.IsReadOnly Then
                    ReturnCode = チェック結果.アクセス権なし
                    Unlock()
                    ' Exit Try leaves the inner block; the outer Finally still clears _CNSL, and
                    ' the function returns ReturnCode.
                    Exit Try ''処理を無事に抜けた場合は戻り値で制御する
                End If

            Catch ex As SQLiteException
                ' Maps SQLite result codes: CantOpen or ReadOnly give アクセス権なし, IoErr or Corrupt
                ' give 破損, and the raw code 25118 gives 内部エラー. Any other code releases the lock
                ' and is rethrown to the caller.
                If ex.ResultCode = SQLiteErrorCode.CantOpen OrElse
                   ex.ResultCode = SQLiteErrorCode.ReadOnly Then
                    '' 書込み権なしのチェック
                    ReturnCode = チェック結果.アクセス権なし
                    Unlock()
                    Exit Try ''処理を無事に抜けた場合は戻り値で制御する
                ElseIf ex.ResultCode = SQLiteErrorCode.IoErr OrElse
                       ex.ResultCode = SQLiteErrorCode.Corrupt Then
                    '' ファイルの破損チェック（DB接続時のエラーを利用）
                    ReturnCode = チェック結果.破損
                    Unlock()
                    Exit Try ''処理を無事に抜けた場合は戻り値で制御する
                ElseIf CInt(ex.ResultCode) = 25118 Then
                    ReturnCode = チェック結果.内部エラー
                    Unlock()
                    Exit Try ''処理を無事に抜けた場合は戻り値で制御する
                Else
                    Unlock()
                    Throw
                End If
            End Try

        Catch ex As Exception
            Throw
        Finally
            ' Runs on every exit, including a rethrow, so the instance always ends this call with
            ' no connection object.
            _CNSL = Nothing
        End Try

        Return ReturnCode
    End Function

    ''' <summary>
    ''' Chooses whether to lock. The lock is used only when FileIsCE reports True for DBPass and
    ''' DBPass equals the configured database path, which is P_LanDBPass in LAN mode and P_DBPass
    ''' otherwise. Any other path is checked without the lock file.
    ''' </summary>
    Public Function CheckDB(ByVal DBPass As String) As チェック結果
        Dim flg As Boolean = False
        If ComShare.clsUtil.FileIsCE(DBPass) Then
            If GL.Path.P_LanDBFlg Then
                If GL.Path.P_LanDBPass = DBPass Then
                    flg = True
                End If
            Else
                If GL.Path.P_DBPass = DBPass Then
                    flg = True
                End If
            End If
        End If

        Return CheckDB(DBPass, flg)
    End Function

    ''' <summary>
    ''' [Get]DB切断
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DisConnect(Optional ByVal prmUnlock As Boolean = True)
        ' Closes and disposes the connection and clears _CNSL, then disconnects the companion if
        ' it is connected. A second call does nothing because _CNSL is already Nothing. The lock
        ' file is not touched here, so Unlock must follow separately.
        Dim ex As Exception
        If _CNSL Is Nothing Then
        Else
            Try
                _CNSL.Close()
                _CNSL.Dispose()
                _CNSL = Nothing
            Catch ex
                Throw
            End Try

            ''ローカルコピーの場合にはローカルDB切断処理
            If Not S_DB Is Nothing Then
                If S_DB.IsConnected() Then
                    S_DB.DisConnect()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    '''トランザクション開始
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub BeginTransaction()
        ' With a transaction already open this does nothing, so nested Begin calls share the outer
        ' transaction and the first Commit or RollBack ends it for all of them. It needs _CNSL
        ' open.
        If IsNothing(_TransSL) = True Then _
            _TransSL = _CNSL.BeginTransaction
    End Sub

    ''' <summary>
    '''トランザクション中止
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RollBack()
        ' After rollback the transaction is disposed and cleared, so the next BeginTransaction
        ' starts a new one. Calling RollBack with none open only cascades to the companion.
        If _TransSL Is Nothing = False Then
            _TransSL.Rollback()
            _TransSL.Dispose()
            _TransSL = Nothing
        End If

        ''ローカルコピーの場合にはローカルDBのロールバック
        If Not S_DB Is Nothing Then
            ' The companion is rolled back as long as it is connected, even when this instance had
            ' no transaction open.
            If S_DB.IsConnected() Then
                S_DB.RollBack()
            End If
        End If
    End Sub

    ''' <summary>
    '''トランザクション確定
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Commit()
        ' Commits and clears the local transaction first, then commits the companion. If the local
        ' commit throws, the companion is not reached and keeps its transaction open.
        If _TransSL Is Nothing = False Then
            _TransSL.Commit()
            _TransSL.Dispose()
            _TransSL = Nothing
        End If

        ''ローカルコピーの場合にはローカルDBのコミット
        If Not S_DB Is Nothing Then
            If S_DB.IsConnected() Then
                S_DB.Commit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' SELECT（引数は必須、return=0件でデータなし）
    ''' </summary>
    ''' <param name="sSql"></param>
    ''' <returns>データ(DataTable)</returns>
    ''' <remarks></remarks>
    Public Function Fill(ByVal sSql As String) As DataTable
        ' Builds a command on the open connection inside the current transaction, fills a new
        ' DataTable and returns it. A query with no rows returns a table with zero rows, not
        ' Nothing. On failure the SQL and message go to outSqlError before the exception is
        ' rethrown, and the Finally disposes the adapter and command either way.
        Dim cm As SQLiteCommand = _CNSL.CreateCommand
        Dim da As SQLiteDataAdapter = Nothing
        Try
            cm.CommandText = sSql
            cm.Transaction = _TransSL
            da = New SQLiteDataAdapter(cm)
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        Catch ex As Exception
            outSqlError(sSql, ex.Message)
            Throw
        Finally
            If da Is Nothing = False Then
                da.Dispose()
            End If

            If cm Is Nothing = False Then
                cm.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' [Get]DB実行
    ''' </summary>
    ''' <param name="sSql">SQL文</param>
    ''' <returns>更新件数</returns>
    ''' <remarks></remarks>
    Public Function Execute(ByVal sSql As String, Optional ByVal blnServer As Boolean = False) As Integer
        ' Runs sSql on this connection in the current transaction and returns ExecuteNonQuery's
        ' count. With blnServer set on a local-copy connection, the same text is then run on the
        ' companion, which is connected to P_ORIGINALDB and given its own transaction on first
        ' use. Commit or RollBack on this instance then passes on to that transaction.
        Dim intUpdCnt As Integer = 0
        Dim cm As SQLiteCommand = _CNSL.CreateCommand

        ''データのINSERT/UPDATE
        Try
            cm.CommandText = sSql
            cm.Transaction = _TransSL
            intUpdCnt = cm.ExecuteNonQuery()
        Catch ex As Exception
            outSqlError(sSql, ex.Message)
            Throw
        Finally
            If cm Is Nothing = False Then
                cm.Dispose()
            End If
        End Try

        ''ローカルコピーの場合にはサーバー側のDBを更新
        If _ServerDB = False AndAlso blnServer AndAlso Not S_DB Is Nothing Then
            ' Reached only after the local statement succeeded, since a failure above rethrows.
            ' The count from the companion is discarded, and the local count is returned.
            If S_DB.IsConnected() = False Then
                S_DB.Connect(GL.Path.P_ORIGINALDB)   ''サーバー側接続
                S_DB.BeginTransaction()
            End If

            S_DB.Execute(sSql)
        End If

        ''INSERT/UPDATE 実行数を返す
        Return intUpdCnt
    End Function

    ''' <summary>
    ''' SELECT（値は SQL の @名前 へパラメータで渡す）。開いているトランザクションで読む。
    ''' </summary>
    Public Function Fill(ByVal sSql As String, ByVal prms As IDictionary(Of String, Object)) As DataTable
        ' Binds each dictionary entry with AddWithValue, so the keys must match the parameter
        ' names in sSql; an empty dictionary runs the SQL as written. The Using blocks dispose the
        ' adapter and command on every exit, including the rethrow after outSqlError.
        Using cm As SQLiteCommand = _CNSL.CreateCommand
            cm.CommandText = sSql
            cm.Transaction = _TransSL
            For Each kv In prms
                cm.Parameters.AddWithValue(kv.Key, kv.Value)
            Next
            Try
                Using da As New SQLiteDataAdapter(cm)
                    Dim dt As New DataTable
                    da.Fill(dt)
                    Return dt
                End Using
            Catch ex As Exception
                outSqlError(sSql, ex.Message)
                Throw
            End Try
        End Using
    End Function

    ''' <summary>
    ''' INSERT/UPDATE/DELETE（値は SQL の @名前 へパラメータで渡す）。更新件数を返す。
    ''' </summary>
    Public Function Execute(ByVal sSql As String, ByVal prms As IDictionary(Of String, Object)) As Integer
        ' Binds parameters the same way as the parameterised Fill. Unlike the string overload, it
        ' never forwards to the companion, even on a local-copy connection.
        Using cm As SQLiteCommand = _CNSL.CreateCommand
            cm.CommandText = sSql
            cm.Transaction = _TransSL
            For Each kv In prms
                cm.Parameters.AddWithValue(kv.Key, kv.Value)
            Next
            Try
                Return cm.ExecuteNonQuery()
            Catch ex As Exception
                outSqlError(sSql, ex.Message)
                Throw
            End Try
        End Using
    End Function

    ''' <summary>
    ''' [Get]ServerDB実行
    ''' </summary>
    ''' <param name="strSql">SQL文</param>
    ''' <returns>更新件数</returns>
    ''' <remarks></remarks>
    Public Function ExecuteServer(ByVal strSql As String) As Integer
        ' On a local-copy connection with a companion, sends strSql to the original database,
        ' connecting the companion and beginning its transaction on first use; the local database
        ' is not changed in that case. Otherwise the statement runs on this connection. Example:
        ' connected to P_LOCALDB in local-copy mode, an UPDATE goes only to P_ORIGINALDB.
        Dim intUpdCnt As Integer = 0
        If _ServerDB = False AndAlso S_DB Is Nothing = False Then
            If S_DB.IsConnected() = False Then
                S_DB.Connect(GL.Path.P_ORIGINALDB)   ''サーバー側接続
                S_DB.BeginTransaction()
            End If

            intUpdCnt = S_DB.Execute(strSql)
        Else
            intUpdCnt = Me.Execute(strSql)
        End If

        Return intUpdCnt
    End Function

    ''' <summary>
    ''' データ移行前チェック：SELECT（引数は必須、null=0件でデータなし）
    ''' </summary>
    ''' <returns>不足するテーブル（正常=null）</returns>
    ''' <remarks></remarks>
    Public Function FillCheck() As String
        ' Runs one SELECT per table over six table lists in a fixed order. It returns the name of
        ' the first table whose query reports Corrupt, or String.Empty when every query runs;
        ' other errors are rethrown by the one-argument FillCheck. The Syuuan and Sensei lists
        ' filter by TeacherId, the Class list by ClassIdSql, and the Syuuan_Jido, Jido and Tuchi
        ' lists by JidoIdSql.
        For Each strTableName In clsCst.C_Tables_Syuuan
            Dim TableName As String = strTableName
            If FillCheck("SELECT * FROM " & TableName & " WHERE TeacherId = " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId)) = False Then
                Return TableName
            End If
        Next

        For Each strTableName In clsCst.C_Tables_Syuuan_Jido
            Dim TableName As String = strTableName
            If FillCheck("SELECT * FROM " & TableName & " WHERE JidoId IN (" & JidoIdSql() & ")") = False Then
                Return TableName
            End If
        Next

        For Each strTableName In clsCst.C_Tables_Sensei
            Dim TableName As String = strTableName
            ' These two tables are matched on SyoshikiMei against the teacher id instead of
            ' TeacherId. CopyTable and DeleteData use the same split, so all three stay in step
            ' only if changed together.
            If strTableName = "M_GAKUSYU_YOSU_SAVE" OrElse strTableName = "M_GAKUSYU_YOSU_SUBJECT_SAVE" Then
                If FillCheck("SELECT * FROM " & TableName & " WHERE SyoshikiMei = " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId)) = False Then
                    Return TableName
                End If
            Else
                If FillCheck("SELECT * FROM " & TableName & " WHERE TeacherId = " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId)) = False Then
                    Return TableName
                End If
            End If
        Next

        For Each strTableName In clsCst.C_Tables_Class
            Dim TableName As String = strTableName
            If FillCheck("SELECT * FROM " & TableName & " WHERE ClassId IN (" & ClassIdSql() & ")") = False Then
                Return TableName
            End If
        Next

        For Each strTableName In clsCst.C_Tables_Jido
            Dim TableName As String = strTableName
            If FillCheck("SELECT * FROM " & TableName & " WHERE JidoId IN (" & JidoIdSql() & ")") = False Then
                Return TableName
            End If
        Next

        For Each strTableName In clsCst.C_Tables_Tuchi
            Dim TableName As String = strTableName
            If FillCheck("SELECT * FROM " & TableName & " WHERE JidoId IN (" & JidoIdSql() & ")") = False Then
                Return TableName
            End If
        Next

        Return String.Empty
    End Function

    ''' <summary>
    ''' データ移行前チェック：SELECT（引数は必須、true=OK）
    ''' </summary>
    ''' <param name="strSql">SQL文</param>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    Public Function FillCheck(ByVal strSql As String) As Boolean
        ' Runs strSql and discards the rows. It returns True when the query completes and False
        ' only for SQLiteErrorCode.Corrupt. Any other error is logged with outSqlError and
        ' rethrown, and the Finally disposes the adapter and command on every path.
        Dim cm As SQLiteCommand = _CNSL.CreateCommand
        Dim da As SQLiteDataAdapter = Nothing
        Dim rtnflg As Boolean = False

        Try
            cm.CommandText = strSql
            cm.Transaction = _TransSL
            da = New SQLiteDataAdapter(cm)
            Using dst As New DataTable
                da.Fill(dst)
            End Using

            rtnflg = True
        Catch ex As SQLiteException
            ' Returning from inside the Catch still runs the Finally, so the command is disposed.
            ' No outSqlError entry is written for this case.
            If ex.ResultCode = SQLiteErrorCode.Corrupt Then Return False
            outSqlError(strSql, ex.Message)
            Throw
        Catch ex As Exception
            outSqlError(strSql, ex.Message)
            Throw
        Finally
            If da Is Nothing = False Then
                da.Dispose()
            End If

            If cm Is Nothing = False Then
                cm.Dispose()
            End If
        End Try

        Return rtnflg
    End Function

    ''' <summary>
    ''' データ移行前チェック：接続済み判定
    ''' </summary>
    ''' <returns>チェック結果</returns>
    ''' <remarks>接続オブジェクトの有無で判定</remarks>
    Public Function IsConnected() As Boolean
        ' True whenever a connection object exists. DisConnect, the CheckDB Finally and a
        ' successful CheckConnect are what set it back to Nothing.
        If _CNSL Is Nothing = False Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns False unconditionally, so every IsCE test in this class takes its SQLite branch:
    ''' SQLITE_MASTER lookups, dates written as yyyyMMdd and Booleans written as 1 or 0.
    ''' </summary>
    Public Function IsCE() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' テーブルの存在判定
    ''' </summary>
    ''' <param name="strTable">テーブル名</param>
    ''' <returns>存在する=True</returns>
    ''' <remarks></remarks>
    Public Function IsExist(ByVal strTable As String) As Boolean
        ' Counts SQLITE_MASTER entries of type 'table' with exactly this name, so a view or index
        ' of that name yields 0 and False. The name is placed inside quotes as given, so it must
        ' not contain a single quote.
        Dim sql As New System.Text.StringBuilder
        If IsCE() Then
            With sql
                .AppendLine("SELECT COUNT(*) AS DATA_COUNT ")
                .AppendLine("FROM INFORMATION_SCHEMA.TABLES ")
                .AppendLine("WHERE ")
                .AppendLine("    TABLE_NAME = '" & strTable & "' AND TABLE_TYPE = 'TABLE'")
            End With
        Else
            With sql
                .AppendLine("SELECT COUNT(*) AS DATA_COUNT ")
                .AppendLine("FROM SQLITE_MASTER ")
                .AppendLine("WHERE ")
                .AppendLine("    NAME = '" & strTable & "' AND TYPE = 'table'")
            End With
        End If

        Using dt As DataTable = Fill(sql.ToString)
            ' COUNT(*) always returns exactly one row, so Rows(0) exists even when the table is
            ' absent.
            If CInt(dt.Rows(0)("DATA_COUNT").ToString) = 0 Then
                Return False
            End If
        End Using

        Return True
    End Function

    ''' <summary>
    ''' カラムの存在判定
    ''' </summary>
    ''' <param name="strTable">テーブル名</param>
    ''' <param name="strColumn">カラム名</param>
    ''' <returns>存在する=True</returns>
    ''' <remarks></remarks>
    Public Function IsExistColumn(ByVal strTable As String, ByVal strColumn As String) As Boolean
        ' Returns False when the table itself is missing. Otherwise it searches the table's stored
        ' CREATE TABLE text with LIKE, which is a substring match that ignores ASCII case.
        ' Example: for strColumn "Nendo", a definition containing "NendoCode" or "nendo" anywhere
        ' also gives True.
        If IsExist(strTable) = False Then
            Return False
        Else
            Dim sql As New System.Text.StringBuilder
            If IsCE() Then
                With sql
                    .AppendLine(" SELECT")
                    .AppendLine("    COLUMN_NAME")
                    .AppendLine(" FROM")
                    .AppendLine("    INFORMATION_SCHEMA.COLUMNS")
                    .AppendLine(" WHERE")
                    .AppendLine("    0 = 0")
                    .AppendLine(" AND")
                    .AppendLine("    TABLE_NAME = '" & strTable & "'")
                    .AppendLine(" AND")
                    .AppendLine("    COLUMN_NAME = '" & strColumn & "'")
                End With
            Else
                With sql
                    .AppendLine(" SELECT")
                    .AppendLine("    SQL")
                    .AppendLine(" FROM")
                    .AppendLine("    SQLITE_MASTER")
                    .AppendLine(" WHERE")
                    .AppendLine("    0 = 0")
                    .AppendLine(" AND")
                    .AppendLine("    TYPE = 'table'")
                    .AppendLine(" AND")
                    .AppendLine("    NAME = '" & strTable & "'")
                    .AppendLine(" AND")
                    .AppendLine("    SQL LIKE '%" & strColumn & "%'")
                End With
            End If

            Using dt As DataTable = Fill(sql.ToString)
                ' Any matching master row counts as the column being found; the SQL text itself is
                ' not inspected further.
                If dt.Rows.Count > 0 Then
                    Return True
                End If
            End Using

            Return False
        End If
    End Function

    ''' <summary>
    ''' lockファイルの作成（作成できるまで待機）
    ''' </summary>
    ''' <param name="DBPass">DBのパス</param>
    ''' <remarks></remarks>
    Public Sub Lock(ByVal DBPass As String)
        ' Does nothing when this instance already holds a lock, so repeated calls do not block.
        ' Otherwise it opens the folder's "<name without extension>.lck" file with FileShare.None,
        ' for example C:\d\x.lck for C:\d\x.db, retrying every 100 ms with no limit until no other
        ' process or instance has it open.
        If Not _LockFile Is Nothing Then
        Else
            Dim strLockFile As String = String.Empty
            strLockFile = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(DBPass), System.IO.Path.GetFileNameWithoutExtension(DBPass) & ".lck")

            Do While True
                Try
                    ' OpenOrCreate reuses a lock file left on disk. Holding the file open is what
                    ' counts, not whether it exists, and Unlock never deletes it.
                    _LockFile = New System.IO.FileStream(strLockFile, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write, System.IO.FileShare.None)
                Catch ex As Exception
                    System.Threading.Thread.Sleep(100)
                    Continue Do
                End Try
                Exit Sub
            Loop
        End If
    End Sub

    ''' <summary>
    ''' lockファイルの解放
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Unlock()
        ' Closes the stream so that a waiting Lock elsewhere can open the file; the .lck file
        ' itself stays on disk. A call without a held lock does nothing.
        If _LockFile Is Nothing Then
        Else
            _LockFile.Close()
            _LockFile = Nothing
        End If
    End Sub

    ''' <summary>
    ''' データベースのパスワード（設定 DBPassword、無ければ空＝暗号化なし）
    ''' </summary>
    Private Shared Function DBPassword() As String
        ' A missing DBPassword key gives Nothing from AppSettings, which If turns into
        ' String.Empty; connections then carry no password.
        Return If(System.Configuration.ConfigurationManager.AppSettings("DBPassword"), String.Empty)
    End Function

    ''' <summary>
    ''' 接続文字列のパスワード指定（パスワードが空なら付けない）
    ''' </summary>
    Private Shared Function PasswordOption() As String
        ' Example: a configured value abc gives "Password=abc;", which sits just before
        ' BusyTimeout in the connection strings, and an empty value adds nothing. CreateDataBase
        ' sets the same value with ChangePassword, so the files it creates open with these
        ' strings.
        Return If(DBPassword() = "", "", "Password=" & DBPassword() & ";")
    End Function

    ''' <summary>
    ''' DBのバージョン取得
    ''' </summary>
    ''' <returns>バージョン(String)</returns>
    ''' <remarks></remarks>
    Public Function GetVersion() As String
        ' Returns the SQLite library's version string from the open connection, not anything
        ' stored in the database file. It needs Connect first.
        Dim strVersion As String = _CNSL.ServerVersion
        Return strVersion
    End Function

    ''' <summary>
    ''' Creates an empty database file at prmDBName, deleting any existing file first, so that
    ''' file's contents are lost. Opening a path that does not exist makes SQLite create it, and
    ''' ChangePassword then applies the configured password. Exceptions inside the Try return False,
    ''' but one from File.Delete, which runs before the Try, reaches the caller.
    ''' </summary>
    Public Shared Function CreateDataBase(ByVal prmDBName As String) As Boolean
        If System.IO.File.Exists(prmDBName) Then
            System.IO.File.Delete(prmDBName)
        End If

        Dim blnRet As Boolean = True
        Dim connection As New SQLiteConnection()
        If prmDBName.StartsWith("\\") Then
            prmDBName = "\\" & prmDBName
        End If
        Try
            connection.ConnectionString = "Data Source=" & prmDBName & ";Version=3;Journal Mode=Off;Synchronous=Off;"
            connection.Open()
            If DBPassword() <> "" Then connection.ChangePassword(DBPassword())
            connection.Close()
            connection.Dispose()
        Catch ex As Exception
            blnRet = False
        End Try

        Return blnRet
    End Function

    ''' <summary>
    ''' Copies every table from prmSrcDB into prmDstDB with CopyAllTable, and FileIsCE on the source
    ''' picks the direction. In the first branch a missing destination is created and its tables
    ''' built from the source, or an existing one has each table emptied; the source is locked
    ''' during the copy, and afterwards the destination's access and write times are set one second
    ''' past the source's write time. In the second branch the destination must already exist, or
    ''' False is returned; it is locked, emptied and refilled. True is returned after either copy
    ''' completes.
    ''' </summary>
    Public Shared Function ExchangeDatabase(ByVal prmSrcDB As String, ByVal prmDstDB As String) As Boolean
        If clsUtil.FileIsCE(prmSrcDB) Then
            ''【旧】着脱サーバー⇒ローカルDB
            Dim blnNewFlg As Boolean = False
            ' blnNewFlg records that the file was just created, which tells CopyAllTable to run
            ' CREATE TABLE for each source table instead of DELETE.
            If System.IO.File.Exists(prmDstDB) = False Then
                CreateDataBase(prmDstDB)
                blnNewFlg = True
            End If

            Dim DB1 As New clsDB
            Dim DB2 As New clsDB

            ' The source is locked in this direction; the destination is not. DisConnect keeps the
            ' lock, so it is released here, also when the copy fails.
            DB1.Connect(prmSrcDB, True, True)
            Try
                DB2.Connect(prmDstDB, False, False)
                ' Only the destination gets a transaction, so all its deletes and inserts commit
                ' together at DB2.Commit; the source is only read.
                DB2.BeginTransaction()
                CopyAllTable(DB1, DB2, blnNewFlg)
                DB2.Commit()
                DB1.DisConnect()
                DB2.DisConnect()
            Finally
                DB1.Unlock()
            End Try

            Dim dtmCopyTime As DateTime = System.IO.File.GetLastWriteTime(prmSrcDB)
            ' Example: a source last written at 10:15:30 gives the destination 10:15:31 for both
            ' times, so the destination compares as written after the source.
            dtmCopyTime = DateAdd(DateInterval.Second, 1.0, dtmCopyTime)

            System.IO.File.SetLastAccessTime(prmDstDB, dtmCopyTime)
            System.IO.File.SetLastWriteTime(prmDstDB, dtmCopyTime)
        Else
            ''【新】ローカルDB⇒着脱サーバー
            If System.IO.File.Exists(prmDstDB) = False Then
                ' Nothing is created in this direction. False is the only failure result this
                ' function returns without an exception.
                Return False
            End If

            Dim DB1 As New clsDB
            Dim DB2 As New clsDB

            DB1.Connect(prmSrcDB, False, False)
            ' The destination stays locked while it is emptied and refilled, and is unlocked after,
            ' also when the copy fails.
            DB2.Connect(prmDstDB, True, True)
            Try
                DB2.BeginTransaction()
                ' False makes CopyAllTable delete every row of each source table name in the
                ' destination before copying, so the destination must already contain every table
                ' the source has.
                CopyAllTable(DB1, DB2, False)
                DB2.Commit()
                DB1.DisConnect()
                DB2.DisConnect()
            Finally
                DB2.Unlock()
            End Try
        End If

        Return True
    End Function

    ''' <summary>
    ''' Copies the current teacher's data, selected by G_TeacherId, from prmSrcDB to prmDstDB list
    ''' by list. With prmCreateTable False, the destination first loses the rows DeleteData(False)
    ''' selects, and its tables must already exist. With True, each table is created from the source
    ''' definition before its rows are copied, and the fixed tables at the end are added in full.
    ''' The filter subqueries run against the source, because DataCopy executes the SELECT there.
    ''' </summary>
    Public Shared Sub CopyTable(ByVal prmSrcDB As clsDB, ByVal prmDstDB As clsDB, ByVal prmCreateTable As Boolean)
        If prmCreateTable = False Then
            ' DeleteData(False) also empties every Syuuan_Zenko table, which matches the
            ' unfiltered copy of those tables below.
            prmDstDB.DeleteData(False)
        End If

        For Each strTableName In clsCst.C_Tables_Syuuan
            Dim TableName As String = strTableName
            prmSrcDB.CopyTable(prmDstDB, TableName, "TeacherId = " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId), prmCreateTable)
        Next

        For Each strTableName In clsCst.C_Tables_Syuuan_Jido
            Dim TableName As String = strTableName
            prmSrcDB.CopyTable(prmDstDB, TableName, "TeacherId = " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId), prmCreateTable)
        Next

        For Each strTableName In clsCst.C_Tables_Syuuan_Zenko
            Dim TableName As String = strTableName
            ' String.Empty makes DataCopy select every row of these tables.
            prmSrcDB.CopyTable(prmDstDB, TableName, String.Empty, prmCreateTable)
        Next

        ''データ移行：教員
        For Each strTableName In clsCst.C_Tables_Sensei
            Dim TableName As String = strTableName
            If strTableName = "M_GAKUSYU_YOSU_SAVE" OrElse strTableName = "M_GAKUSYU_YOSU_SUBJECT_SAVE" Then
                ' An existing destination lost only this teacher's rows (DeleteData), so only they are copied.
                prmSrcDB.CopyTable(prmDstDB, TableName, If(prmCreateTable, String.Empty, "SyoshikiMei = " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId)), prmCreateTable)
            Else
                prmSrcDB.CopyTable(prmDstDB, TableName, "TeacherId = " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId), prmCreateTable)
            End If
        Next

        ''データ移行：クラス
        For Each strTableName In clsCst.C_Tables_Class
            Dim TableName As String = strTableName
            ' ClassIdSql yields the classes whose M_CLASS.TeacherId is the current teacher, as
            ' stored in the source database.
            prmSrcDB.CopyTable(prmDstDB, TableName, "ClassId IN (" & ClassIdSql() & ")", prmCreateTable)
        Next

        ''データ移行：児童
        For Each strTableName In clsCst.C_Tables_Jido
            Dim TableName As String = strTableName
            prmSrcDB.CopyTable(prmDstDB, TableName, "JidoId IN (" & JidoIdSql() & ")", prmCreateTable)
        Next

        ''データ移行：通知
        For Each strTableName In clsCst.C_Tables_Tuchi
            Dim TableName As String = strTableName
            prmSrcDB.CopyTable(prmDstDB, TableName, "JidoId IN (" & JidoIdSql() & ")", prmCreateTable)
        Next

        ' A new destination gets these tables created and their rows copied in full; an existing
        ' one already has them and keeps its own.
        If prmCreateTable = False Then Return
        ' Each call creates the table in the destination and copies every row, so the destination
        ' must not already have these tables.
        prmSrcDB.CopyTable(prmDstDB, "S_DEFAULT_SUBJECT", String.Empty, True)
        prmSrcDB.CopyTable(prmDstDB, "S_DEFAULT_JISUU", String.Empty, True)

        prmSrcDB.CopyTable(prmDstDB, "S_SUBJECT", String.Empty, True)
        prmSrcDB.CopyTable(prmDstDB, "S_KANTEN", String.Empty, True)

        ' W_SUBJECT gets its structure only; no rows are copied.
        clsDB.CreateTable(prmSrcDB, prmDstDB, "W_SUBJECT")


        prmSrcDB.CopyTable(prmDstDB, "S_GAKUSYU_YOSU_DEFAULT", String.Empty, True)
        prmSrcDB.CopyTable(prmDstDB, "S_GAKUSYU_YOSU_SUBJECT_DEFAULT", String.Empty, True)


        prmSrcDB.CopyTable(prmDstDB, "M_TOKUGAKU_YOSU_SAVE", String.Empty, True)
        prmSrcDB.CopyTable(prmDstDB, "M_TOKUGAKU_YOSU_SUBJECT_SAVE", String.Empty, True)
        prmSrcDB.CopyTable(prmDstDB, "M_SEIKATSU_YOSU_SAVE", String.Empty, True)
    End Sub

    ''' <summary>
    ''' Refreshes five SAVE tables in prmDstDB for one SyoshikiMei value: matching destination rows
    ''' are deleted, then the matching source rows are inserted. An empty or Nothing strSyoshikiMei
    ''' deletes and copies every row. Quotes are doubled, so a'b is written as 'a''b'. No
    ''' transaction is opened here, so the caller's transaction decides whether the pairs commit
    ''' together.
    ''' </summary>
    Public Shared Sub CopySyoshikiToLocal(ByVal prmSrcDB As clsDB,
                                          ByVal prmDstDB As clsDB,
                                          ByVal strSyoshikiMei As String)
        Dim strTableName() As String = {
            "M_GAKUSYU_YOSU_SAVE",
            "M_GAKUSYU_YOSU_SUBJECT_SAVE",
            "M_TOKUGAKU_YOSU_SAVE",
            "M_TOKUGAKU_YOSU_SUBJECT_SAVE",
            "M_SEIKATSU_YOSU_SAVE"
                                                        }
        For Each Tablename As String In strTableName
            Dim sql As New System.Text.StringBuilder
            With sql
                If Not String.IsNullOrEmpty(strSyoshikiMei) Then
                    .AppendLine("DELETE FROM " & Tablename & " WHERE SyoshikiMei = '" & strSyoshikiMei.Replace("'", "''") & "'")
                Else
                    .AppendLine("DELETE FROM " & Tablename)
                End If
            End With
            ' For each table the delete runs before the copy, so a copied row cannot collide with
            ' its old version.
            prmDstDB.Execute(sql.ToString)

            If Not String.IsNullOrEmpty(strSyoshikiMei) Then
                prmSrcDB.CopyTable(prmDstDB, Tablename, "SyoshikiMei = '" & strSyoshikiMei.Replace("'", "''") & "'", False)
            Else
                prmSrcDB.CopyTable(prmDstDB, Tablename, String.Empty, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the rows of strTable that match strWhere from this instance to prmDstDB. With
    ''' prmCreate, the destination table is first created from this instance's stored definition,
    ''' which raises if the destination already has a table of that name.
    ''' </summary>
    Public Sub CopyTable(ByVal prmDstDB As clsDB, ByVal strTable As String, ByVal strWhere As String, ByVal prmCreate As Boolean)
        If prmCreate Then
            Dim strCreateTableSql As String = GetCreateTableSql(Me, prmDstDB, strTable)
            prmDstDB.Execute(strCreateTableSql)
        End If

        DataCopy(Me, prmDstDB, strTable, strWhere)
    End Sub

    ''' <summary>
    ''' Creates strTable in prmDstDB from prmSrcDB's definition without copying any rows. A table
    ''' not found in the source gives empty SQL text.
    ''' </summary>
    Public Shared Sub CreateTable(ByVal prmSrcDB As clsDB, ByVal prmDstDB As clsDB, ByVal strTable As String)
        Dim strCreateTableSql As String = GetCreateTableSql(prmSrcDB, prmDstDB, strTable)
        prmDstDB.Execute(strCreateTableSql)
    End Sub

    ''' <summary>
    ''' Lists every table in the source through SQLITE_MASTER on the SQLite path. For each one it
    ''' either creates the table in the destination or deletes all its destination rows, then copies
    ''' every source row with DataCopy. Tables are handled in the order the query returns them.
    ''' </summary>
    Public Shared Sub CopyAllTable(ByVal prmSrcDB As clsDB, ByVal prmDstDB As clsDB, ByVal prmCreateTable As Boolean)
        Dim sql As New System.Text.StringBuilder
        With sql
            If prmSrcDB.IsCE Then
                .AppendLine(" SELECT")
                .AppendLine("    TABLE_NAME")
                .AppendLine(" FROM")
                .AppendLine("    INFORMATION_SCHEMA.TABLES")
            Else
                .AppendLine(" SELECT")
                .AppendLine("    NAME AS TABLE_NAME")
                .AppendLine(" FROM")
                .AppendLine("    SQLITE_MASTER")
                .AppendLine(" WHERE")
                .AppendLine("    0 = 0")
                .AppendLine(" AND")
                .AppendLine("    TYPE = 'table'")
            End If
        End With

        Using dtTableName As DataTable = prmSrcDB.Fill(sql.ToString)
            For Each drTableName As DataRow In dtTableName.Rows
                ' The two tests are exclusive, so a table is either created or emptied, never
                ' both.
                If prmCreateTable Then
                    Dim strCreateTableSql As String = GetCreateTableSql(prmSrcDB, prmDstDB, drTableName("TABLE_NAME").ToString)
                    prmDstDB.Execute(strCreateTableSql)
                End If

                If prmCreateTable = False Then
                    prmDstDB.Execute("DELETE FROM " & drTableName("TABLE_NAME").ToString)
                End If

                DataCopy(prmSrcDB, prmDstDB, drTableName("TABLE_NAME").ToString, String.Empty)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Returns CREATE TABLE text for prmTableName in the form prmDstDB needs. For a SQLite source
    ''' it reads the stored statement from SQLITE_MASTER and returns it unchanged unless the
    ''' destination IsCE; a table that is not found gives an empty string. The other branch builds
    ''' the statement from INFORMATION_SCHEMA column and key data.
    ''' </summary>
    Private Shared Function GetCreateTableSql(ByVal prmSrcDB As clsDB,
                                              ByVal prmDstDB As clsDB,
                                              ByVal prmTableName As String) As String
        Dim sql As New System.Text.StringBuilder
        Dim strCreateTableSql As New System.Text.StringBuilder
        If prmSrcDB.IsCE Then
            With sql
                .AppendLine(" SELECT")
                .AppendLine("    COLUMN_NAME")
                .AppendLine("   ,DATA_TYPE")
                .AppendLine("   ,CHARACTER_MAXIMUM_LENGTH")
                .AppendLine("   ,IS_NULLABLE")
                .AppendLine(" FROM")
                .AppendLine("    INFORMATION_SCHEMA.COLUMNS")
                .AppendLine(" WHERE")
                .AppendLine("    0 = 0")
                .AppendLine(" AND")
                .AppendLine("    TABLE_NAME = '" & prmTableName & "'")
                .AppendLine(" ORDER BY")
                .AppendLine("    ORDINAL_POSITION")
            End With

            Dim strPrimaryKey As String = String.Empty

            Using dt As DataTable = prmSrcDB.Fill(sql.ToString)
                With strCreateTableSql
                    .AppendLine(" CREATE TABLE")
                    .AppendLine("      " & prmTableName)
                    .AppendLine(" (")
                End With

                Dim flgFirst As Boolean = True
                For Each dr As DataRow In dt.Rows
                    If flgFirst = False Then
                        strCreateTableSql.AppendLine(",")
                    End If

                    Dim strType As String = dr("DATA_TYPE").ToString
                    Dim strIsNull As String = String.Empty

                    ' NVARCHAR gets its length, so a column of length 50 reads NVARCHAR(50). An
                    ' IS_NULLABLE value of "NO" adds NOT NULL.
                    If strType.ToUpper = "NVARCHAR" Then
                        strType &= "(" & dr("CHARACTER_MAXIMUM_LENGTH").ToString & ")"
                    End If

                    If dr("IS_NULLABLE").ToString = "NO" Then
                        strIsNull = "NOT NULL"
                    End If

                    ' Type mapping for a SQLite destination: NVARCHAR(50) loses its first
                    ' character and becomes VARCHAR(50), NTEXT becomes TEXT, REAL stays REAL,
                    ' DATETIME becomes VARCHAR(8) to hold the eight-character yyyyMMdd text
                    ' DataCopy writes, and every other type becomes INTEGER.
                    If prmSrcDB.IsCE AndAlso prmDstDB.IsCE = False Then
                        If strType.ToUpper.StartsWith("NVARCHAR") Then
                            strType = strType.Substring(1)  ''SQLiteに移行するにあたり全角文字混じりの為対応。
                        ElseIf strType.ToUpper = "NTEXT" Then
                            strType = "TEXT"
                        ElseIf strType.ToUpper = "REAL" Then
                            strType = "REAL"
                        ElseIf strType.ToUpper = "DATETIME" Then
                            strType = "VARCHAR(8)"
                        Else
                            ''ここにきたら何なんだ。。。
                            ''dr("DATA_TYPE").ToString == "INT" が今の所該当
                            strType = "INTEGER"
                        End If
                    End If

                    ' Column names are narrowed with StrConv, the same conversion DataCopy
                    ' applies, so the created columns and the INSERT column lists agree.
                    strCreateTableSql.Append(" " & StrConv(dr("COLUMN_NAME").ToString, vbNarrow) & " " & strType & " " & strIsNull)

                    flgFirst = False
                Next
            End Using

            ''PRIMARY KEYの取得
            sql = New System.Text.StringBuilder
            ' Primary key columns are read in ordinal order and joined with commas, so columns A
            ' and B give PRIMARY KEY(A,B). A table without a key gets no PRIMARY KEY clause.
            With sql
                .AppendLine(" SELECT")
                .AppendLine("    A.COLUMN_NAME")
                .AppendLine(" FROM")
                .AppendLine("    INFORMATION_SCHEMA.KEY_COLUMN_USAGE A")
                .AppendLine(" INNER JOIN")
                .AppendLine("    INFORMATION_SCHEMA.TABLE_CONSTRAINTS B")
                .AppendLine(" ON")
                .AppendLine("    A.CONSTRAINT_NAME = B.CONSTRAINT_NAME")
                .AppendLine(" AND")
                .AppendLine("    B.CONSTRAINT_TYPE = 'PRIMARY KEY'")
                .AppendLine(" AND")
                .AppendLine("    B.TABLE_NAME = '" & prmTableName & "'")
                .AppendLine(" WHERE")
                .AppendLine("    0 = 0")
                .AppendLine(" AND")
                .AppendLine("    A.TABLE_NAME = '" & prmTableName & "'")
                .AppendLine(" ORDER BY")
                .AppendLine("    A.ORDINAL_POSITION")
            End With

            Using dt As DataTable = prmSrcDB.Fill(sql.ToString)
                For Each dr As DataRow In dt.Rows
                    If String.IsNullOrEmpty(strPrimaryKey) = False Then
                        strPrimaryKey &= ","
                    End If

                    strPrimaryKey &= StrConv(dr("COLUMN_NAME").ToString, vbNarrow)
                Next
            End Using

            With strCreateTableSql
                If String.IsNullOrEmpty(strPrimaryKey) = False Then
                    .AppendLine(",")
                    .AppendLine(" PRIMARY KEY(" & strPrimaryKey & ")")
                End If

                .AppendLine(")")
            End With
        Else
            ''SQLite側のテーブル定義を取得する
            With sql
                .AppendLine(" SELECT")
                .AppendLine("    SQL")
                .AppendLine(" FROM")
                .AppendLine("    SQLITE_MASTER")
                .AppendLine(" WHERE")
                .AppendLine("    0 = 0")
                .AppendLine(" AND")
                .AppendLine("    TYPE = 'table'")
                .AppendLine(" AND")
                .AppendLine("    NAME = '" & prmTableName & "'")
            End With

            Using dt As DataTable = prmSrcDB.Fill(sql.ToString)
                If dt.Rows.Count > 0 Then
                    Dim strSql As String = dt.Rows(0)("SQL").ToString
                    Dim strAppend As String = String.Empty
                    ' Rewrites the stored statement line by line, split on CRLF. Lines starting
                    ' with CREATE, " (", ")" or " PRIMARY" pass through unchanged. Every other
                    ' line is split on spaces; the leading space makes the second token the column
                    ' name and the third its type. Example: " JidoId VARCHAR(10) NOT NULL" becomes
                    ' " JidoId NVARCHAR(10) NOT NULL", unless IsDateTimeColumn reports the column,
                    ' which then gets DATETIME.
                    If Not prmSrcDB.IsCE AndAlso prmDstDB.IsCE Then
                        Dim sp() As String = Split(strSql, vbCrLf)
                        For Each strValue As String In sp
                            If strValue.StartsWith("CREATE") OrElse
                               strValue.StartsWith(" (") OrElse
                               strValue.StartsWith(")") OrElse
                               strValue.StartsWith(" PRIMARY") Then
                                strAppend &= strValue & vbCrLf
                            Else
                                Dim sp2() As String = strValue.Split(CChar(" "))
                                If InputCharTypeExtend.IsDateTimeColumn(prmTableName, sp2(1)) Then
                                    sp2(2) = "DATETIME"
                                Else
                                    sp2(2) = sp2(2).Replace("TEXT", "NTEXT").Replace("VARCHAR", "NVARCHAR").Replace("varchar", "NVARCHAR").Replace("INTEGER", "INT")
                                End If
                                For intLoop2 As Integer = 0 To sp2.Length - 1
                                    If intLoop2 <> 0 Then
                                        strAppend &= " "
                                    End If
                                    strAppend &= sp2(intLoop2)
                                Next
                                strAppend &= vbCrLf
                            End If
                        Next
                    Else
                        ' Source and destination take the same structure, so the stored statement
                        ' is reused verbatim.
                        strAppend = strSql
                    End If
                    strCreateTableSql.Append(strAppend)
                End If
            End Using
        End If

        Return strCreateTableSql.ToString
    End Function

    ''' <summary>
    ''' Reads the stored CREATE statement of strTable and returns the names listed after the first
    ''' "PRIMARY KEY", or an empty list when there is none. It skips the 11 characters of PRIMARY
    ''' KEY plus the next one, splits the rest on commas, and strips brackets, closing parentheses
    ''' and spaces. Example: "... PRIMARY KEY([A],[B]))" leaves "[A],[B]))" and yields A and B.
    ''' </summary>
    Public Function GetPrimaryKey(ByVal strTable As String) As List(Of String)
        Dim sql As New StringBuilderEx
        With sql
            .AppendLine("SELECT")
            .AppendLine("    *")
            .AppendLine("FROM")
            .AppendLine("    SQLITE_MASTER")
            .AppendLine("WHERE")
            .AppendLine("    type = 'table'")
            .AppendLine("AND tbl_name = {0}", strTable)
        End With

        Dim strKey As New List(Of String)

        Using dt As DataTable = Fill(sql.ToString)
            For Each dr As DataRow In dt.Rows
                Dim strSql As String = dr("sql").ToString
                Dim intPos As Integer = strSql.IndexOf("PRIMARY KEY", 0)
                If intPos <> -1 Then
                    intPos += 12
                    strSql = strSql.Substring(intPos)

                    Dim sp() As String = strSql.Split(CChar(","))
                    For Each s In sp
                        strKey.Add(s.Replace("[", "").Replace("]", "").Replace(")", "").Trim())
                    Next

                    ' Only the first table row containing a primary key is used.
                    Exit For
                End If
            Next
        End Using

        Return strKey
    End Function

    ''' <summary>
    ''' With prmExclusion False, deletes the current teacher's rows from every table list; with
    ''' True, deletes the other teachers' rows and keeps the current teacher's. Syuuan_Zenko tables
    ''' lose every row in both modes. The Jido and Class filters are subqueries on M_CLASS and
    ''' D_JIDO_CLASS, evaluated when each DELETE runs, so the loop order decides which class links
    ''' the later subqueries still see. No transaction is opened here.
    ''' </summary>
    Public Sub DeleteData(ByVal prmExclusion As Boolean)
        Try
            For Each sTableName In clsCst.C_Tables_Jido
                Dim sql As New System.Text.StringBuilder
                sql.AppendLine("DELETE FROM " & sTableName)
                sql.AppendLine("WHERE")
                ' In the exclusive case the first DELETE removes JidoIds linked to other teachers'
                ' classes. The next two remove every other JidoId not linked to the current
                ' teacher's classes: one for ids that start with G_TeacherId and one for ids that
                ' do not. Afterwards only rows whose JidoId is in JidoIdSql remain, plus rows with
                ' a NULL JidoId, which neither LIKE nor NOT LIKE matches.
                If prmExclusion Then
                    sql.AppendLine("JidoId IN (" & NotJidoIdSql() & ")")
                Else
                    sql.AppendLine("JidoId IN (" & JidoIdSql() & ")")
                End If
                Execute(sql.ToString)

                If prmExclusion Then
                    sql = New System.Text.StringBuilder
                    sql.AppendLine("DELETE FROM " & sTableName)
                    sql.AppendLine("WHERE")
                    sql.AppendLine("    JidoId Like '" & Replace(ComShare.GL.clsGlobal.G_TeacherId, "'", "''") & "%'")
                    sql.AppendLine("AND")
                    sql.AppendLine("    JidoId NOT IN (" & JidoIdSql() & ")")
                    Execute(sql.ToString)

                    sql = New System.Text.StringBuilder
                    sql.AppendLine("DELETE FROM " & sTableName)
                    sql.AppendLine("WHERE")
                    sql.AppendLine("    JidoId NOT Like '" & Replace(ComShare.GL.clsGlobal.G_TeacherId, "'", "''") & "%'")
                    sql.AppendLine("AND")
                    sql.AppendLine("    JidoId NOT IN (" & JidoIdSql() & ")")
                    Execute(sql.ToString)
                End If

                ' Raised once per table, after all of that table's deletes, in both modes.
                RaiseEvent StepEnd()
            Next

            For Each sTableName In clsCst.C_Tables_Syuuan_Jido
                Dim sql As New System.Text.StringBuilder
                sql.AppendLine("DELETE FROM " & sTableName)
                sql.AppendLine("WHERE")
                If prmExclusion Then
                    sql.AppendLine("JidoId IN (" & NotJidoIdSql() & ")")
                Else
                    sql.AppendLine("JidoId IN (" & JidoIdSql() & ")")
                End If
                Execute(sql.ToString)


                If prmExclusion Then
                    sql = New System.Text.StringBuilder
                    sql.AppendLine("DELETE FROM " & sTableName)
                    sql.AppendLine("WHERE")
                    sql.AppendLine("    JidoId Like '" & Replace(ComShare.GL.clsGlobal.G_TeacherId, "'", "''") & "%'")
                    sql.AppendLine("AND")
                    sql.AppendLine("    JidoId NOT IN (" & JidoIdSql() & ")")
                    Execute(sql.ToString)

                    sql = New System.Text.StringBuilder
                    sql.AppendLine("DELETE FROM " & sTableName)
                    sql.AppendLine("WHERE")
                    sql.AppendLine("    JidoId NOT Like '" & Replace(ComShare.GL.clsGlobal.G_TeacherId, "'", "''") & "%'")
                    sql.AppendLine("AND")
                    sql.AppendLine("    JidoId NOT IN (" & JidoIdSql() & ")")
                    Execute(sql.ToString)
                End If

                RaiseEvent StepEnd()
            Next

            For Each sTableName In clsCst.C_Tables_Tuchi
                Dim sql As New System.Text.StringBuilder
                sql.AppendLine("DELETE FROM " & sTableName)
                sql.AppendLine("WHERE")
                If prmExclusion Then
                    sql.AppendLine("JidoId IN (" & NotJidoIdSql() & ")")
                Else
                    sql.AppendLine("JidoId IN (" & JidoIdSql() & ")")
                End If
                Execute(sql.ToString)


                If prmExclusion Then
                    sql = New System.Text.StringBuilder
                    sql.AppendLine("DELETE FROM " & sTableName)
                    sql.AppendLine("WHERE")
                    sql.AppendLine("    JidoId Like '" & Replace(ComShare.GL.clsGlobal.G_TeacherId, "'", "''") & "%'")
                    sql.AppendLine("AND")
                    sql.AppendLine("    JidoId NOT IN (" & JidoIdSql() & ")")
                    Execute(sql.ToString)

                    sql = New System.Text.StringBuilder
                    sql.AppendLine("DELETE FROM " & sTableName)
                    sql.AppendLine("WHERE")
                    sql.AppendLine("    JidoId NOT Like '" & Replace(ComShare.GL.clsGlobal.G_TeacherId, "'", "''") & "%'")
                    sql.AppendLine("AND")
                    sql.AppendLine("    JidoId NOT IN (" & JidoIdSql() & ")")
                    Execute(sql.ToString)
                End If

                RaiseEvent StepEnd()
            Next


            For Each sTableName In clsCst.C_Tables_Syuuan
                Dim sql As New System.Text.StringBuilder
                sql.AppendLine("DELETE FROM " & sTableName)
                sql.AppendLine("WHERE")

                If prmExclusion Then
                    ' These tables compare TeacherId directly. Rows with a NULL TeacherId match
                    ' neither = nor <>, so they survive both modes.
                    sql.AppendLine("TeacherId <> " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId))
                Else
                    sql.AppendLine("TeacherId = " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId))
                End If

                Execute(sql.ToString)

                RaiseEvent StepEnd()
            Next

            For Each sTableName In clsCst.C_Tables_Syuuan_Zenko
                Dim sql As New System.Text.StringBuilder
                sql.AppendLine("DELETE FROM " & sTableName)
                ' With no WHERE clause, every row is removed in both modes.
                Execute(sql.ToString)
            Next

            For Each sTableName In clsCst.C_Tables_Class
                Dim sql As New System.Text.StringBuilder
                sql.AppendLine("DELETE FROM " & sTableName)
                sql.AppendLine("WHERE")

                If prmExclusion Then
                    ' NotClassIdSql returns the class ids whose TeacherId differs from the current
                    ' one, so in exclusive mode rows of classes with a NULL TeacherId are kept.
                    sql.AppendLine("ClassId IN (" & NotClassIdSql() & ")")
                Else
                    sql.AppendLine("ClassId IN (" & ClassIdSql() & ")")
                End If

                Execute(sql.ToString)

                RaiseEvent StepEnd()
            Next


            For Each sTableName In clsCst.C_Tables_Sensei
                Dim sql As New System.Text.StringBuilder
                sql.AppendLine("DELETE FROM " & sTableName)
                sql.AppendLine("WHERE")

                If sTableName = "M_GAKUSYU_YOSU_SAVE" OrElse sTableName = "M_GAKUSYU_YOSU_SUBJECT_SAVE" Then
                    ''SyoshikiMei
                    If prmExclusion Then
                        sql.AppendLine("SyoshikiMei <> " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId))
                    Else
                        sql.AppendLine("SyoshikiMei = " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId))
                    End If
                Else
                    If prmExclusion Then
                        sql.AppendLine("TeacherId <> " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId))
                    Else
                        sql.AppendLine("TeacherId = " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId))
                    End If
                End If

                Execute(sql.ToString)

                RaiseEvent StepEnd()
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' DB間データコピー:テーブル内保持データの追加（既にデータが在れば上書き。移行先に存在する事が前提）
    ''' </summary>
    ''' <param name="prmSrcDB">データコピー元DB</param>
    ''' <param name="prmDstDB">データコピー先DB</param>
    ''' <param name="strTableName">テーブル名</param>
    ''' <param name="strWhere">抽出条件</param>
    ''' <remarks></remarks>
    Public Shared Sub DataCopy(ByVal prmSrcDB As clsDB, ByVal prmDstDB As clsDB, ByVal strTableName As String, ByVal strWhere As String)
        Try
            Dim sql As New System.Text.StringBuilder

            If String.IsNullOrEmpty(strWhere) = False Then
                sql.AppendFormat("SELECT * FROM {0} WHERE {1}", strTableName, strWhere)
            Else
                sql.AppendFormat("SELECT * FROM {0}", strTableName)
            End If
            Using dt As DataTable = prmSrcDB.Fill(sql.ToString)
                For Each dr As DataRow In dt.Rows
                    Dim sbInsert As New System.Text.StringBuilder
                    Dim ColumnNumber As Integer 'カラム数取得用
                    Dim ColumnNumber_Array As Integer   '後半処理用

                    ' The column list comes from the source result, so the destination must have
                    ' every source column under its narrowed name.
                    sbInsert.Append("INSERT INTO " & strTableName & "(")
                    For ColumnNumber = 0 To dt.Columns.Count - 1
                        If ColumnNumber <> 0 Then
                            sbInsert.Append(",")
                        End If
                        sbInsert.Append(StrConv(dt.Columns(ColumnNumber).ColumnName, vbNarrow))   '半角変換
                    Next ColumnNumber
                    sbInsert.Append(") VALUES (")

                    For ColumnNumber_Array = 0 To dt.Columns.Count - 1
                        If ColumnNumber_Array <> 0 Then
                            sbInsert.Append(",")
                        End If
                        If dt.Columns(ColumnNumber_Array).DataType.Name = "DateTime" Then
                            If String.IsNullOrEmpty(dr(ColumnNumber_Array).ToString) Then
                                sbInsert.Append("Null")
                            Else
                                Dim Today As DateTime
                                Today = DirectCast(dr(ColumnNumber_Array), DateTime)
                                If prmDstDB.IsCE Then
                                    sbInsert.Append("'" & Today.ToString("yyyy/MM/dd") & "'")
                                Else
                                    '"CE"でない場合は、"yyyyMMdd"フォーマットに変換
                                    sbInsert.Append("'" & Today.ToString("yyyyMMdd") & "'")
                                End If
                            End If
                        ElseIf dt.Columns(ColumnNumber_Array).DataType.Name = "Boolean" AndAlso prmDstDB.IsCE = False Then
                            If String.IsNullOrEmpty(dr(ColumnNumber_Array).ToString) Then
                                sbInsert.Append("Null")
                            Else
                                If dr(ColumnNumber_Array).ToString.ToUpper = "TRUE" Then
                                    sbInsert.Append("1")
                                Else
                                    sbInsert.Append("0")
                                End If
                            End If
                        ElseIf prmSrcDB.IsCE = False AndAlso prmDstDB.IsCE AndAlso
                                InputCharTypeExtend.IsDateTimeColumn(strTableName, StrConv(dt.Columns(ColumnNumber_Array).ColumnName, vbNarrow)) Then
                            ' Only for a CE destination: text in the form yyyyMMdd is cut by
                            ' position into four, two and the remaining characters and written as
                            ' yyyy/MM/dd.
                            If String.IsNullOrEmpty(dr(ColumnNumber_Array).ToString) Then
                                sbInsert.Append("Null")
                            Else
                                Dim Today As String = dr(ColumnNumber_Array).ToString
                                sbInsert.Append("'" & Today.Substring(0, 4) & "/" & Today.Substring(4, 2) & "/" & Today.Substring(6) & "'")
                            End If
                        Else

                            If String.IsNullOrEmpty(dr(ColumnNumber_Array).ToString) Then
                                sbInsert.Append("Null")
                            Else
                                ''年度是正
                                If StrConv(dt.Columns(ColumnNumber_Array).ColumnName, vbNarrow).ToLower = "nendo" Then
                                    ' The row's own value in this column is ignored, and every
                                    ' copied row gets the current G_Nendo. A Null in the column
                                    ' stays Null, because the empty test comes first.
                                    sbInsert.Append(GL.clsGlobal.G_Nendo.ToString)
                                Else
                                    ' Every remaining value is written as quoted text: 12 becomes
                                    ' '12' and a'b becomes 'a''b'. SQLite's column affinity
                                    ' decides how the value is stored.
                                    sbInsert.Append("'" & dr(ColumnNumber_Array).ToString.Replace("'", "''") & "'")
                                End If
                            End If
                        End If
                    Next ColumnNumber_Array
                    sbInsert.Append(")")
                    ' The Try only rethrows. The first failing INSERT ends the loop, and the rows
                    ' already inserted stay in the destination's transaction.
                    Try
                        '処理実行
                        prmDstDB.Execute(sbInsert.ToString)
                    Catch ex As Exception
                        Throw
                    End Try
                Next
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same copy as the four-argument DataCopy, except that any column whose narrowed name is
    ''' teacherid, in any case, gets strNewTeacjerId, quoted with its quotes doubled. This replaces
    ''' the source value even when it is Null. Example: copying rows of teacher T01 with
    ''' strNewTeacjerId T02 writes T02 into every TeacherId cell.
    ''' </summary>
    Public Shared Sub DataCopy(ByVal prmSrcDB As clsDB, ByVal prmDstDB As clsDB, ByVal strTableName As String, ByVal strWhere As String, ByVal strNewTeacjerId As String)
        Try
            Dim sql As New System.Text.StringBuilder

            If String.IsNullOrEmpty(strWhere) = False Then
                sql.AppendFormat("SELECT * FROM {0} WHERE {1}", strTableName, strWhere)
            Else
                sql.AppendFormat("SELECT * FROM {0}", strTableName)
            End If
            Using dt As DataTable = prmSrcDB.Fill(sql.ToString)
                For Each dr As DataRow In dt.Rows
                    Dim sbInsert As New System.Text.StringBuilder
                    Dim ColumnNumber As Integer 'カラム数取得用
                    Dim ColumnNumber_Array As Integer   '後半処理用

                    sbInsert.Append("INSERT INTO " & strTableName & "(")
                    For ColumnNumber = 0 To dt.Columns.Count - 1
                        If ColumnNumber <> 0 Then
                            sbInsert.Append(",")
                        End If
                        sbInsert.Append(StrConv(dt.Columns(ColumnNumber).ColumnName, vbNarrow))   '半角変換
                    Next ColumnNumber
                    sbInsert.Append(") VALUES (")

                    For ColumnNumber_Array = 0 To dt.Columns.Count - 1
                        If ColumnNumber_Array <> 0 Then
                            sbInsert.Append(",")
                        End If
                        ' This test comes first, so the replacement wins over the DateTime,
                        ' Boolean and nendo handling for that column.
                        If StrConv(dt.Columns(ColumnNumber_Array).ColumnName, vbNarrow).ToLower = "teacherid" Then
                            sbInsert.Append("'" & Replace(strNewTeacjerId, "'", "''") & "'")
                        ElseIf dt.Columns(ColumnNumber_Array).DataType.Name = "DateTime" Then
                            If String.IsNullOrEmpty(dr(ColumnNumber_Array).ToString) Then
                                sbInsert.Append("Null")
                            Else
                                Dim Today As DateTime
                                Today = DirectCast(dr(ColumnNumber_Array), DateTime)
                                If prmDstDB.IsCE Then
                                    sbInsert.Append("'" & Today.ToString("yyyy/MM/dd") & "'")
                                Else
                                    '"CE"でない場合は、"yyyyMMdd"フォーマットに変換
                                    sbInsert.Append("'" & Today.ToString("yyyyMMdd") & "'")
                                End If
                            End If
                        ElseIf dt.Columns(ColumnNumber_Array).DataType.Name = "Boolean" AndAlso prmDstDB.IsCE = False Then
                            If String.IsNullOrEmpty(dr(ColumnNumber_Array).ToString) Then
                                sbInsert.Append("Null")
                            Else
                                If dr(ColumnNumber_Array).ToString.ToUpper = "TRUE" Then
                                    sbInsert.Append("1")
                                Else
                                    sbInsert.Append("0")
                                End If
                            End If
                        ElseIf prmSrcDB.IsCE = False AndAlso prmDstDB.IsCE AndAlso
                                InputCharTypeExtend.IsDateTimeColumn(strTableName, StrConv(dt.Columns(ColumnNumber_Array).ColumnName, vbNarrow)) Then
                            If String.IsNullOrEmpty(dr(ColumnNumber_Array).ToString) Then
                                sbInsert.Append("Null")
                            Else
                                Dim Today As String = dr(ColumnNumber_Array).ToString
                                sbInsert.Append("'" & Today.Substring(0, 4) & "/" & Today.Substring(4, 2) & "/" & Today.Substring(6) & "'")
                            End If
                        Else

                            If String.IsNullOrEmpty(dr(ColumnNumber_Array).ToString) Then
                                sbInsert.Append("Null")
                            Else
                                ''年度是正
                                If StrConv(dt.Columns(ColumnNumber_Array).ColumnName, vbNarrow).ToLower = "nendo" Then
                                    sbInsert.Append(GL.clsGlobal.G_Nendo.ToString)
                                Else
                                    sbInsert.Append("'" & dr(ColumnNumber_Array).ToString.Replace("'", "''") & "'")
                                End If
                            End If
                        End If
                    Next ColumnNumber_Array
                    sbInsert.Append(")")
                    Try
                        '処理実行
                        prmDstDB.Execute(sbInsert.ToString)
                    Catch ex As Exception
                        Throw
                    End Try
                Next
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same copy as DataCopy, with column overrides passed as name and value pairs. Example:
    ''' "TeacherId", "T02", "ClassId", "C1" writes 'T02' and 'C1' into those columns for every row.
    ''' An odd count makes the last pair read past the array and throw IndexOutOfRangeException, and
    ''' two names that are equal ignoring case make Dictionary.Add throw.
    ''' </summary>
    Public Shared Sub DataCopyEx(ByVal prmSrcDB As clsDB, ByVal prmDstDB As clsDB, ByVal strTableName As String, ByVal strWhere As String, ByVal ParamArray prmExchange() As String)
        Dim dicExcPair As New Dictionary(Of String, String)

        For intLoop As Integer = 0 To prmExchange.Length - 1 Step 2
            ' Names are lowercased here and column names are lowercased at lookup, so the match
            ' ignores case. Unlike the other checks, the lookup does not narrow the column name
            ' first.
            dicExcPair.Add(prmExchange(intLoop).ToLower, prmExchange(intLoop + 1))
        Next

        Try
            Dim sql As New System.Text.StringBuilder

            If String.IsNullOrEmpty(strWhere) = False Then
                sql.AppendFormat("SELECT * FROM {0} WHERE {1}", strTableName, strWhere)
            Else
                sql.AppendFormat("SELECT * FROM {0}", strTableName)
            End If
            Using dt As DataTable = prmSrcDB.Fill(sql.ToString)
                For Each dr As DataRow In dt.Rows
                    Dim sbInsert As New System.Text.StringBuilder
                    Dim ColumnNumber As Integer 'カラム数取得用
                    Dim ColumnNumber_Array As Integer   '後半処理用

                    sbInsert.Append("INSERT INTO " & strTableName & "(")
                    For ColumnNumber = 0 To dt.Columns.Count - 1
                        If ColumnNumber <> 0 Then
                            sbInsert.Append(",")
                        End If
                        sbInsert.Append(StrConv(dt.Columns(ColumnNumber).ColumnName, vbNarrow))   '半角変換
                    Next ColumnNumber
                    sbInsert.Append(") VALUES (")

                    For ColumnNumber_Array = 0 To dt.Columns.Count - 1
                        If ColumnNumber_Array <> 0 Then
                            sbInsert.Append(",")
                        End If
                        ' Override values are always written as quoted text, even for numeric or
                        ' date columns, and an override takes precedence over the nendo rule.
                        If dicExcPair.ContainsKey(dt.Columns(ColumnNumber_Array).ColumnName.ToLower) Then
                            sbInsert.Append("'" & Replace(dicExcPair(dt.Columns(ColumnNumber_Array).ColumnName.ToLower), "'", "''") & "'")
                        ElseIf dt.Columns(ColumnNumber_Array).DataType.Name = "DateTime" Then
                            If String.IsNullOrEmpty(dr(ColumnNumber_Array).ToString) Then
                                sbInsert.Append("Null")
                            Else
                                Dim Today As DateTime
                                Today = DirectCast(dr(ColumnNumber_Array), DateTime)
                                If prmDstDB.IsCE Then
                                    sbInsert.Append("'" & Today.ToString("yyyy/MM/dd") & "'")
                                Else
                                    '"CE"でない場合は、"yyyyMMdd"フォーマットに変換
                                    sbInsert.Append("'" & Today.ToString("yyyyMMdd") & "'")
                                End If
                            End If
                        ElseIf dt.Columns(ColumnNumber_Array).DataType.Name = "Boolean" AndAlso prmDstDB.IsCE = False Then
                            If String.IsNullOrEmpty(dr(ColumnNumber_Array).ToString) Then
                                sbInsert.Append("Null")
                            Else
                                If dr(ColumnNumber_Array).ToString.ToUpper = "TRUE" Then
                                    sbInsert.Append("1")
                                Else
                                    sbInsert.Append("0")
                                End If
                            End If
                        ElseIf prmSrcDB.IsCE = False AndAlso prmDstDB.IsCE AndAlso
                                InputCharTypeExtend.IsDateTimeColumn(strTableName, StrConv(dt.Columns(ColumnNumber_Array).ColumnName, vbNarrow)) Then
                            If String.IsNullOrEmpty(dr(ColumnNumber_Array).ToString) Then
                                sbInsert.Append("Null")
                            Else
                                Dim Today As String = dr(ColumnNumber_Array).ToString
                                sbInsert.Append("'" & Today.Substring(0, 4) & "/" & Today.Substring(4, 2) & "/" & Today.Substring(6) & "'")
                            End If
                        Else

                            If String.IsNullOrEmpty(dr(ColumnNumber_Array).ToString) Then
                                sbInsert.Append("Null")
                            Else
                                ''年度是正
                                If StrConv(dt.Columns(ColumnNumber_Array).ColumnName, vbNarrow).ToLower = "nendo" Then
                                    sbInsert.Append(GL.clsGlobal.G_Nendo.ToString)
                                Else
                                    sbInsert.Append("'" & dr(ColumnNumber_Array).ToString.Replace("'", "''") & "'")
                                End If
                            End If
                        End If
                    Next ColumnNumber_Array
                    sbInsert.Append(")")
                    Try
                        '処理実行
                        prmDstDB.Execute(sbInsert.ToString)
                    Catch ex As Exception
                        Throw
                    End Try
                Next
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs a DELETE on strTableName through Execute, in the current transaction. The WHERE part is
    ''' added only when strWhere is not empty, so an empty strWhere targets every row.
    ''' </summary>
    Public Shared Sub DeleteData(ByVal prmDB As clsDB, ByVal strTableName As String, ByVal strWhere As String)
        Dim sql As New StringBuilderEx
        With sql
            .AppendLine("DELETE FROM {V0}", strTableName)
            If Not String.IsNullOrEmpty(strWhere) Then
                .Append("WHERE")
                .Append("    {V0}", strWhere)
            End If
        End With
        prmDB.Execute(sql.ToString)
    End Sub

    ''' <summary>
    ''' Opens strDB through Connect, runs VACUUM to rebuild and shrink the file, and disconnects. A
    ''' missing file throws inside the Try, and that or any other failure returns False. The fresh
    ''' instance has no open transaction, which VACUUM requires.
    ''' </summary>
    Public Shared Function Compact(ByVal strDB As String) As Boolean
        Dim prmDB As New clsDB
        Try
            prmDB.Connect(strDB)
            prmDB.Execute("VACUUM")
            prmDB.DisConnect()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns subquery text, not a result, for the caller to place inside IN ( ... ). The subquery
    ''' lists the ClassIds of M_CLASS rows whose TeacherId equals G_TeacherId, evaluated in
    ''' whichever database runs the outer statement.
    ''' </summary>
    Public Shared Function ClassIdSql() As String
        Dim sql As New System.Text.StringBuilder
        With sql
            .AppendLine("SELECT ")
            .AppendLine("     ClassId")
            .AppendLine("FROM ")
            .AppendLine("     M_CLASS")
            .AppendLine("WHERE")
            .AppendLine("     TeacherId =  " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId))
        End With
        Return sql.ToString
    End Function

    ''' <summary>
    ''' Complement of ClassIdSql for the current teacher; a class with a NULL TeacherId appears in
    ''' neither list.
    ''' </summary>
    Public Shared Function NotClassIdSql() As String
        Dim sql As New System.Text.StringBuilder
        With sql
            .AppendLine("SELECT ")
            .AppendLine("     ClassId")
            .AppendLine("FROM ")
            .AppendLine("     M_CLASS")
            .AppendLine("WHERE")
            .AppendLine("     TeacherId <> " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId))
        End With
        Return sql.ToString
    End Function

    ''' <summary>
    ''' Same subquery as ClassIdSql, for an explicit prmTeacherId instead of the global one.
    ''' </summary>
    Public Shared Function ClassIdSqlEx(ByVal prmTeacherId As String) As String
        Dim sql As New System.Text.StringBuilder
        With sql
            .AppendLine("SELECT ")
            .AppendLine("     ClassId")
            .AppendLine("FROM ")
            .AppendLine("     M_CLASS")
            .AppendLine("WHERE")
            .AppendLine("     TeacherId =  " & gfncNullCnvStr(prmTeacherId))
        End With
        Return sql.ToString
    End Function


    ''' <summary>
    ''' Subquery text for the distinct JidoIds linked through D_JIDO_CLASS.ClassIdJido to the
    ''' current teacher's classes. WHERE 0 = 0 adds no condition.
    ''' </summary>
    Public Shared Function JidoIdSql() As String
        Dim sql As New System.Text.StringBuilder
        With sql
            .AppendLine("SELECT DISTINCT ")
            .AppendLine("     A.JidoId")
            .AppendLine("FROM ")
            .AppendLine("     D_JIDO_CLASS A")
            .AppendLine("INNER JOIN")
            .AppendLine("     M_CLASS B")
            .AppendLine("ON")
            .AppendLine("     A.ClassIdJido = B.ClassId")
            .AppendLine("AND")
            .AppendLine("     B.TeacherId = " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId))
            .AppendLine("WHERE")
            .AppendLine("     0 = 0")
        End With
        Return sql.ToString
    End Function

    ''' <summary>
    ''' Lists JidoIds linked to any class of another teacher. A JidoId linked to classes of both the
    ''' current teacher and another one is returned both here and by JidoIdSql, so DeleteData(True)
    ''' removes its rows.
    ''' </summary>
    Public Shared Function NotJidoIdSql() As String
        Dim sql As New System.Text.StringBuilder
        With sql
            .AppendLine("SELECT DISTINCT ")
            .AppendLine("     A.JidoId")
            .AppendLine("FROM ")
            .AppendLine("     D_JIDO_CLASS A")
            .AppendLine("INNER JOIN")
            .AppendLine("     M_CLASS B")
            .AppendLine("ON")
            .AppendLine("     A.ClassIdJido = B.ClassId")
            .AppendLine("AND")
            .AppendLine("     B.TeacherId <> " & gfncNullCnvStr(ComShare.GL.clsGlobal.G_TeacherId))
            .AppendLine("WHERE")
            .AppendLine("     0 = 0")
        End With
        Return sql.ToString
    End Function

    ''' <summary>
    ''' Same subquery as JidoIdSql, for an explicit prmTeacherId.
    ''' </summary>
    Public Shared Function JidoIdSqlEx(ByVal prmTeacherId As String) As String
        Dim sql As New System.Text.StringBuilder
        With sql
            .AppendLine("SELECT DISTINCT ")
            .AppendLine("     A.JidoId")
            .AppendLine("FROM ")
            .AppendLine("     D_JIDO_CLASS A")
            .AppendLine("INNER JOIN")
            .AppendLine("     M_CLASS B")
            .AppendLine("ON")
            .AppendLine("     A.ClassIdJido = B.ClassId")
            .AppendLine("AND")
            .AppendLine("     B.TeacherId = " & gfncNullCnvStr(prmTeacherId))
            .AppendLine("WHERE")
            .AppendLine("     0 = 0")
        End With
        Return sql.ToString
    End Function

    ''' <summary>
    ''' Returns whether prmTable has a row in which every key name that is also a property of o
    ''' equals that property's value. Key names without a matching property add no condition, so if
    ''' none match, the result only tells whether the table has any row. prmKeys needs at least one
    ''' entry, because the first one is the selected column, and GetProperty matches names
    ''' case-sensitively.
    ''' </summary>
    Public Function ExistData(ByVal o As Object, ByVal prmTable As String, ByVal ParamArray prmKeys() As String) As Boolean
        ''主キー以外は全て任意。抽象化できる部分なだけに若干重い。
        Dim cmn As New StringBuilderEx
        With cmn
            .AppendLine("SELECT")
            .AppendLine("    {V0}", prmKeys(0))
            .AppendLine("FROM")
            .AppendLine("    {V0}", prmTable)
            .AppendLine("WHERE")
            .AppendLine("    0 = 0")

            For Each strKey As String In prmKeys
                Dim p As System.Reflection.PropertyInfo = o.GetType.GetProperty(strKey)
                If p Is Nothing = False Then
                    .AppendLine("AND {V0} = {1}", strKey, p.GetValue(o))
                End If
            Next
        End With

        Using dt As System.Data.DataTable = Fill(cmn.ToString)
            Return dt.Rows.Count > 0
        End Using
    End Function


    ''' <summary>
    ''' True when the SELECT of strColumn returns any row. An empty strWhere only asks whether the
    ''' table has rows.
    ''' </summary>
    Public Shared Function ExistData(ByVal DB As clsDB, ByVal prmTable As String, ByVal strColumn As String, ByVal strWhere As String) As Boolean
        Dim cmn As New StringBuilderEx
        With cmn
            .AppendLine("SELECT")
            .AppendLine("    {V0}", strColumn)
            .AppendLine("FROM")
            .AppendLine("    {V0}", prmTable)

            If Not String.IsNullOrEmpty(strWhere) Then
                .AppendLine("WHERE")
                .AppendLine("    {V0}", strWhere)
            End If
        End With

        Using dt As System.Data.DataTable = DB.Fill(cmn.ToString)
            Return dt.Rows.Count > 0
        End Using
    End Function

    ''' <summary>
    ''' Copies each column of dtRow into the property of o with the same name and skips columns that
    ''' have no such property. DBNull becomes "" for String properties. Long values go through CInt
    ''' and Double values through CDec by way of their text: an INTEGER value of 12, read as Long,
    ''' lands as Integer 12, while a value such as 3000000000 throws OverflowException.
    ''' </summary>
    Public Shared Sub SetDataValue(ByVal o As Object,
                                   ByVal dt As DataTable,
                                   ByVal dtRow As DataRow)
        For Each dc As DataColumn In dt.Columns
            Dim p As System.Reflection.PropertyInfo = o.GetType.GetProperty(dc.ColumnName)
            If p Is Nothing = False Then
                ''型別のパラメータ値設定
                If dtRow(dc.ColumnName) Is DBNull.Value Then
                    If p.PropertyType Is GetType(String) Then
                        p.SetValue(o, "")
                    ElseIf p.PropertyType Is GetType(Boolean) OrElse p.PropertyType Is GetType(Date) Then
                        ' A Boolean or Date takes no -1; it keeps its type's default.
                        p.SetValue(o, Nothing)
                    Else
                        ' -1 marks a missing value for every other property, as a Decimal where it is one.
                        p.SetValue(o, If(p.PropertyType Is GetType(Decimal), CObj(-1D), -1)) ' 数値にNothing = NULLは問題有り。
                    End If
                Else
                    If TypeOf (dtRow(dc.ColumnName)) Is Long Then
                        p.SetValue(o, CInt(dtRow(dc.ColumnName).ToString))
                    ElseIf TypeOf (dtRow(dc.ColumnName)) Is Double Then
                        p.SetValue(o, CDec(dtRow(dc.ColumnName).ToString))
                    Else
                        ' Other values are set as read, so the property type must accept the
                        ' value's runtime type, or SetValue throws ArgumentException.
                        p.SetValue(o, dtRow(dc.ColumnName))
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the names of all tables in SQLITE_MASTER in the order the query returns them,
    ''' whatever IsCE says.
    ''' </summary>
    Public Shared Function GetTables(ByVal DB As clsDB) As List(Of String)
        Dim sql As New System.Text.StringBuilder
        With sql
            .AppendLine(" SELECT")
            .AppendLine("    NAME AS TABLE_NAME")
            .AppendLine(" FROM")
            .AppendLine("    SQLITE_MASTER")
            .AppendLine(" WHERE")
            .AppendLine("    0 = 0")
            .AppendLine(" AND")
            .AppendLine("    TYPE = 'table'")
        End With

        Dim lstTable As New List(Of String)

        Using dt As DataTable = DB.Fill(sql.ToString)
            For Each dr As DataRow In dt.Rows
                lstTable.Add(dr("TABLE_NAME").ToString)
            Next
        End Using

        Return lstTable
    End Function

    ''' <summary>
    ''' Sets Nendo to G_Nendo on every row of every table whose definition mentions Nendo, inside
    ''' one transaction. If the caller already has a transaction open, BeginTransaction reuses it,
    ''' and the final Commit also commits the caller's earlier work.
    ''' </summary>
    Public Shared Sub ChangeNendo(ByVal DB As clsDB)
        DB.BeginTransaction()

        For Each strTableName In GetTables(DB)
            ' IsExistColumn treats Nendo as a substring of the CREATE text, ignoring ASCII case,
            ' so a table counts whenever its definition contains that text anywhere.
            If DB.IsExistColumn(strTableName, "Nendo") Then
                Dim sql As New StringBuilderEx
                With sql
                    .AppendLine("UPDATE {V0}", strTableName)
                    .AppendLine("SET")
                    .AppendLine("   Nendo = {0}", GL.clsGlobal.G_Nendo)
                End With
                DB.Execute(sql.ToString)
            End If
        Next

        DB.Commit()
    End Sub


    ''' <summary>
    ''' Matches keys the same way as the instance ExistData, but selects every column. Keys without
    ''' a property on DAT add no condition.
    ''' </summary>
    Public Function IsDataExist(ByVal strTable As String, ByVal DAT As Object, ByVal strKey() As String) As Boolean
        Dim sql As New StringBuilderEx
        With sql
            .AppendLine("SELECT")
            .AppendLine("    *")
            .AppendLine("FROM")
            .AppendLine("    {V0}", strTable)
            .AppendLine("WHERE")
            .AppendLine("    0 = 0")

            For Each strKeyColumn In strKey
                Dim p As System.Reflection.PropertyInfo = DAT.GetType.GetProperty(strKeyColumn)
                If p Is Nothing = False Then
                    .AppendLine("AND {V0} = {1}", strKeyColumn, p.GetValue(DAT))
                End If
            Next
        End With

        Using dt As DataTable = Fill(sql.ToString)
            If dt.Rows.Count = 0 Then
                Return False
            Else
                Return True
            End If
        End Using
    End Function


    ''' <summary>
    ''' Returns the first column of the first row as an Integer, or 0 when the query returns no
    ''' rows. A DBNull in that cell becomes an empty string, which CInt rejects with
    ''' InvalidCastException. Example: SELECT COUNT(*) FROM M_CLASS returning 7 gives 7.
    ''' </summary>
    Public Function SelectCount(ByVal strSql As String) As Integer
        Using dt As DataTable = Fill(strSql)
            If dt.Rows.Count = 0 Then
                Return 0
            Else
                Return CInt(dt.Rows(0)(0).ToString)
            End If
        End Using

    End Function

    ''' <summary>
    ''' Writes DAT into strTable as an insert or an update. If IsDataExist finds a row matching the
    ''' key properties, an UPDATE is built by SqlSupporter from DAT, with the keys and strExclude
    ''' passed to AddEx, and runs with the key conditions as its WHERE text. Otherwise an INSERT is
    ''' built from DAT with strExclude passed. The check and the write are separate statements, run
    ''' in the current transaction if one is open.
    ''' </summary>
    Public Sub InsertUpdate(ByVal strTable As String, ByVal DAT As Object, ByVal strKey() As String, ByVal strExclude() As String)

        If IsDataExist(strTable, DAT, strKey) Then
            Dim exlst As New List(Of String)
            exlst.AddRange(strKey)
            exlst.AddRange(strExclude)

            Dim ota As New SqlSupporter
            ota.AddEx(DAT, exlst.ToArray)

            Dim cmn As New StringBuilderEx
            With cmn
                ' The condition text starts with 0 = 0, so each key is appended with AND. A DAT
                ' with none of the key properties leaves a condition that matches every row.
                .AppendLine("    0 = 0")

                For Each strKeyColumn In strKey
                    Dim p As System.Reflection.PropertyInfo = DAT.GetType.GetProperty(strKeyColumn)
                    If p Is Nothing = False Then
                        .AppendLine("AND {V0} = {1}", strKeyColumn, p.GetValue(DAT))
                    End If
                Next
            End With

            Execute(ota.UpdateSql(strTable, cmn.ToString))
        Else
            Dim in1 As New SqlSupporter
            in1.AddEx(DAT, strExclude)
            Execute(in1.InsertSql(strTable))
        End If

    End Sub

#End Region

End Class
End Namespace
