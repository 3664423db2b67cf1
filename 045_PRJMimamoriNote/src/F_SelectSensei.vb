' Lets the user pick a teacher from a grid filled from M_SENSEI, register a new ordinary teacher
' by name, or delete an ordinary teacher. Every database action follows the same pattern: connect
' through P_DB, do the work (inside a transaction for writes), reload _SENSEI_LIST with
' CreateSenseiList while still connected, then disconnect. SpreadSet then redraws the grid from
' the in-memory list only. A Select click stores the row's teacher in P_TC_INFO and closes the
' form with OK, so the caller reads the choice from that property. P_DB must be assigned before
' the form loads.
Imports ComShare
Imports ComShare.CS
Imports ComShare.MS
Imports ComLib.DB

Public Class F_SelectSensei
    Inherits ComControl.ComHimaSubFormW
#Region "定数"
    ''' <summary>
    ''' Number of frozen header rows, so teacher rows start at index 2. SpreadSet also uses it as
    ''' the frozen column count.
    ''' </summary>
    Private Const FIXED_ROWS As Integer = 2

    Private Const COL_Name As Integer = 1
    Private Const COL_Select As Integer = 2
    Private Const COL_Delete As Integer = 3
#End Region

#Region "列挙"
    Public Enum 画面モード
        みまもり選択
        検索
        絞り込み
        通知表
    End Enum

#End Region

#Region "プロパティ"
    ''' <summary>
    ''' Shared connection object supplied by the caller. It is opened and closed around each
    ''' operation rather than held open.
    ''' </summary>
    Public Property P_DB As clsDB = Nothing

    ''' <summary>
    ''' Teacher from the last clicked Select or Delete cell. It is overwritten even when a delete is
    ''' refused or cancelled.
    ''' </summary>
    Public Property P_TC_INFO As ComTeacher.TC_INFO = Nothing

    ''' <summary>
    ''' Cached teacher list in grid order: the item at list index i is drawn on sheet row i +
    ''' FIXED_ROWS.
    ''' </summary>
    Private _SENSEI_LIST As List(Of ComTeacher.TC_INFO) = New List(Of ComTeacher.TC_INFO)

#End Region

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Try
            ' The Finally block disconnects even when loading fails, and the exception still
            ' propagates.
            P_DB.Connect(ComShare.GL.Path.P_ORIGINALDB, False)
            CreateSenseiList()
        Finally
            P_DB.DisConnect(True)
        End Try

        FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        FpSpread1.InterfaceRenderer = Nothing
        SpreadSet()


    End Sub

#Region "スプレッドイベント"
    Private Sub FpSpread1_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpread1.CellClick
        ' Clicks on any other column, including the name column, are ignored.
        If e.Column = COL_Select OrElse e.Column = COL_Delete Then
        Else
            Exit Sub
        End If

        ' Header rows carry no Tag, so they are skipped before the Tag is read.
        If e.Row < FpSpread1_Sheet1.FrozenRowCount Then Exit Sub

        ' The Tag holds the TC_INFO object stored by SpreadSet for this row.
        P_TC_INFO = FpSpread1_Sheet1.Cells(e.Row, COL_Name).Tag

        If e.Column = COL_Delete Then
            Dim kbn As Integer = P_TC_INFO.TeacherKbn
            ' Only ordinary teachers may be deleted. Other kinds show an empty Delete cell, but
            ' clicks on that cell still arrive here and are rejected.
            If kbn.ToString <> InputCharTypeExtend.ToID(clsCst.先生区分.通常の先生) Then
                Exit Sub
            End If

            If clsMsg.ShowMessage(Me, clsMsg.メッセージID.削除します_よろしいですか, String.Concat(P_TC_INFO.TeacherNm, "先生")) = DialogResult.No Then
                FpSpread1.Focus()
                Exit Sub
            End If

            Try
                P_DB.Connect(ComShare.GL.Path.P_ORIGINALDB, False)
                Try
                    P_DB.BeginTransaction()
                    ' DelFlg is set to 1 before deleteM_SENSEI writes the change within the open
                    ' transaction.
                    P_TC_INFO.DelFlg = 1
                    P_TC_INFO.deleteM_SENSEI(P_DB)

                    P_DB.Commit()
                    ' The list is reloaded on the same connection after the commit so the grid
                    ' reflects the change.
                    CreateSenseiList()

                Catch ex As Exception
                    ' Rolls back and rethrows; the outer Finally still disconnects.
                    P_DB.RollBack()

                    Throw
                End Try
            Finally
                P_DB.DisConnect(True)
            End Try
            SpreadSet()
            FpSpread1.Focus()
            Exit Sub

        Else
            ' Select column: the caller receives OK and reads P_TC_INFO.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub FpSpread_SelectionChanging(sender As Object, e As FarPoint.Win.Spread.SelectionChangingEventArgs) Handles FpSpread1.SelectionChanging
        ' Blocks selection in rows 0 and 1, the same header rows that FIXED_ROWS freezes.
        If e.CurrentRow < 2 Then e.Cancel = True
    End Sub

