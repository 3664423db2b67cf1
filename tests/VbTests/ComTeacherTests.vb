Imports Xunit
Imports ComLib.DB
Imports ComTeacher

''' <summary>
''' ComTeacher：先生データの読み込み・変更・書き戻し・読み直しと、単元・観点の選び方
''' </summary>
Public Class ComTeacherTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own directory under the temp path, named with a new GUID, so
    ''' tests never share a database file.
    ''' </summary>
    Private ReadOnly _Dir As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "tctests_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _DB As New clsDB

    Public Sub New()
        Dim strPath As String = System.IO.Path.Combine(_Dir, "tc.db")
        ' The test creates the database file and then opens the one connection every test uses.
        ' Dispose disconnects before deleting the directory and ignores any failure to delete it.
        ComDB.DBGlobal.CreateDatabase(strPath, "CURRENT")
        _DB.Connect(strPath, False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _DB.DisConnect()
        Try
            System.IO.Directory.Delete(_Dir, True)
        Catch
        End Try
    End Sub

    Private Function NewTCN(ByVal tc As TC) As TCN
        ' Every instance uses the same connection with "T1" and 3. The tests build a new one after
        ' saving to prove that the data was really stored.
        Return New TCN(CType(0, ComShare.CS.clsCst.メニューNO), _DB, Nothing, tc, "T1", 3)
    End Function

    Private Shared Function Tangen(ByVal Gaki As Integer, ByVal cd As String, ByVal sort As Integer) As TC_TANGEN
        Return New TC_TANGEN With {.TeacherId = "T1", .Nen = 3, .Gaki = Gaki, .SubjectCd = 1, .TangenCd = cd, .TangenNm = "単元" & cd, .Sort = sort, .Nerai = ""}
    End Function

    Private Shared Function Kanten(ByVal Gaki As Integer, ByVal cd As String, ByVal kantenCd As Integer, ByVal haiten As Integer) As TC_KANTEN
        ' HaitenEx is set half a point above Haiten, so totals over HaitenEx exceed totals over
        ' Haiten by 0.5 per viewpoint.
        Return New TC_KANTEN With {.TeacherId = "T1", .Nen = 3, .Gaki = Gaki, .SubjectCd = 1, .TangenCd = cd, .Nyujun = kantenCd, .KantenCd = kantenCd, .Haiten = haiten, .HaitenEx = haiten + 0.5D}
    End Function

    <Fact>
    Public Sub 印刷設定は書いて読み直すと残り_画面が直した値も書かれる()
        Dim tc As New TC(_DB, Nothing, "T1", 3)
        ' With nothing saved yet, FindData returns an empty record with TeacherId "" rather than
        ' Nothing. The test therefore sets TeacherId itself before saving.
        Dim pd As TC_PRINT_DEFAULT = tc.L_TC_PRINT_DEFAULT.FindData("F_SP")
        Assert.Equal("", pd.TeacherId)
        pd.TeacherId = "T1"
        pd.S01 = "2"
        tc.L_TC_PRINT_DEFAULT.SetData(pd)
        tc.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

        tc = New TC(_DB, Nothing, "T1", 3)
        pd = tc.L_TC_PRINT_DEFAULT.FindData("F_SP")
        Assert.Equal("2", pd.S01)
        ' S01 is changed on the found object without calling SetData, and the update must still
        ' write it.
        pd.S01 = "1"
        tc.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

        Assert.Equal("1", New TC(_DB, Nothing, "T1", 3).L_TC_PRINT_DEFAULT.FindData("F_SP").S01)
        ' Teacher "T2" finds no stored row and gets an empty record.
        Assert.Equal("", New TC(_DB, Nothing, "T2", 3).L_TC_PRINT_DEFAULT.FindData("F_SP").TeacherId)
    End Sub

    <Fact>
    Public Sub 単元_採用_観点は書いて読み直すと残り_削除の印で消える()
        Dim tcn As TCN = NewTCN(Nothing)
        tcn.L_TC_TANGEN.SetData(Tangen(1, "U1", 1))
        tcn.L_TC_TANGEN.SetData(Tangen(1, "U2", 2))
        tcn.L_TC_SAIYO.SetData(New TC_SAIYO With {.TeacherId = "T1", .Nen = 3, .Gaki = 1, .SubjectCd = 1, .Manten = 100, .Omomi = 1.5D})
        tcn.L_TC_SAIYOKANTEN.SetData(New TC_SAIYOKANTEN With {.TeacherId = "T1", .Nen = 3, .Gaki = 1, .SubjectCd = 1, .TestKbn = 1, .KantenCd = 11, .RitsuA = 80D, .RitsuB = 50D})
        ' The three updates run inside one transaction and are committed together.
        _DB.BeginTransaction()
        tcn.L_TC_TANGEN.updateM_TANGEN()
        tcn.L_TC_SAIYO.updateM_SAIYO()
        tcn.L_TC_SAIYOKANTEN.updateM_SAIYO_KANTEN()
        _DB.Commit()

        tcn = NewTCN(Nothing)
        Assert.Equal({"U1", "U2"}, tcn.L_TC_TANGEN.FindList(1, 1).Select(Function(t) t.TangenCd))
        Assert.Equal(1.5D, tcn.L_TC_SAIYO.FindData(1, 1).Omomi)
        Assert.Equal(80D, tcn.L_TC_SAIYOKANTEN.FindData(1, 1, 1, 11).RitsuA)
        ' A key that was never stored, gaki 2, yields an empty record.
        Assert.Equal("", tcn.L_TC_SAIYO.FindData(2, 1).TeacherId)

        ' Marking U2 with DelFlg 1 and updating removes it from LIST as well as from the database.
        ' The same update saves the new name of U1.
        tcn.L_TC_TANGEN.FindData(1, 1, "U2").DelFlg = 1
        tcn.L_TC_TANGEN.FindData(1, 1, "U1").TangenNm = "かえた"
        tcn.L_TC_TANGEN.updateM_TANGEN()
        Assert.Single(tcn.L_TC_TANGEN.LIST)

        tcn = NewTCN(Nothing)
        Assert.Equal("かえた", Assert.Single(tcn.L_TC_TANGEN.LIST).TangenNm)
    End Sub

    <Fact>
    Public Sub PickupTangenは学期と並び順で選び_観点で絞り_削除の印を除く()
        Dim tcn As TCN = NewTCN(Nothing)
        tcn.L_TC_TANGEN.SetData(Tangen(2, "A", 1))
        tcn.L_TC_TANGEN.SetData(Tangen(1, "B", 2))
        tcn.L_TC_TANGEN.SetData(Tangen(1, "C", 1))
        tcn.L_TC_KANTEN.SetData(Kanten(1, "B", 12, 10))

        ' Gaki 1 only, ordered by Sort: C (1) then B (2). With -1 every gaki is included, and A
        ' from gaki 2 follows the gaki 1 units even though its Sort is 1.
        Assert.Equal({"C", "B"}, tcn.L_TC_TANGEN.PickupTangen(tcn, 1, 1).Select(Function(t) t.TangenCd))
        Assert.Equal({"C", "B", "A"}, tcn.L_TC_TANGEN.PickupTangen(tcn, -1, 1).Select(Function(t) t.TangenCd))
        ' Passing viewpoint 12 keeps only units that have a viewpoint with that code, which leaves
        ' B alone.
        Assert.Equal({"B"}, tcn.L_TC_TANGEN.PickupTangen(tcn, -1, 1, 12).Select(Function(t) t.TangenCd))
        Assert.Empty(tcn.L_TC_TANGEN.PickupTangen(tcn, 1, 2))
        ' DelFlg set in memory, without saving, is enough to drop C from the pick.
        tcn.L_TC_TANGEN.FindData(1, 1, "C").DelFlg = 1
        Assert.Equal({"B"}, tcn.L_TC_TANGEN.PickupTangen(tcn, 1, 1).Select(Function(t) t.TangenCd))
    End Sub

    <Fact>
    Public Sub TangenYukoCheckは観点のある単元だけ通す()
        Dim tcn As TCN = NewTCN(Nothing)
        tcn.L_TC_TANGEN.SetData(Tangen(1, "U1", 1))
        tcn.L_TC_TANGEN.SetData(Tangen(1, "U2", 2))
        tcn.L_TC_KANTEN.SetData(Kanten(1, "U1", 11, 20))

        ' A unit passes only if it exists for that gaki and subject and has at least one
        ' viewpoint. A unit code of Nothing passes.
        Assert.True(tcn.TangenYukoCheck(1, 1, "U1"))
        Assert.False(tcn.TangenYukoCheck(1, 1, "U2"))
        Assert.False(tcn.TangenYukoCheck(1, 1, "NONE"))
        Assert.False(tcn.TangenYukoCheck(2, 1, "U1"))
        Assert.True(tcn.TangenYukoCheck(1, 1, Nothing))
    End Sub

    <Fact>
    Public Sub HaitenTotalは単元の観点の配点を足し_HaitenTotalExは観点ひとつを足す()
        Dim tcn As TCN = NewTCN(Nothing)
        tcn.L_TC_TANGEN.SetData(Tangen(1, "U1", 1))
        tcn.L_TC_TANGEN.SetData(Tangen(1, "U2", 2))
        tcn.L_TC_KANTEN.SetData(Kanten(1, "U1", 11, 20))
        tcn.L_TC_KANTEN.SetData(Kanten(1, "U1", 12, 30))
        tcn.L_TC_KANTEN.SetData(Kanten(1, "U2", 11, 5))

        Dim lst As List(Of TC_TANGEN) = tcn.L_TC_TANGEN.PickupTangen(tcn, 1, 1)
        ' Gaki 1 holds U1 and U2, so the total is 20+30+5 = 55. Taking U1 alone gives 20+30 = 50.
        Assert.Equal(55, tcn.L_TC_KANTEN.HaitenTotal(lst))
        Assert.Equal(50, tcn.L_TC_KANTEN.HaitenTotal(lst.Take(1).ToList))
        ' U1 with viewpoint 11 gives that viewpoint's HaitenEx, 20 + 0.5 = 20.5.
        Assert.Equal(20.5D, tcn.L_TC_KANTEN.HaitenTotalEx(lst(0), 11))
        ' Over gaki 1, subject 1 and viewpoint 11, True gives the Haiten total 20+5 = 25. False
        ' gives the HaitenEx total 20.5+5.5 = 26.
        Assert.Equal(25D, tcn.L_TC_KANTEN.HaitenTotalEx(tcn, 1, 1, 11, True))
        Assert.Equal(26D, tcn.L_TC_KANTEN.HaitenTotalEx(tcn, 1, 1, 11, False))
    End Sub

End Class
