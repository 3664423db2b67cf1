Imports Xunit
Imports ComLib.DB

''' <summary>
''' clsDB（SQLite）と Schema.sql から作るデータベース、SY_*/FX_* マスタの引き当て
''' </summary>
Public Class DatabaseTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own folder under the temp path, named with a GUID in "N" format (32
    ''' hex digits, no hyphens). xUnit builds a new instance for every test, so each test starts
    ''' with an empty folder and never shares database files with another run.
    ''' </summary>
    Private ReadOnly _Dir As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "dbtests_" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' The folder must exist before NewDB or CreateDatabase writes a file into it.
    ''' </summary>
    Public Sub New()
        System.IO.Directory.CreateDirectory(_Dir)
    End Sub

    ''' <summary>
    ''' Deletes the folder and everything in it after each test. Any exception from Delete is
    ''' swallowed, so cleanup cannot turn a passing test into a failure.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            System.IO.Directory.Delete(_Dir, True)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Creates a database file under the test folder and asserts that creation returned True, then
    ''' returns an open connection. The caller owns that connection and must call DisConnect. Every
    ''' test passes False as the second Connect argument.
    ''' </summary>
    Private Function NewDB(ByVal strName As String) As clsDB
        Dim strPath As String = System.IO.Path.Combine(_Dir, strName)
        Assert.True(clsDB.CreateDataBase(strPath))
        Dim DB As New clsDB
        DB.Connect(strPath, False)
        Return DB
    End Function

    Private Function Prm(ByVal ParamArray kv() As Object) As Dictionary(Of String, Object)
        Dim d As New Dictionary(Of String, Object)
        For i As Integer = 0 To kv.Length - 1 Step 2
            d.Add(CStr(kv(i)), kv(i + 1))
        Next
        Return d
    End Function

    Private Function Count(ByVal DB As clsDB, ByVal strTable As String) As Integer
        ' The table name is pasted into the SQL, so it must be a plain identifier. COUNT(*) is
        ' aliased C so the row can be read by column name, and CInt turns whatever numeric type
        ' Fill returns into Integer.
        Return CInt(DB.Fill("SELECT COUNT(*) AS C FROM " & strTable).Rows(0)("C"))
    End Function

    <Fact>
    Public Sub 接続して値をパラメータで書き込み読み出す()
        Dim DB As clsDB = NewDB("a.db")
        Try
            DB.Execute("CREATE TABLE T (Id INTEGER PRIMARY KEY, Nm TEXT)")
            ' The value holds single quotes and a space but travels as a named parameter, so it is
            ' stored and read back unchanged with no escaping. Execute returns the affected row
            ' count, which is 1 for a single insert.
            Assert.Equal(1, DB.Execute("INSERT INTO T VALUES (@Id, @Nm)", Prm("@Id", 1, "@Nm", "山田 'たろう'")))
            Dim dt As DataTable = DB.Fill("SELECT Nm FROM T WHERE Id = @Id", Prm("@Id", 1))
            Assert.Equal("山田 'たろう'", dt.Rows(0)("Nm"))
            Assert.True(DB.IsExist("T"))
            Assert.False(DB.IsExist("NONE"))
        Finally
            DB.DisConnect()
        End Try
    End Sub

    <Fact>
    Public Sub トランザクションは確定で残り中止で消える()
        Dim DB As clsDB = NewDB("t.db")
        Try
            DB.Execute("CREATE TABLE T (Id INTEGER)")
            ' The first transaction is committed, so row 1 survives. The second is rolled back
            ' after the in-transaction count of 2, which leaves 1.
            DB.BeginTransaction()
            DB.Execute("INSERT INTO T VALUES (1)")
            DB.Commit()
            DB.BeginTransaction()
            DB.Execute("INSERT INTO T VALUES (2)")
            Assert.Equal(2, Count(DB, "T"))   ' 同じ接続ではトランザクション中の行も見える
            DB.RollBack()
            Assert.Equal(1, Count(DB, "T"))
        Finally
            DB.DisConnect()
        End Try
    End Sub

    <Fact>
    Public Sub CopyTableとCreateTableで別のデータベースへ写す()
        Dim Src As clsDB = NewDB("src.db")
        Dim Dst As clsDB = NewDB("dst.db")
        Try
            Src.Execute("CREATE TABLE M_X (TeacherId TEXT, Nen INTEGER)")
            Src.Execute("INSERT INTO M_X VALUES ('T1', 4), ('T2', 5)")
            Src.Execute("CREATE TABLE M_Y (Id INTEGER)")
            ' Copies only the M_X rows that match the WHERE text from Src into Dst, which had no
            ' M_X before. Only T1's row arrives, so the count is 1 and Nen reads back as 4.
            Src.CopyTable(Dst, "M_X", "TeacherId = 'T1'", True)
            Assert.Equal(1, Count(Dst, "M_X"))
            Assert.Equal(4, CInt(Dst.Fill("SELECT Nen FROM M_X").Rows(0)("Nen")))
            ' After the shared CreateTable, M_Y exists in Dst with zero rows; Src's M_Y is itself
            ' empty.
            clsDB.CreateTable(Src, Dst, "M_Y")
            Assert.True(Dst.IsExist("M_Y"))
            Assert.Equal(0, Count(Dst, "M_Y"))
        Finally
            Src.DisConnect()
            Dst.DisConnect()
        End Try
    End Sub

    <Fact>
    Public Sub 先生のデータを既にあるデータベースへ写すと_その先生の行だけを入れ替えほかの行と既定の表は残す()
        Dim strSrc As String = System.IO.Path.Combine(_Dir, "src.db")
        Dim strDst As String = System.IO.Path.Combine(_Dir, "dst.db")
        ' Both databases are built from the "CURRENT" schema, which supplies the
        ' M_GAKUSYU_YOSU_SAVE columns the inserts below use.
        ComDB.DBGlobal.CreateDatabase(strSrc, "CURRENT")
        ComDB.DBGlobal.CreateDatabase(strDst, "CURRENT")
        Dim Src As New clsDB
        Dim Dst As New clsDB
        Src.Connect(strSrc, False)
        Dst.Connect(strDst, False)
        ' G_TeacherId is process-wide state. It is set to T7 so the copy acts on T7's rows, as the
        ' assertions expect, and the old value is restored in Finally.
        Dim strOld As String = ComShare.GL.clsGlobal.G_TeacherId
        ComShare.GL.clsGlobal.G_TeacherId = "T7"
        Try
            For Each DB As clsDB In {Src, Dst}
                ' 写す表の一覧にあってこのスキーマに無い表
                DB.Execute("CREATE TABLE D_SIDO_HENKAN (JidoId TEXT)")
                DB.Execute("CREATE TABLE M_GAKUSYU_YOSU_SUBJECT_SAVE (SyoshikiMei TEXT)")
                DB.Execute("CREATE TABLE S_DEFAULT_SUBJECT (SubjectCd INTEGER PRIMARY KEY)")
                ' Each database gets one S_DEFAULT_SUBJECT row. Dst must still hold exactly 1
                ' after the copy, so that table is neither duplicated nor cleared.
                DB.Execute("INSERT INTO S_DEFAULT_SUBJECT VALUES (1)")
                ' The '標準' row is not T7's data and must survive in Dst.
                DB.Execute("INSERT INTO M_GAKUSYU_YOSU_SAVE (SyoshikiMei, Nen, Gaki, SubjectCd, KantenCd) VALUES ('標準', 4, 1, 1, 11)")
            Next
            Src.Execute("INSERT INTO M_GAKUSYU_YOSU_SAVE (SyoshikiMei, Nen, Gaki, SubjectCd, KantenCd) VALUES ('T7', 4, 1, 1, 11)")
            ' Dst's T7 row carries Komoku '古い' while Src's has none. Afterward Dst must hold a
            ' single T7 row whose Komoku is NULL, which shows the old row was replaced rather than
            ' merged or duplicated.
            Dst.Execute("INSERT INTO M_GAKUSYU_YOSU_SAVE (SyoshikiMei, Nen, Gaki, SubjectCd, KantenCd, Komoku) VALUES ('T7', 4, 1, 1, 11, '古い')")

            clsDB.CopyTable(Src, Dst, False)

            ' Under SQLite's default binary ordering, the ASCII 'T7' sorts before '標準'.
            Assert.Equal({"T7", "標準"}, Dst.Fill("SELECT SyoshikiMei FROM M_GAKUSYU_YOSU_SAVE ORDER BY SyoshikiMei").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
            Assert.True(Dst.Fill("SELECT Komoku FROM M_GAKUSYU_YOSU_SAVE WHERE SyoshikiMei = 'T7'").Rows(0)(0) Is DBNull.Value)
            Assert.Equal(1, Count(Dst, "S_DEFAULT_SUBJECT"))
        Finally
            ComShare.GL.clsGlobal.G_TeacherId = strOld
            Src.DisConnect()
            Dst.DisConnect()
        End Try
    End Sub

    <Fact>
    Public Sub 空の小数の列は先生の表の行へマイナス1で読む()
        Dim strPath As String = System.IO.Path.Combine(_Dir, "kanten.db")
        ComDB.DBGlobal.CreateDatabase(strPath, "CURRENT")
        Dim DB As New clsDB
        DB.Connect(strPath, False)
        Try
            DB.Execute("INSERT INTO M_TANGEN_KANTEN (TeacherId, Nen, Gaki, SubjectCd, TangenCd, Nyujun, KantenCd, Haiten, HaitenEx) VALUES ('T9', 4, 1, 3, 'U1', 1, 11, 50, NULL)")
            ' The NULL HaitenEx in the stored row reaches the loaded list item as the Decimal -1
            ' instead of DBNull.
            Assert.Equal(-1D, New ComTeacher.LIST_TC_KANTEN(DB, "T9", 4).FindList()(0).HaitenEx)
        Finally
            DB.DisConnect()
        End Try
    End Sub

    ''' <summary>データベースの横の鍵ファイル（X.db なら X.lck）を誰も持っていないか</summary>
    Private Function 鍵が空いている(ByVal strDB As String) As Boolean
        ' The lock file is looked up in the test folder only, named as the database's name without
        ' extension plus ".lck" (server.sdf becomes server.lck). Opening it with FileShare.None
        ' succeeds only when no other handle is open, and OpenOrCreate treats a missing file as
        ' free. Only IOException counts as held.
        Dim strLck As String = System.IO.Path.Combine(_Dir, System.IO.Path.GetFileNameWithoutExtension(strDB) & ".lck")
        Try
            Using New System.IO.FileStream(strLck, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write, System.IO.FileShare.None)
            End Using
            Return True
        Catch ex As System.IO.IOException
            Return False
        End Try
    End Function

    <Fact>
    Public Sub ExchangeDatabaseはどちら向きでも写し終えると_写す途中で失敗しても鍵ファイルを放す()
        Dim Local As clsDB = NewDB("local.db")
        Try
            Local.Execute("CREATE TABLE M_X (TeacherId TEXT, Nen INTEGER)")
            Local.Execute("INSERT INTO M_X VALUES ('T1', 4)")
        Finally
            ' Local is closed before the exchange so ExchangeDatabase can open the file itself.
            Local.DisConnect()
        End Try
        Dim strLocal As String = System.IO.Path.Combine(_Dir, "local.db")
        Dim strServer As String = System.IO.Path.Combine(_Dir, "server.sdf")
        Dim strBack As String = System.IO.Path.Combine(_Dir, "back.db")

        ' 着脱サーバーに表が無い：消して写す途中で失敗する
        NewDB("server.sdf").DisConnect()
        ' Any exception type passes here. What matters is that server.lck is free afterward even
        ' though the copy aborted.
        Assert.ThrowsAny(Of Exception)(Function() clsDB.ExchangeDatabase(strLocal, strServer))
        Assert.True(鍵が空いている(strServer))

        ' ローカル⇒着脱サーバー（写し先に鍵）、着脱サーバー⇒新しいローカル（写し元に鍵）
        Dim Server As clsDB = NewDB("server.sdf")
        Try
            ' NewDB calls CreateDataBase again on the existing server.sdf, and it must return
            ' True. This time M_X is added so the copy has a target table.
            Server.Execute("CREATE TABLE M_X (TeacherId TEXT, Nen INTEGER)")
        Finally
            Server.DisConnect()
        End Try
        Assert.True(clsDB.ExchangeDatabase(strLocal, strServer))
        Assert.True(鍵が空いている(strServer))
        ' The lock lies on the destination in the first exchange and on the source in the second;
        ' server.lck must be released after both.
        Assert.True(clsDB.ExchangeDatabase(strServer, strBack))
        Assert.True(鍵が空いている(strServer))
        Dim Back As New clsDB
        Back.Connect(strBack, False)
        Try
            ' The single M_X row in back.db shows T1's row went from local to server to back.
            Assert.Equal(1, Count(Back, "M_X"))
        Finally
            Back.DisConnect()
        End Try
    End Sub

    <Fact>
    Public Sub CheckDBは正常と破損を返し無いファイルは例外()
        Dim strGood As String = System.IO.Path.Combine(_Dir, "good.db")
        ComDB.DBGlobal.CreateDatabase(strGood, "FIX")
        Dim DB As New clsDB
        ' CheckDB takes the path itself; this clsDB is never connected.
        Assert.Equal(clsDB.チェック結果.正常, DB.CheckDB(strGood, False))

        ' 先頭ページの表の木を壊す（SQLite は malformed＝Corrupt を返す）
        Dim strBad As String = System.IO.Path.Combine(_Dir, "bad.db")
        ' Works on a copy of good.db's bytes, so the file must be at least 200 bytes and good.db
        ' stays intact.
        Dim b() As Byte = System.IO.File.ReadAllBytes(strGood)
        ' Overwrites the 100 bytes at offsets 100 through 199.
        For i As Integer = 100 To 199
            b(i) = &HFF
        Next
        System.IO.File.WriteAllBytes(strBad, b)
        Assert.Equal(clsDB.チェック結果.破損, DB.CheckDB(strBad, False))

        ' A missing file raises clsNetworkErrorExp instead of returning a チェック結果 value.
        Assert.Throws(Of ComShare.Exp.clsNetworkErrorExp)(Function() DB.CheckDB(System.IO.Path.Combine(_Dir, "none.db"), False))
    End Sub

    <Fact>
    Public Sub 区画の無い名前はデータベースを作らない()
        Dim strPath As String = System.IO.Path.Combine(_Dir, "x.db")
        ' An unknown schema name throws ArgumentException and leaves no file behind.
        Assert.Throws(Of ArgumentException)(Sub() ComDB.DBGlobal.CreateDatabase(strPath, "NONE"))
        Assert.False(System.IO.File.Exists(strPath))
    End Sub

    <Fact>
    Public Sub SYマスタを作ったデータベースから引き当てる()
        Dim strPath As String = System.IO.Path.Combine(_Dir, "cur.db")
        ComDB.DBGlobal.CreateDatabase(strPath, "CURRENT")
        Dim DB As New clsDB
        DB.Connect(strPath, False)
        Dim SY As ComSys.SY
        Try
            ' SY is built while connected and queried after DisConnect, so its lists keep their
            ' data in memory once constructed.
            SY = New ComSys.SY(DB)
        Finally
            DB.DisConnect()
        End Try
        Dim 国語 As Integer = ComShare.CS.clsCst.教科コード.国語
        Dim 算数 As Integer = ComShare.CS.clsCst.教科コード.算数

        Assert.Equal("国語", SY.L_SY_SUBJECT.FindData(国語).SubjectNm)
        ' An unknown code such as 999 yields an item whose SubjectCd is -1, not Nothing.
        Assert.Equal(-1, SY.L_SY_SUBJECT.FindData(999).SubjectCd)
        Assert.DoesNotContain(SY.L_SY_SUBJECT.GetTestSubject(False, 2), Function(s) s.SubjectNm = "理科")

        ' FindList(0) returns the three terms in order. FindData(1, 3) finds nothing and returns
        ' an item with Gaki -1.
        Assert.Equal({"1学期", "2学期", "3学期"}, SY.L_SY_GAKI.FindList(0).Select(Function(g) g.NmGaki).ToArray())
        Assert.Equal("後期", SY.L_SY_GAKI.FindData(1, 2).NmGaki)
        Assert.Equal(-1, SY.L_SY_GAKI.FindData(1, 3).Gaki)

        ' 観点別は親観点、領域別は子、態度は表示するときだけ（一括か２領域か）
        Assert.Equal({11, 12}, SY.L_SY_KANTEN.GetKantenList(算数, True, True).Select(Function(k) k.KantenCd).ToArray())
        ' With the last flag set, 国語 returns seven three-digit child codes in ascending order.
        Assert.Equal({111, 112, 121, 122, 123, 131, 132}, SY.L_SY_KANTEN.GetKantenList(国語, False, False, True).Select(Function(k) k.KantenCd).ToArray())
        ' GetKantenRyoiki(算数, False) includes 13, which GetKantenList(算数, True, True) left out.
        Assert.Equal({11, 12, 13}, SY.L_SY_KANTEN.GetKantenRyoiki(算数, False).Select(Function(k) k.KantenCd).ToArray())
        Assert.True(SY.L_SY_KANTEN.FindData(国語, 13).Is態度)
        Assert.Equal(4, SY.L_SY_KANTEN.FindOldKanten(国語).Count)

        ' 領域の色は親観点の共通色
        Assert.Equal(SY.L_SY_GRAPH_COLOR.GetColor(国語, 12, 0), SY.L_SY_GRAPH_COLOR.GetColor(国語, 121, 0))
        ' The junkyo key is the string "99", not a number.
        Assert.Equal("共通", SY.L_SY_JUNKYO.FindData("99").JunkyoNm)
    End Sub

    <Fact>
    Public Sub FXカタログを固定データベースから引き当てる()
        Dim strPath As String = System.IO.Path.Combine(_Dir, "fix.db")
        ComDB.DBGlobal.CreateDatabase(strPath, "FIX")
        Dim DB As New clsDB
        DB.Connect(strPath, False)
        Try
            Dim L_SYO As New ComTangen.LIST_FX_SYOSETSUMON_GAKUTORE(DB)
            Dim L_TAN As New ComTangen.LIST_FX_TANGEN_GAKUTORE(DB)
            Dim TG As ComTangen.FX_TANGEN_GAKUTORE = L_TAN.FindData(2024, 4, ComShare.CS.clsCst.教科コード.算数)
            ' For this unit, kanten 11 gives 60 and -1 gives 100.
            Assert.Equal(60, L_SYO.GetHaiten(TG.TangenCd, 11))
            Assert.Equal(100, L_SYO.GetHaiten(TG.TangenCd, -1))
            Assert.Equal({11, 12}, L_SYO.PickupKanten(TG.TangenCd, ComShare.CS.clsCst.Enum集計単位.観点別).ToArray())

            Dim L_SM As New ComTangen.LIST_FX_SYOSETSUMON(DB)
            ' Simen code K401A maps to one unit code, and its highest serial number is 4.
            Assert.Equal({"4010101"}, L_SM.SimenCdToTangenList("K401A").ToArray())
            Assert.Equal(4, L_SM.MaxSimenRenNo("K401A"))

            ' GetJunkyoCd is shared and takes the connection directly.
            Assert.Equal({"01"}, ComTangen.LIST_FX_MINI_TANGEN.GetJunkyoCd(DB, 1, 4, 2, ComShare.CS.clsCst.教科コード.国語, 1))
            Dim L_MINI As New ComTangen.LIST_FX_MINI_TANGEN(DB, 1, 4, ComShare.CS.clsCst.教科コード.国語, 1, "01")
            Assert.Equal(2, L_MINI.FindList(2024, 4, 1, ComShare.CS.clsCst.教科コード.国語, 1, "01").Count)

            ' 系統の色は使った順に取り出し、外すとまた使える
            Dim L_COL As New ComTangen.LIST_FX_DOTOKU_KEITOU_COLOR(DB)
            ' Picks change state, so c1 is captured before the second call. That call must return
            ' a different SortNo, and the one after ClearUseFlg must return c1's again.
            Dim c1 As ComTangen.FX_DOTOKU_KEITOU_COLOR = L_COL.PickupColor(1)(0)
            Assert.NotEqual(c1.SortNo, L_COL.PickupColor(1)(0).SortNo)
            L_COL.ClearUseFlg(1, c1.SortNo)
            Assert.Equal(c1.SortNo, L_COL.PickupColor(1)(0).SortNo)
            Assert.Equal(3, L_COL.GetColorCnt(1))
        Finally
            DB.DisConnect()
        End Try
    End Sub

    <Fact>
    Public Sub 値の中の差し込み記号も副問合せのWHEREもそのままのSQLになる()
        Dim DB As clsDB = NewDB("s.db")
        Try
            DB.Execute("CREATE TABLE T (Nm TEXT, Id INTEGER)")
            ' Format fills {0} and {1} in one pass, so the "{1}" inside the value is not expanded
            ' again. The insert succeeding and the read-back show the string was written as a
            ' quoted SQL literal.
            DB.Execute(ComLib.StringBuilderEx.Format("INSERT INTO T VALUES ({0}, {1})", "メモ{1}", 1))
            Assert.Equal("メモ{1}", DB.Fill("SELECT Nm FROM T WHERE Id = 1").Rows(0)("Nm"))
            ' The WHERE holds a subquery with its own WHERE and braces. The only row being deleted
            ' shows DeleteSql passed the clause through unchanged.
            DB.Execute(New ComLib.SqlSupporter().DeleteSql("T", "Id IN (SELECT Id FROM T WHERE Nm = 'メモ{1}')"))
            Assert.Equal(0, Count(DB, "T"))
        Finally
            DB.DisConnect()
        End Try
    End Sub

End Class
