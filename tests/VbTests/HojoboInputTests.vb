Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComShare.MS
Imports ComClass
Imports ComTeacher
Imports PRJ_HojoboInput

''' <summary>
''' 044 補助簿の一括入力（F_InputAll）と入力方法の一括設定（F_ItirituSettei）：先生 T0001 の 4年1組、算数（3）1学期の
''' 単元 4030101（初期データの採用 A10・B6・C3）で、観点と評価を返すこと、全教科・全学期への設定と記録の換算を確かめる
''' </summary>
Public Class HojoboInputTests
    Implements IDisposable

    ''' <summary>
    ''' Teacher, class, subject and unit are shared by every test; the M_SAIYO query in the first
    ''' test repeats 'T0001' and year 4 as literals, so they must change together.
    ''' </summary>
    Private Const 先生 As String = "T0001", 組 As String = "C2026040101", 算数 As Integer = 3, 単元 As String = "4030101"
    ''' <summary>
    ''' The message-box handler is process-wide, so the one in place before the test is kept and
    ''' restored in Dispose, which keeps the recording handler from leaking into other tests.
    ''' </summary>
    Private ReadOnly _Saved As Func(Of IWin32Window, String, String, MessageBoxButtons, MessageBoxIcon, DialogResult) = clsMsg.MessageBoxHandler
    ''' <summary>出た文言（答えは _Answer）</summary>
    Private ReadOnly _Texts As New List(Of String)
    Private _Answer As DialogResult = DialogResult.Yes
    Private ReadOnly _TCN As TCN
    Private ReadOnly _CL As CL

    ''' <summary>
    ''' Order matters: the database opens before a teacher is chosen, the class is found in teacher
    ''' data loaded by SelectTeacher, and _CL is built after _TCN because it takes _TCN.
    ''' </summary>
    Public Sub New()
        ' A GUID in N format gives each test its own database folder.
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "hji" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, 組))
        clsGlobal.G_SubjectCd = 算数
        clsGlobal.G_TeacherKbn = 0
        _TCN = New TCN(0, ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, 先生, 4)
        _CL = New CL(ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, _TCN, 先生, 組, 0)
        ' Prompts are never shown: each text goes into _Texts and gets _Answer. Tests compare
        ' _Texts with an exact list, so an extra prompt fails them.
        clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                       _Texts.Add(t)
                                       Return _Answer
                                   End Function
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        clsMsg.MessageBoxHandler = _Saved
        ' ToList copies the list first, since disposing a form removes it from OpenForms during
        ' the loop.
        For Each f In Application.OpenForms.OfType(Of Form).ToList
            f.Dispose()
        Next
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    ''' <summary>OK ボタンを押し、閉じる結果を返す</summary>
    Private Shared Function ClickOK(ByVal f As Form) As DialogResult
        ' Resetting DialogResult keeps an earlier result from being read as this one. OnClick is
        ' protected, so it is invoked by reflection on the first btnOK found anywhere in the
        ' control tree.
        f.DialogResult = DialogResult.None
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Controls.Find("btnOK", True)(0), {EventArgs.Empty})
        Application.DoEvents()
        Return f.DialogResult
    End Function

    ''' <summary>補助簿の記録 1 件を書く</summary>
    Private Sub AddHojo(ByVal Gaki As Integer, ByVal JidoId As String, ByVal RenNo As Integer, ByVal Tokuten As Integer, ByVal Hyoka As String)
        ' updateD_TOKUTEN_HOJO follows each SetData so that Records, which reads the table
        ' directly, sees the row.
        _CL.L_JD_TOKUTEN_HOJO.SetData(New JD_TOKUTEN_HOJO With {.JidoId = JidoId, .Gaki = Gaki, .SubjectCd = 算数, .TangenCd = 単元, .RenNo = RenNo, .KantenCd = 13, .Tokuten = Tokuten, .Hyoka = Hyoka})
        _CL.L_JD_TOKUTEN_HOJO.updateD_TOKUTEN_HOJO()
    End Sub

    ''' <summary>D_TOKUTEN_HOJO の 得点/評価 を学期・児童の順に</summary>
    Private Shared Function Records() As String()
        ComDB.DBGlobal.G_DB.Connect()
        ' In SQL a NULL joined with || makes the whole text NULL, so IFNULL keeps a row without a
        ' letter as, for example, '1:10/'.
        Dim dt = ComDB.DBGlobal.G_DB.Fill("SELECT Gaki || ':' || Tokuten || '/' || IFNULL(Hyoka, '') FROM D_TOKUTEN_HOJO ORDER BY Gaki, JidoId")
        Return (From r As DataRow In dt.Rows Select CStr(r(0))).ToArray
    End Function

    Private Function OpenItiritu() As F_ItirituSettei
        ' C_TCN and C_CL are set before Show raises Load, and DoEvents lets loading finish before
        ' controls are read.
        Dim f As New F_ItirituSettei With {.C_TCN = _TCN, .C_CL = _CL}
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Function OpenInputAll() As F_InputAll
        Dim f As New F_InputAll With {.C_TCN = _TCN, .C_TANGEN = _TCN.L_TC_TANGEN.LIST.First(Function(t) t.TangenCd = 単元)}
        f.Show()
        Application.DoEvents()
        Return f
    End Function

