' Windows form for entering checkpoint marks and a memo for each child, for one lesson and term,
' on a FarPoint spread. The spread has three header rows, a number column, a name column, one
' column per viewpoint from C_TCN.L_TC_DOTOKU_KANTEN and a final memo column. ProcSearch rebuilds
' the sheet by calling InitializeSpread, SetHojoboColumn and JidoSet, which hang a
' JD_DOTOKU_HOJOBO record on each checkpoint cell's Tag and a JD_DOTOKU_MEMO record on each name
' cell's Tag; the F_AddTag dialog, undo, paste and memo typing all write into those tagged
' records. UpdateHojobo copies the lesson date and memo text into the records and saves both lists
' in one transaction, and it runs before a lesson or term switch, a class data reload, the
' settings and checkpoint dialogs, printing and closing. _TC_TANGEN is the state every step tests:
' when it is Nothing only names are shown, data cells are locked and nothing is saved.
Imports System.IO
Imports ComShare
Imports ComShare.CS.clsCst       'CS共通定数クラス
Imports ComShare.CS.clsCst.clsShortName
Imports ComShare.MS              'MSメッセージ標準クラス
Imports ComShare.GL.clsGlobal    'グローバル変数
Imports ComDB.DBGlobal
Imports ComTeacher
Imports ComClass
Imports ComSys
Imports ComSpread
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports ComControl.ComHimaFormB

