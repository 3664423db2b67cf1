' Lets the user move students between a grade-wide list on the left (FpSpread1) and the roster of
' one selected small-group class on the right (FpSpread2), reorder that roster, and save it.
' ModuleInitialize loads C_CL for the whole grade and one ComClass.CL per small-group class into
' DIC_C_CL. Every edit works on those in-memory JD_BASE records and on the spreads, and ProcSearch
' rebuilds both spreads from the records. SetJD_BASE copies the right spread's order and
' membership back into the selected class's records, and it runs before anything that changes the
' current class or subject, and before saving. ProcExecute then writes every class in DIC_C_CL in
' one transaction, while _LoadFlag keeps combo and radio events raised during a refresh from
' starting another refresh.
Imports ComShare.GL.clsGlobal

Public Class F_SETTEIXYZ
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' Keyed by ClassId and filled in ModuleInitialize with one CL per small-group class of the
    ''' teacher's grade. The same dictionary object is handed to the name dialog in
    ''' btnKumiHen_Click, so both forms work on the same records. Students are dropped from a class
    ''' by setting DelFlg, not by removing records.
    ''' </summary>
    Private DIC_C_CL As Dictionary(Of String, ComClass.CL) = Nothing                '少人数クラスのクラスオブジェクト用

    ''' <summary>
    ''' Sort keys for one student row: class (Kumi), roll number, the rates for terms 1 to 3 and the
    ''' AllRitu total. MiniSetJidoSort fills only JidoId and MeiboNo.
    ''' </summary>
    Private Structure JidoSort
        Dim JidoId As String
        Dim Kumi As String
        Dim ClassNo As Integer
        Dim MeiboNo As Integer
        Dim AllRitu1 As Integer
        Dim AllRitu2 As Integer
        Dim AllRitu3 As Integer
        Dim AllRitu As Integer
    End Structure

    ''' <summary>
    ''' Selected value of cmbClassRenNo, which GetMiniClassId turns into a key of DIC_C_CL. It is
    ''' null or empty when nothing is selected, and the right spread then stays empty.
    ''' </summary>
    Private _ClassRenNo As String = String.Empty

    Public _TmpClassId As Integer = 0
    ''' <summary>
    ''' Orders CellRange objects by their top row so that stored drag ranges run from top to bottom.
    ''' The row difference gives the negative, zero or positive result that IComparer needs, and two
    ''' ranges on the same row compare equal.
    ''' </summary>
    Public Class CrComparerL
        Implements System.Collections.IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim xx As FarPoint.Win.Spread.Model.CellRange = DirectCast(x, FarPoint.Win.Spread.Model.CellRange)
            Dim yy As FarPoint.Win.Spread.Model.CellRange = DirectCast(y, FarPoint.Win.Spread.Model.CellRange)
            Return (xx.Row - yy.Row)
        End Function
    End Class
#Region "D&D用"
    ''' <summary>
    ''' Selections captured on the last MouseUp. MouseDown only starts a drag from inside these
    ''' rows, and DragDrop clears the field, so each drag needs a fresh capture.
    ''' </summary>
    Private _DragRange() As FarPoint.Win.Spread.Model.CellRange         'ドラッグ対象範囲
    ''' <summary>
    ''' Clipped text of each range, in the same order as _DragRange. It is the drag payload, but
    ''' DragDrop reads the rows from _DragRange and the sheets, not from this text.
    ''' </summary>
    Private _DragData() As String                                       'ドラッグ対象コピーデータ
    ''' <summary>
    ''' Row under the cursor on the previous DragOver, used to tell whether the cursor moved up or
    ''' down. -1 means no row has been recorded yet.
    ''' </summary>
    Private _DragOverRow As Integer = -1                                'ドラッグオーバー前位置の行
    ''' <summary>
    ''' Name of the spread whose selection was captured. DragDrop compares it with the target
    ''' spread's name to choose left-to-right, right-to-left or right-to-right handling.
    ''' </summary>
    Private _DragFpreadName As String = String.Empty                    'ドラッグ元のSpreadのNAME
#End Region
    ''' <summary>
    ''' Prefix of placeholder class ids. ProcExecute replaces any JD_BASE ClassId that starts with
    ''' it by the class's saved ClassId.
    ''' </summary>
    Public ReadOnly TMP_ID As String = "TmpClassId"                     '一時的に生成するクラスＩＤの頭の文字

    ''' <summary>
    ''' Row 0 holds the headings, so student rows start at ROW_Title + 1 and a sheet with N students
    ''' has N + 1 rows.
    ''' </summary>
    Private ReadOnly ROW_Title As Integer = 0
    Private ReadOnly COL_Kumi As Integer = 0
    Private ReadOnly COL_MeiboNo As Integer = 1
    Private ReadOnly COL_JidoNm As Integer = 2
    Private ReadOnly COL_Sex As Integer = 3
    Private ReadOnly COL_AllRitu1 As Integer = 4
    Private ReadOnly COL_AllRitu2 As Integer = 5
    Private ReadOnly COL_AllRitu3 As Integer = 6
    Private ReadOnly COL_AllRitu As Integer = 7
    ''' <summary>
    ''' The last two columns hold the student's own class id and student id as text. The move, swap
    ''' and save logic reads students back from these cells, so these cells must travel with the
    ''' row.
    ''' </summary>
    Private ReadOnly COL_ClassIdJido As Integer = 8
    Private ReadOnly COL_JidoId As Integer = 9
    ''' <summary>
    ''' Height given to every student row by SetSpreadInfo.
    ''' </summary>
    Private ReadOnly SIZE_ROW As Integer = 20
    ''' <summary>
    ''' Fill colour for alternate student rows, applied in SetSpreadInfo.
    ''' </summary>
    Private ReadOnly CLR_AlternatingRow As Color = ComShare.CS.clsCst.Color_通常ベース_2

    Public Sub New()
        MyBase.New()
        ' この呼び出しは windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>システムバー教科変更 前処理</summary>
    ''' <returns></returns>
    ''' <remarks>JD_BASEオブジェクト内に教科によって異なる項目も存在する為、教科を先に保存</remarks>
    Protected Overrides Function OnPreSubjectChanged() As Boolean
        ' GetMiniClassId filters by G_SubjectCd, so the spread must be written back into the
        ' current class's records while the old subject is still set. After the change, the same
        ' combo value could point at another class.
        SetJD_BASE()
        Return True
    End Function
    ''' <summary>システムバー教科変更 後処理</summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPostSubjectChanged()
        ' Stays True until OnFinishSubjectChanged, so rebuilding and clearing cmbClassRenNo here
        ' does not trigger a refresh through cmbClassRenNo_CustomSelectedIndexChanged.
        _LoadFlag = True
        C_TCN.SetClassRenNoCombo(Me.cmbClassRenNo)
        Me.cmbClassRenNo.SelectedIndex = -1
        ' With no item selected, _ClassRenNo becomes null or empty and the next ProcSearch shows
        ' no small-group class.
        _ClassRenNo = CStr(Me.cmbClassRenNo.SelectedValue)
    End Sub
    Protected Overrides Sub OnFinishSubjectChanged()
        _LoadFlag = False
    End Sub

    Private Sub cmbOrder_CustomSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrder.CustomSelectedIndexChanged
        ' Skips the event while a refresh is already running. The flag is set around ProcSearch so
        ' that selection changes made while the spreads are rebuilt do not re-enter.
        If (_LoadFlag) Then Return
        Try
            _LoadFlag = True
            ' The order combo only affects the left list's sort when rdbOrder2 is checked (see
            ' SenkaSetJidoSort), but the whole screen is redrawn either way.
            ProcSearch(ComControl.ComHimaFormB.画面表示理由.IRAI)
        Finally
            _LoadFlag = False
        End Try
    End Sub

    Private Sub cmbClassRenNo_CustomSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbClassRenNo.CustomSelectedIndexChanged
        If (_LoadFlag) Then Return
        ' Saves the right spread into the class that is still selected before _ClassRenNo moves to
        ' the new one. Without this step the reorder and membership edits would be lost, because
        ' ProcSearch rebuilds only from the records.
        SetJD_BASE()
        _ClassRenNo = CStr(Me.cmbClassRenNo.SelectedValue)
        Try
            _LoadFlag = True
            ProcSearch(ComControl.ComHimaFormB.画面表示理由.IRAI)
        Finally
            _LoadFlag = False
        End Try
    End Sub

    Private Sub rdbOrder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbOrder2.CheckedChanged, rdbOrder1.CheckedChanged
        ' The sort mode is read from the radio buttons inside SenkaSetJidoSort, so a refresh is
        ' all this handler needs to do.
        If (_LoadFlag) Then Return
        Try
            _LoadFlag = True
            ProcSearch(ComControl.ComHimaFormB.画面表示理由.IRAI)
        Finally
            _LoadFlag = False
        End Try
    End Sub

    ''' <summary>
    ''' Closing saves every class through ProcExecute. If the save fails, ProcExecute rolls back and
    ''' rethrows, so no True result is returned.
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean
        '登録処理を行って閉じる
        Return ProcExecute()
    End Function

    Private Sub btnUpDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click, btnDown.Click
        Try
            ' Only one single-row selection can be moved. Several ranges, or one range whose
            ' anchor and lead rows differ, are rejected with a message.
            If FpSpread2_Sheet1.SelectionCount > 1 OrElse FpSpread2_Sheet1.Models.Selection.AnchorRow <> FpSpread2_Sheet1.Models.Selection.LeadRow Then
                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.複数選択同時移動_ERR)
                Return
            End If

            Dim sta As Integer
            Dim eda As Integer
            Dim row As Integer = Me.FpSpread2.GetSelectRow()
            ' -1 means no row is selected, and nothing moves.
            If row = -1 Then Return
            ' sta and eda are the upper and lower of the two rows to swap. Which of them is the
            ' selected row depends on the button pressed.
            sta = 0
            eda = 0

            '移動元固定
            Select Case DirectCast(sender, ComControl.ComButton).Name
                Case Me.btnUp.Name                                                  '上へボタン⇒移動元を１行上の行に移動
                    ' Up swaps the selected row with the row above it. For example, selected row 3
                    ' gives sta 2 and eda 3. Row 1 gives eda 1, so the check below stops it
                    ' because it is the first student row.
                    sta = row - 1
                    eda = row

                    '上端チェック
                    If eda <= ROW_Title + 1 Then Return

                Case Me.btnDown.Name                                                '下へボタン⇒移動元を１行下のへ移動
                    ' Down swaps the selected row with the row below it. With 5 students RowCount
                    ' is 6, so selecting row 5 gives sta 5 >= 5 and nothing happens. The title row
                    ' also returns here.
                    sta = row
                    eda = row + 1

                    '下端チェック
                    If sta < ROW_Title + 1 OrElse sta >= FpSpread2_Sheet1.RowCount - 1 Then Return

            End Select

            '出席番号変更（スプレッドでの処理）
            ChangeMeiboNo(sta, eda)

            '選択範囲を移動
            Select Case DirectCast(sender, ComControl.ComButton).Name
                Case Me.btnUp.Name                                                  '上へボタン⇒移動元を１行上の行に移動
                    ' Moves the selection to the row the student now occupies, so repeated clicks
                    ' keep moving the same student.
                    Me.FpSpread2_Sheet1.RemoveSelection(eda, COL_Kumi, 1, COL_AllRitu)
                    Me.FpSpread2_Sheet1.AddSelection(sta, COL_Kumi, 1, COL_AllRitu)

                Case Me.btnDown.Name                                                '下へボタン⇒移動元を１行下のへ移動
                    Me.FpSpread2_Sheet1.RemoveSelection(sta, COL_Kumi, 1, COL_AllRitu)
                    Me.FpSpread2_Sheet1.AddSelection(eda, COL_Kumi, 1, COL_AllRitu)

            End Select
        Finally
            'ドラッグ時にボタンが反応しないよう、フォーカスをスプレッドに設定
            Me.FpSpread2.Focus()
        End Try
    End Sub

    Private Sub btnKumiHen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKumiHen.Click
        ' Writes the current right spread into the records first, because the dialog receives
        ' DIC_C_CL and C_TCN and works on the same objects.
        SetJD_BASE()
        Dim Result As Boolean = False
        Using frmChild As New F_SETTEIXYZ_NAME
            frmChild.F_SETTEIXYZ = Me
            frmChild.C_TCN = Me.C_TCN
            frmChild.DIC_C_CL = DIC_C_CL
            frmChild.ShowDialog(Me)
            ' Result is read inside the Using block, before the dialog is disposed.
            Result = frmChild.Result
        End Using

        ' When the dialog reports a change, the class combo is rebuilt and left unselected, so the
        ' refresh shows only the left list.
        If Result Then
            Try
                _LoadFlag = True
                '少人数コンボを再作成
                C_TCN.SetClassRenNoCombo(Me.cmbClassRenNo)
                Me.cmbClassRenNo.SelectedIndex = -1
                _ClassRenNo = CStr(Me.cmbClassRenNo.SelectedValue)
                ProcSearch(ComControl.ComHimaFormB.画面表示理由.IRAI)
            Finally
                _LoadFlag = False
            End Try
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Clear acts on the class chosen in the combo. If that class is not found in DIC_C_CL, the
        ' user is sent back to the combo.
        Dim MiniClassId As String = GetMiniClassId(_ClassRenNo)
        If String.IsNullOrEmpty(MiniClassId) Then
            '選択した少人数クラスが見つかりません。
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.データ取得失敗_ERR, "少人数クラス")
            Me.cmbClassRenNo.Focus()
            Exit Sub
        End If

        '「○○」選択が未設定にします、よろしいですか？
        If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.データクリアする, Me.cmbClassRenNo.Text) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        '児童削除フラグをON
        For Each JD_HONSEKI As ComClass.JD_BASE In DIC_C_CL(MiniClassId).L_JD_BASE.LIST
            ' Only the in-memory flags change. Every record of the class disappears from the right
            ' spread and its students show again on the left, because ProcSearch and
            ' ExistMiniClass skip DelFlg 1. Nothing reaches the database until ProcExecute.
            JD_HONSEKI.DelFlg = 1
        Next

        Try
            _LoadFlag = True
            ProcSearch(ComControl.ComHimaFormB.画面表示理由.IRAI)
        Finally
            _LoadFlag = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only after the user confirms. Cancelling does not call ProcExecute, so edits
    ''' held in DIC_C_CL are not written. Before returning, the teacher's class list is replaced by
    ''' a fresh copy read from the database.
    ''' </summary>
    Protected Overrides Function OnCancelButton() As Boolean
        '終了してもよいですか？
        If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.終了してよいですか) = Windows.Forms.DialogResult.Yes Then

            '少人数組織変更後からの場合、戻る際にクラス情報を参照するフォームから送られてくるデータにより不具合がおこる
            'そのため、戻るボタン押下時にクラス情報を再読込する@2015/03/31
            ComDB.DBGlobal.G_DB.Connect()
            Try
                ' Any exception is rethrown unchanged, and the Finally still disconnects.
                ComDB.DBGlobal.G_TC.L_TC_CLASS() = New ComTeacher.LIST_TC_CLASS(ComDB.DBGlobal.G_DB, G_TeacherId)
            Catch ex As Exception
                Throw
            Finally
                ComDB.DBGlobal.G_DB.DisConnect(True)
            End Try

            Return True
        Else
            Return False
        End If
    End Function

    Private Sub FpSpread_SelectionChanging(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SelectionChangingEventArgs) Handles FpSpread2.SelectionChanging, FpSpread1.SelectionChanging
        'タイトル行を複数選択した場合
        If e.CurrentRow = 0 Then
            ' Cancelling the change keeps a drag-select that reaches row 0 from taking in the
            ' heading row.
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' クリックで行選択されている場合にはドラッグ有効にする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FpSpread_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpread2.CellClick, FpSpread1.CellClick
        'クリック時
        Dim fp As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)
        ' Clicks on the heading row never enable dropping.
        If e.Row <= Me.ROW_Title Then Return                                        'タイトル行
        If e.Button = Windows.Forms.MouseButtons.Left Then                          '選択
            ' Both spreads accept drops only after a left click on a student row.
            Me.FpSpread1.AllowDrop = True
            Me.FpSpread2.AllowDrop = True
        End If
    End Sub
    ''' <summary>
    ''' 選択されている範囲内にマウス押下している場合はドラッグ処理を行う
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FpSpread_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FpSpread2.MouseDown, FpSpread1.MouseDown
        'ドラッグ開始
        Dim fp As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)

        ' A drag starts only when an earlier MouseUp captured a selection and that selection is
        ' not empty.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso Not Me._DragRange Is Nothing Then
            If Me._DragRange.Length = 0 Then Return
            'マウス押下時のセル位置
            Dim cell As FarPoint.Win.Spread.Model.CellRange = fp.GetCellFromPixel(0, 0, e.X, e.Y)

            '選択範囲内か判定
            Dim ret As Boolean = False
            ' The hit test uses rows only: the press counts as inside when its row lies within any
            ' stored range. For example, a range at row 4 with RowCount 3 covers rows 4 to 6.
            For Each range As FarPoint.Win.Spread.Model.CellRange In Me._DragRange
                If range.Row <= cell.Row AndAlso cell.Row <= (range.Row + range.RowCount - 1) Then
                    'fpの選択範囲内
                    ret = True
                    Exit For
                End If
            Next
            If ret = False Then Return

            Try
                ' D&D開始
                fp.DoDragDrop(Me._DragData, Windows.Forms.DragDropEffects.Copy Or Windows.Forms.DragDropEffects.Move)
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' フォーカスのあったSpreadの選択範囲情報を保存
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FpSpread_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FpSpread2.MouseUp, FpSpread1.MouseUp
        'ドラッグ元情報
        Dim fp As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)

        ' Captured on every mouse release, so the selection made by the last click or drag-select
        ' becomes the source of the next drag.
        Me._DragRange = fp.ActiveSheet.GetSelections()                              'fpの選択範囲
        'ドラッグ対象のSpreadをコピー(CheckBox等が選択状態かわからないのでSheetViewをClip)
        System.Array.Sort(Me._DragRange, New CrComparerL())
        If Me._DragRange Is Nothing Then Return
        ' One clipped string per range, indexed like the sorted _DragRange.
        ReDim Me._DragData(Me._DragRange.Length - 1)
        Dim i As Integer = 0
        For i = 0 To Me._DragRange.Length - 1
            Me._DragData(i) = fp.ActiveSheet.GetClip(Me._DragRange(i).Row, Me._DragRange(i).Column, Me._DragRange(i).RowCount, Me._DragRange(i).ColumnCount)
        Next i
        ' Remembered so that DragDrop knows the source spread, since only the target spread is
        ' passed as sender.
        Me._DragFpreadName = fp.Name
    End Sub
    ''' <summary>
    ''' D&D(ドラッグ入)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FpSpread_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FpSpread2.DragEnter, FpSpread1.DragEnter
        'ドロップ効果をMoveに設定
        Dim fp As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)
        ' Every drag that enters either spread is shown as a move. The drop handler decides what
        ' actually happens.
        e.Effect = System.Windows.Forms.DragDropEffects.Move
    End Sub
    ''' <summary>
    ''' D&D(ドラッグオーバー)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FpSpread_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FpSpread2.DragOver, FpSpread1.DragOver
        Dim fp As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)
        ' Auto-scroll applies only to the right spread.
        If fp.Name = Me.FpSpread1.Name Then Return

        Dim ClientPoint As System.Drawing.Point = fp.PointToClient(New System.Drawing.Point(e.X, e.Y))
        Dim CellPoint As FarPoint.Win.Spread.Model.CellRange = fp.GetCellFromPixel(0, 0, ClientPoint.X, ClientPoint.Y)
        ' A negative row means the cursor is not over a cell.
        If CellPoint.Row < 0 Then Return
        Dim TopRowIndex As Integer = fp.GetViewportTopRow(0)
        Dim BottomRowIndex As Integer = fp.GetViewportBottomRow(0)
        Dim parentSleep As Integer = 0
        Dim nextRow As Integer = 0
        ' On the first call the recorded row equals the current row, so the upward branch below is
        ' tested. Later calls return at once until the cursor reaches a different row.
        If Me._DragOverRow < 0 Then
            Me._DragOverRow = CellPoint.Row
        Else
            If _DragOverRow = CellPoint.Row Then
                Return
            End If
        End If
        ' Moving down near the bottom scrolls down one row, with a pause that is shorter the
        ' closer the cursor is to the edge. For example, with bottom visible row 30, rows 27 and
        ' later wait 150 ms, rows 23 to 26 wait 400 ms, and rows 22 and above only record the row.
        If Me._DragOverRow < CellPoint.Row Then
            '↓にカーソルもって行ったとき
            If CellPoint.Row > (BottomRowIndex - 4) Then
                parentSleep = 150
                Me._DragOverRow = CellPoint.Row
            ElseIf CellPoint.Row > (BottomRowIndex - 8) Then
                parentSleep = 400
                Me._DragOverRow = CellPoint.Row
            Else
                Me._DragOverRow = CellPoint.Row
                Return              'スクロールしない
            End If
            nextRow = TopRowIndex + 1
        Else
            '↑にカーソル持って行ったとき
            If CellPoint.Row < (TopRowIndex + 4) Then
                parentSleep = 150
                Me._DragOverRow = CellPoint.Row
            ElseIf CellPoint.Row < (TopRowIndex + 8) Then
                parentSleep = 400
                Me._DragOverRow = CellPoint.Row
            Else
                Me._DragOverRow = CellPoint.Row
                Return
            End If
            ' Moving up mirrors the downward case against the top row. For example, with top row
            ' 10, row 13 waits 150 ms, row 16 waits 400 ms, and row 18 does not scroll.
            nextRow = TopRowIndex - 1
        End If

        ' After one row of scrolling, the row under a still cursor changes by one, so the next
        ' DragOver passes the same-row check and scrolls again. DoEvents repaints the sheet first,
        ' and the sleep sets the pace.
        fp.SetViewportTopRow(0, nextRow)
        Application.DoEvents()
        System.Threading.Thread.Sleep(parentSleep)
    End Sub
    ''' <summary>
    ''' D&D 処理を行う
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FpSpread_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FpSpread2.DragDrop, FpSpread1.DragDrop
        Try
            Dim fp As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)

            'ドラッグ情報の保管がなければ処理終了
            If Me._DragRange Is Nothing Then Return

            'マウス上のSpread位置
            Dim ClientPoint As System.Drawing.Point = fp.PointToClient(New System.Drawing.Point(e.X, e.Y))
            ' Row of the target cell. It can be negative when the drop lands below the cells,
            ' which the right-to-right case handles.
            Dim cell As FarPoint.Win.Spread.Model.CellRange = fp.GetCellFromPixel(0, 0, ClientPoint.X, ClientPoint.Y)

            '基準セル
            Dim dropRow As Integer = cell.Row

            '元のSpreadの選択解除
            For iR As Integer = Me._DragRange.Length - 1 To 0 Step -1
                ' Selections on the source spread are cleared from the last range to the first.
                ' This happens in every case, including drops that are then ignored.
                Select Case Me._DragFpreadName
                    Case Me.FpSpread1.Name
                        Me.FpSpread1_Sheet1.RemoveSelection(Me._DragRange(iR).Row, Me._DragRange(iR).Column, Me._DragRange(iR).RowCount, Me._DragRange(iR).ColumnCount)
                    Case Me.FpSpread2.Name
                        Me.FpSpread2_Sheet1.RemoveSelection(Me._DragRange(iR).Row, Me._DragRange(iR).Column, Me._DragRange(iR).RowCount, Me._DragRange(iR).ColumnCount)
                End Select

            Next

            '選択されている個数
            If Me._DragRange.Length = 0 Then Return

            'ドラッグしたSpread毎に処理
            Select Case Me._DragFpreadName
                ' Left to right: the dropped students are appended under the current last row of
                ' the right spread and get the next roll numbers.
                Case Me.FpSpread1.Name      '「学年の全児童」からの場合
                    Select Case fp.Name
                        Case Me.FpSpread1.Name  '左⇒左の場合、処理しない
                        Case Me.FpSpread2.Name  '左⇒右の場合

                            '少人数クラスＩＤを取得
                            Dim MiniClassId As String = GetMiniClassId(_ClassRenNo)
                            If String.IsNullOrEmpty(MiniClassId) Then
                                '選択した少人数クラスが見つかりません。
                                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.データ取得失敗_ERR, "少人数クラス")
                                Me.cmbClassRenNo.Focus()
                                Exit Sub
                            End If
                            ' With the title at row 0 and N students, RowCount is N + 1, so the
                            ' first dropped student gets number N + 1. For example, with 3
                            ' students the dropped rows get 4, 5 and so on.
                            Dim MeiboNoSpread As Integer = Me.FpSpread2_Sheet1.RowCount - ROW_Title
                            Dim JidoId As String
                            Dim CheckFlg As Boolean = False
                            '選択行の数だけループ
                            For Each mRange As FarPoint.Win.Spread.Model.CellRange In Me._DragRange
                                For iR As Integer = mRange.Row To mRange.Row + mRange.RowCount - 1
                                    'タイトル行以外
                                    If iR <> ROW_Title Then
                                        'ドロップ先のSpreadの行が45を超える場合
                                        '少人数クラスの転入が出来ません。
                                        If MeiboNoSpread > 45 Then
                                            '超過分の処理とメッセージはループを抜けた後に処理
                                            CheckFlg = True
                                            ' Numbering stops once the next number would exceed
                                            ' 45. With 44 students, the first dropped student gets
                                            ' 45, the second hits the limit, and both loops exit,
                                            ' skipping the rest of the drop.
                                            Exit For
                                        End If
                                        ' Ids are read from the left sheet by row index, because
                                        ' these ranges came from FpSpread1.
                                        JidoId = Me.FpSpread1_Sheet1.Cells(iR, COL_JidoId).Text
                                        Dim ClassIdJido As String = Me.FpSpread1_Sheet1.Cells(iR, COL_ClassIdJido).Text

                                        Dim dataJD As ComClass.JD_BASE
                                        ' Every key field is set on the looked-up record before
                                        ' SetData, so the stored record carries this student's ids
                                        ' and the small-group class id whatever the lookup held
                                        ' before.
                                        dataJD = DIC_C_CL(MiniClassId).L_JD_BASE.FindData(JidoId)

                                        '一旦データを上書き
                                        dataJD.ClassId = MiniClassId                                    '少人数クラスに変更
                                        dataJD.JidoId = JidoId                                          '児童ＩＤ
                                        dataJD.ClassIdJido = ClassIdJido                                'クラスIdの児童
                                        ' SyusekiNo is kept equal to MeiboNo. SetJD_BASE later
                                        ' sets MeiboNo and SyusekiNoSave from the spread.
                                        dataJD.MeiboNo = MeiboNoSpread                                  '出席番号
                                        dataJD.SyusekiNo = MeiboNoSpread
                                        dataJD.DelFlg = CInt(0)                                         '削除フラグがONの場合（クリアボタンで全てONになっている為）OFFにする
                                        DIC_C_CL(MiniClassId).L_JD_BASE.SetData(dataJD)

                                        MeiboNoSpread += 1                                              '次の児童へ

                                    End If
                                Next
                                If CheckFlg Then Exit For
                            Next
                            ' The message comes after the loops, so the students placed before the
                            ' limit stay added.
                            If CheckFlg Then
                                '少人数クラスの転入が出来ません。
                                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.少人数クラス転入不可)
                            End If
                            '一覧の再表示
                            Try
                                _LoadFlag = True
                                ' The moved students leave the left list on redraw because
                                ' ExistMiniClass now finds them with DelFlg 0.
                                ProcSearch(ComControl.ComHimaFormB.画面表示理由.IRAI)
                            Finally
                                _LoadFlag = False
                            End Try

                    End Select
                ' Right to left: the dragged students are flagged deleted, then the remaining
                ' right rows are renumbered from 1 in their on-screen order.
                Case Me.FpSpread2.Name      '「少人数クラス」からの場合
                    Select Case fp.Name
                        Case Me.FpSpread1.Name  '右⇒左の場合

                            '少人数クラスＩＤを取得
                            Dim MiniClassId As String = GetMiniClassId(_ClassRenNo)
                            If String.IsNullOrEmpty(MiniClassId) Then
                                '選択した少人数クラスが見つかりません。
                                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.データ取得失敗_ERR, "少人数クラス")
                                Me.cmbClassRenNo.Focus()
                                Exit Sub
                            End If

                            '選択行の数だけループ
                            For Each mRange As FarPoint.Win.Spread.Model.CellRange In Me._DragRange
                                For iR As Integer = mRange.Row To mRange.Row + mRange.RowCount - 1
                                    'タイトル行以外
                                    If iR <> ROW_Title Then
                                        Dim JidoId As String = Me.FpSpread2_Sheet1.Cells(iR, COL_JidoId).Text
                                        Dim ClassIdJido As String = Me.FpSpread2_Sheet1.Cells(iR, COL_ClassIdJido).Text

                                        Dim dataJD As ComClass.JD_BASE
                                        dataJD = DIC_C_CL(MiniClassId).L_JD_BASE.FindData(JidoId)

                                        '一旦データを上書き
                                        dataJD.ClassId = MiniClassId                                    '少人数クラスに変更
                                        dataJD.JidoId = JidoId                                          '児童ＩＤ
                                        dataJD.ClassIdJido = ClassIdJido                                'クラスIdの児童
                                        dataJD.DelFlg = CInt(1)                                         '右⇒左へ移動させた児童は一旦削除する（ＤＢからは削除され無い）
                                        DIC_C_CL(MiniClassId).L_JD_BASE.SetData(dataJD)
                                    End If
                                Next
                            Next
                            ' For example, with rows 1 to 5 and rows 2 and 4 dragged, rows 1, 3
                            ' and 5 get numbers 1, 2 and 3.
                            Dim MeiboNo As Integer = 1
                            '少人数クラスの行の数だけループ
                            For iR As Integer = ROW_Title + 1 To Me.FpSpread2_Sheet1.RowCount - 1
                                '「右⇒左」に移動中かどうかをチェック
                                Dim MoveFlg As Boolean = False
                                ' Checks whether spread row iR is one of the dragged rows. Both
                                ' loops exit as soon as a match is found.
                                For Each mRange As FarPoint.Win.Spread.Model.CellRange In Me._DragRange
                                    For iRange As Integer = mRange.Row To mRange.Row + mRange.RowCount - 1
                                        'タイトル行以外
                                        If iRange <> ROW_Title Then
                                            'その行の児童が「右から左に移動中」の場合
                                            If iR = iRange Then
                                                MoveFlg = True
                                                Exit For
                                            End If
                                        End If
                                    Next
                                    '「右⇒左」に移動中の場合はループを抜ける
                                    If MoveFlg Then
                                        Exit For
                                    End If
                                Next
                                '「右⇒左」に移動中の場合は処理を行わない
                                If Not MoveFlg Then
                                    Dim JidoId As String = Me.FpSpread2_Sheet1.Cells(iR, COL_JidoId).Text
                                    Dim ClassIdJido As String = Me.FpSpread2_Sheet1.Cells(iR, COL_ClassIdJido).Text

                                    Dim dataJD As ComClass.JD_BASE
                                    dataJD = DIC_C_CL(MiniClassId).L_JD_BASE.FindData(JidoId)
                                    '一旦データを上書き
                                    dataJD.ClassId = MiniClassId                                    '少人数クラスに変更
                                    dataJD.JidoId = JidoId                                          '児童ＩＤ
                                    dataJD.ClassIdJido = ClassIdJido                                'クラスIdの児童
                                    dataJD.MeiboNo = MeiboNo                                        '出席番号
                                    dataJD.SyusekiNo = MeiboNo
                                    dataJD.DelFlg = CInt(0)                                         '残っている児童の削除フラグをOFFにする
                                    DIC_C_CL(MiniClassId).L_JD_BASE.SetData(dataJD)

                                    MeiboNo += 1                                                    '次の児童へ
                                End If
                            Next
                            '一覧の再表示
                            Try
                                _LoadFlag = True
                                ' The dragged students reappear on the left because ExistMiniClass
                                ' skips DelFlg 1.
                                ProcSearch(ComControl.ComHimaFormB.画面表示理由.IRAI)
                            Finally
                                _LoadFlag = False
                            End Try

                        ' Right to right only reorders the rows on screen. The records take the
                        ' new numbers when SetJD_BASE runs.
                        Case Me.FpSpread2.Name  '右クラス⇒右クラス

                            '範囲が複数セルによる複数行だったら、処理を行わない
                            If Me._DragRange.Length > 1 OrElse Me._DragRange(0).RowCount > 1 Then Return

                            'タイトル行だったら、処理を行わない
                            If Me._DragRange(0).Row = Me.ROW_Title Then Return

                            '基準セルがセルの行を越えていた場合は最終行とする（最終行末以外の場合は行返りIndexが越えた位置となっているらしい）
                            If dropRow < 0 Then
                                dropRow = fp.ActiveSheet.RowCount
                            End If

                            '最終行下だったらメッセージを表示して処理終了
                            If fp.ActiveSheet.RowCount = dropRow Then
                                ' For example, with 5 students RowCount is 6. A drop below the
                                ' last row gives dropRow -1, which becomes 6 and is rejected with
                                ' this message.
                                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.データドロップ不備_ERR)
                                Return
                            End If

                            ' Only the dragged row's index and the target row are needed, because
                            ' DragDropMeiboNo shifts the rows between them.
                            Me.DragDropMeiboNo(Me._DragRange(0).Row, dropRow)

                    End Select
            End Select
        Finally
            ' Cleared on every exit path, so a later mouse press cannot restart a drag from stale
            ' ranges.
            Me._DragRange = Nothing
        End Try
    End Sub

    Protected Overrides Sub ModuleInitialize()

        Try
            ' One connection serves the combo build and every CL load, and the Finally disconnects
            ' even when a load fails.
            ComDB.DBGlobal.G_DB.Connect()
            ''コンボ作成
            CreateComboBox()
            ' The combo starts unselected, so this value is null or empty and the first display
            ' shows no small-group class.
            _ClassRenNo = CStr(Me.cmbClassRenNo.SelectedValue)

            '学年全体データの取得
            C_CL = New ComClass.CL(ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, C_TCN, G_TeacherId, String.Empty, ComShare.CS.clsCst.メニューNO.MY_設定)

            '少人数クラスデータの取得
            DIC_C_CL = New Dictionary(Of String, ComClass.CL)

            ' Loads the small-group classes of every subject for the teacher kind and grade.
            ' GetMiniClassId and ExistMiniClass filter by subject later. Add throws if the same
            ' ClassId comes back twice.
            For Each oTC_CLASS As ComTeacher.TC_CLASS In ComDB.DBGlobal.G_TC.L_TC_CLASS.FindList(G_TeacherKbn, ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.クラス区分.少人数クラス), G_Nen)
                DIC_C_CL.Add(oTC_CLASS.ClassId, New ComClass.CL(ComDB.DBGlobal.G_DB, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, C_TCN, G_TeacherId, oTC_CLASS.ClassId, ComShare.CS.clsCst.メニューNO.MY_設定))
            Next

        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)

        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds both spreads from C_CL and DIC_C_CL without reading the spreads, so on-screen edits
    ''' not yet passed through SetJD_BASE or a drop handler are replaced.
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)
        ' Shrinking both sheets to the title row first clears the old student rows before the new
        ' row counts are set.
        ResetSpread()

        Dim i As Integer
        Dim intRow As Integer

        Dim MiniClassId As String = GetMiniClassId(_ClassRenNo)

        ' Row counts come from GetJidoNum1 and GetJidoNum2, which apply the same filters as the
        ' fill loops below, so every data row gets filled.
        Me.FpSpread1_Sheet1.RowCount = ROW_Title + GetJidoNum1() + 1
        Me.FpSpread2_Sheet1.RowCount = ROW_Title + GetJidoNum2(MiniClassId) + 1

        SetSpreadInfo()
        '<-----少人数クラス選択前

        i = 1
        For Each oSY_GAKI As ComSys.SY_GAKI In ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei)
            ' Term names go into the heading columns after COL_Sex: term i lands in column COL_Sex
            ' + i, which gives columns 4, 5 and 6 for three terms.
            Me.FpSpread1_Sheet1.Cells(ROW_Title, COL_Sex + i).Value = oSY_GAKI.NmGaki
            Me.FpSpread2_Sheet1.Cells(ROW_Title, COL_Sex + i).Value = oSY_GAKI.NmGaki
            i += 1
        Next


        intRow = 1
        ' Students are written in the order chosen by the radio buttons and the combo. intRow
        ' advances only for students that are shown, so the rows stay contiguous.
        For Each oJidoSort As JidoSort In SenkaSetJidoSort()
            '少人数クラスに選択されていない児童の場合
            If Not ExistMiniClass(oJidoSort.JidoId) Then
                Dim JDBASE1 As ComClass.JD_BASE = C_CL.L_JD_BASE.FindData(oJidoSort.JidoId)
                Dim intRow1 As Integer = ROW_Title + intRow

                Me.FpSpread1_Sheet1.Cells(intRow1, Me.COL_Kumi).Value = JDBASE1.HonsekiKumi
                Me.FpSpread1_Sheet1.Cells(intRow1, Me.COL_MeiboNo).Value = ComShare.clsUtil.gfncEmptyCnvInt(JDBASE1.HonsekiMeiboNo)
                Me.FpSpread1_Sheet1.Cells(intRow1, Me.COL_JidoNm).Value = JDBASE1.Name
                Me.FpSpread1_Sheet1.Cells(intRow1, Me.COL_Sex).Value = ComShare.clsUtil.GetSexName(JDBASE1.Sex)
                Me.FpSpread1_Sheet1.Cells(intRow1, Me.COL_ClassIdJido).Value = JDBASE1.ClassIdJido
                Me.FpSpread1_Sheet1.Cells(intRow1, Me.COL_JidoId).Value = JDBASE1.JidoId

                i = 1   '学年の記録
                For Each oSY_GAKI As ComSys.SY_GAKI In ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei)
                    Dim JD_RIREKI1 As ComClass.JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.TotalSubject(C_CL, JDBASE1.JidoId, oSY_GAKI.Gaki, ComShare.GL.clsGlobal.G_SubjectCd)
                    ' A rate of -1 from TotalSubject is shown as a blank cell on the left. The
                    ' right spread passes the value through gfncEmptyCnvInt instead.
                    If JD_RIREKI1.TotatuRitu <> -1 Then
                        Me.FpSpread1_Sheet1.Cells(intRow1, Me.COL_Sex + i).Value = JD_RIREKI1.TotatuRitu
                    Else
                        Me.FpSpread1_Sheet1.Cells(intRow1, Me.COL_Sex + i).Value = String.Empty
                    End If
                    i += 1
                Next

                ' The value 9 goes where a term number otherwise goes. Its result fills the
                ' AllRitu column, matching SenkaSetJidoSort.
                Dim JD_RIREKI As ComClass.JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.TotalSubject(C_CL, JDBASE1.JidoId, 9, ComShare.GL.clsGlobal.G_SubjectCd)
                Me.FpSpread1_Sheet1.Cells(intRow1, Me.COL_AllRitu).Value = ComShare.clsUtil.gfncEmptyCnvInt(JD_RIREKI.TotatuRitu)

                CellSetInfo(FpSpread1, intRow1)

                intRow = intRow + 1
            End If
        Next

        '<-----少人数クラス選択後
        intRow = 1
        ' When the combo selection maps to no class, the right spread keeps only its title row.
        If DIC_C_CL.ContainsKey(MiniClassId) Then
            For Each oJidoSort As JidoSort In MiniSetJidoSort(MiniClassId)
                ' The list comes from the small-group class. Name, class and sex come from the
                ' grade-wide C_CL record of the same student, while the roll number comes from the
                ' small-group record.
                Dim JDBASE1 As ComClass.JD_BASE = DIC_C_CL(MiniClassId).L_JD_BASE.FindData(oJidoSort.JidoId)

                '削除フラグONのレコードは表示しない
                If JDBASE1.DelFlg = 1 Then Continue For

                Dim JDBASE2 As ComClass.JD_BASE = C_CL.L_JD_BASE.FindData(JDBASE1.JidoId)
                Dim intRow2 As Integer = ROW_Title + intRow

                Me.FpSpread2_Sheet1.Cells(intRow2, Me.COL_Kumi).Value = JDBASE2.HonsekiKumi
                Me.FpSpread2_Sheet1.Cells(intRow2, Me.COL_MeiboNo).Value = ComShare.clsUtil.gfncEmptyCnvInt(JDBASE1.MeiboNo)
                Me.FpSpread2_Sheet1.Cells(intRow2, Me.COL_JidoNm).Value = JDBASE2.Name
                Me.FpSpread2_Sheet1.Cells(intRow2, Me.COL_Sex).Value = ComShare.clsUtil.GetSexName(JDBASE2.Sex)
                Me.FpSpread2_Sheet1.Cells(intRow2, Me.COL_ClassIdJido).Value = JDBASE2.ClassIdJido
                Me.FpSpread2_Sheet1.Cells(intRow2, Me.COL_JidoId).Value = JDBASE2.JidoId

                i = 1   '学年の記録
                For Each oSY_GAKI As ComSys.SY_GAKI In ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei)
                    Dim JD_RIREKI1 As ComClass.JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.TotalSubject(C_CL, JDBASE2.JidoId, oSY_GAKI.Gaki, ComShare.GL.clsGlobal.G_SubjectCd)
                    Me.FpSpread2_Sheet1.Cells(intRow2, Me.COL_Sex + i).Value = ComShare.clsUtil.gfncEmptyCnvInt(JD_RIREKI1.TotatuRitu)
                    i += 1
                Next

                Dim JD_RIREKI As ComClass.JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.TotalSubject(C_CL, JDBASE2.JidoId, 9, ComShare.GL.clsGlobal.G_SubjectCd)
                Me.FpSpread2_Sheet1.Cells(intRow2, Me.COL_AllRitu).Value = ComShare.clsUtil.gfncEmptyCnvInt(JD_RIREKI.TotatuRitu)

                CellSetInfo(FpSpread2, intRow2)
                intRow = intRow + 1
            Next
        End If

    End Sub

    Private Function ProcExecute() As Boolean
        ' Pulls the right spread into the records before writing, so the latest order and
        ' membership are saved.
        SetJD_BASE()

        Try
            ComDB.DBGlobal.G_DB.Connect()

            Try
                ' All classes and the teacher record commit together. Any failure rolls the whole
                ' set back and rethrows.
                ComDB.DBGlobal.G_DB.BeginTransaction()

                'サブクラスのinsert,update

                For Each oCL As ComClass.CL In DIC_C_CL.Values

                    ' The class row is written first, and the rewrite below reads
                    ' D_CL_INFO.ClassId after this call.
                    oCL.L_CL_INFO.updateM_CLASS(ComDB.DBGlobal.G_TC.D_TC_INFO, oCL.D_CL_INFO)

                    '一時的に保持していた"TMP_ID"から始まるクラスIDを
                    '実際の"TMP_ID"から始まらないクラスIDに書き換える
                    For Each oJD As ComClass.JD_BASE In oCL.L_JD_BASE.LIST
                        ' Like with TMP_ID & "*" matches ids that start with the prefix, such as
                        ' "TmpClassId2". Each match is replaced by the class's id before
                        ' updateD_JIDO_CLASS writes the students.
                        If oJD.ClassId Like TMP_ID & "*" Then
                            oJD.ClassId = oCL.D_CL_INFO.ClassId
                        End If
                    Next
                    '登録実行
                    oCL.L_JD_BASE.updateD_JIDO_CLASS()

                Next

                '教諭情報更新のため
                ComDB.DBGlobal.G_TC.D_TC_INFO.updateM_SENSEI(ComDB.DBGlobal.G_DB)

                ComDB.DBGlobal.G_DB.Commit()

                '少人数クラス情報の再取得（最新データへ）
                ComDB.DBGlobal.G_TC.L_TC_CLASS() = New ComTeacher.LIST_TC_CLASS(ComDB.DBGlobal.G_DB, G_TeacherId)
                ' Reached only after the commit and the reload of the teacher's class list.
                ' OnCloseButton returns this True.
                Return True

            Catch ex As Exception
                ComDB.DBGlobal.G_DB.RollBack()
                Throw
            End Try

        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)

        End Try
    End Function

    Private Sub CreateComboBox()
        ' Fills the sort-order combo and the class combo.
        ComDB.DBGlobal.G_TC.SetGakiSougouCombo(Me.cmbOrder)
        C_TCN.SetClassRenNoCombo(Me.cmbClassRenNo)

        '初期表示は非選択状態
        Me.cmbClassRenNo.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Maps 1 and 2 to the two spreads, and any other value falls back to FpSpread1. SetSpreadInfo
    ''' asks only for 1 and 2.
    ''' </summary>
    Private Function GetFpSpread(ByVal intCnt As Integer) As ComSpread.ComSpread
        Select Case True
            Case intCnt = 1
                Return Me.FpSpread1
            Case intCnt = 2
                Return Me.FpSpread2
            Case Else
                Return Me.FpSpread1
        End Select

    End Function

    Private Sub ResetSpread()

        ' Both spreads get the same settings: no focus frame, collapsed borders, no split boxes,
        ' and extended selection, which lets several row ranges be selected for a drag.
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        Me.FpSpread1.InterfaceRenderer = Nothing

        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never

        Me.FpSpread1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.ExtendedSelect
        ' Only the title row remains, and ProcSearch sets the real row count afterwards.
        Me.FpSpread1_Sheet1.RowCount = ROW_Title + 1

        Me.FpSpread2.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        Me.FpSpread2.InterfaceRenderer = Nothing

        Me.FpSpread2.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never

        Me.FpSpread2_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.ExtendedSelect
        Me.FpSpread2_Sheet1.RowCount = ROW_Title + 1

    End Sub


    ''' <summary>
    ''' Applies one font and format to every visible column of a student row: numbers right-aligned,
    ''' name and sex left-aligned. The two id columns are not formatted here.
    ''' </summary>
    Private Sub CellSetInfo(ByVal FpSpread As ComSpread.ComSpread, ByVal intRow As Integer)
        FpSpread.CustomCellSetText(intRow, Me.COL_Kumi, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
            FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 10, FontStyle.Regular, ImeMode.Disable, True, False)
        FpSpread.CustomCellSetText(intRow, Me.COL_MeiboNo, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
            FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 10, FontStyle.Regular, ImeMode.Disable, True, False)
        FpSpread.CustomCellSetText(intRow, Me.COL_JidoNm, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
            FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 10, FontStyle.Regular, ImeMode.Disable, True, False)
        FpSpread.CustomCellSetText(intRow, Me.COL_Sex, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
            FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 10, FontStyle.Regular, ImeMode.Disable, True, False)
        FpSpread.CustomCellSetText(intRow, Me.COL_AllRitu1, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
            FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 10, FontStyle.Regular, ImeMode.Disable, True, False)
        FpSpread.CustomCellSetText(intRow, Me.COL_AllRitu2, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
            FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 10, FontStyle.Regular, ImeMode.Disable, True, False)
        FpSpread.CustomCellSetText(intRow, Me.COL_AllRitu3, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
            FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 10, FontStyle.Regular, ImeMode.Disable, True, False)
        FpSpread.CustomCellSetText(intRow, Me.COL_AllRitu, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
            FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 10, FontStyle.Regular, ImeMode.Disable, True, False)

    End Sub

    ''' <summary>
    ''' Runs once for each spread, with intCnt 1 and then 2, and stops when intCnt reaches 3.
    ''' </summary>
    Private Sub SetSpreadInfo()
        Dim intCnt As Integer = 1
        Dim fsPread As ComSpread.ComSpread

        Do
            fsPread = GetFpSpread(intCnt)

            ' Every student row gets SIZE_ROW, while the title row keeps its own height.
            For i As Integer = ROW_Title + 1 To fsPread.ActiveSheet.RowCount - 1
                fsPread.ActiveSheet.Rows(i).Height = SIZE_ROW
            Next i


            '罫線
            If fsPread.ActiveSheet.RowCount - 1 >= ROW_Title + 1 Then
                ' Draws an outline around the student block, one side per call: first column, last
                ' column, first row and last row. It is skipped when the sheet has no student
                ' rows.
                fsPread.CustomCellSetLineOnly(ROW_Title + 1, COL_Kumi, fsPread.ActiveSheet.RowCount - 1, COL_Kumi, Color.Black, 1, True, False, False, False)
                fsPread.CustomCellSetLineOnly(ROW_Title + 1, COL_AllRitu, fsPread.ActiveSheet.RowCount - 1, COL_AllRitu, Color.Black, 1, False, False, True, False)
                fsPread.CustomCellSetLineOnly(ROW_Title + 1, COL_Kumi, ROW_Title + 1, COL_AllRitu, Color.Black, 1, False, True, False, False)
                fsPread.CustomCellSetLineOnly(fsPread.ActiveSheet.RowCount - 1, COL_Kumi, fsPread.ActiveSheet.RowCount - 1, COL_AllRitu, Color.Black, 1, False, False, False, True)
            End If

            '背景色設定
            For i As Integer = ROW_Title + 1 To fsPread.ActiveSheet.RowCount - 1
                ' With ROW_Title 0, even rows get the alternate colour: rows 2, 4 and 6 are
                ' coloured, and rows 1, 3 and 5 keep the default.
                If ((i - ROW_Title) Mod 2) = 0 Then
                    fsPread.ActiveSheet.Rows(i).BackColor = CLR_AlternatingRow
                End If
            Next i


            intCnt += 1
        Loop Until intCnt = 3
    End Sub
    ''' <summary>
    ''' Collects every student of the grade's 生活集団クラス classes from C_CL, with the rate for each term
    ''' and the total, then sorts them by the chosen mode. ProcSearch drops students already in a
    ''' small-group class, and GetJidoNum1 counts the same set.
    ''' </summary>
    Private Function SenkaSetJidoSort() As List(Of JidoSort)
        Dim rtnJidoSort As New List(Of JidoSort)
        '学年のすべてのクラス、すべての児童を洗い替える
        For Each tcclass As ComTeacher.TC_CLASS In ComDB.DBGlobal.G_TC.L_TC_CLASS.FindList(G_TeacherKbn, ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.クラス区分.生活集団クラス), G_Nen)
            For Each hon As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(tcclass.ClassId)
                Dim JidoSort1 As New JidoSort
                JidoSort1.JidoId = hon.JidoId
                JidoSort1.Kumi = hon.HonsekiKumi
                JidoSort1.ClassNo = hon.ClassNo
                JidoSort1.MeiboNo = hon.HonsekiMeiboNo

                For Each gakki As ComSys.SY_GAKI In ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei)
                    Dim JD_RIREKI As ComClass.JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.TotalSubject(C_CL, hon.JidoId, gakki.Gaki, ComShare.GL.clsGlobal.G_SubjectCd)
                    ' Only terms 1 to 3 have fields; any other term number from FindList is
                    ' ignored here.
                    Select Case gakki.Gaki
                        Case 1
                            JidoSort1.AllRitu1 = JD_RIREKI.TotatuRitu
                        Case 2
                            JidoSort1.AllRitu2 = JD_RIREKI.TotatuRitu
                        Case 3
                            JidoSort1.AllRitu3 = JD_RIREKI.TotatuRitu
                    End Select
                Next

                ' This call matches the one in ProcSearch and feeds AllRitu, which the total sort
                ' uses.
                Dim JD_RIREKI2 As ComClass.JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.TotalSubject(C_CL, hon.JidoId, 9, ComShare.GL.clsGlobal.G_SubjectCd)
                JidoSort1.AllRitu = JD_RIREKI2.TotatuRitu

                rtnJidoSort.Add(JidoSort1)

            Next
        Next

        '成績順 の条件にあったソートを行う
        Select Case True
            ' rdbOrder1 sorts by class, then roll number. rdbOrder2 sorts best first by the rate
            ' the order combo selects. If no case matches, the list keeps the order in which
            ' classes and students were read.
            Case Me.rdbOrder1.Checked       '組出席番号順ソート
                rtnJidoSort.Sort(AddressOf SenkaSortMeiboNo)
            Case Me.rdbOrder2.Checked
                Select Case Me.cmbOrder.SelectedValue
                    Case "1"                 '成績順順ソート
                        rtnJidoSort.Sort(AddressOf SenkaSortAllRitu1)
                    Case "2"                 '成績順順ソート
                        rtnJidoSort.Sort(AddressOf SenkaSortAllRitu2)
                    Case "3"                 '成績順順ソート
                        rtnJidoSort.Sort(AddressOf SenkaSortAllRitu3)
                    Case 9
                        rtnJidoSort.Sort(AddressOf SenkaSortAllRitu)
                End Select
        End Select

        Return rtnJidoSort

    End Function
    ''' <summary>
    ''' Sorts by class, then roll number, both ascending. Kumi is compared as text, so "10" comes
    ''' before "2".
    ''' </summary>
    Private Function SenkaSortMeiboNo(ByVal a As JidoSort, ByVal b As JidoSort) As Integer
        If a.Kumi < b.Kumi Then
            Return -1
        ElseIf a.Kumi > b.Kumi Then
            Return 1
        ElseIf a.MeiboNo < b.MeiboNo Then
            Return -1
        ElseIf a.MeiboNo > b.MeiboNo Then
            Return 1
        Else
            Return 0
        End If

    End Function
    ''' <summary>
    ''' Higher AllRitu1 comes first, and equal rates fall back to class, then roll number. For
    ''' example, with rates 80 and 75, the 80 row comes first.
    ''' </summary>
    Private Function SenkaSortAllRitu1(ByVal a As JidoSort, ByVal b As JidoSort) As Integer
        If a.AllRitu1 > b.AllRitu1 Then
            Return -1
        ElseIf a.AllRitu1 < b.AllRitu1 Then
            Return 1
        ElseIf a.Kumi < b.Kumi Then
            Return -1
        ElseIf a.Kumi > b.Kumi Then
            Return 1
        ElseIf a.MeiboNo < b.MeiboNo Then
            Return -1
        ElseIf a.MeiboNo > b.MeiboNo Then
            Return 1
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Same rule as SenkaSortAllRitu1, using the term 2 rate.
    ''' </summary>
    Private Function SenkaSortAllRitu2(ByVal a As JidoSort, ByVal b As JidoSort) As Integer
        If a.AllRitu2 > b.AllRitu2 Then
            Return -1
        ElseIf a.AllRitu2 < b.AllRitu2 Then
            Return 1
        ElseIf a.Kumi < b.Kumi Then
            Return -1
        ElseIf a.Kumi > b.Kumi Then
            Return 1
        ElseIf a.MeiboNo < b.MeiboNo Then
            Return -1
        ElseIf a.MeiboNo > b.MeiboNo Then
            Return 1
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Same rule as SenkaSortAllRitu1, using the term 3 rate.
    ''' </summary>
    Private Function SenkaSortAllRitu3(ByVal a As JidoSort, ByVal b As JidoSort) As Integer
        If a.AllRitu3 > b.AllRitu3 Then
            Return -1
        ElseIf a.AllRitu3 < b.AllRitu3 Then
            Return 1
        ElseIf a.Kumi < b.Kumi Then
            Return -1
        ElseIf a.Kumi > b.Kumi Then
            Return 1
        ElseIf a.MeiboNo < b.MeiboNo Then
            Return -1
        ElseIf a.MeiboNo > b.MeiboNo Then
            Return 1
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Same rule as SenkaSortAllRitu1, using the AllRitu total.
    ''' </summary>
    Private Function SenkaSortAllRitu(ByVal a As JidoSort, ByVal b As JidoSort) As Integer
        If a.AllRitu > b.AllRitu Then
            Return -1
        ElseIf a.AllRitu < b.AllRitu Then
            Return 1
        ElseIf a.Kumi < b.Kumi Then
            Return -1
        ElseIf a.Kumi > b.Kumi Then
            Return 1
        ElseIf a.MeiboNo < b.MeiboNo Then
            Return -1
        ElseIf a.MeiboNo > b.MeiboNo Then
            Return 1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' 少人数クラスでの児童データをソートする。
    ''' </summary>
    ''' <param name="MiniClassId">少人数クラスのクラス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MiniSetJidoSort(ByVal MiniClassId As String) As List(Of JidoSort)
        ' Includes records flagged deleted; ProcSearch skips them when drawing.
        Dim rtnJidoSort As New List(Of JidoSort)
        Dim JidoSort As New JidoSort

        For Each Honseki As ComClass.JD_BASE In DIC_C_CL(MiniClassId).L_JD_BASE.LIST
            JidoSort = New JidoSort
            JidoSort.JidoId = Honseki.JidoId
            JidoSort.MeiboNo = Honseki.MeiboNo
            rtnJidoSort.Add(JidoSort)
        Next

        ' Sorted by stored roll number only. Equal numbers have no defined order, because
        ' List.Sort is not stable.
        rtnJidoSort.Sort(AddressOf MiniSortMeiboNo)
        Return rtnJidoSort

    End Function

    Private Function MiniSortMeiboNo(ByVal a As JidoSort, ByVal b As JidoSort) As Integer
        If a.MeiboNo < b.MeiboNo Then
            Return -1
        ElseIf a.MeiboNo > b.MeiboNo Then
            Return 1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Counts the students SenkaSetJidoSort gathers that ExistMiniClass rejects, which equals the
    ''' number of left rows ProcSearch fills.
    ''' </summary>
    Private Function GetJidoNum1() As Integer
        Dim rtnInt As Integer = 0
        For Each tcclass As ComTeacher.TC_CLASS In ComDB.DBGlobal.G_TC.L_TC_CLASS.FindList(G_TeacherKbn, ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.クラス区分.生活集団クラス), G_Nen)
            For Each honseki As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(tcclass.ClassId)
                If Not ExistMiniClass(honseki.JidoId) Then
                    rtnInt = rtnInt + 1
                End If
            Next
        Next

        Return rtnInt

    End Function

    Private Function GetJidoNum2(ByVal MiniClassId As String) As Integer
        Dim rtnInt As Integer = 0

        'MiniClassIdで作った少人数クラスが存在しない場合（クラスId放置）
        If DIC_C_CL.ContainsKey(MiniClassId) = False Then
            '個数は０とする
            Return rtnInt
        End If

        '少人数クラスが存在する場合
        For Each honseki As ComClass.JD_BASE In DIC_C_CL(MiniClassId).L_JD_BASE.LIST
            ' Records flagged deleted are not counted, matching the rows ProcSearch draws on the
            ' right.
            If honseki.DelFlg <> 1 Then
                rtnInt = rtnInt + 1
            End If
        Next

        Return rtnInt
    End Function


    ''' <summary>
    ''' Matches the combo value against the ClassNo of the current subject's small-group classes,
    ''' comparing as numbers through CDbl, so "2" matches ClassNo 2. Returns the first match's
    ''' ClassId only if DIC_C_CL holds it. Otherwise, or for a null or empty value, it returns
    ''' String.Empty.
    ''' </summary>
    Public Function GetMiniClassId(ByVal ClassRenNo As String) As String
        Dim rtnMiniClassId As String = String.Empty
        If Not String.IsNullOrEmpty(ClassRenNo) Then
            For Each tcclass As ComTeacher.TC_CLASS In ComDB.DBGlobal.G_TC.L_TC_CLASS.FindList(G_TeacherKbn, ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.クラス区分.少人数クラス), G_Nen)
                If tcclass.ClassNo = CDbl(ClassRenNo) AndAlso G_SubjectCd = tcclass.SubjectCd Then
                    If Not DIC_C_CL.ContainsKey(tcclass.ClassId) Then Exit For
                    rtnMiniClassId = tcclass.ClassId
                    Exit For
                End If
            Next
        End If
        Return rtnMiniClassId

    End Function

    '下記の児童が存在するかのチェック
    Private Function ExistMiniClass(ByVal JidoId As String) As Boolean

        ' True when any small-group class of the current subject holds a non-deleted record for
        ' the student. An empty JidoId from FindData counts as not found.
        For Each oCL As ComClass.CL In DIC_C_CL.Values
            If oCL.D_CL_INFO.SubjectCd = ComShare.GL.clsGlobal.G_SubjectCd Then
                Dim JD As ComClass.JD_BASE = oCL.L_JD_BASE.FindData(JidoId)
                If Not String.IsNullOrEmpty(JD.JidoId) AndAlso JD.DelFlg <> 1 Then
                    Return True
                End If
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Swaps two right-spread rows in every column except COL_MeiboNo, so the numbers stay with the
    ''' row positions and the two students trade numbers. For example, student A moved up from row 2
    ''' ends on row 1 beside number 1, and SetJD_BASE later stores 1 for A.
    ''' </summary>
    Private Sub ChangeMeiboNo(ByVal intRow1 As Integer, ByVal intRow2 As Integer)
        Dim KumiTmp As String = Me.FpSpread2_Sheet1.Cells(intRow1, COL_Kumi).Text
        Dim JidoNMTmp As String = Me.FpSpread2_Sheet1.Cells(intRow1, COL_JidoNm).Text
        Dim SexTmp As String = Me.FpSpread2_Sheet1.Cells(intRow1, COL_Sex).Text
        Dim AllRitu1Tmp As String = Me.FpSpread2_Sheet1.Cells(intRow1, COL_AllRitu1).Text
        Dim AllRitu2Tmp As String = Me.FpSpread2_Sheet1.Cells(intRow1, COL_AllRitu2).Text
        Dim AllRitu3Tmp As String = Me.FpSpread2_Sheet1.Cells(intRow1, COL_AllRitu3).Text
        Dim AllRituTmp As String = Me.FpSpread2_Sheet1.Cells(intRow1, COL_AllRitu).Text
        Dim ClassIdJidoTmp As String = Me.FpSpread2_Sheet1.Cells(intRow1, COL_ClassIdJido).Text
        Dim JidoIdTmp As String = Me.FpSpread2_Sheet1.Cells(intRow1, COL_JidoId).Text

        Dim KumiTmp1 As String = Me.FpSpread2_Sheet1.Cells(intRow2, COL_Kumi).Text
        Dim JidoNMTmp1 As String = Me.FpSpread2_Sheet1.Cells(intRow2, COL_JidoNm).Text
        Dim SexTmp1 As String = Me.FpSpread2_Sheet1.Cells(intRow2, COL_Sex).Text
        Dim AllRitu1Tmp1 As String = Me.FpSpread2_Sheet1.Cells(intRow2, COL_AllRitu1).Text
        Dim AllRitu2Tmp1 As String = Me.FpSpread2_Sheet1.Cells(intRow2, COL_AllRitu2).Text
        Dim AllRitu3Tmp1 As String = Me.FpSpread2_Sheet1.Cells(intRow2, COL_AllRitu3).Text
        Dim AllRituTmp1 As String = Me.FpSpread2_Sheet1.Cells(intRow2, COL_AllRitu).Text
        Dim ClassIdJidoTmp1 As String = Me.FpSpread2_Sheet1.Cells(intRow2, COL_ClassIdJido).Text
        Dim JidoIdTmp1 As String = Me.FpSpread2_Sheet1.Cells(intRow2, COL_JidoId).Text

        ' Every value is read before any is written; otherwise the second row would receive the
        ' first row's new contents.
        Me.FpSpread2_Sheet1.Cells(intRow1, COL_Kumi).Value = KumiTmp1
        Me.FpSpread2_Sheet1.Cells(intRow1, COL_JidoNm).Value = JidoNMTmp1
        Me.FpSpread2_Sheet1.Cells(intRow1, COL_Sex).Value = SexTmp1
        Me.FpSpread2_Sheet1.Cells(intRow1, COL_AllRitu1).Value = AllRitu1Tmp1
        Me.FpSpread2_Sheet1.Cells(intRow1, COL_AllRitu2).Value = AllRitu2Tmp1
        Me.FpSpread2_Sheet1.Cells(intRow1, COL_AllRitu3).Value = AllRitu3Tmp1
        Me.FpSpread2_Sheet1.Cells(intRow1, COL_AllRitu).Value = AllRituTmp1
        Me.FpSpread2_Sheet1.Cells(intRow1, COL_ClassIdJido).Value = ClassIdJidoTmp1
        Me.FpSpread2_Sheet1.Cells(intRow1, COL_JidoId).Value = JidoIdTmp1

        Me.FpSpread2_Sheet1.Cells(intRow2, COL_Kumi).Value = KumiTmp
        Me.FpSpread2_Sheet1.Cells(intRow2, COL_JidoNm).Value = JidoNMTmp
        Me.FpSpread2_Sheet1.Cells(intRow2, COL_Sex).Value = SexTmp
        Me.FpSpread2_Sheet1.Cells(intRow2, COL_AllRitu1).Value = AllRitu1Tmp
        Me.FpSpread2_Sheet1.Cells(intRow2, COL_AllRitu2).Value = AllRitu2Tmp
        Me.FpSpread2_Sheet1.Cells(intRow2, COL_AllRitu3).Value = AllRitu3Tmp
        Me.FpSpread2_Sheet1.Cells(intRow2, COL_AllRitu).Value = AllRituTmp
        Me.FpSpread2_Sheet1.Cells(intRow2, COL_ClassIdJido).Value = ClassIdJidoTmp
        Me.FpSpread2_Sheet1.Cells(intRow2, COL_JidoId).Value = JidoIdTmp
    End Sub

    ''' <summary>
    ''' D&D時の出席番号の入れ替え
    ''' </summary>
    ''' <param name="dragRow">ドラッグ行</param>
    ''' <param name="dropRow">ドロップ行</param>
    ''' <remarks></remarks>
    Private Sub DragDropMeiboNo(ByVal dragRow As Integer, ByVal dropRow As Integer)
        'ドラッグ行がドロップ先なら処理終了
        If dragRow = dropRow Then Return

        'ドラッグ行の保存
        Dim KumiTmp As String = Me.FpSpread2_Sheet1.Cells(dragRow, COL_Kumi).Text
        ' Moves the dragged row to dropRow and shifts the rows in between by one. COL_MeiboNo
        ' stays in place, so the numbers are reassigned by position.
        Dim JidoNMTmp As String = Me.FpSpread2_Sheet1.Cells(dragRow, COL_JidoNm).Text
        Dim SexTmp As String = Me.FpSpread2_Sheet1.Cells(dragRow, COL_Sex).Text
        Dim AllRitu1Tmp As String = Me.FpSpread2_Sheet1.Cells(dragRow, COL_AllRitu1).Text
        Dim AllRitu2Tmp As String = Me.FpSpread2_Sheet1.Cells(dragRow, COL_AllRitu2).Text
        Dim AllRitu3Tmp As String = Me.FpSpread2_Sheet1.Cells(dragRow, COL_AllRitu3).Text
        Dim AllRituTmp As String = Me.FpSpread2_Sheet1.Cells(dragRow, COL_AllRitu).Text
        Dim ClassIdJidoTmp As String = Me.FpSpread2_Sheet1.Cells(dragRow, COL_ClassIdJido).Text
        Dim JidoIdTmp As String = Me.FpSpread2_Sheet1.Cells(dragRow, COL_JidoId).Text

        '下に移動
        If dragRow < dropRow Then
            ' For example, with dragRow 2 and dropRow 5, rows 3, 4 and 5 move up to 2, 3 and 4,
            ' and the saved row is written to 5. Copying runs from the top so that each source is
            ' read before it is overwritten.
            For loop_i As Integer = dragRow + 1 To dropRow
                Me.FpSpread2_Sheet1.Cells(loop_i - 1, COL_Kumi).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_Kumi).Text
                Me.FpSpread2_Sheet1.Cells(loop_i - 1, COL_JidoNm).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_JidoNm).Text
                Me.FpSpread2_Sheet1.Cells(loop_i - 1, COL_Sex).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_Sex).Text
                Me.FpSpread2_Sheet1.Cells(loop_i - 1, COL_AllRitu1).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_AllRitu1).Value
                Me.FpSpread2_Sheet1.Cells(loop_i - 1, COL_AllRitu2).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_AllRitu2).Value
                Me.FpSpread2_Sheet1.Cells(loop_i - 1, COL_AllRitu3).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_AllRitu3).Value
                Me.FpSpread2_Sheet1.Cells(loop_i - 1, COL_AllRitu).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_AllRitu).Value
                Me.FpSpread2_Sheet1.Cells(loop_i - 1, COL_ClassIdJido).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_ClassIdJido).Text
                Me.FpSpread2_Sheet1.Cells(loop_i - 1, COL_JidoId).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_JidoId).Text

            Next
        Else
            '上に移動
            For loop_i As Integer = dragRow - 1 To dropRow Step -1
                ' Moving up copies from the bottom of the gap upward for the same reason. For
                ' example, with dragRow 5 and dropRow 2, rows 4, 3 and 2 move down to 5, 4 and 3,
                ' then the saved row lands on 2.
                Me.FpSpread2_Sheet1.Cells(loop_i + 1, COL_Kumi).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_Kumi).Text
                Me.FpSpread2_Sheet1.Cells(loop_i + 1, COL_JidoNm).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_JidoNm).Text
                Me.FpSpread2_Sheet1.Cells(loop_i + 1, COL_Sex).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_Sex).Text
                Me.FpSpread2_Sheet1.Cells(loop_i + 1, COL_AllRitu1).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_AllRitu1).Value
                Me.FpSpread2_Sheet1.Cells(loop_i + 1, COL_AllRitu2).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_AllRitu2).Value
                Me.FpSpread2_Sheet1.Cells(loop_i + 1, COL_AllRitu3).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_AllRitu3).Value
                Me.FpSpread2_Sheet1.Cells(loop_i + 1, COL_AllRitu).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_AllRitu).Value
                Me.FpSpread2_Sheet1.Cells(loop_i + 1, COL_ClassIdJido).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_ClassIdJido).Text
                Me.FpSpread2_Sheet1.Cells(loop_i + 1, COL_JidoId).Value = Me.FpSpread2_Sheet1.Cells(loop_i, COL_JidoId).Text
            Next
        End If

        'ドラッグ行の格納
        Me.FpSpread2_Sheet1.Cells(dropRow, COL_Kumi).Value = KumiTmp
        Me.FpSpread2_Sheet1.Cells(dropRow, COL_JidoNm).Value = JidoNMTmp
        Me.FpSpread2_Sheet1.Cells(dropRow, COL_Sex).Value = SexTmp
        Me.FpSpread2_Sheet1.Cells(dropRow, COL_AllRitu1).Value = AllRitu1Tmp
        Me.FpSpread2_Sheet1.Cells(dropRow, COL_AllRitu2).Value = AllRitu2Tmp
        Me.FpSpread2_Sheet1.Cells(dropRow, COL_AllRitu3).Value = AllRitu3Tmp
        Me.FpSpread2_Sheet1.Cells(dropRow, COL_AllRitu).Value = AllRituTmp
        Me.FpSpread2_Sheet1.Cells(dropRow, COL_ClassIdJido).Value = ClassIdJidoTmp
        Me.FpSpread2_Sheet1.Cells(dropRow, COL_JidoId).Value = JidoIdTmp
    End Sub

    ''' <summary>
    ''' Copies the right spread into the selected class's records in two passes. It does nothing
    ''' when the combo maps to no class in DIC_C_CL.
    ''' </summary>
    Private Sub SetJD_BASE()

        '少人数クラスへ移す処理を点検するロジック------------------------->

        Dim MiniClassId As String = GetMiniClassId(_ClassRenNo)
        Dim FlgKosin As Boolean

        If DIC_C_CL.ContainsKey(MiniClassId) Then
            ' Pass one: a record is left unflagged only if a right-spread row shows the same
            ' JidoId and ClassIdJido, its ClassId is the selected class, and it is not already
            ' deleted. Every other record is flagged deleted, and records already flagged stay
            ' flagged.
            For Each Honseki As ComClass.JD_BASE In DIC_C_CL(MiniClassId).L_JD_BASE.LIST
                '右のSpreadにない児童は「削除フラグ」をONにする。
                FlgKosin = False
                For intRow1 As Integer = ROW_Title + 1 To FpSpread2_Sheet1.RowCount - 1
                    If Honseki.ClassId = MiniClassId AndAlso Honseki.JidoId = FpSpread2_Sheet1.Cells(intRow1, COL_JidoId).Text AndAlso Honseki.ClassIdJido = FpSpread2_Sheet1.Cells(intRow1, COL_ClassIdJido).Text AndAlso Honseki.DelFlg <> 1 Then
                        FlgKosin = True
                        Exit For
                    End If
                Next
                If Not FlgKosin Then
                    '削除フラグを立てる。
                    Honseki.DelFlg = 1
                End If
            Next

            ' Pass two: each right row stores its on-screen roll number into MeiboNo and
            ' SyusekiNoSave and clears DelFlg, so rows reordered by the buttons or drags take the
            ' numbers beside them. For example, a student on row 3 showing 3 gets MeiboNo 3.
            For intRow1 As Integer = ROW_Title + 1 To FpSpread2_Sheet1.RowCount - 1
                Dim JidoId As String = FpSpread2_Sheet1.Cells(intRow1, COL_JidoId).Text
                Dim dataJD1 As ComClass.JD_BASE = DIC_C_CL(MiniClassId).L_JD_BASE.FindData(JidoId)

                ' The number comes from CInt of the cell text, which ProcSearch fills for every
                ' row it draws.
                dataJD1.MeiboNo = CInt(FpSpread2_Sheet1.Cells(intRow1, COL_MeiboNo).Text)
                dataJD1.SyusekiNoSave = CInt(FpSpread2_Sheet1.Cells(intRow1, COL_MeiboNo).Text)
                dataJD1.DelFlg = CInt(0)

                DIC_C_CL(MiniClassId).L_JD_BASE.SetData(dataJD1)
            Next


        End If

        '<----------少人数クラスへ移す処理を点検するロジック


    End Sub

End Class