#End Region

    Private Sub btnToutoku_Click(sender As Object, e As EventArgs) Handles btnTouroku.Click
        ' An empty name is rejected before any database work starts.
        If String.IsNullOrEmpty(txtSensei.TextValue) Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.IDを入力してください, "登録する先生名")
            txtSensei.Focus()
            Exit Sub
        End If

        If clsMsg.ShowMessage(Me, clsMsg.メッセージID.先生名を登録します_よろしいですか) = DialogResult.No Then
            txtSensei.Focus()
            Exit Sub
        End If

        '①先生マスタから先生を抽出し，先生が無ければ登録する．
        Try
            P_DB.Connect(ComShare.GL.Path.P_ORIGINALDB, False)
            Try
                P_DB.BeginTransaction()
                ' The duplicate check covers ordinary teachers only. The ID string is converted to
                ' Integer and then cast back to the enum type.
                Dim tcd As Boolean = ComTeacher.TC_INFO.ExistTeacherNm(P_DB, txtSensei.TextValue, CType(CInt(InputCharTypeExtend.ToID(clsCst.先生区分.通常の先生)), clsCst.先生区分))

                If tcd Then
                    ' Exit Sub inside the Try still runs the Finally block, so the connection is
                    ' closed.
                    P_DB.RollBack()
                    clsMsg.ShowMessage(Me, clsMsg.メッセージID.すでに先生名が登録されています, "先生名")
                    txtSensei.Focus()
                    Exit Sub
                End If

                Dim tc As New ComTeacher.TC_INFO
                ' The new teacher gets a fresh ID from SbnTeacherId and is always the ordinary
                ' kind.
                tc.TeacherId = ComTeacher.TC_INFO.SbnTeacherId()
                tc.TeacherNm = txtSensei.TextValue
                tc.TeacherKbn = CInt(InputCharTypeExtend.ToID(clsCst.先生区分.通常の先生))

                tc.updateM_SENSEI(P_DB)

                P_DB.Commit()
                CreateSenseiList()
            Catch ex As Exception
                Throw

            End Try

        Finally
            P_DB.DisConnect(True)
        End Try

        SpreadSet()

        clsMsg.ShowMessage(Me, clsMsg.メッセージID.先生を登録しました)

        ' The input is cleared only after a successful registration.
        txtSensei.TextValue = String.Empty
        FpSpread1.Focus()

    End Sub