Public Class F_DotokuInput
    ''' <summary>
    ''' Lesson currently shown. Only TangenComboSet and the combo handler assign it. Nothing means
    ''' no lesson is selected, and then no records are tagged on the cells.
    ''' </summary>
    Private _TC_TANGEN As TC_DOTOKU_TANGEN = Nothing

    ''' <summary>
    ''' Holds at most one modeless aim window. btnNerai_Click refuses to open a second one, and
    ''' Nerai_Closed resets the field so a later click can open a new window.
    ''' </summary>
    Private WithEvents _NeraiWindow As F_Nerai = Nothing
    Private _MaxRenNo As Integer = -1
    ''' <summary>
    ''' Row 0 carries the viewpoint header, and its Tag holds the TC_DOTOKU_KANTEN that JidoSet uses
    ''' to look up each column's records. Pasting from Excel is blocked on rows 0 and 1.
    ''' </summary>
    Const Row_Kanten = 0
    Const Row_Komoku = 1
    ''' <summary>
    ''' Data rows start after these three frozen header rows, so item i of C_CL.L_JD_BASE.LIST is
    ''' sheet row i + 3.
    ''' </summary>
    Private ReadOnly FIXED_ROWS As Integer = 3              '固定行数
    ''' <summary>
    ''' Checkpoint columns run from index 2 to ColumnCount - 2, and the last column is the memo. For
    ''' example, 4 viewpoints give ColumnCount 2 + 4 + 1 = 7, checkpoint columns 2 to 5 and memo
    ''' column 6.
    ''' </summary>
    Private ReadOnly FIXED_COLS As Integer = 2              '固定列数
    Private ReadOnly HOJOBO_COLS As Integer = 30            '補助簿列数
    Private ReadOnly COL_MEIBONO As Integer = 0             '出席番号列
    Private ReadOnly COL_JIDO As Integer = 1                '児童列
    'エクセル用
    Private ReadOnly EXL_TMP_FILE As String = "道徳補助簿の入力.xlsx"          'エクセルテンプレートファイル名
    ''' <summary>
    ''' {0} receives the lesson name with invalid file-name characters removed, and ProcExcel puts
    ''' the year and class text in front. For example, Nen 3, Kumi "2" and lesson "A/B" give
    ''' 3年2組_道徳補助簿入力（AB）.xlsx.
    ''' </summary>
    Private ReadOnly EXL_SAVE_FILE As String = "道徳補助簿入力（{0}）.xlsx"    'エクセル保存ファイル名

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.学期コンボ種類 = 学期種類.通常   '学期コンボを出す（デザイナは基底の既定＝学期コンボありのまま。Excel・印刷・学期の切替が cmbGaki を読む）

    End Sub

    ''' <summary>
    ''' Every close of the aim window ends here, whether it comes from the user, OnPostGakiChanged,
    ''' btnSetteiDotoku_Click or OnCloseButton. Disposing the window and clearing the field lets
    ''' btnNerai_Click open a new one.
    ''' </summary>
    Private Sub Nerai_Closed(sender As Object, e As EventArgs) Handles _NeraiWindow.FormClosed
        _NeraiWindow.Dispose()
        _NeraiWindow = Nothing
    End Sub

    ''' <summary>
    ''' Saves pending edits before the base form reloads class data, because the reload replaces the
    ''' records tagged on the cells.
    ''' </summary>
    Protected Overrides Function OnPreClassDataReload() As Boolean
        Return UpdateHojobo()
    End Function

    ''' <summary>
    ''' Rebuilds the lesson combo from the reloaded data and keeps the current lesson selected, so
    ''' each lesson's DataExist mark reflects the new records.
    ''' </summary>
    Protected Overrides Sub OnPostClassDataReload()
        TangenComboSet(_TC_TANGEN)
    End Sub

    ''' <summary>
    ''' Records are keyed by G_Gaki, so edits must be saved before the term changes.
    ''' </summary>
    Protected Overrides Function OnPreGakiChanged() As Boolean
        Return UpdateHojobo()
    End Function

    ''' <summary>
    ''' Lessons are picked per term, so the old lesson may not exist in the new one. The combo is
    ''' rebuilt with no selection, which also sets _TC_TANGEN to Nothing, and the aim window showing
    ''' the old lesson is closed.
    ''' </summary>
    Protected Overrides Sub OnPostGakiChanged()
        If Not _NeraiWindow Is Nothing Then
            _NeraiWindow.Close()
        End If
        TangenComboSet(Nothing)
    End Sub

    ''' <summary>
    ''' Switching lessons saves the current grid first and then redraws it for the new lesson. The
    ''' handler does nothing during the reload in btnSetteiDotoku_Click, where _LoadFlag is set.
    ''' </summary>
    Private Sub cmbTangen_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTangen.SelectedIndexChanged
        If _LoadFlag Then
            Exit Sub
        End If

        ' Reselecting the same lesson object changes nothing, so the grid is not saved and rebuilt
        ' needlessly.
        If cmbTangen.SelectedItem Is _TC_TANGEN Then
            Exit Sub
        End If

        '更新確認
        If UpdateHojobo() = False Then
            ' Putting the old lesson back raises this handler again, and that call stops at the
            ' identity check above because the item is now _TC_TANGEN.
            cmbTangen.SelectedItem = _TC_TANGEN
            Exit Sub
        End If
        _TC_TANGEN = CType(cmbTangen.SelectedItem, TC_DOTOKU_TANGEN)

        ProcSearch(画面表示理由.初期表示)
    End Sub

    'クリアボタンのクリック
    Private Sub btnDataClear_Click(sender As Object, e As EventArgs) Handles btnDataClear.Click
        ' Without a lesson there are no tagged records to clear.
        If _TC_TANGEN Is Nothing Then
            FpSpread1.Focus()
            Exit Sub
        End If

        ' A ColumnCount of FIXED_COLS + 1 or less means there are no viewpoint columns, only
        ' number, name and memo. For example, 0 viewpoints give 3 columns.
        If FpSpread1_Sheet1.ColumnCount <= FIXED_COLS + 1 Then
            Exit Sub
        End If

        '確認メッセージ
        If clsMsg.ShowMessage(Me, clsMsg.メッセージID.確認_編集中のデータをクリアしますか_) _
                    = DialogResult.No Then
            FpSpread1.Focus()
            Exit Sub
        End If

        'アンドゥ・リドゥの状態をクリアする。
        Me.AllClearUndoRedo()

        'ハイライトを消去する
        Call FpSpread1.DehilightHeader()

        'ActiveCellの色を戻す
        Call FpSpread1.CustomResetBackColor(FpSpread1_Sheet1.ActiveCell)
        FpSpread1_Sheet1.SetActiveCell(0, 0)

        'チェックポイントの初期化
        For Each Item As JD_DOTOKU_HOJOBO In C_CL.L_JD_DOTOKU_HOJOBO.FindList(G_Gaki, String.Empty, _TC_TANGEN.KyozaiCd)
            ' The clear uses the same ten-zero string that TangenComboSet treats as no data. The
            ' change stays in memory until UpdateHojobo saves it.
            Item.CheckPoint = "0000000000"
        Next

        'メモの初期化
        For Each item As JD_DOTOKU_MEMO In C_CL.L_JD_DOTOKU_MEMO.FindList(String.Empty, _TC_TANGEN.KyozaiCd)
            item.Memo = String.Empty
        Next

        ' Rebuilds the combo with the same lesson selected, so its DataExist mark drops now that
        ' every mark is cleared.
        TangenComboSet(_TC_TANGEN)

        ' Despite its name, the loop variable walks columns from FIXED_COLS to the memo column and
        ' redraws each one. The memo column takes the memo branch of JidoHojoboSet(intCol).
        For row As Integer = FIXED_COLS To FpSpread1_Sheet1.ColumnCount - 1
            JidoHojoboSet(row)
        Next

        Call FpSpread1.CustomSetLeftTopCell(True)

        FpSpread1.Focus()
    End Sub

    ''' <summary>
    ''' Saves, hides this form, shows the settings dialog modally on the same C_TCN and C_CL
    ''' objects, then reloads both from the database and redraws the grid with no lesson selected.
    ''' </summary>
    Private Sub btnSetteiDotoku_Click(sender As Object, e As EventArgs) Handles btnSetteiDotoku.Click
        If Not _NeraiWindow Is Nothing Then
            _NeraiWindow.Close()
        End If

        '更新確認
        If UpdateHojobo() = False Then
            Exit Sub
        End If

        ' アンドゥ・リドゥの状態をクリアする。
        ' ※ リストをリロードするため、クリアしない場合にデータ不整合が起きる
        Me.AllClearUndoRedo()

        ' The form stays hidden while the settings dialog is open and is shown again only after
        ' the data has been reloaded.
        Hide()

        Using F As New PRJ_SetteiDotoku.F_SetteiDotoku
            F.C_TCN = C_TCN
            F.C_CL = C_CL
            F.ShowDialog()
        End Using
        ' Suppresses the lesson combo handler while the lists are reloaded and the combo is
        ' rebuilt.
        _LoadFlag = True
        Try
            G_DB.Connect()
            ' Reloads C_TCN and C_CL so that lessons and viewpoints changed in the dialog appear
            ' in the grid.
            C_TCN.ProcNew(メニューNO.D道徳設定, G_DB, G_SY, G_TC, G_TeacherId, G_Nen, False, False)
            C_CL.LoadData(G_TeacherId, G_ClassId, メニューNO.D道徳設定)
        Catch ex As Exception
            Throw
        Finally
            G_DB.DisConnect(True)
        End Try
        ' The former lesson may have been removed or put on hold in the dialog, so the selection
        ' is cleared instead of kept.
        TangenComboSet(Nothing)
        _LoadFlag = False

        Show()

        ProcSearch(画面表示理由.初期表示)
    End Sub

    Private Sub btnCheckPoint_Click(sender As Object, e As EventArgs) Handles btnCheckPoint.Click
        ' The checkpoint dialog is pointless while no lesson is registered.
        If C_TCN.L_TC_DOTOKU_TANGEN.LIST.Count = 0 Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.登録されていない為_道徳補助簿入力)
            Exit Sub
        End If

        If UpdateHojobo() = False Then
            Exit Sub
        End If

        ' F_KomokuInput edits the checkpoint definitions through C_TCN. Those definitions decide
        ' how each record's CheckPoint renders as text, so the data must be reread afterwards.
        Using F As New F_KomokuInput
            F.C_TCN = C_TCN
            F.ShowDialog(Me)
        End Using

        '見取りのポイント変更時は、読み直す。
        Try
            G_DB.Connect()
            ' The new list replaces the records that are still tagged on the cells. The ProcSearch
            ' call below must follow so the cells are tagged with the new records again.
            C_CL.L_JD_DOTOKU_HOJOBO = New LIST_JD_DOTOKU_HOJOBO(G_DB, G_ClassId)
            C_TCN.L_TC_DOTOKU_CHECKPOINT.Reload(G_TeacherId)
        Catch ex As Exception
            Throw
        Finally
            G_DB.DisConnect(True)
        End Try

        ProcSearch(画面表示理由.初期表示)
    End Sub

    ''' <summary>
    ''' Both buttons share this handler, and the sender decides whether "ws" or "ma" is passed. The
    ''' active row's MeiboNo, the class year and class, and the lesson code go to
    ''' clsUtil.HimaPokeRenkei.
    ''' </summary>
    Private Sub btnHimaPoke_Click(sender As Object, e As EventArgs) Handles btnHimaPokeMa.Click, btnHimaPokeWs.Click
        If _TC_TANGEN Is Nothing Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.登録されていない為_選択出来ません, "教材")
            Exit Sub
        End If

        '同期・自作教材
        If _TC_TANGEN.JisakuFlg = 1 Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.自作教材は他の連携先データがない為_すべて不明と表示されます)
            Exit Sub
        End If

        '（仮）選択されている児童IDを渡して、修正処理されるなら、データ更新されたものとする。
        Dim introw As Integer = FpSpread1_Sheet1.ActiveRowIndex
        ' Header rows carry no JD_BASE tag, so the active row must be a data row before its tag is
        ' read.
        If introw < FIXED_ROWS Then
            Exit Sub
        End If

        Dim contents As String = String.Empty
        If sender Is btnHimaPokeWs Then
            contents = "ws"
        Else
            contents = "ma"
        End If

        Dim jdBase As JD_BASE = CType(FpSpread1_Sheet1.Cells(introw, COL_MEIBONO).Tag, JD_BASE)
        ' A False result from the linked call only shows a message, and the grid is not changed.
        If Not ComShare.clsUtil.HimaPokeRenkei(Me, contents, C_CL.D_CL_INFO.Nen, C_CL.D_CL_INFO.Kumi, jdBase.MeiboNo, _TC_TANGEN.KyozaiCd) Then
            'デジ徳側からデータが取得されなかった場合--一旦、連携先のメッセージを表示
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.該当データがなかった為_選択した教材が表示されます)
        End If
    End Sub

    Private Sub btnNerai_Click(sender As Object, e As EventArgs) Handles btnNerai.Click
        If Not _NeraiWindow Is Nothing Then
            ' Only one aim window may exist, and a second click while it is open does nothing.
            Exit Sub
        End If

        If _TC_TANGEN Is Nothing Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.登録されていない為_選択出来ません, "教材")
            Exit Sub
        End If

        ' Screen position of the base form's close button, used as the vertical anchor for the new
        ' window.
        Dim Pt As Point = MyBase.btnClose.PointToScreen(Point.Empty)

        _NeraiWindow = New F_Nerai

        _NeraiWindow.TangenNm = _TC_TANGEN.KyozaiNm
        _NeraiWindow.Nerai = _TC_TANGEN.Nerai
        _NeraiWindow.StartPosition = FormStartPosition.Manual
        ' The window is aligned to the right edge of the primary screen's working area. For
        ' example, a 1920 wide area and a 400 wide window give Left 1520. Top is 10 pixels below
        ' the close button.
        _NeraiWindow.Left = Screen.PrimaryScreen.WorkingArea.Width - _NeraiWindow.Width
        _NeraiWindow.Top = Pt.Y + MyBase.btnClose.Height + 10
        ' Shown modeless and owned by this form. ProcSearch later refreshes its text when the
        ' lesson changes.
        _NeraiWindow.Show(Me)
    End Sub

    Protected Overrides Sub OnPrintButton()
        If _TC_TANGEN Is Nothing Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.登録されていない為_選択出来ません, "教材")
            Exit Sub
        End If

        'ハイライトを消去する
        Call FpSpread1.DehilightHeader()

        ' The print dialog reads the spread directly, and saving first commits any edits that are
        ' still pending.
        UpdateHojobo()

        ProcPrint()

        ' Printing changes the data row heights (preferred height + 16 while printing, then 20),
        ' and rebuilding the grid restores the normal 40.
        ProcSearch(画面表示理由.初期表示)
    End Sub

    Protected Overrides Sub OnExcelButton()
        If _TC_TANGEN Is Nothing Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.登録されていない為_選択出来ません, "教材")
            Exit Sub
        End If

        ' The export reads cell values straight from the spread, so it runs without saving first.
        ProcExcel()

        FpSpread1.Focus()
    End Sub

    Protected Overrides Function OnCloseButton() As Boolean
        If Not _NeraiWindow Is Nothing Then
            ' The aim window is owned by this form, so it is closed before the save result is
            ' handed back to the base form.
            _NeraiWindow.Close()
        End If

        '更新確認
        Return UpdateHojobo()
    End Function

