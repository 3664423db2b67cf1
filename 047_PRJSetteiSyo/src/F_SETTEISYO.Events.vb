' Event handlers for a form that edits, for the selected unit in cmbTangenCd, a grid of data rows
' (観点, 大節, 中節, 小節, 配点) plus five point-entry boxes. Subject, gaki and unit changes share one
' pattern: set _ExecFlg, run checkInputExecute, call SetTC_TANGEN_SYO only if every row passes,
' and on a unit change restore the old selection when a check fails. _LoadFlag marks selection
' changes made by code so the combo handler skips its validate-and-commit path. _TangenCd holds
' the committed unit code and _TC_TANGEN its record, whose JisakuFlg and Status gate editing.
' _Selection and _DragOverRow carry drag state from MouseDown through DragOver to DragDrop.
Option Explicit On
Option Strict On

Imports PRJ_SetteiSyo.ComFunc
Imports PRJ_SetteiSyo.ModFunction
Imports PRJ_SetteiSyo.ModConstant

Imports ComNum.ClsMathUtility
Imports ComNum.FRM.CLS_FRMSYOKI
Imports ComNum.CLS_KNK
Imports ComNum.VB.Utility.NumStrUtil

Partial Public Class F_SETTEISYO

    '更新日時 2020/03/03

    Inherits ComControl.ComHimaFormC

#Region "メンバー定数"
    ''=========================================================================
    ''フォーム変数 
    ''=========================================================================


    ''=========================================================================
    ''Const宣言
    ''=========================================================================
    ''-------------------------------------------------------------------------
    '' ROW,COL
    ''-------------------------------------------------------------------------
    ''タイトル行

    ''列番号/非表示

    ''配点


#End Region