#Region "メソッド"
    ''' <summary>
    ''' Rebuilds _SENSEI_LIST and needs an already open connection. The WHERE 0 = 0 clause filters
    ''' nothing, so every M_SENSEI row is read, sorted by TeacherNm.
    ''' </summary>
    Private Sub CreateSenseiList()
        _SENSEI_LIST = New List(Of ComTeacher.TC_INFO)

        Try
            Dim sb As New Text.StringBuilder

            sb.AppendLine("SELECT ")
            sb.AppendLine("      TeacherId")
            sb.AppendLine("     ,TeacherNm")
            sb.AppendLine("     ,Icon")
            sb.AppendLine("     ,TeacherKbn")
            sb.AppendLine("FROM")
            sb.AppendLine("      M_SENSEI")
            sb.AppendLine("WHERE")
            sb.AppendLine("      0 = 0")
            sb.AppendLine("ORDER BY")
            sb.AppendLine("      TeacherNm")


            Using dt As DataTable = P_DB.Fill(sb.ToString)
                For Each r As DataRow In dt.Rows
                    Dim tc As New ComTeacher.TC_INFO
                    tc.TeacherId = r("TeacherId").ToString
                    tc.TeacherNm = r("TeacherNm").ToString
                    tc.TeacherKbn = CInt(clsUtil.gfncNullCnvInt(r("TeacherKbn").ToString))
                    tc.Icon = r("Icon").ToString
                    _SENSEI_LIST.Add(tc)
                Next
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Sizes the sheet to the list plus headers. For example, three teachers give 5 rows, with
    ''' teachers on rows 2 to 4.
    ''' </summary>
    Private Sub SpreadSet()
        FpSpread1_Sheet1.RowCount = _SENSEI_LIST.Count + FIXED_ROWS
        FpSpread1_Sheet1.FrozenRowCount = FIXED_ROWS
        FpSpread1_Sheet1.FrozenColumnCount = FIXED_ROWS

        ' With no teachers, only the two header rows remain and styling is skipped.
        If _SENSEI_LIST.Count = 0 Then Exit Sub

        ' Teacher rows copy the height of header row 1.
        FpSpread1_Sheet1.Rows(2, FpSpread1_Sheet1.RowCount - 1).Height = FpSpread1_Sheet1.Rows(1).Height
        FpSpread1_Sheet1.AlternatingRows(1).BackColor = Color.FromArgb(247, 247, 240)


        Dim no As Integer = 2
        For Each tcInfo As ComTeacher.TC_INFO In _SENSEI_LIST
            FpSpread1.CustomCellSetText(no, COL_Name, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "メイリオ", 12, FontStyle.Bold, ImeMode.Disable, True, False)
            FpSpread1_Sheet1.Cells(no, COL_Name).Value = tcInfo.TeacherNm
            FpSpread1_Sheet1.Cells(no, COL_Name).Tag = tcInfo

            Dim ct As New FarPoint.Win.Spread.CellType.ImageCellType
            FpSpread1_Sheet1.Cells(no, COL_Select).CellType = ct
            FpSpread1_Sheet1.Cells(no, COL_Select).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            FpSpread1_Sheet1.Cells(no, COL_Select).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            ' The cell keeps a new Bitmap copy, so disposing src at the end of Using does not
            ' affect it.
            Using src As Bitmap = My.Resources.B_選択_1
                FpSpread1_Sheet1.Cells(no, COL_Select).Value = New Bitmap(src)
            End Using
            FpSpread1_Sheet1.Cells(no, COL_Select).Locked = True

            ' Even rows, starting with row 2, get the lighter background and odd rows the darker
            ' one.
            If no Mod 2 = 0 Then
                FpSpread1_Sheet1.Cells(no, COL_Select).BackColor = Color.FromArgb(255, 250, 235)
            Else
                FpSpread1_Sheet1.Cells(no, COL_Select).BackColor = Color.FromArgb(245, 240, 220)
            End If

            FpSpread1_Sheet1.Cells(no, COL_Delete).CellType = ct
            FpSpread1_Sheet1.Cells(no, COL_Delete).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            FpSpread1_Sheet1.Cells(no, COL_Delete).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            FpSpread1_Sheet1.Cells(no, COL_Delete).Locked = True

            Dim kbn As Integer = tcInfo.TeacherKbn
            ' Only ordinary teachers get a delete icon, redrawn at 20x20. Other rows get no image.
            If kbn.ToString = InputCharTypeExtend.ToID(clsCst.先生区分.通常の先生) Then
                Dim bmp As New Bitmap(20, 20)
                Using g As Graphics = Graphics.FromImage(bmp)
                    Using src As Bitmap = My.Resources.B_削除_1
                        g.DrawImage(src, 0, 0, 20, 20)
                    End Using
                End Using
                FpSpread1_Sheet1.Cells(no, COL_Delete).Value = bmp
            Else
                FpSpread1_Sheet1.Cells(no, COL_Delete).Value = Nothing
            End If

            no += 1
        Next

        ' Draws grid lines from cell (1,1) to the last row and column.
        Dim e As Integer = FpSpread1_Sheet1.RowCount - 1
        Dim L As Integer = FpSpread1_Sheet1.ColumnCount - 1
        FpSpread1.CustomCellSetLineOnly(1, 1, e, L, Color.FromArgb(210, 200, 180), 1, True, True, True, True)

    End Sub

    ''' <summary>
    ''' Linear search of the cached list, so it reflects the last CreateSenseiList call. It returns
    ''' False when the list is empty.
    ''' </summary>
    Public Function ExistsTeacher(prmTeacherId As String) As Boolean
        For Each tc As ComTeacher.TC_INFO In _SENSEI_LIST
            If tc.TeacherId = prmTeacherId Then Return True
        Next

        Return False
    End Function

#End Region
End Class