#Region "スプレッドのイベント"

    Private Sub FpSpread1_CustomActiveCellChanged(sender As Object, e As CustomCellEventArgs) Handles FpSpread1.CustomActiveCellChanged
        'エクセル貼付制御
        If e.Row = Row_Kanten OrElse e.Row = Row_Komoku Then
            Me.FpSpread1.PasteFromExcel = False
        Else
            Me.FpSpread1.PasteFromExcel = True
        End If

    End Sub

    ''' <summary>
    ''' メモ欄への貼り付け処理
    ''' </summary>
    Private Sub FpSpread_PasteItemExec(ByVal sender As Object, e As PasteItemExecEventArgs) Handles FpSpread1.PasteItemExec
        ' Only memo column pastes are mirrored into records here. If the row has no memo record,
        ' one is built from the row's JD_BASE JidoId and the lesson code and registered with
        ' SetData before it receives the pasted text.
        If e.PasteCol = FpSpread1_Sheet1.ColumnCount - 1 Then
            Dim jd_memo As JD_DOTOKU_MEMO = CType(FpSpread1_Sheet1.Cells(e.PasteRow, COL_JIDO).Tag, JD_DOTOKU_MEMO)
            If jd_memo Is Nothing Then
                Dim jdBase As JD_BASE = CType(FpSpread1_Sheet1.Cells(e.PasteRow, COL_MEIBONO).Tag, JD_BASE)
                jd_memo = New JD_DOTOKU_MEMO
                jd_memo.JidoId = jdBase.JidoId
                jd_memo.KyozaiCd = _TC_TANGEN.KyozaiCd
                C_CL.L_JD_DOTOKU_MEMO.SetData(jd_memo)
            End If

            jd_memo.Memo = e.PasteValue
        End If
    End Sub

    ''' <summary>
    ''' アンドゥ実行時の処理
    ''' </summary>
    Private Sub FpSpread1_UndoRedo(intRow As Integer, intCol As Integer, strValue As String) Handles FpSpread1.CustomUndoRedo
        '項目列以外は更新対象となる
        If intCol <> FpSpread1_Sheet1.ColumnCount - 1 Then
            ' An undo or redo on a checkpoint cell hands the restored display text to
            ' SetCheckPointValue, which maps it back into the record using the checkpoint
            ' definitions. The memo column is skipped because its text is copied when the cell is
            ' left or saved.
            Dim dotokuHojobo As JD_DOTOKU_HOJOBO = CType(FpSpread1_Sheet1.Cells(intRow, intCol).Tag, JD_DOTOKU_HOJOBO)
            dotokuHojobo.SetCheckPointValue(C_TCN.L_TC_DOTOKU_CHECKPOINT, strValue)
        End If
    End Sub

    ''' <summary>
    ''' スプレッドのカスタムエディットコントロールイベント
    ''' </summary>
    Private Sub FpSpread1_CustomEditingControlClick(sender As Object, e As EventArgs) Handles FpSpread1.CustomEditingControlClick
        ' Checkpoint cells use a read-only editor, so clicking that editor opens F_AddTag on the
        ' cell's record to change the marks. The click is ignored on header rows, on the number
        ' and name columns, and on the memo column.
        Dim introw As Integer = FpSpread1_Sheet1.ActiveRowIndex
        Dim intCol As Integer = FpSpread1_Sheet1.ActiveColumnIndex
        If introw < FIXED_ROWS Then
            Exit Sub
        End If

        If intCol < FIXED_COLS Then
            Exit Sub
        End If

        'メモ欄ではタグは付けられない。
        If intCol = FpSpread1_Sheet1.ColumnCount - 1 Then
            Exit Sub
        End If

        Using F As New PRJ_MimamoriNote.F_AddTag
            F.起動区分 = PRJ_MimamoriNote.F_AddTag.Enum起動区分.道徳補助
            ' The dialog receives the tagged record itself and edits it. On OK the cell is redrawn
            ' from that record's checkpoint string.
            F.P_DOTOKU = CType(FpSpread1_Sheet1.Cells(introw, intCol).Tag, JD_DOTOKU_HOJOBO)
            F.P_CHECKPOINT = C_TCN.L_TC_DOTOKU_CHECKPOINT

            If F.ShowDialog(Me) = DialogResult.OK Then
                'チェックポイントのフォアカラーは黒決定なので、黒文字で表示する。
                FpSpread1.EditMode = False
                FpSpread1.SetValue(introw, intCol, F.P_DOTOKU.GetCheckPointString(C_TCN.L_TC_DOTOKU_CHECKPOINT))
                FpSpread1.EditMode = True
            End If
        End Using
    End Sub

    ''' <summary>
    ''' メモ欄のセル移動時の処理
    ''' </summary>
    Private Sub FpSpread_LeaveCell(ByVal sender As Object, e As LeaveCellEventArgs) Handles FpSpread1.LeaveCell
        ' Memo text reaches its record in three places: here, in the Validating handler below, and
        ' in UpdateHojobo just before saving.
        Dim introw As Integer = FpSpread1_Sheet1.ActiveRowIndex
        Dim intCol As Integer = FpSpread1_Sheet1.ActiveColumnIndex
        If intCol = FpSpread1_Sheet1.ColumnCount - 1 AndAlso introw >= FIXED_ROWS AndAlso _TC_TANGEN IsNot Nothing Then
            ' This copies the memo text into its record whenever the memo cell is left. Without a
            ' lesson the rows hold no memo record, as in UpdateHojobo.
            Dim jd_memo As JD_DOTOKU_MEMO = CType(FpSpread1_Sheet1.Cells(introw, COL_JIDO).Tag, JD_DOTOKU_MEMO)
            jd_memo.Memo = FpSpread1_Sheet1.Cells(introw, intCol).Value
        End If
    End Sub

    ''' <summary>
    ''' メモ欄のバリデーティング処理
    ''' </summary>
    Private Sub FpSpread_Validating(ByVal sender As Object, e As System.ComponentModel.CancelEventArgs) Handles FpSpread1.Validating
        ' Validating runs when focus leaves the spread, for example when a button is pressed, so a
        ' memo still being typed is copied into its record before that button's action.
        Dim introw As Integer = FpSpread1_Sheet1.ActiveRowIndex
        Dim intCol As Integer = FpSpread1_Sheet1.ActiveColumnIndex
        If intCol = FpSpread1_Sheet1.ColumnCount - 1 AndAlso introw >= FIXED_ROWS AndAlso _TC_TANGEN IsNot Nothing Then
            Dim jd_memo As JD_DOTOKU_MEMO = CType(FpSpread1_Sheet1.Cells(introw, COL_JIDO).Tag, JD_DOTOKU_MEMO)
            jd_memo.Memo = FpSpread1_Sheet1.Cells(introw, intCol).Value
        End If
    End Sub

#End Region

#Region "印刷"
    ''' <summary>
    ''' The print dialog calls this for its header. It first grows each data row to its preferred
    ''' height + 16 so wrapped text prints in full, then builds a Spread header string with font
    ''' codes, page number and count (/p, /pc) and the print date (/ds).
    ''' </summary>
    Private Sub ComPrintSettei_RequestHeaderFooterString(ByVal sender As Object, ByVal e As EventArgs)
        Dim PrtSetDlg As ComControl.ComPrintSettei = CType(sender, ComControl.ComPrintSettei)

        '印刷時に行の高さを自動的に調節
        For a As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            FpSpread1.ActiveSheet.Rows(a).Height = FpSpread1.ActiveSheet.GetPreferredRowHeight(a) + 16
        Next

        Dim str As System.Text.StringBuilder
        str = New System.Text.StringBuilder
        ' For example, Nen 3 and Kumi "2" give "3 年 2 組".
        Dim strNenKumi As String = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"

        ' B5 paper gets single spaces between the parts, and other paper kinds get wider gaps.
        If PrtSetDlg.PaperKind <> Printing.PaperKind.B5 Then
            str.Append("/fn""ＭＳ ゴシック""/fz""14""/cl""0""/fb1/fu0/fi0")
            str.Append(" 道徳補助簿入力　{1}")
            str.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
            str.Append("        (/p///pc)")
            str.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
            str.Append("  {2} {3}")
            str.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb1/fu0/fi0")
            ' The three non-B5 branches differ only in the spacing before the 出力日 label: two
            ' half-width spaces, one half-width space, or one full-width space.
            If clsUtil.LenB(strNenKumi) < 10 Then
                '合計文字数<10
                str.Append("  ")
                str.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
                str.Append("  出力日：/ds")
            ElseIf PrtSetDlg.PaperKind = Printing.PaperKind.A4 Then
                '合計文字数>=10
                str.Append("  ")
                str.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
                str.Append(" 出力日：/ds")
            Else
                '合計文字数>=10,不定の用紙タイプ　暫定的に選択した
                str.Append("  ")
                str.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
                str.Append("　出力日：/ds")
            End If
        Else
            str.Append("/fn""ＭＳ ゴシック""/fz""14""/cl""0""/fb1/fu0/fi0")
            str.Append(" 道徳補助簿入力　{1}")
            str.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
            str.Append(" (/p///pc)")
            str.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
            str.Append(" {2} {3}")
            str.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb1/fu0/fi0")
            str.Append("　")
            str.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
            str.Append(" 出力日：/ds")
        End If

        'ヘッダ文字列編集
        PrtSetDlg.HeaderString = String.Format(str.ToString, "", _TC_TANGEN.KyozaiNm, strNenKumi, cmbGaki.Text)
    End Sub

