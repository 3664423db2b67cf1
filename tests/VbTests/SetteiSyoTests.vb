Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComShare.MS
Imports PRJ_SetteiSyo

''' <summary>
''' 047 小設問の設定：算数 4年 1学期。自作単元 4039901（観点 11 目標 10・観点 12 目標 20、保存済みの行 1 = 12/20、行 2 = 11/3）と
''' 提供単元 4030101（固定データの小設問）で、単元選択・行の編集・配点の割り振り・行の挿入削除と移動・クリア・保存を確かめる
''' </summary>
Public Class SetteiSyoTests
    Implements IDisposable

    ''' <summary>
    ''' Tests the subquestion-settings form F_SETTEISYO. It uses a seeded custom unit with two
    ''' viewpoints (11 needs 10 points, 12 needs 20) and two saved rows (12/20 and 11/3), plus a
    ''' provided unit taken from the fixed database. The constructor seeds these rows and selects
    ''' the teacher and subject. It also routes message boxes so that OK-only boxes get OK and
    ''' question boxes get _Answer. OpenForm supplies the fixed subquestion list the way the menu
    ''' does and selects a unit; Cells reads grid columns and DbRows reads the saved rows back.
    ''' Dispose disposes forms still open, restores the handler and disconnects.
    ''' </summary>
    Private Const 先生 As String = "T0001", 自作 As String = "4039901", 提供 As String = "4030101"
    ''' <summary>
    ''' Grid column indexes; row 0 is the header, so data starts at row 1.
    ''' </summary>
    Private Const COL_KantenCd As Integer = 1, COL_Daisetsu As Integer = 2, COL_Haiten As Integer = 5
    Private ReadOnly _Msgs As New List(Of String)
    ''' <summary>
    ''' Captured before the constructor replaces the handler so Dispose can restore it.
    ''' </summary>
    Private ReadOnly _Saved As Func(Of IWin32Window, String, String, MessageBoxButtons, MessageBoxIcon, DialogResult) = clsMsg.MessageBoxHandler
    ''' <summary>
    ''' Reply to Yes/No questions; the clear test switches it to No and back.
    ''' </summary>
    Private _Answer As DialogResult = DialogResult.Yes

    Public Sub New()
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "ssy" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        Dim DB = ComDB.DBGlobal.G_DB
        DB.Connect()
        Try
            Dim p As New Dictionary(Of String, Object) From {{"@t", 先生}, {"@c", 自作}}
            ' BaseHaitenGoukei 30 is the two viewpoint targets, 10 + 20; Status 0 leaves the unit
            ' unfinished.
            DB.Execute("INSERT INTO M_TANGEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,TangenNm,TangenKbn,JisakuFlg,Status,HyojiFlg,Nerai,Gengo,BaseHaitenGoukei,Sort) VALUES (@t,4,1,3,@c,'自作の単元',0,1,0,1,'',0,30,3)", p)
            DB.Execute("INSERT INTO M_TANGEN_KANTEN (TeacherId,Nen,Gaki,SubjectCd,TangenCd,Nyujun,KantenCd,Haiten,HaitenEx) VALUES (@t,4,1,3,@c,1,11,10,10),(@t,4,1,3,@c,2,12,20,20)", p)
            ' Viewpoint 12 already reaches 20, but viewpoint 11 has only 3 of its 10, so the form
            ' opens as 設定未完了.
            DB.Execute("INSERT INTO M_TANGEN_SYO (TeacherId,Nen,Gaki,SubjectCd,TangenCd,RenNo,Daisetsu,Cyusetsu,Syosetsu,KantenCd,Haiten) VALUES (@t,4,1,3,@c,1,'１','(1)','計算',12,20),(@t,4,1,3,@c,2,'２','(1)','説明',11,3)", p)
        Finally
            DB.DisConnect(True)
        End Try
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        clsGlobal.G_SubjectCd = 3
        clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                       _Msgs.Add(t)
                                       Return If(b = MessageBoxButtons.OK, DialogResult.OK, _Answer)
                                   End Function
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Tests here do not use Using, so their forms stay open until this runs.
        For Each f In Application.OpenForms.OfType(Of F_SETTEISYO).ToList
            f.Dispose()
        Next
        clsMsg.MessageBoxHandler = _Saved
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    Private Shared Function Run(ByVal f As Object, ByVal strName As String, ParamArray args() As Object) As Object
        ' Public methods are included so that public overrides such as OnCloseButton are found
        ' too.
        Return GetType(F_SETTEISYO).GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).Invoke(f, args)
    End Function

    ''' <summary>メニューと同じく固定データの小設問を渡して開き、単元を選ぶ</summary>
    Private Shared Function OpenForm(ByVal TangenCd As String) As F_SETTEISYO
        Dim f As New F_SETTEISYO()
        ' A separate connection to the fixed database is used only while the subquestion list is
        ' built, then closed before the form opens.
        Dim DB As New ComLib.DB.clsDB()
        DB.Connect(Path.P_FixPass, False)
        f.P_FX_SYOSETSUMON = New ComTangen.LIST_FX_SYOSETSUMON(DB)
        DB.DisConnect(True)
        f.Show()
        Application.DoEvents()
        f.cmbTangenCd.SelectedValue = TangenCd
        ' Setting SelectedValue alone does not load the unit's rows, so the form's custom change
        ' handler is invoked under its declared name.
        Run(f, "cmbTangenCd_CustomSelectedIndexChangedd", f.cmbTangenCd, EventArgs.Empty)
        Return f
    End Function

    Private Shared Function Cells(ByVal f As F_SETTEISYO, ByVal col As Integer, ByVal n As Integer) As String()
        ' Reads rows 1 to n of one column as displayed text.
        Return Enumerable.Range(1, n).Select(Function(r) f.FpSpread1_Sheet1.Cells(r, col).Text).ToArray
    End Function

    Private Shared Function DbRows() As String
        ComDB.DBGlobal.G_DB.Connect()
        Try
            ' Each saved row becomes RenNo:KantenCd/Haiten ordered by RenNo, for example
            ' 1:12/20,2:11/3.
            Return String.Join(",", ComDB.DBGlobal.G_DB.Fill("SELECT RenNo || ':' || KantenCd || '/' || Haiten FROM M_TANGEN_SYO WHERE TangenCd = '" & 自作 & "' ORDER BY RenNo").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try
    End Function

    <Fact>
    Public Sub 単元を選ぶ_自作は保存した行_提供は固定データの行に鍵()
        Dim f = OpenForm(自作)
        ' The two saved rows appear, and the third row is blank and editable.
        Assert.Equal({"20", "3", ""}, Cells(f, COL_Haiten, 3))
        Assert.False(f.FpSpread1_Sheet1.Cells(1, COL_Haiten).Locked)
        Assert.Same(f.ContextMenuStrip1, f.FpSpread1.ContextMenuStrip)
        Assert.True(f.btnClear.Visible)
        f.cmbTangenCd.SelectedValue = 提供
        Run(f, "cmbTangenCd_CustomSelectedIndexChangedd", f.cmbTangenCd, EventArgs.Empty)
        Assert.Equal({"大きな数の読み方", "数の仕組みを説明する", ""}, Cells(f, 4, 3))
        ' Rows of the provided unit are locked, have no context menu and hide the clear button.
        Assert.True(f.FpSpread1_Sheet1.Cells(1, COL_Haiten).Locked)
        Assert.Null(f.FpSpread1.ContextMenuStrip)
        Assert.False(f.btnClear.Visible)
        Assert.True(f.lblMsg1.Visible)
    End Sub

    <Fact>
    Public Sub 行を編集すると観点の合計と設定完了()
        Dim f = OpenForm(自作)
        ' Viewpoint 11 has 3 of its target 10, so the unit is incomplete.
        Assert.Equal({"3", "10", "設定未完了"}, {f.lblHaitenGoukei1.Text, f.lblHaiten1.Text, f.lblStatus.Text})
        f.FpSpread1_Sheet1.Cells(2, COL_Haiten).Value = 10
        ' The active cell must be the edited one for validation to recompute the totals.
        f.FpSpread1_Sheet1.SetActiveCell(2, COL_Haiten)
        Run(f, "FpSpread_Validating", f.FpSpread1, New ComponentModel.CancelEventArgs())
        Assert.Equal({"10", "設定完了"}, {f.lblHaitenGoukei1.Text, f.lblStatus.Text})
    End Sub

    <Fact>
    Public Sub 配点を割り振る_残り10に4で4_4_2()
        Dim f = OpenForm(自作)
        f.FpSpread1_Sheet1.Cells(2, COL_KantenCd).Value = ""
        f.FpSpread1_Sheet1.Cells(2, COL_Haiten).Value = ""
        f.txtHaitenInput1.Value = 4
        Dim e As New ComponentModel.CancelEventArgs()
        ' Viewpoint 11 still needs 10 − 0 = 10 after row 2 is cleared. Splitting it by the input 4
        ' fills rows 2, 3 and 4 with 4, 4 and the remaining 2, each on viewpoint 11.
        Run(f, "ComNumber_Validating", f.txtHaitenInput1, e)
        Assert.False(e.Cancel)
        Assert.Equal({"20", "4", "4", "2", ""}, Cells(f, COL_Haiten, 5))
        Assert.Equal({"12", "11", "11", "11"}, Enumerable.Range(1, 4).Select(Function(r) CStr(f.FpSpread1_Sheet1.Cells(r, COL_KantenCd).Value)).ToArray)
        Assert.Equal("設定完了", f.lblStatus.Text)
    End Sub

    <Fact>
    Public Sub 行の挿入_削除_ドラッグで移動()
        Dim f = OpenForm(自作)
        ' AddSelection takes row, column, row count and column count, so this selects row 1 across
        ' columns 0 to 5.
        f.FpSpread1_Sheet1.AddSelection(1, 0, 1, 6)
        ' Inserting opens a blank row above the selection and pushes 20 and 3 down.
        Run(f, "tsmInsert_Click", f.tsmInsert, EventArgs.Empty)
        Assert.Equal({"", "20", "3"}, Cells(f, COL_Haiten, 3))
        Run(f, "tsmDelete_Click", f.tsmDelete, EventArgs.Empty)
        Assert.Equal({"20", "3", ""}, Cells(f, COL_Haiten, 3))
        f.FpSpread1_Sheet1.ClearSelection()
        f.FpSpread1_Sheet1.AddSelection(2, 0, 1, 6)
        ' The drop handler reads the dragged rows from the private _Selection field, so the
        ' selection is stored there.
        GetType(F_SETTEISYO).GetField("_Selection", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, f.FpSpread1_Sheet1.GetSelections())
        Dim pt As Point = Point.Empty
        For y As Integer = 0 To f.FpSpread1.Height - 1
            ' Finds the first pixel line on row 1 and drops 2 pixels below it in screen
            ' coordinates, the way a real drag reports its position.
            If f.FpSpread1.GetCellFromPixel(0, 0, 5, y).Row = 1 Then pt = f.FpSpread1.PointToScreen(New Point(5, y + 2)) : Exit For
        Next
        Run(f, "FpSpread_DragDrop", f.FpSpread1, New DragEventArgs(Nothing, 0, pt.X, pt.Y, DragDropEffects.Move, DragDropEffects.Move))
        Assert.Equal({"3", "20", ""}, Cells(f, COL_Haiten, 3))
        ' Moving row 2 above row 1 renumbers the serial column to 1, 2, 3.
        Assert.Equal({"1", "2", "3"}, Cells(f, 0, 3))
    End Sub

    <Fact>
    Public Sub 右クリックし直すとその行だけを連番から配点まで選ぶ()
        Dim f = OpenForm(自作)
        For Each r In {1, 2}
            Run(f, "FpSpread1_CellClick", f.FpSpread1, New FarPoint.Win.Spread.CellClickEventArgs(Nothing, r, COL_Haiten, 0, 0, MouseButtons.Right, False, False))
        Next
        ' Each right click replaces the earlier selection with one row across the six columns from
        ' serial number to points.
        Assert.Equal({"2,1,0,6"}, f.FpSpread1_Sheet1.GetSelections().Select(Function(s) String.Join(",", s.Row, s.RowCount, s.Column, s.ColumnCount)).ToArray)
    End Sub

    <Fact>
    Public Sub 行の削除は最後の行を上げて空にする()
        Dim f = OpenForm(自作)
        Dim last As Integer = f.FpSpread1_Sheet1.RowCount - 1
        f.FpSpread1_Sheet1.Cells(last, COL_KantenCd).Value = 11
        f.FpSpread1_Sheet1.Cells(last, COL_Haiten).Value = 5
        f.FpSpread1_Sheet1.AddSelection(1, 0, 1, 6)
        Run(f, "tsmDelete_Click", f.tsmDelete, EventArgs.Empty)
        ' The row count stays the same: the contents of the last row move up one row and the last
        ' row is left blank.
        Assert.Equal({"5", ""}, {f.FpSpread1_Sheet1.Cells(last - 1, COL_Haiten).Text, f.FpSpread1_Sheet1.Cells(last, COL_Haiten).Text})
    End Sub

    <Fact>
    Public Sub クリアは確認のあと全行を空に()
        Dim f = OpenForm(自作)
        ' Answering No leaves the rows unchanged; the question is still recorded.
        _Answer = DialogResult.No
        Run(f, "btnClear_Click", f.btnClear, EventArgs.Empty)
        Assert.Equal({"20", "3", ""}, Cells(f, COL_Haiten, 3))
        _Answer = DialogResult.Yes
        Run(f, "btnClear_Click", f.btnClear, EventArgs.Empty)
        Assert.Equal({"入力内容をクリアします。よろしいですか？", "入力内容をクリアします。よろしいですか？"}, _Msgs.ToArray)
        Assert.Equal({"", "", ""}, Cells(f, COL_Haiten, 3))
        ' After clearing, the viewpoint-12 total is 0 and the unit is incomplete.
        Assert.Equal({"0", "設定未完了"}, {f.lblHaitenGoukei2.Text, f.lblStatus.Text})
    End Sub

    <Fact>
    Public Sub 保存で消えた行は削除_再表示で同じ行()
        Dim f = OpenForm(自作)
        f.FpSpread1_Sheet1.AddSelection(1, 0, 1, 6)
        Run(f, "tsmDelete_Click", f.tsmDelete, EventArgs.Empty)
        ' Row 1 (12/20) is deleted on screen; Syo is the in-memory entry for RenNo 2.
        Dim Syo = f.C_TCN.L_TC_TANGEN_SYO.FindData(1, 3, 自作, 2)
        Assert.True(CBool(Run(f, "OnCloseButton")))
        Assert.Equal(1, Syo.DelFlg)
        ' On save the remaining 11/3 row is stored as RenNo 1, and the old RenNo 2 entry is
        ' flagged deleted.
        Assert.Equal("1:11/3", DbRows())
        f.Dispose()
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        ' SelectTeacher reloads the saved data, so a freshly opened form shows only the one row.
        Assert.Equal({"3", ""}, Cells(OpenForm(自作), COL_Haiten, 2))
    End Sub

    <Fact>
    Public Sub 閉じるボックスで閉じても戻ると同じく保存()
        Dim f = OpenForm(自作)
        f.FpSpread1_Sheet1.Cells(2, COL_Haiten).Value = 10
        ComControlTests.CloseBox(f)
        Assert.True(f.IsDisposed)
        ' Closing by the window's close box saves the edited 10 the same way the close button
        ' does.
        Assert.Equal("1:12/20,2:11/10", DbRows())
    End Sub

    <Fact>
    Public Sub 教科や学期を変えても編集は記憶に残る_データベースはそのまま()
        Dim f = OpenForm(自作)
        f.FpSpread1_Sheet1.Cells(2, COL_Haiten).Value = 10
        ' Switching subject empties the unit choice; SelectSubject returns True when the switch is
        ' allowed.
        Assert.True(f.SelectSubject(1))
        Assert.Equal("", f.cmbTangenCd.Text)
        Assert.True(f.SelectSubject(3))
        f.cmbTangenCd.SelectedValue = 自作
        Run(f, "cmbTangenCd_CustomSelectedIndexChangedd", f.cmbTangenCd, EventArgs.Empty)
        f.FpSpread1_Sheet1.Cells(1, COL_Haiten).Value = 15
        Assert.True(f.SelectGaki(2))
        Assert.True(f.SelectGaki(1))
        f.cmbTangenCd.SelectedValue = 自作
        Run(f, "cmbTangenCd_CustomSelectedIndexChangedd", f.cmbTangenCd, EventArgs.Empty)
        ' Edits made before the subject and term switches are still shown, while the database
        ' keeps its seeded values.
        Assert.Equal({"15", "10"}, Cells(f, COL_Haiten, 2))
        Assert.Equal("1:12/20,2:11/3", DbRows())
    End Sub

    <Fact>
    Public Sub 入力必須_観点か配点の欠けた行は保存しない()
        Dim f = OpenForm(自作)
        f.FpSpread1_Sheet1.Cells(3, COL_Daisetsu).Value = "３"
        ' Row 3 has only Daisetsu filled, so viewpoint and points become required there. The empty
        ' row 4 requires nothing, and Daisetsu itself is never required.
        Assert.Equal({True, True, False, False}, {Run(f, "InputNeedFlg", 3, COL_KantenCd), Run(f, "InputNeedFlg", 3, COL_Haiten), Run(f, "InputNeedFlg", 4, COL_KantenCd), Run(f, "InputNeedFlg", 3, COL_Daisetsu)}.Select(Function(o) CBool(o)).ToArray)
        ' Closing is refused with a single message, and nothing is written.
        Assert.False(CBool(Run(f, "OnCloseButton")))
        Assert.Single(_Msgs)
        Assert.Equal("1:12/20,2:11/3", DbRows())
    End Sub

    <Fact>
    Public Sub 設定済みの単元は合計が合えば鍵_合わなければ編集できる()
        Dim f = OpenForm(自作)
        ' Status 1 marks the unit as set; redisplay checks whether its totals actually match.
        f.C_TCN.L_TC_TANGEN.FindData(1, 3, 自作).Status = 1
        Run(f, "ProcSearch", ComControl.ComHimaFormB.画面表示理由.再表示, New Object() {})
        ' Viewpoint 11 totals 3 against 10, so GetStatus is False and the rows stay editable.
        Assert.False(CBool(Run(f, "GetStatus")))
        Assert.False(f.FpSpread1_Sheet1.Cells(2, COL_Haiten).Locked)
        Assert.False(f.btnClear.Visible)
        f.FpSpread1_Sheet1.Cells(2, COL_Haiten).Value = 10
        ' With 10 in row 2 both viewpoints match their targets.
        Assert.True(CBool(Run(f, "GetStatus")))
        Assert.True(CBool(Run(f, "OnPreSubjectChanged")))
        Run(f, "ProcSearch", ComControl.ComHimaFormB.画面表示理由.再表示, New Object() {})
        ' Once the totals match, redisplay locks the rows and shows lblMsg2.
        Assert.True(f.FpSpread1_Sheet1.Cells(2, COL_Haiten).Locked)
        Assert.True(f.lblMsg2.Visible)
    End Sub
End Class
