Imports System.Reflection
Imports Xunit
Imports ComShare.GL
Imports ComShare.MS
Imports ComClass
Imports ComTeacher
Imports PRJ_SetteiXyz

''' <summary>
''' 048 少人数クラスの設定：4年1組（初期データの5人）と 4年2組（3人、得点は TokutenClassTests の算数 U1）から、
''' 算数の少人数クラスを作って児童を出し入れし、並べ替え・入れ替え・クリア・保存・取消を確かめる
''' </summary>
Public Class SetteiXyzTests
    Implements IDisposable

    ''' <summary>
    ''' The teacher ID selects whose classes are loaded, and subject code 3 becomes the current
    ''' subject in the constructor; the SQL checks further down look for the same `SubjectCd = 3`.
    ''' </summary>
    Private Const 先生 As String = "T0001", 算数 As Integer = 3
    ''' <summary>
    ''' Collects the text of every message box raised through `clsMsg` during one test; tests assert
    ''' on its count, e.g. exactly one message when the 45-child limit is hit, none after pressing
    ''' the down button twice.
    ''' </summary>
    Private ReadOnly _Msgs As New List(Of String)
    ''' <summary>
    ''' The field initializer runs before the constructor body, so this captures the handler that
    ''' was in place before the constructor replaces it; `Dispose` puts it back.
    ''' </summary>
    Private ReadOnly _Saved As Func(Of IWin32Window, String, String, MessageBoxButtons, MessageBoxIcon, DialogResult) = clsMsg.MessageBoxHandler

    Public Sub New()
        ' A new GUID-named folder under the temp directory gives each test instance its own
        ' database, so rows written by one test do not reach another.
        Menu.Start.SetPath(IO.Path.Combine(IO.Path.GetTempPath(), "sxz" & Guid.NewGuid().ToString("N")))
        Menu.Start.OpenDatabase()
        TokutenClassTests.Seed(ComDB.DBGlobal.G_DB)
        ' Runs before `SelectClass` because the class on the next line is looked up through
        ' `G_TC.L_TC_CLASS`, after the teacher and year have been selected.
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Menu.Start.SelectClass(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindData(先生, "C2026040101"))
        clsGlobal.G_SubjectCd = 算数
        ' Answers OK for OK-only boxes and Yes for every other box, so confirmation prompts go
        ' ahead without a modal box blocking the test; the text is recorded first.
        clsMsg.MessageBoxHandler = Function(o, t, c, b, i)
                                       _Msgs.Add(t)
                                       Return If(b = MessageBoxButtons.OK, DialogResult.OK, DialogResult.Yes)
                                   End Function
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' `ToList` takes a snapshot because disposing a form changes `Application.OpenForms`
        ' during the loop; only the two screens under test are closed here.
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            If TypeOf f Is F_SETTEIXYZ OrElse TypeOf f Is F_SETTEIXYZ_NAME Then f.Dispose()
        Next
        clsMsg.MessageBoxHandler = _Saved
        ComDB.DBGlobal.G_DB.DisConnect()
    End Sub

    Private Shared Function Run(ByVal f As Object, ByVal strName As String, ParamArray args() As Object) As Object
        ' Finds public or non-public instance methods so private event handlers can be called
        ' directly; an unknown name leaves `GetMethod` returning Nothing and the call fails with a
        ' NullReferenceException, and an exception thrown inside arrives wrapped in a
        ' TargetInvocationException.
        Return f.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).Invoke(f, args)
    End Function

    Private Shared Function OpenForm() As F_SETTEIXYZ
        Dim f As New F_SETTEIXYZ()
        ' `Show` plus `DoEvents` lets the load handlers run and fill both sheets before the test
        ' reads them.
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>組編集の画面で連番 RenNo の組を入れて（名前があればその名前で、外す組があれば外して）OK し、コンボのその組を選ぶ</summary>
    Friend Shared Sub 組を作る(ByVal f As F_SETTEIXYZ, ByVal RenNo As Integer, Optional ByVal 名前 As String = Nothing, Optional ByVal 外す As Integer = 0)
        ' Declared as Nothing first so the lambda below can refer to itself and remove itself from
        ' `Application.Idle`.
        Dim h As EventHandler = Nothing
        h = Sub(s, e)
                Dim dlg = Application.OpenForms.OfType(Of F_SETTEIXYZ_NAME).FirstOrDefault
                ' Idle fires many times before the group-edit dialog exists; until then the
                ' handler just waits for the next idle.
                If dlg Is Nothing Then Return
                ' Detaching at once makes the dialog steps run only once, even though the dialog's
                ' own message loop keeps raising Idle.
                RemoveHandler Application.Idle, h
                CType(dlg.Controls.Find("chkKumi" & RenNo, True)(0), CheckBox).Checked = True
                If 名前 IsNot Nothing Then dlg.Controls.Find("txtKumi" & RenNo, True)(0).Text = 名前
                If 外す > 0 Then CType(dlg.Controls.Find("chkKumi" & 外す, True)(0), CheckBox).Checked = False
                ' Raises the OK button's Click through the protected `OnClick`, as a user click
                ' would, so the dialog's own validation and close path run.
                GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlg.Controls.Find("btnOK", True)(0), {EventArgs.Empty})
            End Sub
        ' Attached before the click because `btnKumiHen_Click` does not return until the dialog
        ' closes; the Idle handler is what fills in and confirms the dialog meanwhile.
        AddHandler Application.Idle, h
        Run(f, "btnKumiHen_Click", f.btnKumiHen, EventArgs.Empty)
        ' Combo values are strings, so group number 1 is selected as "1"; the custom change event
        ' is then raised by hand.
        f.cmbClassRenNo.SelectedValue = RenNo.ToString
        Run(f, "cmbClassRenNo_CustomSelectedIndexChanged", f.cmbClassRenNo, EventArgs.Empty)
    End Sub

    ''' <summary>シート from の行 rows（無ければ選んである行）を、シート to の行 toRow へドラッグする</summary>
    Private Shared Sub Drag(ByVal f As F_SETTEIXYZ, ByVal from As ComSpread.ComSpread, ByVal [to] As ComSpread.ComSpread, ByVal toRow As Integer, ParamArray rows() As Integer)
        ' With no row numbers given, the selection already made on the screen (e.g. by `行をクリック`)
        ' is what gets dragged.
        If rows.Length > 0 Then from.ActiveSheet.ClearSelection()       ' 行の指定が無ければ画面で選んだまま
        For Each r In rows
            ' Selects one whole row: 1 row high, 8 columns wide from column 0.
            from.ActiveSheet.AddSelection(r, 0, 1, 8)
        Next
        ' The source sheet's MouseUp handler runs first, with the selection above, so the form
        ' knows which rows are being dragged.
        Run(f, "FpSpread_MouseUp", from, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Dim pt As Point = Point.Empty
        ' Scans the target control's pixel rows from the top for the first y in row `toRow`, then
        ' moves 2 px lower to land inside the row rather than on its border; if no y matches, `pt`
        ' stays at screen (0,0).
        For y As Integer = 0 To [to].Height - 1
            If [to].GetCellFromPixel(0, 0, 5, y).Row = toRow Then pt = [to].PointToScreen(New Point(5, y + 2)) : Exit For
        Next
        ' `DragEventArgs` carries screen coordinates, hence the `PointToScreen` above; no data
        ' object is passed.
        Run(f, "FpSpread_DragDrop", [to], New DragEventArgs(Nothing, 0, pt.X, pt.Y, DragDropEffects.Move, DragDropEffects.Move))
    End Sub

    ''' <summary>シートの行 row をマウスでクリックする（押して離す）</summary>
    Private Shared Sub 行をクリック(ByVal fp As ComSpread.ComSpread, ByVal row As Integer)
        ' The first pixel row inside grid row `row` at x = 60, plus 2 px; `First` throws if the
        ' row is not on screen.
        Dim y As Integer = Enumerable.Range(0, fp.Height).First(Function(py) fp.GetCellFromPixel(0, 0, 60, py).Row = row) + 2
        ' Down then up at the same point, so the sheet sees a complete click.
        For Each m In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fp, {New MouseEventArgs(MouseButtons.Left, 1, 60, y, 0)})
        Next
    End Sub

    ''' <summary>シートの列（名前 2・出席番号 1）を並べる</summary>
    Private Shared Function Col(ByVal fp As ComSpread.ComSpread, ByVal c As Integer) As String()
        ' Skips sheet row 0 and returns one text per row from 1 to RowCount-1; e.g. RowCount 3
        ' gives the texts of rows 1 and 2, which is why the tests use RowCount-1 as the number of
        ' children.
        Return Enumerable.Range(1, fp.ActiveSheet.RowCount - 1).Select(Function(r) fp.ActiveSheet.Cells(r, c).Text).ToArray
    End Function

    Private Shared Function DbCount(ByVal sql As String) As Integer
        ' Opens the connection just for this query; the `Finally` closes it even if `Fill` or the
        ' cast fails. The result is the first column of the first row.
        ComDB.DBGlobal.G_DB.Connect()
        Try
            Return CInt(ComDB.DBGlobal.G_DB.Fill(sql).Rows(0)(0))
        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try
    End Function

    <Fact>
    Public Sub 組を選ぶと右に組の児童_左に残りと達成率()
        Dim f = OpenForm()
        ' 8 children = the 5 in class 4-1 plus the 3 in class 4-2 from the seed data.
        Assert.Equal(8, f.FpSpread1_Sheet1.RowCount - 1)
        組を作る(f, 1)
        ' The combo items are key/value pairs; a group created without a name shows "A".
        Assert.Equal({"A"}, f.cmbClassRenNo.Items.Cast(Of Object).Select(Function(o) CType(o, KeyValuePair(Of String, String)).Value).ToArray)
        Drag(f, f.FpSpread1, f.FpSpread2, 0, 1, 2)
        Assert.Equal({"青木 一郎", "井上 さくら"}, Col(f.FpSpread2, 2))
        Assert.Equal({"1", "2"}, Col(f.FpSpread2, 1))
        ' Two of the 8 children moved right, so 6 remain on the left.
        Assert.Equal(6, f.FpSpread1_Sheet1.RowCount - 1)
        Assert.Equal("100", f.FpSpread1_Sheet1.Cells(3, 7).Text)   ' 小野 翔：年間 100%
    End Sub

    <Fact>
    Public Sub 並べ替えは組と番号_学期や年間の達成率の高い順()
        Dim f = OpenForm()
        Assert.Equal("青木 一郎", f.FpSpread1_Sheet1.Cells(1, 2).Text)
        f.rdbOrder2.Checked = True
        ' With the second order radio button, sort value "9" reorders the left sheet; its first
        ' four rows are then checked.
        f.cmbOrder.SelectedValue = "9"
        Run(f, "cmbOrder_CustomSelectedIndexChanged", f.cmbOrder, EventArgs.Empty)
        Assert.Equal({"小野 翔", "井上 さくら", "高橋 健", "佐藤 一郎"}, Col(f.FpSpread1, 2).Take(4).ToArray)
        f.rdbOrder1.Checked = True
        Run(f, "rdbOrder_CheckedChanged", f.rdbOrder1, EventArgs.Empty)
        ' Column 0 holds the class; going back to class order puts the five children of class 1
        ' before the three of class 2.
        Assert.Equal({"1", "1", "1", "1", "1", "2", "2", "2"}, Col(f.FpSpread1, 0))
    End Sub

    <Fact>
    Public Sub ドラッグで出し入れと並べ替え_番号を振り直す()
        Dim f = OpenForm()
        組を作る(f, 1)
        Drag(f, f.FpSpread1, f.FpSpread2, 0, 1, 2, 3)
        ' The right sheet holds three children; sending its row 2 back leaves two, and their
        ' numbers close up to 1 and 2.
        Drag(f, f.FpSpread2, f.FpSpread1, 1, 2)                      ' 右⇒左：2番を出すと 1,2 に振り直す
        Assert.Equal({"青木 一郎", "上田 健太"}, Col(f.FpSpread2, 2))
        Assert.Equal({"1", "2"}, Col(f.FpSpread2, 1))
        ' The left sheet's row 1 is appended to the right with the next number after the last one,
        ' 3.
        Drag(f, f.FpSpread1, f.FpSpread2, 0, 1)                      ' 左⇒右：最後の次の番号
        Assert.Equal({"1", "2", "3"}, Col(f.FpSpread2, 1))
        ' Dropping the right sheet's row 3 onto its own row 1 moves that child to the top; the
        ' numbers are then reassigned 1, 2, 3 in the new order.
        Drag(f, f.FpSpread2, f.FpSpread2, 1, 3)                      ' 右⇒右：3行目を1行目へ
        Assert.Equal({"井上 さくら", "青木 一郎", "上田 健太"}, Col(f.FpSpread2, 2))
        Assert.Equal({"1", "2", "3"}, Col(f.FpSpread2, 1))
    End Sub

    <Fact>
    Public Sub 少人数クラスは45人まで()
        Dim db = ComDB.DBGlobal.G_DB
        Dim cls As New LIST_CL_INFO(db, True)
        ' Adds a third class (kumi 3) for the same teacher, year and grade, to be filled with 40
        ' children.
        cls.updateM_CLASS(Nothing, New CL_INFO With {.ClassId = "C2026040103", .TeacherId = 先生, .Nendo = 2026, .Nen = 4, .Kumi = "3", .ClassKbn = 1, .ClassNo = 3})
        Dim cl3 As New CL(db, Nothing, Nothing, Nothing, 先生, "C2026040103", CType(0, ComShare.CS.clsCst.メニューNO))
        For i As Integer = 1 To 40
            cl3.L_JD_BASE.SetData(New JD_BASE With {.Name = "児童" & i, .ClassIdJido = "C2026040103", .MeiboNo = i})
        Next
        cl3.L_JD_BASE.updateD_JIDO(New TC_INFO With {.TeacherId = 先生})
        ' Selecting the teacher again reloads the class data, so the form sees 48 children (8 +
        ' 40).
        Menu.Start.SelectTeacher(先生, 2026, 4, 1)
        Dim f = OpenForm()
        組を作る(f, 1)
        ' Dragging all 48 rows: only 45 go right, 3 stay left, and exactly one message is raised.
        Drag(f, f.FpSpread1, f.FpSpread2, 0, Enumerable.Range(1, 48).ToArray)
        Assert.Equal(45, f.FpSpread2_Sheet1.RowCount - 1)
        Assert.Equal("45", f.FpSpread2_Sheet1.Cells(45, 1).Text)
        Assert.Equal(3, f.FpSpread1_Sheet1.RowCount - 1)
        Assert.Single(_Msgs)
    End Sub

    <Fact>
    Public Sub 上下ボタンで隣と入れ替え()
        Dim f = OpenForm()
        組を作る(f, 1)
        Drag(f, f.FpSpread1, f.FpSpread2, 0, 1, 2)
        f.FpSpread2_Sheet1.SetActiveCell(1, 0)
        f.FpSpread2_Sheet1.ClearSelection()
        ' Selects the first child on the right sheet as the row the up/down button works on.
        f.FpSpread2_Sheet1.AddSelection(1, 0, 1, 8)
        ' The down button swaps the selected child with the next one; the numbers stay 1, 2 in row
        ' order.
        Run(f, "btnUpDown_Click", f.btnDown, EventArgs.Empty)
        Assert.Equal({"井上 さくら", "青木 一郎"}, Col(f.FpSpread2, 2))
        Assert.Equal({"1", "2"}, Col(f.FpSpread2, 1))
        ' The selected child is now on the last row, so pressing down again changes nothing.
        Run(f, "btnUpDown_Click", f.btnDown, EventArgs.Empty)      ' 最後の行は下へ動かない
        Assert.Equal({"井上 さくら", "青木 一郎"}, Col(f.FpSpread2, 2))
    End Sub

    <Fact>
    Public Sub 下ボタンを続けて押すと続けて下がる()
        Dim f = OpenForm()
        組を作る(f, 1)
        Drag(f, f.FpSpread1, f.FpSpread2, 0, 1, 2, 3)
        行をクリック(f.FpSpread2, 1)
        Run(f, "btnUpDown_Click", f.btnDown, EventArgs.Empty)
        Run(f, "btnUpDown_Click", f.btnDown, EventArgs.Empty)
        Assert.Equal({"井上 さくら", "上田 健太", "青木 一郎"}, Col(f.FpSpread2, 2))
        Assert.Empty(_Msgs)
    End Sub

    <Fact>
    Public Sub クリックした児童をドラッグで右へ移す()
        Dim f = OpenForm()
        組を作る(f, 1)
        行をクリック(f.FpSpread1, 2)
        ' No rows given, so the row selected by the click (井上 さくら) is what moves.
        Drag(f, f.FpSpread1, f.FpSpread2, 0)
        Assert.Equal({"井上 さくら"}, Col(f.FpSpread2, 2))
    End Sub

    <Fact>
    Public Sub 組編集の入力チェック()
        Dim f = OpenForm()
        ' The dialog is built directly and given the main form and its `C_TCN` here; `Using`
        ' disposes it at the end.
        Using dlg As New F_SETTEIXYZ_NAME With {.F_SETTEIXYZ = f, .C_TCN = f.C_TCN}
            dlg.Show()
            Application.DoEvents()
            Dim chk = Function(n As Integer) CType(dlg.Controls.Find("chkKumi" & n, True)(0), CheckBox)
            Dim txt = Function(n As Integer) dlg.Controls.Find("txtKumi" & n, True)(0)
            Assert.False(CBool(Run(dlg, "checkInputExecute")))          ' どの組も使わない
            chk(1).Checked = True
            chk(2).Checked = True
            txt(2).Text = "A"
            ' Group 2 named "A" clashes with group 1, which keeps its default "A".
            Assert.False(CBool(Run(dlg, "checkInputExecute")))          ' 使う組の名前が重なる
            chk(2).Checked = False
            Assert.True(CBool(Run(dlg, "checkInputExecute")))           ' 使わない組なら重なってよい
            ' Each bad name is put in unchecked group 8, so the check applies to unused groups
            ' too.
            For Each bad In {"", " 1組", "①組"}
                txt(8).Text = bad
                Assert.False(CBool(Run(dlg, "checkInputExecute")))      ' 空・先頭の空白・機種依存文字（使わない組も）
            Next
        End Using
    End Sub

    <Fact>
    Public Sub クリアで組の児童をすべて外す()
        Dim f = OpenForm()
        組を作る(f, 1)
        Drag(f, f.FpSpread1, f.FpSpread2, 0, 1, 2)
        ' Clear moves every child on the right back to the left: 0 on the right, all 8 on the
        ' left.
        Run(f, "btnClear_Click", f.btnClear, EventArgs.Empty)
        Assert.Equal(0, f.FpSpread2_Sheet1.RowCount - 1)
        Assert.Equal(8, f.FpSpread1_Sheet1.RowCount - 1)
    End Sub

    <Fact>
    Public Sub 保存すると本当の学級IDで書き開き直すと同じ()
        Dim f = OpenForm()
        組を作る(f, 1)
        Drag(f, f.FpSpread1, f.FpSpread2, 0, 4, 6)
        ' The close path saves and returns True.
        Assert.True(CBool(Run(f, "OnCloseButton")))
        f.Dispose()
        ' No class ID starting with "Tmp" remains after saving.
        Assert.Equal(0, DbCount("SELECT COUNT(*) FROM M_CLASS WHERE ClassId LIKE 'Tmp%'"))
        Assert.Equal(2, DbCount("SELECT COUNT(*) FROM D_JIDO_CLASS J JOIN M_CLASS C ON C.ClassId = J.ClassIdJido WHERE C.ClassKbn = 3 AND C.SubjectCd = 3 AND C.Kumi = 'A'"))
        ' The home-class numbers 1 to 5 of class 4-1 are untouched by the new group's numbering.
        Assert.Equal(5, DbCount("SELECT COUNT(*) FROM D_JIDO_CLASS WHERE ClassIdJido = 'C2026040101' AND MeiboNo BETWEEN 1 AND 5"))   ' 本籍学級の番号はそのまま
        Dim g = OpenForm()
        g.cmbClassRenNo.SelectedValue = "1"
        Run(g, "cmbClassRenNo_CustomSelectedIndexChanged", g.cmbClassRenNo, EventArgs.Empty)
        ' The right sheet after reopening shows the two children dragged from left rows 4 and 6
        ' before saving.
        Assert.Equal({"江藤 美咲", "佐藤 一郎"}, Col(g.FpSpread2, 2))
        Assert.Equal(6, g.FpSpread1_Sheet1.RowCount - 1)
    End Sub

    <Fact>
    Public Sub 外した組は名前を残し付け直すと同じ名前()
        Dim 組名 = Function(g As F_SETTEIXYZ) g.cmbClassRenNo.Items.Cast(Of Object).Select(Function(o) CType(o, KeyValuePair(Of String, String)).Value).ToArray
        Dim f = OpenForm()
        組を作る(f, 1, "さくら")
        Assert.True(CBool(Run(f, "OnCloseButton")))
        f.Dispose()
        f = OpenForm()
        組を作る(f, 2, 外す:=1)
        Assert.True(CBool(Run(f, "OnCloseButton")))
        f.Dispose()
        ' The removed group's row stays in M_CLASS with its name and DelFlg 1.
        Assert.Equal(1, DbCount("SELECT COUNT(*) FROM M_CLASS WHERE ClassKbn = 3 AND Kumi = 'さくら' AND DelFlg = 1"))
        f = OpenForm()
        Assert.Equal({"B"}, 組名(f))                                   ' 外した組はコンボに出ない
        組を作る(f, 1)                                                   ' 付け直す
        Assert.Equal({"さくら", "B"}, 組名(f))
    End Sub

    <Fact>
    Public Sub 取消は書かずに学級を読み直す()
        Dim f = OpenForm()
        組を作る(f, 1)
        Drag(f, f.FpSpread1, f.FpSpread2, 0, 1)
        ' Cancel returns True but writes nothing: no ClassKbn 3 row exists, and the in-memory
        ' class list has no match either.
        Assert.True(CBool(Run(f, "OnCancelButton")))
        Assert.Equal(0, DbCount("SELECT COUNT(*) FROM M_CLASS WHERE ClassKbn = 3"))
        Assert.Empty(ComDB.DBGlobal.G_TC.L_TC_CLASS.FindList(-1, 3, 4))
    End Sub

    <Fact>
    Public Sub 画面に無い組の児童は削除フラグ()
        Dim f = OpenForm()
        組を作る(f, 1)
        Drag(f, f.FpSpread1, f.FpSpread2, 0, 1, 2)
        ' RowCount 2 keeps row 0 and one child, as if the second child had left the sheet.
        f.FpSpread2_Sheet1.RowCount = 2                                 ' 2人目が画面から消えた
        ' Copies the sheet into the group's child list.
        Run(f, "SetJD_BASE")
        ' The form keeps each group's class object in this private dictionary, keyed by the
        ' group's class ID.
        Dim dic = CType(GetType(F_SETTEIXYZ).GetField("DIC_C_CL", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Dictionary(Of String, CL))
        Dim lst = dic(f.GetMiniClassId("1")).L_JD_BASE.LIST
        ' Sorted by JidoId: the child still on the sheet has DelFlg 0, the one cut off has DelFlg
        ' 1.
        Assert.Equal({0, 1}, lst.OrderBy(Function(j) j.JidoId).Select(Function(j) j.DelFlg).ToArray)
    End Sub

End Class