#End Region

#Region "データ取得処理"

    ''' <summary>
    ''' モジュール使用初期設定
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        '教材コンボを設定する
        TangenComboSet(Nothing)

        'フォーカス時の背景色
        lblDate.BackColor = ComShare.CS.clsCst.Color_ヘッダ

        'フォーカスの点線を肩う
        FpSpread1.FocusRenderer = New DefaultFocusIndicatorRenderer(0)
    End Sub

    ''' <summary>
    ''' 検索ボタンがクリックされた時。
    ''' </summary>
    Protected Overrides Sub ProcSearch(Reason As 画面表示理由, ParamArray params() As Object)

        ' Labels and date picker follow the lesson. InitializeSpread, SetHojoboColumn and JidoSet
        ' must then run in that order, because each uses the column count and the row 0 tags set
        ' by the one before it.
        If _TC_TANGEN Is Nothing Then
            datInput.Visible = False
            lblShiten.Text = String.Empty
            lblNaiyo.Text = String.Empty
        Else
            datInput.Visible = True
            lblShiten.Text = _TC_TANGEN.ShitenNm
            lblNaiyo.Text = _TC_TANGEN.NaiyoNm
        End If

        'ねらいウィンドウが開かれていた場合、内容を更新する
        If _NeraiWindow IsNot Nothing Then
            ' Keeps an open aim window in step with the lesson now shown.
            _NeraiWindow.SetNerai(_TC_TANGEN.KyozaiNm, _TC_TANGEN.Nerai)
        End If

        '年組変更時に、教材コンボボックス反映
        If params.Length = 0 Then
            ' Every call in this form passes no extra arguments, so the combo is rebuilt each time
            ' with the current lesson selected and its DataExist mark refreshed.
            TangenComboSet(_TC_TANGEN)
        End If

        'スプレッド初期化
        InitializeSpread()

        '補助簿欄を作成する
        SetHojoboColumn()

        'データを設定する
        JidoSet()

        Call FpSpread1.CustomSetLeftTopCell(True)
    End Sub

    ''' <summary>
    ''' スプレッドに児童情報を設定
    ''' </summary>
    Private Sub JidoSet()
        ' The date picker takes the date of the first checkpoint record for this lesson and term,
        ' or else of the first memo record, or else the current time. UpdateHojobo writes one date
        ' to every record, so the first record stands for all of them.
        If Not _TC_TANGEN Is Nothing Then
            Dim jd_hojoboList As List(Of JD_DOTOKU_HOJOBO) = _
                    C_CL.L_JD_DOTOKU_HOJOBO.FindList(G_Gaki, String.Empty, _TC_TANGEN.KyozaiCd)

            If jd_hojoboList.Count = 0 Then
                Dim jd_memoList As List(Of JD_DOTOKU_MEMO) = _
                        C_CL.L_JD_DOTOKU_MEMO.FindList(String.Empty, _TC_TANGEN.KyozaiCd)
                If jd_memoList.Count = 0 Then
                    datInput.Value = Now()
                Else
                    datInput.Value = jd_memoList(0).JyugyobiDate
                End If
            Else
                datInput.Value = jd_hojoboList(0).JyugyobiDate
            End If
        End If

        ' Rows follow the order of C_CL.L_JD_BASE.LIST one to one, and InitializeSpread sized the
        ' sheet to exactly that count plus the header rows.
        Dim row As Integer = FIXED_ROWS
        For Each jdBase As JD_BASE In C_CL.L_JD_BASE.LIST
            FpSpread1_Sheet1.Cells(row, COL_MEIBONO).Tag = jdBase
            FpSpread1_Sheet1.Cells(row, COL_MEIBONO).Text = jdBase.MeiboNo
            FpSpread1_Sheet1.Cells(row, COL_JIDO).Text = jdBase.Name

            '転出者に対しては背景色をセット。入力は不可。
            If jdBase.TenFlg = 1 Then
                FpSpread1_Sheet1.Cells(row, COL_MEIBONO, row, _
                        FpSpread1_Sheet1.ColumnCount - 1).BackColor = ComShare.CS.clsCst.Color_転出
                FpSpread1_Sheet1.Cells(row, FIXED_COLS, row, _
                        FpSpread1_Sheet1.ColumnCount - 1).Locked = True
            Else
                FpSpread1_Sheet1.Cells(row, COL_MEIBONO, row, _
                        FpSpread1_Sheet1.ColumnCount - 1).BackColor = Color.Empty
            End If

            ' Without a lesson only the number and name are filled, and no records are tagged.
            ' This is why the handlers test _TC_TANGEN before reading tags.
            If _TC_TANGEN Is Nothing Then
                row += 1
                Continue For
            End If

            Dim kanten As TC_DOTOKU_KANTEN
            Dim hojobo As JD_DOTOKU_HOJOBO
            ' The loop stops before the memo column. A record found with an empty JidoId is
            ' treated as new: it is given the child, lesson, term and viewpoint keys and
            ' registered with SetData. As a result each checkpoint cell of a lesson grid holds a
            ' record that UpdateHojobo can cast without a null test.
            For col As Integer = FIXED_COLS To FpSpread1_Sheet1.ColumnCount - 2
                kanten = CType(FpSpread1_Sheet1.Cells(Row_Kanten, col).Tag, TC_DOTOKU_KANTEN)
                hojobo = C_CL.L_JD_DOTOKU_HOJOBO.FindData(G_Gaki, jdBase.JidoId, _TC_TANGEN.KyozaiCd, kanten.RenNo)

                If String.IsNullOrEmpty(hojobo.JidoId) Then
                    hojobo.JidoId = jdBase.JidoId
                    hojobo.KyozaiCd = _TC_TANGEN.KyozaiCd
                    hojobo.Gaki = G_Gaki
                    hojobo.RenNo = kanten.RenNo
                    C_CL.L_JD_DOTOKU_HOJOBO.SetData(hojobo)
                End If

                FpSpread1_Sheet1.Cells(row, col).Tag = hojobo
                JidoHojoboSet(row, col)
            Next

            ' The memo record is found or created the same way and lives on the name cell's Tag,
            ' since the memo column holds only the text.
            Dim jd_memo As JD_DOTOKU_MEMO = _
                C_CL.L_JD_DOTOKU_MEMO.FindData(jdBase.JidoId, _TC_TANGEN.KyozaiCd)
            If String.IsNullOrEmpty(jd_memo.JidoId) Then
                jd_memo.JidoId = jdBase.JidoId
                jd_memo.KyozaiCd = _TC_TANGEN.KyozaiCd
                C_CL.L_JD_DOTOKU_MEMO.SetData(jd_memo)
            End If

            FpSpread1_Sheet1.Cells(row, COL_JIDO).Tag = jd_memo
            FpSpread1_Sheet1.Cells(row, FpSpread1_Sheet1.ColumnCount - 1).Value = jd_memo.Memo

            '区切り罫線を表示する
            If ((row - FIXED_ROWS + 1) Mod 5) = 0 Then
                FpSpread1.CustomCellSetLineOnly(row, 0, row, FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, True)
            End If

            row += 1
        Next
        ' Closes the last data row with a line. With no children, row - 1 is 2, so the line falls
        ' under the last header row.
        FpSpread1.CustomCellSetLineOnly(row - 1, 0, row - 1, FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, True)
    End Sub

    ''' <summary>
    ''' スプレッドに補助簿情報を設定
    ''' </summary>
    ''' <param name="intCol">列</param>
    Private Sub JidoHojoboSet(ByVal intCol As Integer)
        ' Only btnDataClear_Click calls this, after checking that a lesson is selected, so every
        ' data row has a memo tag to read.
        For row As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            If intCol <> FpSpread1_Sheet1.ColumnCount - 1 Then
                JidoHojoboSet(row, intCol)
            Else
                Dim jd_memo As JD_DOTOKU_MEMO = CType(FpSpread1_Sheet1.Cells(row, COL_JIDO).Tag, JD_DOTOKU_MEMO)
                FpSpread1_Sheet1.Cells(row, intCol).Value = jd_memo.Memo
            End If
        Next
    End Sub

    ''' <summary>
    ''' スプレッドに補助簿情報を設定
    ''' </summary>
    ''' <param name="intRow">行</param>
    ''' <param name="intCol">列</param>
    Private Sub JidoHojoboSet(ByVal intRow As Integer, ByVal intCol As Integer)
        Dim jdBase As JD_BASE = CType(FpSpread1_Sheet1.Cells(intRow, COL_MEIBONO).Tag, JD_BASE)
        ' Cells without a record, as in a grid with no lesson, show empty text.
        Dim dotokuHojobo As JD_DOTOKU_HOJOBO = CType(FpSpread1_Sheet1.Cells(intRow, intCol).Tag, JD_DOTOKU_HOJOBO)
        If Not dotokuHojobo Is Nothing Then
            FpSpread1_Sheet1.Cells(intRow, intCol).Value = dotokuHojobo.GetCheckPointString(C_TCN.L_TC_DOTOKU_CHECKPOINT)
        Else
            FpSpread1_Sheet1.Cells(intRow, intCol).Value = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' 教材コンボを設定する
    ''' </summary>
    ''' <param name="prmTC_TANGEN">選択する教材</param>
    Private Sub TangenComboSet(ByVal prmTC_TANGEN As TC_DOTOKU_TANGEN)
        ' The handler is detached while items are cleared, added and selected, so the rebuild does
        ' not trigger a save and a redraw.
        RemoveHandler cmbTangen.SelectedIndexChanged, AddressOf cmbTangen_SelectedIndexChanged

        cmbTangen.Items.Clear()

        ' Lessons with HoryuFlg 1 are left out. DataExist becomes True as soon as one record of
        ' that lesson in this term has a CheckPoint that is neither empty nor all zeros. The same
        ' lesson objects are reused between calls, so both flags are reset each time.
        For Each Item As TC_DOTOKU_TANGEN In C_TCN.L_TC_DOTOKU_TANGEN.PickupByGaki(G_Gaki)
            '道徳設定で保留扱いにしていればコンボ表示しない
            If Item.HoryuFlg <> 1 Then
                Item.UseMark = True
                Item.DataExist = False
                For Each hojobo As JD_DOTOKU_HOJOBO In C_CL.L_JD_DOTOKU_HOJOBO.FindList(G_Gaki, String.Empty, Item.KyozaiCd)
                    If String.IsNullOrEmpty(hojobo.CheckPoint) = False AndAlso hojobo.CheckPoint <> "0000000000" Then
                        Item.DataExist = True
                        Exit For
                    End If
                Next
                cmbTangen.Items.Add(Item)
            End If
        Next

        cmbTangen.SelectedItem = prmTC_TANGEN
        ' _TC_TANGEN takes the parameter itself, not whatever the combo ends up selecting.
        _TC_TANGEN = prmTC_TANGEN

        AddHandler cmbTangen.SelectedIndexChanged, AddressOf cmbTangen_SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' スプレッドの初期処理
    ''' </summary>
    Private Sub InitializeSpread()

        ' Reset drops the cells, tags, spans and styles of the previous lesson. For example, 30
        ' children and 4 viewpoints give 33 rows and 7 columns.
        FpSpread1_Sheet1.Reset()

        FpSpread1_Sheet1.RowHeaderVisible = False
        FpSpread1_Sheet1.ColumnHeaderVisible = False

        '行数
        FpSpread1_Sheet1.RowCount = C_CL.L_JD_BASE.LIST.Count + FIXED_ROWS
        '列数
        FpSpread1_Sheet1.ColumnCount = FIXED_COLS + C_TCN.L_TC_DOTOKU_KANTEN.LIST.Count + 1

        'ヘッダの固定（スクロールしない）を設定
        FpSpread1_Sheet1.FrozenRowCount = FIXED_ROWS
        FpSpread1_Sheet1.FrozenColumnCount = FIXED_COLS

        'ヘッダをハイライト
        FpSpread1.HilightRows = FIXED_ROWS
        FpSpread1.HilightColumns = FIXED_COLS

        'Row Height Setting
        FpSpread1_Sheet1.Rows(Row_Kanten).Height = 34  '視点
        FpSpread1_Sheet1.Rows(Row_Komoku).Height = 100  '内容項目
        ' Row 2 is the header row that shows 名前 across the number and name columns.
        FpSpread1_Sheet1.Rows(2).Height = 27   '名前

        '教科コンボ使用にしているため、ヘッダ部分は3行
        '２行目は、視点大項目用２段目、３行目は、項目用３段目なので使用しない。

        'No
        FpSpread1_Sheet1.Columns(COL_MEIBONO).Width = 24
        '名前
        FpSpread1_Sheet1.Columns(COL_JIDO).Width = 106
        'メモ
        FpSpread1_Sheet1.Columns(FpSpread1_Sheet1.ColumnCount - 1).Width = 300

        'No
        For row As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            ' Data rows are 40 high. ProcPrint leaves them at 20, and the next ProcSearch restores
            ' this height.
            FpSpread1_Sheet1.Rows(row).Height = 40
        Next

        '名簿番号～児童名までのタイトル設定
        FpSpread1_Sheet1.Cells(0, 0).Value = ""
        FpSpread1_Sheet1.Cells(0, 0).ForeColor = Color.Black
        ' The top-left title cell covers the two fixed columns and rows 0 and 1, above the name
        ' header in row 2.
        FpSpread1_Sheet1.Cells(0, 0).ColumnSpan = 2
        FpSpread1_Sheet1.Cells(0, 0).RowSpan = 2
        Call FpSpread1.CustomCellSetText(0, 0, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, _
                TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        FpSpread1_Sheet1.Cells(2, 0).Value = "    名前"
        FpSpread1_Sheet1.Cells(2, 0).ForeColor = Color.Black
        FpSpread1_Sheet1.Cells(2, 0).ColumnSpan = 2
        Call FpSpread1.CustomCellSetText(2, 0, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, _
                TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)

        Call FpSpread1.CustomCellSetText(FIXED_ROWS, COL_MEIBONO, FpSpread1_Sheet1.RowCount - 1, COL_MEIBONO, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, _
            TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)

        Call FpSpread1.CustomCellSetText(FIXED_ROWS, COL_JIDO, FpSpread1_Sheet1.RowCount - 1, COL_JIDO, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, _
            TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)

        'メモ欄
        FpSpread1_Sheet1.Cells(0, FpSpread1_Sheet1.ColumnCount - 1).Value = "メモ"
        ' The memo header spans all three header rows.
        FpSpread1_Sheet1.Cells(0, FpSpread1_Sheet1.ColumnCount - 1).RowSpan = 3
        Call FpSpread1.CustomCellSetText(0, FpSpread1_Sheet1.ColumnCount - 1, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, _
            TextOrientation.TextHorizontal, False, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)

        ' Memo cells are styled by one of two calls, which differ only in three Boolean arguments
        ' chosen by whether a lesson is shown.
        If _TC_TANGEN Is Nothing Then
            Call FpSpread1.CustomCellSetText(FIXED_ROWS, FpSpread1_Sheet1.ColumnCount - 1, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1, CellHorizontalAlignment.Left, CellVerticalAlignment.Top _
                                             , TextOrientation.TextHorizontal, False, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Hiragana, True, False, 2000)
        Else
            Call FpSpread1.CustomCellSetText(FIXED_ROWS, FpSpread1_Sheet1.ColumnCount - 1, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1, CellHorizontalAlignment.Left, CellVerticalAlignment.Top _
                                             , TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Hiragana, False, True, 2000)
        End If

        'ヘッダー部
        FpSpread1.CustomCellSetLineOnly(0, 0, FIXED_ROWS - 1, FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, True, True)
        'タイトル下端
        FpSpread1.CustomCellSetLineOnly(0, COL_JIDO, FpSpread1_Sheet1.RowCount - 1, COL_JIDO, Color.Black, 1, False, False, True, False)
        'メモ欄左端
        FpSpread1.CustomCellSetLineOnly(0, FpSpread1_Sheet1.ColumnCount - 1, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, True, False)

        '背景色設定
        FpSpread1_Sheet1.Rows(0, FIXED_ROWS - 1).BackColor = CS.clsCst.Color_ヘッダ
        ' Data rows alternate between the alternate colour and no colour, and transferred rows
        ' override this in JidoSet.
        FpSpread1_Sheet1.AlternatingRows(0).BackColor = CS.clsCst.Color_Alternate
        FpSpread1_Sheet1.AlternatingRows(1).BackColor = Color.Empty
    End Sub


    ''' <summary>
    ''' スプレッドの補助簿部分を設定する
    ''' </summary>
    Private Sub SetHojoboColumn()
        ' Builds one column per viewpoint, in list order starting at FIXED_COLS. Row 0, merged
        ' over three rows, shows the lesson's aim text for that viewpoint, and its Tag keeps the
        ' viewpoint for JidoSet.
        Dim intCol As Integer = FIXED_COLS
        Dim kanten As TC_DOTOKU_KANTEN
        Dim celltype As CustomTextCellType
        For Each kanten In C_TCN.L_TC_DOTOKU_KANTEN.LIST
            FpSpread1_Sheet1.Columns(intCol).Width = 84
            Call FpSpread1.CustomCellSetVertical(0, intCol, CellHorizontalAlignment.Right, False, True, "ＭＳ ゴシック", 8.25, _
                                                  FontStyle.Regular, ImeMode.Hiragana, True, False)
            FpSpread1_Sheet1.Cells(0, intCol).RowSpan = 3
            If _TC_TANGEN Is Nothing Then
                FpSpread1_Sheet1.Cells(0, intCol).Value = String.Empty
            Else
                ' The aim text is looked up by the lesson code as a string together with the
                ' viewpoint's RenNo.
                FpSpread1_Sheet1.Cells(0, intCol).Value = C_TCN.L_TC_DOTOKU_KANTEN_NERAI.Pickup(_TC_TANGEN.KyozaiCd.ToString, kanten.RenNo).Nerai.ToString
            End If
            FpSpread1_Sheet1.Cells(0, intCol).Tag = kanten

            '補助簿

            Call FpSpread1.CustomCellSetText(FIXED_ROWS, intCol, FpSpread1_Sheet1.RowCount - 1, intCol, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, True, "ＭＳ ゴシック", 9, _
                                                FontStyle.Regular, ImeMode.Hiragana, False, True)

            ' Data cells are locked without a lesson. With a lesson, the editor is read only, so
            ' marks change through F_AddTag rather than by typing.
            For row As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
                If _TC_TANGEN Is Nothing Then
                    FpSpread1_Sheet1.Cells(row, intCol).Locked = True
                End If
                celltype = CType(FpSpread1_Sheet1.Cells.Get(row, intCol).CellType, CustomTextCellType)
                celltype.ReadOnly = True
                celltype.HilightAllways = True
                celltype.NoContextMenu = True
                celltype.FocusPosition = Spread.CellType.EditorFocusCursorPosition.End

            Next

            'ヘッダー部
            FpSpread1.CustomCellSetLineOnly(0, intCol, FIXED_ROWS - 1, intCol, Color.Black, 1, False, False, False, True)
            '補助簿
            FpSpread1.CustomCellSetLineOnly(0, intCol, FpSpread1_Sheet1.RowCount - 1, intCol, Color.Black, 1, False, False, True, False)
            intCol += 1
        Next
        ' The same fifth-row lines as in JidoSet, plus a line under the last row, are drawn here
        ' across every column.
        For row As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            If ((row - FIXED_ROWS + 1) Mod 5) = 0 OrElse row = FpSpread1_Sheet1.RowCount - 1 Then
                FpSpread1.CustomCellSetLineOnly(row, 0, row, FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 補助簿情報の更新処理。
    ''' </summary>
    ''' <returns>Boolean : True=成功　False=失敗</returns>
    Private Function UpdateHojobo() As Boolean
        ' With no lesson there is nothing to save. Otherwise the grid's date and memo text are
        ' pushed into all tagged records, both lists are written in one transaction that is rolled
        ' back and rethrown on failure, and the connection is always closed. The only value
        ' returned is True; failures arrive as exceptions.
        If _TC_TANGEN Is Nothing Then
            Return True
        End If

        Dim bolUpdate As Boolean = False

        '日付セット
        For row As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            For col As Integer = FIXED_COLS To FpSpread1_Sheet1.ColumnCount - 2
                Dim dotokuHojobo As JD_DOTOKU_HOJOBO = CType(FpSpread1_Sheet1.Cells(row, col).Tag, JD_DOTOKU_HOJOBO)
                ' Every checkpoint record of every row, transferred rows included, receives the
                ' single date from the picker.
                dotokuHojobo.JyugyobiDate = datInput.Value
            Next


            'メモ欄
            Dim jd_memo As JD_DOTOKU_MEMO = CType(FpSpread1_Sheet1.Cells(row, COL_JIDO).Tag, JD_DOTOKU_MEMO)
            jd_memo.JyugyobiDate = datInput.Value
            ' The memo is read from the cell's Text, which also catches text typed since the last
            ' LeaveCell or Validating copy.
            jd_memo.Memo = FpSpread1_Sheet1.Cells(row, FpSpread1_Sheet1.ColumnCount - 1).Text
        Next

        Try
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()

                ' Both updates share the transaction, so checkpoint and memo changes are committed
                ' together or not at all.
                C_CL.L_JD_DOTOKU_HOJOBO.updateD_DOTOKU_HOJOBO()
                C_CL.L_JD_DOTOKU_MEMO.updateD_DOTOKU_MEMO()

                G_DB.Commit()

                bolUpdate = True

            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try

        Return bolUpdate
    End Function
#Region "印刷"

    Private Sub ProcPrint()
        Using PrtSetDlg As New ComControl.ComPrintSettei

            'RequestHeaderFooterStringイベントは、このFormのインスタンスを生成直後にハンドラを追加してください
            AddHandler PrtSetDlg.RequestHeaderFooterString, AddressOf Me.ComPrintSettei_RequestHeaderFooterString

            ' The header text itself comes from ComPrintSettei_RequestHeaderFooterString, which is
            ' attached above before the dialog is shown.
            PrtSetDlg.Title = Me.Title & Me.SubTitle
            PrtSetDlg.FormName = Me.Name & "_PRINT"

            PrtSetDlg.FpSpread = Me.FpSpread1

            ' Printing happens inside this modal dialog, which reads FpSpread1 directly.
            PrtSetDlg.ShowDialog(Me.GetWindow)

            For a As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
                ' After the dialog the rows enlarged for printing are set to 20. OnPrintButton
                ' then rebuilds the grid.
                FpSpread1.ActiveSheet.Rows(a).Height = 20
            Next

            ' The handler is detached before the dialog is disposed, so no reference to this
            ' form's method remains on it.
            RemoveHandler PrtSetDlg.RequestHeaderFooterString, AddressOf Me.ComPrintSettei_RequestHeaderFooterString

        End Using

    End Sub

#End Region

#Region "エクセル処理"
    ''' <summary>
    ''' Asks for a save path, passing the template name to clsUtil.ExcelSaveFileDialog, and fills
    ''' the workbook through XlsCreator1. It then reopens the file with Excel interop to autofit the
    ''' data rows and saves it again. An empty path means the dialog was cancelled, and nothing
    ''' happens.
    ''' </summary>
    Private Sub ProcExcel()

        'ファイル保存ダイアログ表示用のファイル名取得
        Dim strNendo As String = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"
        Dim strFileNm As String = _TC_TANGEN.KyozaiNm
        Dim strCheck As String = ""
        '無効な文字を除去
        ReplaceInvalidFileChar(strFileNm, strCheck)

        'ファイル保存ダイアログ表示
        Dim strSaveFileNm As String = clsUtil.ExcelSaveFileDialog(Me, EXL_TMP_FILE, _
            String.Format(strNendo & EXL_SAVE_FILE, strCheck))

        'テンプレートファイルのコピーを開く
        If Not String.IsNullOrEmpty(strSaveFileNm) Then '空ならダイアログでキャンセルされた
            With XlsCreator1
                .OpenBook(strSaveFileNm, String.Empty)

                '教科名を設定
                Dim gaki As SY_GAKI = CType(cmbGaki.SelectedItem, SY_GAKI)
                ' Row 1, column 4 gets the title: term name, lesson name, and year and class.
                .Cell(clsUtil.ExlR1C1ToA1(1, 4)).Value = gaki.NmGaki + "  " + _TC_TANGEN.KyozaiNm + "  " + C_CL.D_CL_INFO.Nen.ToString + " 年 " + C_CL.D_CL_INFO.Kumi + " 組"

                'タテ軸の設定
                Dim strCol As Integer = 3
                Dim colcount As Integer = 0
                For col As Integer = COL_JIDO + 1 To FpSpread1_Sheet1.ColumnCount - 2
                    .Cell(clsUtil.ExlR1C1ToA1(2, strCol)).Value = FpSpread1_Sheet1.Cells(0, col).Value
                    strCol += 1
                    colcount += 1
                Next

                ' The code assumes the template has 30 viewpoint columns, and the unused ones are
                ' deleted. For example, 4 viewpoints remove 26 columns.
                Dim roopCount As Integer = (30 - colcount)

                .ColumnDelete(strCol - 1, roopCount)  '項目以降は消去

                'データ開始行目
                Dim strRow As Integer = 4

                For row As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
                    Dim lineStyle As JalvoRia.ExcelCreator.BorderStyle
                    If (row - FIXED_ROWS + 1) = 0 OrElse row = FpSpread1_Sheet1.RowCount - 1 Then
                        lineStyle = JalvoRia.ExcelCreator.BorderStyle.Thin
                    Else
                        lineStyle = JalvoRia.ExcelCreator.BorderStyle.Hair
                    End If
                    ' Copies every spread column of the row and applies the chosen bottom border
                    ' across columns 1 to strCol.
                    CopySpreadDataToExcel(row, strRow, strCol, lineStyle)

                    '5行区切り
                    If (strRow + 2) Mod 5 = 0 Then
                        .Cell(clsUtil.ExlR1C1ToA1(strRow, 1, strRow, strCol)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.clBlack)

                    End If
                    strRow += 1
                Next

                '出力日指定
                Dim strout As String = "出力日：" + Now.ToString("yyyy/MM/dd")
                ' The output date goes to row 1, right aligned, in column 11 for narrow sheets or
                ' in the memo column otherwise. For example, 4 viewpoints give strCol 7, so the
                ' date goes to K1.
                If strCol < 11 Then
                    .Cell(clsUtil.ExlR1C1ToA1(1, 11)).Value = strout
                    .Cell(clsUtil.ExlR1C1ToA1(1, 11)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right

                Else
                    .Cell(clsUtil.ExlR1C1ToA1(1, strCol)).Value = strout
                    .Cell(clsUtil.ExlR1C1ToA1(1, strCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right

                End If

                '罫線作成
                .Cell(clsUtil.ExlR1C1ToA1(4, 1, strRow - 1, 1)).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.clBlack)

                ' Column 1 gets a thin left edge and a hair right edge, and columns 2 to strCol
                ' get thin right edges, all over data rows 4 to strRow - 1.
                .Cell(clsUtil.ExlR1C1ToA1(4, 1, strRow - 1, 1)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.clBlack)

                For col As Integer = 2 To strCol
                    .Cell(clsUtil.ExlR1C1ToA1(4, col, strRow - 1, col)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.clBlack)
                Next

                'ブック保存
                .CloseBook(True)
                ' Row heights are autofitted through Excel interop on the saved file, after
                ' XlsCreator1 has closed and saved the book.
                Dim xlApp As Microsoft.Office.Interop.Excel.Application = Nothing
                Dim xlBooks As Microsoft.Office.Interop.Excel.Workbooks = Nothing
                Dim xlBook As Microsoft.Office.Interop.Excel.Workbook = Nothing

                xlApp = New Microsoft.Office.Interop.Excel.Application()
                ' Alerts are off and Excel stays invisible, so the reopen, autofit and save run
                ' without user prompts.
                xlApp.DisplayAlerts = False
                xlApp.Visible = False
                xlBooks = xlApp.Workbooks
                xlBook = xlBooks.Open(strSaveFileNm)
                ' Autofits exactly the data rows, 4 to strRow - 1.
                For i As Integer = 4 To strRow - 1
                    'オートフィットを行う(Rows) 
                    xlBook.Worksheets(1).Range("A" & i.ToString).Rows.AutoFit()
                Next

                xlBook.Save()

                'Ｅｘｃｅｌを解放する
                xlApp.Quit()

                ' The COM objects are released in the order book, books, application, after Quit.
                If System.Runtime.InteropServices.Marshal.IsComObject(xlBook) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlBook)
                If System.Runtime.InteropServices.Marshal.IsComObject(xlBooks) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlBooks)
                If System.Runtime.InteropServices.Marshal.IsComObject(xlApp) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            End With

            ' Shown only after an export; a cancelled save dialog shows nothing.
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.エクセルデータ出力完了)
        End If
    End Sub
    ''' <summary>
    ''' 補助簿で使用できない文字を無効な文字かどうか
    ''' </summary>
    ''' <param name="strOrg">元文字列</param>
    ''' <param name="strDest">置換結果</param>
    ''' <remarks></remarks>
    Public Sub ReplaceInvalidFileChar(ByVal strOrg As String, ByRef strDest As String)
        '//ファイル名に使用できない文字を取得
        Dim invalidChar As Char() = System.IO.Path.GetInvalidFileNameChars()
        'System.IO.Path.GetInvalidPathChars()でパスに使用できない文字を取得できる

        '//無効な文字を除去
        For Each findchar As Char In invalidChar
            ' Removes every invalid file-name character. For example, "A/B:C" becomes "ABC", and
            ' an empty name stays empty.
            strOrg = strOrg.Replace(findchar, "")
        Next
        strDest = strOrg
    End Sub
    ''' <summary>
    ''' Spreadのデータをエクセルに書き込む
    ''' </summary>
    ''' <param name="intSpRow">スプレッド行</param>
    ''' <param name="intExRow">エクセル行</param>
    ''' <param name="intExCols">エクセル列数</param>
    ''' <param name="LineStyle">線の種類</param>
    ''' <remarks></remarks>
    Private Sub CopySpreadDataToExcel(ByVal intSpRow As Integer, ByVal intExRow As Integer, ByVal intExCols As Integer, ByVal LineStyle As JalvoRia.ExcelCreator.BorderStyle)

        'データセット開始
        For intSpClm As Integer = 0 To FpSpread1_Sheet1.ColumnCount - 1
            'Spreadデータセット
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, intSpClm + 1)).Value = FpSpread1_Sheet1.Cells(intSpRow, intSpClm).Value

            'フォント色変更
            Select Case FpSpread1_Sheet1.Cells(intSpRow, intSpClm).ForeColor
                ' Spread column c lands in Excel column c + 1. Red and green text keep their
                ' colour, and every other foreground, including Color.Empty, is written as black.
                Case Color.Red
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, intSpClm + 1)).Attr.FontColor = JalvoRia.ExcelCreator.xlColor.clRed
                Case Color.Green
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, intSpClm + 1)).Attr.FontColor = JalvoRia.ExcelCreator.xlColor.clGreen
                Case Else
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, intSpClm + 1)).Attr.FontColor = JalvoRia.ExcelCreator.xlColor.clBlack

            End Select

            '水平位置
            Select Case FpSpread1_Sheet1.Cells(intSpRow, intSpClm).HorizontalAlignment
                ' Left, center and right are mapped to the matching Excel alignment. Any other
                ' alignment leaves the template's setting on that cell.
                Case CellHorizontalAlignment.Left
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, intSpClm + 1)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                Case CellHorizontalAlignment.Center
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, intSpClm + 1)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Centering
                Case CellHorizontalAlignment.Right
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, intSpClm + 1)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right

            End Select

            '文字列を折り返して表示する
            If intSpClm >= FIXED_COLS Then
                ' Wrapping is turned on from spread column 2 onward, that is for the viewpoint and
                ' memo columns.
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, intSpClm + 1)).Attr.WrapText = True
            End If
        Next

        '行ごとの罫線

        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, 1, intExRow, intExCols)).Attr.LineBottom(LineStyle, JalvoRia.ExcelCreator.xlColor.clBlack)

    End Sub

#End Region

#End Region

End Class