#Region "入力方法の一括設定"

    <Fact>
    Public Sub 数値にして満点を入れると全教科全学期に書き記録の評価を点に換算する()
        AddHojo(1, "J2026000001", 2, -1, "A")
        AddHojo(1, "J2026000002", 2, -1, "B")
        Using f = OpenItiritu()
            Assert.True(f.rdbCode.Checked)
            Assert.Equal({10D, 6D, 3D}, {f.numA.Value, f.numB.Value, f.numC.Value})
            f.rdbNum.Checked = True
            f.numM.Value = 50
            Assert.Equal(DialogResult.OK, ClickOK(f))
        End Using
        Assert.Equal({clsMsg.GetText(clsMsg.メッセージID.確認範囲多い_保護者補助)}, _Texts.ToArray)
        ' Letters become their scores and are cleared: '1:-1/A' turns into '1:10/' and '1:-1/B'
        ' into '1:6/'.
        Assert.Equal({"1:10/", "1:6/"}, Records())
        _TCN.L_TC_SAIYO.updateM_SAIYO()
        ComDB.DBGlobal.G_DB.Connect()
        ' One setting row per subject and per term of the teacher's term system.
        Dim n = ComDB.DBGlobal.G_SY.L_SY_SUBJECT.LIST.Count * ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei).Count
        ' The joined row must read count,1,50,10: mode and full marks reached every row, and the A
        ' score kept 10.
        Assert.Equal(n.ToString & ",1,50,10", String.Join(",", ComDB.DBGlobal.G_DB.Fill("SELECT COUNT(*), MIN(NyuryokuKbn), MIN(Manten), MAX(KanA) FROM M_SAIYO WHERE TeacherId = 'T0001' AND Nen = 4").Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub 記号の素点はAがBよりBがCより大きくなければ拒み最初の欄に移る()
        Using f = OpenItiritu()
            f.numA.Value = 6
            ' A 6 equals the unchanged B 6. A must be strictly greater, so OK fails and focus goes
            ' to numA.
            Assert.NotEqual(DialogResult.OK, ClickOK(f))
            Assert.Same(f.numA, f.ActiveControl)
            f.numA.Value = 10
            ' Now C 6 equals B 6, so the B/C pair fails and focus goes to numB, the first box of
            ' that pair.
            f.numC.Value = 6
            Assert.NotEqual(DialogResult.OK, ClickOK(f))
            Assert.Same(f.numB, f.ActiveControl)
        End Using
        Assert.Equal({clsMsg.GetText(clsMsg.メッセージID.比較条件エラー, "Ａの素点", "Ｂの素点"), clsMsg.GetText(clsMsg.メッセージID.比較条件エラー, "Ｂの素点", "Ｃの素点")}, _Texts.ToArray)
        Assert.Equal(10, _TCN.L_TC_SAIYO.FindData(1, 算数).KanA)
    End Sub

    <Fact>
    Public Sub 百を超える素点と満点は拒む()
        Using f = OpenItiritu()
            ' One private handler serves every score box. It is called with each box as sender and
            ' a fresh CancelEventArgs, so no Cancel carries over.
            Dim m = GetType(F_ItirituSettei).GetMethod("numA_Validating", BindingFlags.NonPublic Or BindingFlags.Instance)
            For Each c In {f.numB, f.numM}
                c.Value = 101
                Dim e As New ComponentModel.CancelEventArgs
                m.Invoke(f, {c, e})
                Assert.True(e.Cancel)
            Next
            ' 100 passes, so the limit is inclusive.
            f.numC.Value = 100
            Dim ok As New ComponentModel.CancelEventArgs
            m.Invoke(f, {f.numC, ok})
            Assert.False(ok.Cancel)
        End Using
        Assert.Equal({clsMsg.GetText(clsMsg.メッセージID.数値の範囲エラー_成績, "素点", "100点"), clsMsg.GetText(clsMsg.メッセージID.数値の範囲エラー_成績, "満点", "100点")}, _Texts.ToArray)
    End Sub

    <Fact>
    Public Sub 記号と数値の切り替えでその欄だけ入力できる()
        Using f = OpenItiritu()
            Assert.Equal({True, True, True, False}, {f.numA.Enabled, f.numB.Enabled, f.numC.Enabled, f.numM.Enabled})
            f.rdbNum.Checked = True
            Assert.Equal({False, False, False, True}, {f.numA.Enabled, f.numB.Enabled, f.numC.Enabled, f.numM.Enabled})
            f.rdbCode.Checked = True
            Assert.Equal({True, True, True, False}, {f.numA.Enabled, f.numB.Enabled, f.numC.Enabled, f.numM.Enabled})
        End Using
    End Sub

    <Fact>
    Public Sub 換算は記録のある学期と教科だけで記録が無ければ尋ねない()
        ' This record has neither points nor a letter; OK in the unchanged letter mode asks
        ' nothing.
        AddHojo(1, "J2026000001", 2, -1, "")
        Using f = OpenItiritu()
            Assert.Equal(DialogResult.OK, ClickOK(f))
            Assert.Empty(_Texts)
        End Using
        AddHojo(2, "J2026000002", 2, 8, "")
        Using f = OpenItiritu()
            Assert.Equal(DialogResult.OK, ClickOK(f))
        End Using
        Assert.Single(_Texts)
        ' Only term 2 is converted: 8 lies between B 6 and A 10 and becomes B with points -1.
        Assert.Equal({"1:-1/", "2:-1/B"}, Records())
    End Sub

    <Fact>
    Public Sub 西高校では受け持つ教科だけに書く()
        clsGlobal.G_TeacherKbn = CInt(ComShare.CS.clsCst.先生区分.西高校)
        ComDB.DBGlobal.G_TC.L_TC_SENKA.SetData(New TC_SENKA With {.TeacherId = 先生, .Nen = 4, .SubjectCd = 算数})
        Using f = OpenItiritu()
            f.numA.Value = 9
            Assert.Equal(DialogResult.OK, ClickOK(f))
        End Using
        Assert.Equal({算数}, _TCN.L_TC_SAIYO.LIST.Where(Function(s) s.KanA = 9).Select(Function(s) s.SubjectCd).Distinct.ToArray)
        Assert.Equal(ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei).Count, _TCN.L_TC_SAIYO.LIST.Where(Function(s) s.KanA = 9).Count)
    End Sub

#End Region

#Region "一括入力"

    <Fact>
    Public Sub 観点と評価を選ぶとKantenCdとHyokaを返し連番1の項目は並べない()
        For Each h In {({13, 1}), ({12, 2}), ({11, 3}), ({12, 4})}
            _TCN.L_TC_TANGEN_HOJO.SetData(New TC_TANGEN_HOJO With {.TeacherId = 先生, .Nen = 4, .SubjectCd = 算数, .TangenCd = 単元, .KantenCd = h(0), .RenNo = h(1), .Komoku = "項目"})
        Next
        Using f = OpenInputAll()
            ' After the leading entry with PKantenCd -1 come 11 and 12. 13 is left out since its
            ' only item has RenNo 1, and 12 shows once despite having two items.
            Assert.Equal({-1, 11, 12}, f.cmbKanten.Items.Cast(Of ComSys.SY_KANTEN).Select(Function(k) If(k.PKantenCd = -1, -1, k.KantenCd)).ToArray)
            Assert.Equal(-1, f.KantenCd)
            Assert.True(f.cmbHyoka.Visible)
            Assert.False(f.numHyoka.Visible)
            f.cmbKanten.SelectedIndex = 2
            f.cmbHyoka.SelectedIndex = 1
            Assert.Equal(DialogResult.OK, ClickOK(f))
            Assert.Equal(12, f.KantenCd)
            Assert.Equal("B", f.Hyoka)
        End Using
    End Sub

    <Fact>
    Public Sub 数値入力では満点を超える評価を拒んで開いたまま()
        Dim s = _TCN.L_TC_SAIYO.FindData(1, 算数)
        s.NyuryokuKbn = 1
        s.Manten = 50
        _TCN.L_TC_SAIYO.SetData(s)
        Using f = OpenInputAll()
            Assert.True(f.numHyoka.Visible)
            Assert.False(f.cmbHyoka.Visible)
            f.numHyoka.Value = 51
            ' 51 is over full marks 50, so OK is refused with the 配点 message and the form stays
            ' open.
            Assert.NotEqual(DialogResult.OK, ClickOK(f))
            Assert.True(f.Visible)
            Assert.Equal({clsMsg.GetText(clsMsg.メッセージID.FIELD00170, "配点")}, _Texts.ToArray)
            f.numHyoka.Value = 40
            Assert.Equal(DialogResult.OK, ClickOK(f))
            Assert.Equal("40", f.Hyoka)
        End Using
    End Sub

#End Region

End Class