#Region "【オブジェクトイベント】"

    'Validatingイベントから + handles を挿入 2020/04/06
    Private Sub ComNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles txtHaitenInput4.Validating, txtHaitenInput3.Validating, txtHaitenInput2.Validating, txtHaitenInput1.Validating, txtHaitenInput5.Validating

        ' Every control in the Handles list is a ComNumber; any other sender would make this cast
        ' throw InvalidCastException.
        Dim num = CType(sender, ComControl.ComNumber)

        ' Only the five point boxes reach the check; any other name falls through and validation
        ' passes.
        Select Case num.Name
            Case txtHaitenInput1.Name,
                 txtHaitenInput2.Name,
                 txtHaitenInput3.Name,
                 txtHaitenInput4.Name,
                 txtHaitenInput5.Name

                ' In the shown code checkHaitenInput returns True on every path, so this cancel
                ' branch only matters if that function starts returning False.
                If checkHaitenInput(num) = False Then
                    e.Cancel = True
                    Exit Sub
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Returns False when a grid row fails checkInputExecute, so nothing is committed for the
    ''' current unit. Returns True when all rows pass, or when no unit is selected yet.
    ''' </summary>
    Protected Overrides Function OnPreSubjectChanged() As Boolean
        Try
            ' While _ExecFlg is True, checkKantenCd and checkHaiten enforce required cells and
            ' show their messages. The Finally clears it on every exit, including the early
            ' Return.
            _ExecFlg = True

            ' An empty _TangenCd means no unit is loaded, so there is nothing to check or commit.
            If String.IsNullOrEmpty(_TangenCd) = False Then
                If checkInputExecute() = False Then
                    Return False
                End If

                ' Reached only after every unlocked row has passed both checks.
                SetTC_TANGEN_SYO()
            End If

            Return True
        Finally
            _ExecFlg = False
        End Try
    End Function

    Protected Overrides Sub OnPostSubjectChanged()
        ' Set before SetTangenCombo refills cmbTangenCd, so the resulting
        ' CustomSelectedIndexChanged exits at once. The flag stays set until
        ' OnFinishSubjectChanged clears it.
        _LoadFlag = True
        SetTangenCombo()
        '前後移動時の修正
    End Sub

    Protected Overrides Sub OnFinishSubjectChanged()
        _LoadFlag = False
    End Sub

    ''' <summary>
    ''' Same check-then-commit rule as OnPreSubjectChanged, applied before the gaki changes.
    ''' </summary>
    Protected Overrides Function OnPreGakiChanged() As Boolean
        Try
            _ExecFlg = True

            If String.IsNullOrEmpty(_TangenCd) = False Then
                If checkInputExecute() = False Then
                    Return False
                End If

                SetTC_TANGEN_SYO()
            End If

            Return True
        Finally
            _ExecFlg = False
        End Try
    End Function

    Protected Overrides Sub OnPostGakiChanged()
        ' Same suppression as on a subject change; OnFinishGakiChanged clears the flag.
        _LoadFlag = True
        SetTangenCombo()
    End Sub

    Protected Overrides Sub OnFinishGakiChanged()
        _LoadFlag = False
    End Sub

#End Region

#Region "ロードイベント"
    Private Sub cmbTangenCd_CustomSelectedIndexChangedd(sender As Object, e As EventArgs) Handles cmbTangenCd.CustomSelectedIndexChanged
        ' A change made by code (reverts, reloads, combo refills) must not re-run validation and
        ' commit.
        If _LoadFlag = True Then
            Exit Sub
        End If

        Try
            '実行中
            _ExecFlg = True

            ' The outgoing unit's grid is checked and committed before the new selection is
            ' accepted.
            If String.IsNullOrEmpty(_TangenCd) = False Then
                If checkInputExecute() = False Then
                    Try
                        ' Setting the flag makes the reverting assignment re-enter this handler
                        ' and return immediately instead of recursing.
                        _LoadFlag = True

                        '失敗したので元の値に戻す処理
                        Me.cmbTangenCd.SelectedValue = _TangenCd
                    Finally
                        _LoadFlag = False
                    End Try


                    ' Returns before the validity checks, so _TangenCd and the grid keep the old
                    ' unit.
                    Exit Sub
                End If

                SetTC_TANGEN_SYO()
            End If
        Finally
            _ExecFlg = False
        End Try

        ' Checks the newly selected code against the global gaki and subject. On failure a message
        ' is shown and the combo is put back to _TangenCd.
        If C_TCN.TangenYukoCheck(ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd, CType(Me.cmbTangenCd.SelectedValue, String)) = False Then
            Try
                _LoadFlag = True

                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.問題作成不能単元)

                '失敗したので元の値に戻す処理
                Me.cmbTangenCd.SelectedValue = _TangenCd
            Finally
                _LoadFlag = False
            End Try
        ElseIf C_TCN.SyosetsuYukoCheck(ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd, CType(Me.cmbTangenCd.SelectedValue, String)) = False Then
            ' The unit passed the first check but failed SyosetsuYukoCheck; this message gets "設定"
            ' as its argument, and the selection is reverted the same way.
            Try
                _LoadFlag = True

                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.問題作成不能小節, "設定")

                '失敗したので元の値に戻す処理
                Me.cmbTangenCd.SelectedValue = _TangenCd
            Finally
                _LoadFlag = False
            End Try
        Else
            '成功したので処理続行
            _TangenCd = CType(Me.cmbTangenCd.SelectedValue, String)
            ' _TC_TANGEN is refreshed here, and only here in this file. btnClear_Click and
            ' FpSpread1_CellClick read JisakuFlg and Status from it.
            _TC_TANGEN = C_TCN.L_TC_TANGEN.FindData(ComShare.GL.clsGlobal.G_Gaki, ComShare.GL.clsGlobal.G_SubjectCd, _TangenCd)

            Try
                _LoadFlag = True

                ' Redisplays the form for the new unit, with the flag set so combo changes made
                ' during the reload do not trigger this handler.
                ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示, Nothing)

            Finally
                _LoadFlag = False
            End Try
        End If
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        ' With no unit loaded, _TC_TANGEN may not describe anything, so clearing is skipped.
        If String.IsNullOrEmpty(_TangenCd) = True Then
            Exit Sub
        End If

        '自作ではない場合
        If _TC_TANGEN.JisakuFlg <> 1 Then
            ' Only units whose JisakuFlg is 1 can be cleared.
            Exit Sub
        End If

        ' Captured before the confirmation box takes focus, so focus can be returned if the user
        ' answers No.
        Dim objFocusControl As Control = Me.ActiveControl

        If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.クリアコンファーム, "入力内容") = Windows.Forms.DialogResult.No Then
            ' An active control with an empty Name falls back to focusing the grid.
            If objFocusControl.Name = String.Empty Then
                FpSpread1.Focus()

            Else
                objFocusControl.Focus()
            End If

            Exit Sub
        End If

        ' Called before any cell is blanked.
        AllClearUndoRedo()

        '観点設定
        txtHaitenInput1.Text = String.Empty
        ' The loop below blanks the five data columns of every row under the title row. COL_RenNo
        ' is not touched, so row numbering stays.
        txtHaitenInput2.Text = String.Empty
        txtHaitenInput3.Text = String.Empty
        txtHaitenInput4.Text = String.Empty
        txtHaitenInput5.Text = String.Empty

        '占領テスト観点マスタ
        For intGYO As Integer = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1

            '観点
            FpSpread1_Sheet1.Cells(intGYO, COL_KantenCd).Value = String.Empty

            '大節
            FpSpread1_Sheet1.Cells(intGYO, COL_Daisetsu).Value = String.Empty

            '中節
            FpSpread1_Sheet1.Cells(intGYO, COL_Cyusetsu).Value = String.Empty

            '小節
            FpSpread1_Sheet1.Cells(intGYO, COL_Syosetsu).Value = String.Empty

            '配点
            FpSpread1_Sheet1.Cells(intGYO, COL_Haiten).Value = String.Empty
        Next

        ' Reset on the current active cell before moving, then CustomSetBackColor on the new one,
        ' so only one cell keeps the highlight colour.
        FpSpread1.CustomResetBackColor(FpSpread1_Sheet1.ActiveCell)

        '観点列にカレント移動
        FpSpread1_Sheet1.SetActiveCell(ROW_Title + 1, COL_KantenCd)

        'フォーカス設定
        FpSpread1.Focus()

        FpSpread1.CustomSetBackColor(FpSpread1_Sheet1.ActiveCell)

        ' Recomputes the dependent display from the now-empty grid.
        SetKantenInfo()
    End Sub

    Protected Overrides Function OnCloseButton() As Boolean
        ' Closing goes through ProcExecute, and its result is passed back to the base form.
        Return ProcExecute()
    End Function

#End Region


#Region "単元情報スプレッド"

    ''' <summary>
    ''' Checks the cell being left (still the active one). Cancelling keeps the cursor there until
    ''' its value passes.
    ''' </summary>
    Private Sub FpSpread_LeaveCell(sender As Object, e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpread1.LeaveCell
        Dim fpSpread As ComSpread.ComSpread = CType(sender, ComSpread.ComSpread)

        '項目のチェック
        If CheckFpSpread(fpSpread.ActiveSheet.ActiveRowIndex, fpSpread.ActiveSheet.ActiveColumnIndex) = False Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same check when focus leaves the whole grid control, so a bad value cannot escape by
    ''' clicking another control.
    ''' </summary>
    Private Sub FpSpread_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles FpSpread1.Validating
        Dim fpSpread As ComSpread.ComSpread = CType(sender, ComSpread.ComSpread)

        '項目のチェック
        If CheckFpSpread(fpSpread.ActiveSheet.ActiveRowIndex, fpSpread.ActiveSheet.ActiveColumnIndex) = False Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub
    Private Sub FpSpread1_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpread1.CellClick
        'タイトル行処理なし
        If e.Row <= ROW_Title Then
            Exit Sub
        End If

        '自作ではない場合
        If _TC_TANGEN.JisakuFlg <> 1 Then
            ' For units with JisakuFlg other than 1, clicks never change the selection mode.
            Exit Sub
        End If

        'イメージファイル登録済みの場合
        If _TC_TANGEN.JisakuFlg = 1 AndAlso _TC_TANGEN.Status = 1 Then
            ' JisakuFlg 1 with Status 1 also leaves the grid as it is.
            Exit Sub
        End If

        ' A right click selects the clicked row's columns COL_RenNo through COL_Haiten (both
        ' inclusive, hence the +1) in row mode. This is the selection that FpSpread_MouseDown
        ' later checks before starting a drag.
        If e.Button = Windows.Forms.MouseButtons.Right Then

            FpSpread1.CustomResetBackColor(FpSpread1_Sheet1.ActiveCell)

            '選択列を解除後、選択列設定
            FpSpread1_Sheet1.ClearSelection()
            FpSpread1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode

            '選択範囲設定
            FpSpread1_Sheet1.AddSelection(e.Row, COL_RenNo, 1, COL_Haiten - COL_RenNo + 1)

        Else
            ' Clicking a locked cell selects its row the same way. Clicking an unlocked cell
            ' returns to Normal mode so it can be edited.
            If FpSpread1_Sheet1.Cells(e.Row, e.Column).Locked = True Then

                FpSpread1.CustomResetBackColor(FpSpread1_Sheet1.ActiveCell)

                '選択列を解除後、選択列設定
                FpSpread1_Sheet1.ClearSelection()
                FpSpread1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode

                '選択範囲設定
                FpSpread1_Sheet1.AddSelection(e.Row, COL_RenNo, 1, COL_Haiten - COL_RenNo + 1)
            Else
                FpSpread1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.Normal
            End If
        End If
    End Sub

    Private Sub FpSpread_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles FpSpread1.DragEnter
        ' Always accepts the drop as a move, which lets DragOver and DragDrop fire over the grid.
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub FpSpread_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles FpSpread1.MouseDown
        Dim bln As Boolean = False
        Dim StartCell As FarPoint.Win.Spread.Model.CellRange

        ' Only the left button can start a row drag.
        If e.Button <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If

        ' MouseEventArgs coordinates are already client-relative, so no PointToClient is needed
        ' here, unlike in DragOver and DragDrop.
        StartCell = CType(Me.FpSpread1, FarPoint.Win.Spread.FpSpread).GetCellFromPixel(0, 0, e.X, e.Y)

        For Each rng As FarPoint.Win.Spread.Model.CellRange In CType(Me.FpSpread1, FarPoint.Win.Spread.FpSpread).ActiveSheet.GetSelections()
            ' Row test with both ends inclusive. A selection at Row 3 with RowCount 2 covers rows
            ' 3 and 4.
            If rng.Row <= StartCell.Row AndAlso StartCell.Row <= rng.Row + rng.RowCount - 1 Then
                bln = True
                Exit For
            End If
        Next

        If bln = False Then
            Exit Sub
        End If

        '選択範囲を記憶
        _Selection = CType(Me.FpSpread1, FarPoint.Win.Spread.FpSpread).ActiveSheet.GetSelections()

        ' The payload is an empty string. DragDrop works from _Selection, not from the data
        ' object.
        Me.FpSpread1.DoDragDrop("", DragDropEffects.Copy Or DragDropEffects.Move)

    End Sub

    Private Sub FpSpread_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles FpSpread1.DragOver
        Dim sp As FarPoint.Win.Spread.FpSpread = DirectCast(sender, FarPoint.Win.Spread.FpSpread)

        Dim pt As New Point(e.X, e.Y)
        ' DragEventArgs X/Y are screen coordinates, so they are converted before the cell lookup.
        Dim spt As Point = sp.PointToClient(pt)
        Dim cell As FarPoint.Win.Spread.Model.CellRange = sp.GetCellFromPixel(0, 0, spt.X, spt.Y)
        ' A negative row means the pointer is outside any cell.
        If cell.Row < 0 Then
            Exit Sub
        End If

        ' -1 means no row has been recorded for this drag yet. The first event only records it.
        If _DragOverRow = -1 Then
            _DragOverRow = cell.Row
            Exit Sub
        End If

        '前回と同じセルの場合、処理を抜ける
        If _DragOverRow = cell.Row Then
            ' Scrolling happens only when the pointer moves to a different row.
            Exit Sub
        End If

        Dim topRow As Integer = sp.GetViewportTopRow(0)
        Dim bottomRow As Integer = sp.GetViewportBottomRow(0)
        Dim wait As Integer = 0
        Dim next_topRow As Integer = 0

        ' Moving down: within 4 rows of the bottom visible row, scroll with a 150 ms pause; within
        ' 8 rows, pause 400 ms; otherwise just record the row. With bottomRow 20, row 17 scrolls
        ' fast, row 13 scrolls slowly, and row 12 does not scroll.
        If _DragOverRow < cell.Row Then
            If cell.Row > bottomRow - 4 Then
                wait = 150
                _DragOverRow = cell.Row
            ElseIf cell.Row > bottomRow - 8 Then
                wait = 400
                _DragOverRow = cell.Row
            Else
                _DragOverRow = cell.Row
                Exit Sub
            End If
            '下へスクロール
            next_topRow = topRow + 1

        Else
            ' Moving up mirrors this against the top row. With topRow 10, row 13 gives 150 ms, row
            ' 17 gives 400 ms, and row 18 does not scroll.
            If cell.Row < topRow + 4 Then
                wait = 150
                _DragOverRow = cell.Row
            ElseIf cell.Row < topRow + 8 Then
                wait = 400
                _DragOverRow = cell.Row
            Else
                _DragOverRow = cell.Row
                Exit Sub
            End If
            '上へスクロール
            next_topRow = topRow - 1
        End If

        ' Shifts the view one row. DoEvents repaints it before the Sleep, so the scroll runs
        ' faster the nearer the pointer is to the edge.
        sp.SetViewportTopRow(0, next_topRow)
        System.Windows.Forms.Application.DoEvents()
        System.Threading.Thread.Sleep(wait)
    End Sub

    Private Sub FpSpread_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles FpSpread1.DragDrop
        Dim sp As FarPoint.Win.Spread.FpSpread = DirectCast(sender, FarPoint.Win.Spread.FpSpread)

        ' Nothing to move unless FpSpread_MouseDown recorded a selection.
        If _Selection Is Nothing Then
            Exit Sub
        End If

        Dim spt As Point = sp.PointToClient(New Point(e.X, e.Y))

        Dim StartCell As FarPoint.Win.Spread.Model.CellRange = sp.GetCellFromPixel(0, 0, spt.X, spt.Y)

        ' A drop on the title row cancels the move and resets the drag state the same way a
        ' completed drop does.
        If StartCell.Row <= ROW_Title Then
            _Selection = Nothing
            _DragOverRow = -1
            Exit Sub
        End If

        ' Snapshot of every data row, in sheet order.
        Dim dataList As New List(Of BACKUP)


        Dim bkData As BACKUP
        '全列をバックアップ
        For i As Integer = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1

            ' bkData is a value-type BACKUP (its fields are assigned right after Nothing), so this
            ' resets it to default field values.
            bkData = Nothing

            bkData.KantenCd = CStr(FpSpread1_Sheet1.Cells(i, COL_KantenCd).Value)
            bkData.Daisetsu = CStr(FpSpread1_Sheet1.Cells(i, COL_Daisetsu).Value)
            bkData.Cyusetsu = CStr(FpSpread1_Sheet1.Cells(i, COL_Cyusetsu).Value)
            bkData.Syosetsu = CStr(FpSpread1_Sheet1.Cells(i, COL_Syosetsu).Value)
            bkData.Haiten = CStr(FpSpread1_Sheet1.Cells(i, COL_Haiten).Value)

            dataList.Add(bkData)
        Next


        ' Converts sheet rows to list indexes (index = row - ROW_Title - 1). With ROW_Title 0, a
        ' drop on row 5 gives index 4. Only the first selected block's top row (_Selection(0)) is
        ' moved.
        Dim intNextRow As Integer = StartCell.Row - ROW_Title - 1
        Dim intPrevRow As Integer = _Selection(0).Row - ROW_Title - 1

        '選択メンバマスタを入れ替え
        bkData = dataList.Item(intPrevRow)
        ' After RemoveAt, later items shift up one. Inserting at intNextRow then puts the row at
        ' the drop position: moving index 1 to index 4 lands it on sheet row 5.
        dataList.RemoveAt(intPrevRow)
        dataList.Insert(intNextRow, bkData)

        Dim intRow As Integer
        intRow = ROW_Title + 1
        ' Writes the reordered rows back from the first data row. COL_RenNo is not rewritten, so
        ' numbering stays with the position.
        For Each bkData In dataList
            '全列を戻す順番に書き込む
            FpSpread1_Sheet1.Cells(intRow, COL_KantenCd).Value = bkData.KantenCd
            FpSpread1_Sheet1.Cells(intRow, COL_Daisetsu).Value = bkData.Daisetsu
            FpSpread1_Sheet1.Cells(intRow, COL_Cyusetsu).Value = bkData.Cyusetsu
            FpSpread1_Sheet1.Cells(intRow, COL_Syosetsu).Value = bkData.Syosetsu
            FpSpread1_Sheet1.Cells(intRow, COL_Haiten).Value = bkData.Haiten

            intRow += 1
        Next

        ' Clearing the selection and both fields ends the drag. The next drag must start again
        ' from MouseDown.
        CType(Me.FpSpread1, FarPoint.Win.Spread.FpSpread).ActiveSheet.ClearSelection()

        _Selection = Nothing
        _DragOverRow = -1

    End Sub
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    Private Sub tsmInsert_Click(sender As Object, e As EventArgs) Handles tsmInsert.Click
        Dim intRow As Integer

        Dim intSelectRow As Integer

        intSelectRow = FpSpread1.GetSelectRow()

        ' -1 from GetSelectRow means no row is selected.
        If intSelectRow = -1 Then
            Exit Sub
        End If

        '一番最後の行にデータが入っている場合、挿入できないメッセージを出す
        If String.IsNullOrEmpty(CType(FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount - 1, COL_KantenCd).Value, String)) = False Then
            ' An occupied last row would be pushed off the sheet, so inserting is refused.
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.行挿入不能)

            Exit Sub
        End If

        ' Copies bottom-up, so each row is read before it is overwritten. The last row is skipped
        ' because it has no row below it. With RowCount 10 and row 4 selected, rows 8→9 down to
        ' 4→5 are copied, then row 4 is blanked. KantenCd copies Value; the other columns copy the
        ' displayed Text.
        For intRow = FpSpread1_Sheet1.RowCount - 1 To intSelectRow Step -1
            If intRow = FpSpread1_Sheet1.RowCount - 1 Then
                Continue For
            Else
                FpSpread1_Sheet1.Cells(intRow + 1, COL_KantenCd).Value = FpSpread1_Sheet1.Cells(intRow, COL_KantenCd).Value
                FpSpread1_Sheet1.Cells(intRow + 1, COL_Daisetsu).Value = FpSpread1_Sheet1.Cells(intRow, COL_Daisetsu).Text
                FpSpread1_Sheet1.Cells(intRow + 1, COL_Cyusetsu).Value = FpSpread1_Sheet1.Cells(intRow, COL_Cyusetsu).Text
                FpSpread1_Sheet1.Cells(intRow + 1, COL_Syosetsu).Value = FpSpread1_Sheet1.Cells(intRow, COL_Syosetsu).Text
                FpSpread1_Sheet1.Cells(intRow + 1, COL_Haiten).Value = FpSpread1_Sheet1.Cells(intRow, COL_Haiten).Text
            End If
        Next

        '現在行を初期化
        FpSpread1_Sheet1.Cells(intSelectRow, COL_KantenCd).Value = String.Empty
        FpSpread1_Sheet1.Cells(intSelectRow, COL_Daisetsu).Value = String.Empty
        FpSpread1_Sheet1.Cells(intSelectRow, COL_Cyusetsu).Value = String.Empty
        FpSpread1_Sheet1.Cells(intSelectRow, COL_Syosetsu).Value = String.Empty
        FpSpread1_Sheet1.Cells(intSelectRow, COL_Haiten).Value = String.Empty
    End Sub

    Private Sub tsmDelete_Click(sender As Object, e As EventArgs) Handles tsmDelete.Click
        Dim intSelectRow As Integer

        ' Same "no selection" rule as tsmInsert_Click.
        intSelectRow = FpSpread1.GetSelectRow()

        If intSelectRow = -1 Then
            Exit Sub
        End If

        '現在行を初期化
        FpSpread1_Sheet1.Cells(intSelectRow, COL_KantenCd).Value = String.Empty
        FpSpread1_Sheet1.Cells(intSelectRow, COL_Daisetsu).Value = String.Empty
        FpSpread1_Sheet1.Cells(intSelectRow, COL_Cyusetsu).Value = String.Empty
        FpSpread1_Sheet1.Cells(intSelectRow, COL_Syosetsu).Value = String.Empty
        FpSpread1_Sheet1.Cells(intSelectRow, COL_Haiten).Value = String.Empty

        ' Copies top-down, so each row takes the one below it. The blanked selected row is
        ' overwritten unless it is the last row.
        For intRow = intSelectRow + 1 To FpSpread1_Sheet1.RowCount - 1
            FpSpread1_Sheet1.Cells(intRow - 1, COL_KantenCd).Value = FpSpread1_Sheet1.Cells(intRow, COL_KantenCd).Value
            FpSpread1_Sheet1.Cells(intRow - 1, COL_Daisetsu).Value = FpSpread1_Sheet1.Cells(intRow, COL_Daisetsu).Text
            FpSpread1_Sheet1.Cells(intRow - 1, COL_Cyusetsu).Value = FpSpread1_Sheet1.Cells(intRow, COL_Cyusetsu).Text
            FpSpread1_Sheet1.Cells(intRow - 1, COL_Syosetsu).Value = FpSpread1_Sheet1.Cells(intRow, COL_Syosetsu).Text
            FpSpread1_Sheet1.Cells(intRow - 1, COL_Haiten).Value = FpSpread1_Sheet1.Cells(intRow, COL_Haiten).Text
        Next

        '最終行を初期化
        FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount - 1, COL_KantenCd).Value = String.Empty
        ' The last row has no successor, so it is blanked to finish the shift.
        FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount - 1, COL_Daisetsu).Value = String.Empty
        FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount - 1, COL_Cyusetsu).Value = String.Empty
        FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount - 1, COL_Syosetsu).Value = String.Empty
        FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.RowCount - 1, COL_Haiten).Value = String.Empty
    End Sub

#End Region

#Region "自作用の操作"
    ''' <summary>
    ''' 配点数字の一括割り振り
    ''' </summary>
    Private Function checkHaitenInput(txtObj As ComControl.ComNumber) As Boolean
        ' The sender's name gives box number i from 1 to 5. The same i then picks the matching
        ' lblHaitenGoukei label and the _KantenCd entry.
        Dim i As Integer = -1
        Dim lblHaitenGoukeiObj As Label
        Dim txtHaitenInputObj As ComControl.ComNumber
        Dim intInputHaiten As Integer
        Dim intKariHaiten As Integer
        Dim intKantenHaiten As Integer
        Dim intRow As Integer

        If txtObj.Name = txtHaitenInput1.Name Then
            i = 1
        ElseIf txtObj.Name = txtHaitenInput2.Name Then
            i = 2
        ElseIf txtObj.Name = txtHaitenInput3.Name Then
            i = 3
        ElseIf txtObj.Name = txtHaitenInput4.Name Then
            i = 4
        ElseIf txtObj.Name = txtHaitenInput5.Name Then
            i = 5
        End If

        ' Searches child controls recursively and takes the first control with that name.
        txtHaitenInputObj = DirectCast(Me.Controls.Find("txtHaitenInput" & i.ToString, True)(0), ComControl.ComNumber)
        lblHaitenGoukeiObj = DirectCast(Me.Controls.Find("lblHaitenGoukei" & i.ToString, True)(0), Label)

        If String.IsNullOrEmpty(txtHaitenInputObj.Text) = False Then
            ' _KantenCd is zero-based, so box 1 uses _KantenCd(0).
            Dim intHaitenCd As Integer = CInt(_KantenCd(i - 1))

            intKantenHaiten = GetHaitenGoukei(intHaitenCd)
            intKariHaiten = GetHaiten(intHaitenCd)

            intInputHaiten = CInt(txtHaitenInputObj.Value)

            ' The remaining points for this 観点 are GetHaiten minus GetHaitenGoukei.
            intKariHaiten = intKariHaiten - intKantenHaiten

            ' Filling starts at the row returned by GetNextRenNoPos and writes only the KantenCd
            ' and Haiten columns.
            intRow = GetNextRenNoPos()

            ' Each row gets the smaller of the entered value and what remains. With 10 remaining
            ' and input 4, the rows get 4, 4 and 2, and then the loop stops. Nothing is written
            ' when the input or the remainder is 0 or less.
            If intInputHaiten > 0 Then
                If intKariHaiten > 0 Then
                    For intGYO As Integer = intRow To FpSpread1_Sheet1.RowCount - 1
                        If intKariHaiten < intInputHaiten Then
                            FpSpread1_Sheet1.Cells(intGYO, COL_KantenCd).Value = intHaitenCd.ToString
                            FpSpread1_Sheet1.Cells(intGYO, COL_Haiten).Value = intKariHaiten
                        Else
                            FpSpread1_Sheet1.Cells(intGYO, COL_KantenCd).Value = intHaitenCd.ToString
                            FpSpread1_Sheet1.Cells(intGYO, COL_Haiten).Value = intInputHaiten
                        End If

                        '残り
                        intKariHaiten = intKariHaiten - intInputHaiten

                        ' Also stops at the grid's last row, even if points remain.
                        If intKariHaiten <= 0 Then
                            Exit For
                        End If
                    Next

                    ' The display is refreshed only when rows were written.
                    SetKantenInfo()
                End If
            End If
        End If


        ' Every path returns True, so the box's Validating never cancels because of this function.
        Return True
    End Function
    ''' <summary>
    ''' SpreadのValidating処理チェック
    ''' </summary>
    ''' <param name="intRow"></param>
    ''' <param name="intCol"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckFpSpread(ByVal intRow As Integer, ByVal intCol As Integer) As Boolean
        ' Only the 観点 and 配点 columns are checked. Any other column always passes.
        Select Case intCol
            Case COL_KantenCd
                Return checkKantenCd(intRow, intCol)

            Case COL_Haiten
                Return checkHaiten(intRow, intCol)

        End Select

        Return True
    End Function

    ''' <summary>
    ''' 観点コードのチェック処理
    ''' </summary>
    ''' <param name="intRow"></param>
    ''' <param name="intCol"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function checkKantenCd(ByVal intRow As Integer, ByVal intCol As Integer) As Boolean
        ' The cell's Value is read as a string. An empty or missing value gives an empty or null
        ' string, and both count as missing below.
        Dim strKantenCd As String = CStr(FpSpread1_Sheet1.Cells(intRow, intCol).Value)

        ' Outside an execute pass (_ExecFlg False), empty cells are allowed, so normal editing
        ' never blocks on them.
        If _ExecFlg = True Then
            '入力が必須の場合、入力されているかのチェックを行う
            If InputNeedFlg(intRow, intCol) = True Then
                ' InputNeedFlg decides whether this cell is required. Only a required empty cell
                ' fails.
                If String.IsNullOrEmpty(strKantenCd) = True Then
                    'データがありません。
                    ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.データなしエラー, "観点")
                    Return False
                End If
            End If
        End If

        'データ表示

        SetKantenInfo()

        ' SetKantenInfo runs on every call that does not fail, including when the cell is empty
        ' and not required.
        Return True
    End Function

    ''' <summary>
    ''' 配点のチェック処理
    ''' </summary>
    ''' <param name="intRow"></param>
    ''' <param name="intCol"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function checkHaiten(ByVal intRow As Integer, ByVal intCol As Integer) As Boolean
        ' Reads the displayed Text rather than Value, unlike checkKantenCd.
        Dim strHaiten As String = FpSpread1_Sheet1.Cells(intRow, intCol).Text

        If _ExecFlg = True Then
            '入力が必須の場合、入力されているかのチェックを行う
            If InputNeedFlg(intRow, intCol) = True Then
                If String.IsNullOrEmpty(strHaiten) = True Then
                    'データがありません。
                    ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.データなしエラー, "配点")
                    Return False
                End If
            End If
        End If

        'データ表示
        SetKantenInfo()

        Return True
    End Function

    ''' <summary>
    ''' 実行時のチェック処理
    ''' </summary>
    ''' <returns></returns>
    Private Function checkInputExecute() As Boolean
        ' Checks every data row top to bottom, skipping locked cells. The first failing cell
        ' becomes active, gets focus, and stops the scan, so only one message is shown.
        For intRow As Integer = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
            If FpSpread1_Sheet1.Cells(intRow, COL_KantenCd).Locked = False Then
                ' checkKantenCd shows its message only while _ExecFlg is True, which every caller
                ' in this file sets before calling here.
                If checkKantenCd(intRow, COL_KantenCd) = False Then
                    FpSpread1_Sheet1.SetActiveCell(intRow, COL_KantenCd)

                    'フォーカス設定
                    FpSpread1.Focus()

                    Return False
                End If
            End If

            If FpSpread1_Sheet1.Cells(intRow, COL_Haiten).Locked = False Then
                If checkHaiten(intRow, COL_Haiten) = False Then
                    FpSpread1_Sheet1.SetActiveCell(intRow, COL_Haiten)

                    'フォーカス設定
                    FpSpread1.Focus()

                    Return False
                End If
            End If
        Next

        Return True
    End Function

#End Region

#Region "教科・科目・単元コンボボックスの設定処理"
    Protected Overrides Sub ModuleInitialize()

        ' _UpdMode chooses the close-button kind, キャンセル when False or 戻る when True, before the
        ' combos are filled.
        If _UpdMode = False Then
            Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.キャンセル
        Else
            Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.戻る
        End If

        '教科・科目・単元コンボボックスの設定
        SetTangenCombo()

    End Sub

#End Region

End Class
