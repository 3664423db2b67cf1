' Lets a teacher enter one class's scores for a training test with up to two problems, A and B, on
' two linked spreadsheets, and saves them to the database. ProcSearch resolves the unit code, the
' entry status and the subject master from lists that ModuleInitialize loads once. It then
' rebuilds the grids through ResetSpread, SetJidoInfo, SetTokutenInfo and SetClassAverage, in that
' order. Every edit path (leaving a cell, validation, paste, undo/redo, the tenkey's full-marks
' and absent keys) sends the row through SetTokutenToClass into the record held in the row's tag,
' then redraws the row and the class average. When _Status is 1 the score cells stay locked,
' pasting and setting all full marks are refused, and switching class or opening a summary saves
' nothing. Printing and Excel output both build on GetPrintData, which gathers four subjects for
' each pupil.
Imports ComShare.CS
Imports ComShare.GL
Imports ComShare.MS
Imports ComClass
Imports ComClass.CL
Imports ComTeacher
Imports ComDialog
Imports ComDB
Imports FarPoint.Win.Spread
Imports GrapeCity.ActiveReports
Imports ComReport
Imports ComTangen
Imports PRJ_GAKURYOKUTORE.R_GakuTore
Imports System.ComponentModel
Imports FarPoint.Win
Imports GrapeCity.Win.Input.Interop
Imports JalvoRia

''' <summary>
''' Each pupil row keeps its JD_BASE in the Tag of column 0 and its JD_GAKUTORE record in the Tag of
''' column 1. Every method below finds a pupil's data through these two tags, never by row number.
''' FpSpread1 holds the first 25 pupils in display order; FpSpread2 holds the rest, and its last row
''' shows the class averages.
''' </summary>
Public Class F_GakuTore

    ''' <summary>
    ''' Modeless tenkey dialog. It exists only while open: OnTenkeyButton creates it when it is
    ''' Nothing, and the FormClosed handler and CloseTenkey set it back to Nothing. Every handler
    ''' that uses it checks for Nothing first.
    ''' </summary>
    Private WithEvents _ComTenkey As ComDialog.ComTenkey

    '**********************************
    '共有使用変数
    '**********************************
    Private L_FX_TANGEN_GAKUTORE As LIST_FX_TANGEN_GAKUTORE = Nothing
    ''' <summary>
    ''' Unit master and sub-question master lists, read once from the fixed database by
    ''' GetGakutoreMaster. They are shared as-is with the summary forms and the report.
    ''' </summary>
    Private L_FX_SYOSETSUMON_GAKUTORE As LIST_FX_SYOSETSUMON_GAKUTORE = Nothing
    ''' <summary>
    ''' Subject master list built in memory from the two lists above. FindData on it gives the
    ''' maximum points (HaitenA/HaitenB) for a subject code.
    ''' </summary>
    Private L_FX_GAKUTOFRE_SUBJECT As LIST_FX_GAKUTORE_SUBJECT = Nothing
    ''' <summary>
    ''' Unit code for the current year, grade and subject. ProcSearch sets it, and it is part of the
    ''' key for reading and creating JD_GAKUTORE records.
    ''' </summary>
    Private _TangenCd As String = String.Empty
    ''' <summary>
    ''' Sub-question entry status for the current subject and unit, re-read on each ProcSearch. A
    ''' value of 1 means scores come from sub-question entry, so the grid is read-only; any other
    ''' value allows direct entry.
    ''' </summary>
    Private _Status As Integer = 0
    Private _FX_GAKUTORE_SUBJECT As FX_GAKUTORE_SUBJECT = Nothing

    '**********************************
    'フォーム定数　ColNo
    '**********************************
    Private ReadOnly FIXED_ROWS As Integer = 2             '固定行数
    Private ReadOnly FIXED_COLS As Integer = 2             '固定列数

    ''' <summary>
    ''' Column layout shared by both sheets: number, name, problem A, problem B, total, attainment,
    ''' pupil ID. The ranges in ResetSpread run from COL_MEIBONO to COL_TOTATSU, so they rely on
    ''' these being consecutive.
    ''' </summary>
    Private ReadOnly COL_MEIBONO As Integer = 0
    Private ReadOnly COL_NAME As Integer = 1
    Private ReadOnly COL_MONDAI_A As Integer = 2
    Private ReadOnly COL_MONDAI_B As Integer = 3
    Private ReadOnly COL_TOTAL As Integer = 4
    Private ReadOnly COL_TOTATSU As Integer = 5
    Private ReadOnly COL_JIDOID As Integer = 6

    '**********************************
    'フォーム定数　その他
    '**********************************
    Private ReadOnly TEXT_欠席 As String = "欠"

    Private ReadOnly CLR_HED As Color = clsCst.Color_強調ベース_2
    Private ReadOnly CLR_ALT As Color = clsCst.Color_通常ベース_2
    ''' <summary>
    ''' Grey used by ResetSpread to shade the score columns while _Status is 1, marking them as not
    ''' editable here.
    ''' </summary>
    Private ReadOnly CLR_SYO As Color = Color.FromArgb(225, 225, 225)
    Private ReadOnly CLR_TEN As Color = Color.FromArgb(225, 225, 225)
    Private ReadOnly CLR_CUR As Color = Color.FromArgb(255, 255, 128)

    '**********************************
    'フォーム定数　エクセル
    '**********************************
    Private ReadOnly EXL_TMP_FILE As String = "学力調査トレーニング得点表.xlsx"
    Private ReadOnly EXL_SAVE_FILE As String = "学力調査トレーニング得点表.xlsx"

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub


#Region "F_Tokuten_FormClosing"
    '*********************************************************************
    '[機能]  F_Tokuten_FormClosingイベント
    '
    '[引数]  ByVal sender As Object, ByVal e As FormClosingEventArgs
    '
    '[戻値]  
    '
    '*********************************************************************
    Private Sub F_Tokuten_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        'テンキーを閉じる
        If _ComTenkey IsNot Nothing Then
            ' Closing the tenkey raises its FormClosed event, whose handler disposes it and clears
            ' the field.
            _ComTenkey.Close()
        End If
    End Sub
#End Region

#Region "コンボ・テンキークリック時処理"
    '*********************************************************************
    '[機能]  テンキーが閉じられた後処理
    '
    '[引数]  ByVal sender As Object, ByVal e As FormClosedEventArgs
    '
    '[戻値]  
    '
    '*********************************************************************
    Private Sub ComTenkey_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles _ComTenkey.FormClosed
        '開放
        _ComTenkey.Dispose()
        _ComTenkey = Nothing
    End Sub

    ''' <summary>
    ''' The tenkey's "all full marks" key. It is cancelled whenever SetAllManten declines, that is
    ''' when _Status is 1 or the user answers No.
    ''' </summary>
    Private Sub ComTenkey_OnSetAllmax(sender As Object, e As CancelEventArgs) Handles _ComTenkey.OnSetAllMax
        e.Cancel = Not SetAllManten()
    End Sub

#End Region

#Region "画面クリア前処理"
    '*********************************************************************
    '[機能]  クラス変更(画面リフレッシュ)前に実行
    '
    '[引数]  
    '
    '[戻値]  
    '
    '*********************************************************************
    Protected Overrides Function OnPreClassDataReload() As Boolean
        ' Saves pending scores before another class is loaded, except while _Status is 1, when the
        ' grid could not be edited. UpdateJD_GAKUTORE returns True after commit; a failure comes
        ' back as an exception after rollback, not as False.
        If _Status <> 1 Then
            If Not UpdateJD_GAKUTORE() Then
                Return False
            End If
        End If

        Return True
    End Function

#End Region

#Region "ラジオボタンクリック時処理"
    '*********************************************************************
    '[機能]  カーソルの方向クリック時処理
    '
    '[引数]  ByVal sender As Object, ByVal e As System.EventArgs
    '
    '[戻値]  
    '
    '*********************************************************************
    Private Sub rdbCursor_CheckedChanged(sender As Object, e As EventArgs) Handles rdbCursor1.CheckedChanged, rdbCursor2.CheckedChanged

        ' Select Case True applies the first checked button. Both sheets get the same Enter
        ' direction, so entry moves the same way when it crosses from FpSpread1 to FpSpread2.
        Select Case True
            Case rdbCursor1.Checked
                FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.右
                FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.右
            Case rdbCursor2.Checked
                FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.下
                FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.下
        End Select

        ' While _LoadFlag is set, only the direction is applied and focus is left alone.
        If _LoadFlag Then Exit Sub

        FpSpread1.ActiveSpread.Focus()

    End Sub

    '*********************************************************************
    '[機能]  並び順クリック時処理
    '
    '[引数]  ByVal sender As Object, ByVal e As System.EventArgs
    '
    '[戻値]  
    '
    '*********************************************************************
    Private Sub rdbOrder_CheckedChanged(sender As Object, e As EventArgs) Handles rdbOrder1.CheckedChanged, rdbOrder2.CheckedChanged

        ' The undo history records row and column positions. A new order puts different pupils on
        ' those rows, so the history is cleared before ProcSearch rebuilds the grids.
        If _LoadFlag Then Exit Sub

        'アンドゥ・リドゥ用事前処理
        AllClearUndoRedo()

        ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示)

    End Sub

#End Region

#Region "テンキーボタン時処理"
    '*********************************************************************
    '[機能]  テンキーボタンクリック時処理
    '
    '[引数]  
    '
    '[戻値]  
    '
    '*********************************************************************
    Protected Overrides Sub OnTenkeyButton()
        ' Opens the tenkey only if none is open; clicking again while it is shown does nothing.
        If _ComTenkey Is Nothing Then
            _ComTenkey = New ComTenkey
            With _ComTenkey
                .テンキー種別 = ComTenkey.Enumテンキー種別.学力調査トレーニング
                .SetStartPosition(Me)
                .P_CL = C_CL
                .P_TC_TANGEN = Nothing
                ' The tenkey is given both sheets so it can move across the pair, and COL_MEIBONO
                ' as the column that identifies each pupil row.
                .OyaFpSpread1 = FpSpread1
                .OyaFpSpread2 = FpSpread2
                .Gengo = False
                .JidoIdCol = COL_MEIBONO
                .AllMaxFlg = True

                ' The status is copied only here. ProcSearch refreshes the tenkey's columns and
                ' order, but does not reassign P_Status.
                .P_Status = _Status

                ' The tenkey must use the same order as the grid, otherwise its pupil sequence
                ' would not match the rows.
                If rdbOrder1.Checked Then
                    .JidoOrder = CL.児童並び順.名簿順
                Else
                    .JidoOrder = CL.児童並び順.逆順
                End If
            End With

            '漢点情報のセット
            SetTenkeyKantenInfo()

            'テンキー表示
            _ComTenkey.Show(Me)

            ' Showing the modeless tenkey moves focus to it; focus goes back to the grid so typing
            ' continues in the active cell.
            FpSpread1.ActiveSpread.Focus()
        End If
    End Sub
#End Region

#Region "クリアボタン時処理"
    '*********************************************************************
    '[機能]  クリアボタンクリック時処理
    '
    '[引数]  ByVal sender As Object, ByVal e As System.EventArgs
    '
    '[戻値]  
    '
    '*********************************************************************
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click

        ' The confirmation wording depends on the status: message 84 is used while sub-question
        ' entry is active (_Status = 1), 83 otherwise. Answering No leaves everything untouched.
        If _Status <> 1 Then
            If ShowMessage(Me, 83) = Windows.Forms.DialogResult.No Then
                FpSpread1.ActiveSpread.Focus()
                Exit Sub
            End If
        Else
            If ShowMessage(Me, 84) = Windows.Forms.DialogResult.No Then
                FpSpread1.ActiveSpread.Focus()
                Exit Sub
            End If
        End If

        'アンドゥ・リドゥ用事前処理
        AllClearUndoRedo()

        ' Clears this subject's scores for the class. This call opens no G_DB connection here;
        ' only the sub-question removal below runs inside a transaction in this method.
        C_CL.L_JD_GAKUTORE.ClearTokuten(C_CL, G_SubjectCd)

        '小設問入力中の場合、小設問データを削除する
        If _Status = 1 Then
            ' Connect, then begin the transaction. On failure, roll back and rethrow; the Finally
            ' disconnects on every path.
            Try
                G_DB.Connect()

                Try
                    G_DB.BeginTransaction()

                    C_CL.L_JD_TOKUTEN_SYO.RemoveTokutenSyo(G_SubjectCd)

                    G_DB.Commit()

                Catch ex As Exception
                    G_DB.RollBack()
                    Throw
                End Try
            Finally
                G_DB.DisConnect(True)
            End Try
        End If

        ' False reuses the records already in the row tags instead of fetching them again, so the
        ' rows redraw from the same, now cleared, objects.
        SetTokutenInfo(False)
        SetClassAverage()
        ' Resets the scroll and active cell of the grid after the clear (the False argument is
        ' passed through to CustomSetLeftTopCell).
        FpSpread1.CustomSetLeftTopCell(False)

    End Sub
#End Region

#Region "得点集計表ボタン時処理"
    '*********************************************************************
    '[機能]  得点集計表ボタンクリック時処理
    '
    '[引数]  ByVal sender As Object, ByVal e As System.EventArgs
    '
    '[戻値]  
    '
    '*********************************************************************
    Private Sub btnGakuSyukei_Click(sender As Object, e As EventArgs) Handles btnGakuSyukei.Click

        ' Saves first so the summary form reads the current scores. While _Status is 1 there is
        ' nothing edited here to save.
        If _Status <> 1 Then
            If Not (UpdateJD_GAKUTORE()) Then Exit Sub
        End If

        'テンキーを閉じる
        CloseTenkey()

        'アンドゥ・リドゥ用事前処理
        AllClearUndoRedo()

        ' The form is hidden while the modal summary is open and shown again once it has been
        ' disposed.
        Me.Visible = False

        Using frmGakuSyukei As New F_GakuSyukei
            frmGakuSyukei.C_TCN = C_TCN
            frmGakuSyukei.C_CL = C_CL

            ' The summary gets the master lists loaded by this form, so it does not need to read
            ' the fixed database again.
            frmGakuSyukei.L_FX_SYOSETSUMON_GAKUTORE = L_FX_SYOSETSUMON_GAKUTORE
            frmGakuSyukei.L_FX_TANGEN_GAKUTORE = L_FX_TANGEN_GAKUTORE
            frmGakuSyukei.L_FX_GAKUTORE_SUBJECT = L_FX_GAKUTOFRE_SUBJECT

            'ダイアログ表示
            frmGakuSyukei.ShowDialog()

            ' Resyncs the class combo with G_ClassId after the dialog, then rebuilds the grids so
            ' any data changed in the dialog shows here.
            cmbClass.SelectedValue = G_ClassId
            ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示)
        End Using

        Me.Visible = True

    End Sub
#End Region

#Region "成績集計_分析ボタン時処理"
    '*********************************************************************
    '[機能]  成績集計_分析ボタンクリック時処理
    '
    '[引数]  ByVal sender As Object, ByVal e As System.EventArgs
    '
    '[戻値]  
    '
    '*********************************************************************
    Private Sub btnGakuBunseki_Click(sender As Object, e As EventArgs) Handles btnGakuBunseki.Click

        ' Same save guard as the summary button: the analysis form reads saved data, so unsaved
        ' edits are written first unless _Status is 1.
        If _Status <> 1 Then
            If Not (UpdateJD_GAKUTORE()) Then Exit Sub
        End If

        'テンキーを閉じる
        CloseTenkey()

        'アンドゥ・リドゥ用事前処理
        AllClearUndoRedo()

        Me.Visible = False

        Using frmGakuBunseki As New F_GakuBunseki
            frmGakuBunseki.C_TCN = C_TCN
            frmGakuBunseki.C_CL = C_CL

            frmGakuBunseki.L_FX_SYOSETSUMON_GAKUTORE = L_FX_SYOSETSUMON_GAKUTORE
            frmGakuBunseki.L_FX_TANGEN_GAKUTORE = L_FX_TANGEN_GAKUTORE
            frmGakuBunseki.L_FX_GAKUTORE_SUBJECT = L_FX_GAKUTOFRE_SUBJECT

            'ダイアログ表示
            frmGakuBunseki.ShowDialog()

            ' As after the summary dialog: the combo is matched to G_ClassId and the grids are
            ' rebuilt from current data.
            cmbClass.SelectedValue = G_ClassId
            ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示)
        End Using

        Me.Visible = True

    End Sub
#End Region

#Region "小設問入力ボタンクリック時処理"

    '*********************************************************************
    '[機能]  小設問入力ボタンクリック時処理
    '
    '[引数]  ByVal sender As Object, ByVal e As System.EventArgs
    '
    '[戻値]  
    '
    '*********************************************************************
    Private Sub btnSyosetsu_Click(sender As Object, e As EventArgs) Handles btnSyosetsu.Click

        'テンキーを閉じる
        CloseTenkey()

        ' Unlike the two summary buttons, this path does not save before opening the sub-question
        ' dialog.
        Me.Visible = False

        ' Opens sub-question entry in per-pupil mode for the current unit, sharing the
        ' sub-question master list and the class data objects.
        Using frmSyosetsu As New ComTokutenSyo
            frmSyosetsu.IsSubDialog = True

            frmSyosetsu.L_FX_SYOSETSUMON_GAKUTORE = L_FX_SYOSETSUMON_GAKUTORE
            frmSyosetsu.C_TCN = C_TCN
            frmSyosetsu.C_CL = C_CL
            frmSyosetsu.TangenCd = _TangenCd
            frmSyosetsu.InputMode = ComTokutenSyo.入力モード.児童別

            If frmSyosetsu.ShowDialog() = DialogResult.OK Then

                ' The dialog may have changed the entry status. It is re-read from the same list
                ' ProcSearch uses, and when it is now 1 the undo history of this grid is dropped.
                Dim tcGAKUTORE_SYOSETSU As TC_SYOSETSU_GAKUTORE = C_TCN.L_TC_SYOSETSU_GAKUTORE.FindData(G_SubjectCd, _TangenCd)

                If tcGAKUTORE_SYOSETSU.Status = 1 Then
                    ClearUndoRedo()
                End If

                ' Only an OK result rebuilds the grids. That re-reads _Status, so the lock state
                ' and shading follow the dialog's outcome.
                ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示)

            End If
        End Using

        ' Undo history is cleared on every return, including Cancel, because the dialog may have
        ' touched rows that the history refers to.
        AllClearUndoRedo()
        Me.Visible = True
        FpSpread1.ActiveSpread.Focus()

    End Sub

#End Region

#Region "印刷・ＥＸＣＥＬ出力ボタン時処理"
    '*********************************************************************
    '[機能]  印刷ボタンクリック時処理
    '
    '[引数]  
    '
    '[戻値]  
    '
    '*********************************************************************
    Protected Overrides Sub OnPrintButton()

        ' Printing goes through a modal preview; focus then returns to the grid.
        ProcPrint()

        FpSpread1.ActiveSpread.Focus()
    End Sub

    '*********************************************************************
    '[機能]  ＥＸＣＥＬ出力ボタンクリック時処理
    '
    '[引数]  
    '
    '[戻値]  
    '
    '*********************************************************************
    Protected Overrides Sub OnExcelButton()

        'ファイル出力
        ProcExcel()

        ' ProcExcel may return early (cancelled save dialog, no pupils); focus returns to the grid
        ' in every case.
        FpSpread1.ActiveSpread.Focus()

    End Sub
#End Region

#Region "戻るボタン時処理"
    '*********************************************************************
    '[機能]  戻るボタンクリック時処理
    '
    '[引数]  
    '
    '[戻値]  
    '
    '*********************************************************************
    Protected Overrides Function OnCloseButton() As Boolean

        ' Closing always saves scores and the cursor setting through ProcExecute, whatever _Status
        ' is. ProcExecute returns True or throws, so the form does not close on a database error.
        If Not ProcExecute() Then
            Return False
        End If

        Return True
    End Function
#End Region

#Region "スプレッド上のイベント設定"

#Region "FpSpread1_LeaveCell"

    '********************************************************************************
    '機能：スプレッド上でキー押下イベント（フォーカス移動）
    '
    '引数：sender : 呼び出し元オブジェクト
    '　　：e      : FarPoint.Win.Spread.LeaveCellEventArgsクラス
    '
    '戻値：なし
    '
    '********************************************************************************
    Private Sub FpSpread_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpread1.LeaveCell, FpSpread2.LeaveCell

        ' Both sheets share this handler, so the sender gives the sheet.
        Dim FpSpread As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)

        ' The row counts as absent when the active cell reads "欠". The record is updated before
        ' SetJidoTokuten redraws the total and attainment from it, and then the class average
        ' follows.
        If FpSpread.ActiveSheet.ActiveCell.Text <> TEXT_欠席 Then
            SetTokutenToClass(FpSpread, e.Row, 0)
        Else
            SetTokutenToClass(FpSpread, e.Row, 1)
        End If

        SetJidoTokuten(FpSpread, e.Row)
        SetClassAverage()

    End Sub

#End Region

#Region "元に戻す・やり直し"
    ''' <summary>元に戻す・やり直しで書き戻した行の合計・到達率と学級平均を出し直す（セルを離れたときと同じ）</summary>
    Private Sub FpSpread1_CustomUndoRedo(intRow As Integer, intCol As Integer, strValue As String) Handles FpSpread1.CustomUndoRedo
        ' A LeaveCellEventArgs with the same old and new cell and no view is enough, because the
        ' shared handler reads only the row and the sheet's active cell.
        FpSpread_LeaveCell(FpSpread1, New FarPoint.Win.Spread.LeaveCellEventArgs(Nothing, intRow, intCol, intRow, intCol))
    End Sub

    Private Sub FpSpread2_CustomUndoRedo(intRow As Integer, intCol As Integer, strValue As String) Handles FpSpread2.CustomUndoRedo
        FpSpread_LeaveCell(FpSpread2, New FarPoint.Win.Spread.LeaveCellEventArgs(Nothing, intRow, intCol, intRow, intCol))
    End Sub
#End Region

#Region "スプレッドバリデート処理"

    '********************************************************************************
    '機能：先頭列のTabキーの動作を制御
    '引数：sender : 呼び出し元オブジェクト
    '　　：e      : System.ComponentModel.CancelEventArgsクラス
    '戻値：なし
    '
    '********************************************************************************
    Private Sub FpSpread_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles FpSpread1.Validating, FpSpread2.Validating

        ' Cancelling when CheckValue fails keeps focus in the invalid cell, and nothing is written
        ' to the record.
        Dim FpSpread As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)

        '数値チェック・範囲チェック・バイトチェック
        If Not FpSpread.CheckValue() Then
            e.Cancel = True
            Exit Sub
        End If

        ' Uses the active row rather than an event row. This covers a value typed into the last
        ' cell before focus leaves the grid, which LeaveCell does not see.
        If FpSpread.ActiveSheet.ActiveCell.Text <> TEXT_欠席 Then
            SetTokutenToClass(FpSpread, FpSpread.ActiveSheet.ActiveRowIndex, 0)
        Else
            SetTokutenToClass(FpSpread, FpSpread.ActiveSheet.ActiveRowIndex, 1)
        End If

        SetJidoTokuten(FpSpread, FpSpread.ActiveSheet.ActiveRowIndex)
        SetClassAverage()

        ' Keeps the open tenkey's view of the scores in step with the sheet after each accepted
        ' value.
        If _ComTenkey IsNot Nothing Then
            _ComTenkey.SetKantenTokuten(FpSpread)
        End If

    End Sub

#End Region

#Region "FpSpread_CustomMantenSet"

    '***********************************************************************
    '[機能]  自動Ｅｎｔｅｒ後のカーソル移動後に満点セット
    '
    '[引数]  ByVal sender As Object, ByVal e As CustomCellEventArgs
    '
    '[戻値]  
    '
    '***********************************************************************
    Private Sub FpSpread_CustomMantenSet(sender As Object, e As ComSpread.CustomCellEventArgs) Handles FpSpread1.CustomMantenSet, FpSpread2.CustomMantenSet

        ' Full marks were placed in the cell, so the row is written as present (Ketsu 0), redrawn
        ' and averaged, and the tenkey is kept in step.
        Dim FpSpread As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)

        SetTokutenToClass(FpSpread, e.Row, 0)
        SetJidoTokuten(FpSpread, e.Row)
        SetClassAverage()

        If _ComTenkey IsNot Nothing Then
            _ComTenkey.SetKantenTokuten(FpSpread)
        End If

    End Sub

#End Region

#Region "FpSpread_CustomKessekiSet"

    '***********************************************************************
    '[機能]  自動Ｅｎｔｅｒ後のカーソル移動後に欠席セット
    '
    '[引数]  ByVal sender As Object, ByVal e As CustomCellEventArgs
    '
    '[戻値]  
    '
    '***********************************************************************
    Private Sub FpSpread_CustomKessekiSet(sender As Object, e As ComSpread.CustomCellEventArgs) Handles FpSpread1.CustomKessekiSet, FpSpread2.CustomKessekiSet

        ' Same path as full marks, but the row is written as absent (Ketsu 1). SetTokutenToClass
        ' then sets every score of the row to -1, and SetJidoTokuten shows "欠" in all four
        ' columns.
        Dim FpSpread As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)

        SetTokutenToClass(FpSpread, e.Row, 1)
        SetJidoTokuten(FpSpread, e.Row)
        SetClassAverage()

        If _ComTenkey IsNot Nothing Then
            _ComTenkey.SetKantenTokuten(FpSpread)
        End If

    End Sub
#End Region

#Region "貼り付け前処理"
    '*********************************************************************
    '[機能]  貼り付け前処理
    '
    '[引数]  ByVal sender As Object, ByVal e As PasteCheckEventArgs
    '
    '[戻値]  
    '
    '*********************************************************************
    Private Sub FpSpread_PasteCheck(sender As Object, e As ComSpread.PasteCheckEventArgs) Handles FpSpread1.PasteCheck, FpSpread2.PasteCheck

        ' While sub-question entry is active, pasting is refused as a whole, because the score
        ' cells are read-only then.
        If _Status = 1 Then
            e.Cancel = True
            Exit Sub
        End If

    End Sub
#End Region

#Region "貼り付け処理"
    '*********************************************************************
    '[機能]  貼り付け処理
    '
    '[引数]  ByVal sender As Object, ByVal e As PasteItemExecEventArgs
    '
    '[戻値]  
    '
    '*********************************************************************
    Private Sub FpSpread_PasteItemExec(sender As Object, e As ComSpread.PasteItemExecEventArgs) Handles FpSpread1.PasteItemExec, FpSpread2.PasteItemExec

        ' Runs once per pasted cell. Only the record and that row are updated here; the class
        ' average is left to PasteItemAfter so it is computed once per paste.
        Dim FpSpread As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)
        Dim intKetsu As Integer = 0

        ' A pasted "欠" marks the whole row absent, the same as typing it.
        If e.PasteValue = "欠" Then
            intKetsu = 1
        End If

        SetTokutenToClass(FpSpread, e.PasteRow, intKetsu)

        SetJidoTokuten(FpSpread, e.PasteRow)

    End Sub
#End Region

#Region "貼付後処理"
    '*********************************************************************
    '[機能]  貼付後処理
    '
    '[引数]  ByVal sender As Object, ByVal e As PasteItemAfterEventArgs
    '
    '[戻値]  
    '
    '*********************************************************************
    Private Sub FpSpread_PasteItemAfter(sender As Object, e As ComSpread.PasteItemAfterEventArgs) Handles FpSpread1.PasteItemAfter, FpSpread2.PasteItemAfter

        ' Recomputes the average once after all pasted cells have been written by PasteItemExec.
        SetClassAverage()

    End Sub
#End Region


#End Region

#Region "モジュール初期処理"
    '*********************************************************************
    '[機能]  モジュール開始時に実行
    '
    '[引数]  なし
    '
    '[戻値]  なし
    '
    '*********************************************************************
    Protected Overrides Sub ModuleInitialize()

        '学力調査トレーニングマスタの取得
        GetGakutoreMaster()

        '--------------------------------
        '画面固有の初期化処理
        '--------------------------------
        cmbGaki.Visible = False

        '直前に使用したカーソルの方向を復元
        Dim tcDEFAULT As TC_PRINT_DEFAULT

        ' Restores the Enter direction saved as S01 by SetTC_PRINT_DEFAULT under this form's name:
        ' "1" is right, "2" is down. Any other value leaves the radio buttons as designed.
        tcDEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        Select Case tcDEFAULT.S01
            Case "1"
                rdbCursor1.Checked = True

            Case "2"
                rdbCursor2.Checked = True

        End Select

    End Sub
#End Region

#Region "検索"
    '*********************************************************************
    '[機能]  検索ボタンクリック時処理
    '
    '[引数]  Reason - 画面表示理由
    '        params - 画面表示理由に応じた数のパラメタ
    '
    '[戻値]  
    '   なし
    '*********************************************************************
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)

        '単元コードのセット
        Dim fxGAKUTORE_TANGEN As FX_TANGEN_GAKUTORE = L_FX_TANGEN_GAKUTORE.FindData(G_Nendo, G_Nen, G_SubjectCd)

        ' The unit is looked up by the current year, grade and subject. The master lists must
        ' already be loaded by ModuleInitialize, since they are used here without a check.
        _TangenCd = fxGAKUTORE_TANGEN.TangenCd

        'ステータスの取得
        Dim tcSHOSETSUMON_GAKUTORE As TC_SYOSETSU_GAKUTORE = C_TCN.L_TC_SYOSETSU_GAKUTORE.FindData(G_SubjectCd, _TangenCd)
        ' The status is re-read on every search, so a status changed in the sub-question dialog
        ' takes effect on the next display.
        _Status = tcSHOSETSUMON_GAKUTORE.Status

        'FX_GAKUTORE_SUBJECTの取得
        _FX_GAKUTORE_SUBJECT = L_FX_GAKUTOFRE_SUBJECT.FindData(G_SubjectCd)

        'スプレッドのリセット
        ResetSpread()

        '児童情報のセット
        SetJidoInfo()

        '得点情報のセット
        SetTokutenInfo(True)

        '平均点のセット
        SetClassAverage()

        ' Positions the grid at its starting cell after a full rebuild (True is passed through to
        ' CustomSetLeftTopCell).
        FpSpread1.CustomSetLeftTopCell(True)


        'テンキーフォーム表示中の場合
        If _ComTenkey IsNot Nothing Then

            '漢点情報のセット
            SetTenkeyKantenInfo()

            '児童データの更新
            If rdbOrder1.Checked Then
                ' The open tenkey gets the new header labels from SetTenkeyKantenInfo and is
                ' refreshed in the current order, so it lines up with the rebuilt rows.
                _ComTenkey.RefreshEx(CL.児童並び順.名簿順)
            Else
                _ComTenkey.RefreshEx(CL.児童並び順.逆順)
            End If

        End If

    End Sub
#End Region

#Region "処理"
    '*****************************************************************************
    '[機能]   セット系
    ' 
    '*****************************************************************************

#Region "学力調査トレーニングマスタの取得"
    '*********************************************************************
    '[機能]  学力調査トレーニングマスタの取得
    '
    '[引数]  
    '        なし
    '
    '[戻値]  
    '   なし
    '
    '*********************************************************************
    Private Sub GetGakutoreMaster()

        ' Uses its own connection to the fixed master database (P_FixPass), not the class data
        ' connection G_DB. Only reads are made, so no transaction is opened.
        Dim db As New ComLib.DB.clsDB
        Try

            db.Connect(P_FixPass, False)

            L_FX_TANGEN_GAKUTORE = New LIST_FX_TANGEN_GAKUTORE(db)
            L_FX_SYOSETSUMON_GAKUTORE = New LIST_FX_SYOSETSUMON_GAKUTORE(db)

            ' The subject list is built from the two lists already in memory; it takes no database
            ' argument.
            L_FX_GAKUTOFRE_SUBJECT = New LIST_FX_GAKUTORE_SUBJECT(L_FX_TANGEN_GAKUTORE, L_FX_SYOSETSUMON_GAKUTORE)

        Finally
            db.DisConnect(True)
        End Try


    End Sub
#End Region

#Region "児童情報のセット"
    '*********************************************************************
    '[機能]  児童情報のセット
    '
    '[引数]  
    '        なし
    '
    '[戻値]  
    '   なし
    '
    '*********************************************************************
    Private Sub SetJidoInfo()
        ' Maximum name-list number, needed only for reverse order, where pupils are placed
        ' counting down from it.
        Dim intMaxMeiboNo As Integer = 0
        Dim targetSpr As ComSpread.ComSpread
        Dim targetRow As Integer

        '最大名簿番号の取得
        For Each jdBASE As JD_BASE In C_CL.L_JD_BASE.LIST
            If jdBASE.MeiboNo > intMaxMeiboNo Then
                intMaxMeiboNo = jdBASE.MeiboNo
            End If
        Next

        '全児童のループ
        For Each jdBASE As JD_BASE In C_CL.L_JD_BASE.LIST

            If rdbOrder1.Checked Then

                ' In name-list order, numbers 1–25 go to FpSpread1 at row number+1 (No.1 → row 2,
                ' No.25 → row 26), and numbers from 26 go to FpSpread2 at row number−24 (No.26 →
                ' row 2). Positions follow the number, so a missing number leaves its row blank.
                If jdBASE.MeiboNo < 26 Then
                    targetSpr = GetFpSpread(1)
                    targetRow = jdBASE.MeiboNo + FIXED_ROWS - 1
                Else
                    targetSpr = GetFpSpread(2)
                    targetRow = jdBASE.MeiboNo + FIXED_ROWS - 26
                End If


            Else

                ' In reverse order the 25 highest numbers go to FpSpread1. For example, with a
                ' maximum of 32, No.32 → row 2 and No.8 → row 26 (8 > 7); No.7 → FpSpread2 row
                ' 32−25−7+2 = 2, and No.1 → row 8.
                If jdBASE.MeiboNo > intMaxMeiboNo - 25 Then
                    targetSpr = GetFpSpread(1)
                    targetRow = intMaxMeiboNo - jdBASE.MeiboNo + FIXED_ROWS
                Else
                    targetSpr = GetFpSpread(2)
                    targetRow = intMaxMeiboNo - 25 - jdBASE.MeiboNo + FIXED_ROWS
                End If

            End If

            '名簿番号
            targetSpr.ActiveSheet.Cells(targetRow, COL_MEIBONO).Tag = jdBASE
            targetSpr.ActiveSheet.Cells(targetRow, COL_MEIBONO).Value = ComShare.clsUtil.gfncEmptyCnvInt(CInt(jdBASE.MeiboNo.ToString()))

            '児童名
            targetSpr.ActiveSheet.Cells(targetRow, COL_NAME).Value = jdBASE.Name

            '児童ID
            targetSpr.ActiveSheet.Cells(targetRow, COL_JIDOID).Value = jdBASE.JidoId

            'セルタグ
            If _Status <> 1 Then
                If _FX_GAKUTORE_SUBJECT.HaitenA <> -1 Then
                    targetSpr.ActiveSheet.Cells(targetRow, COL_MONDAI_A).Tag = "1"
                    targetSpr.ActiveSheet.Cells(targetRow, COL_MONDAI_A).Locked = False
                    targetSpr.ActiveSheet.Cells(targetRow, COL_MONDAI_A).TabStop = True
                End If

                If _FX_GAKUTORE_SUBJECT.HaitenB <> -1 Then
                    targetSpr.ActiveSheet.Cells(targetRow, COL_MONDAI_B).Tag = "2"
                    targetSpr.ActiveSheet.Cells(targetRow, COL_MONDAI_B).Locked = False
                    targetSpr.ActiveSheet.Cells(targetRow, COL_MONDAI_B).TabStop = True
                End If

            Else
                ' While sub-question entry is active, both score cells stay locked and out of the
                ' tab order.
                targetSpr.ActiveSheet.Cells(targetRow, COL_MONDAI_A).Locked = True
                targetSpr.ActiveSheet.Cells(targetRow, COL_MONDAI_A).TabStop = False


                targetSpr.ActiveSheet.Cells(targetRow, COL_MONDAI_B).Locked = True
                targetSpr.ActiveSheet.Cells(targetRow, COL_MONDAI_B).TabStop = False
            End If

            '転出の場合
            If jdBASE.TenFlg = 1 Then
                targetSpr.CustomSetTensyutu(targetRow)
            End If
        Next

    End Sub

#End Region

#Region "得点情報のセット"
    '*********************************************************************
    '[機能]  得点情報をセット
    '
    '[引数]  
    '        なし
    '
    '[戻値]  
    '   なし
    '
    '*********************************************************************
    Private Sub SetTokutenInfo(ByVal prmInitial As Boolean)

        ' Walks every row of both sheets, from the first pupil row to the last row.
        For intSprCnt As Integer = 1 To 2

            '処理対象のスプレッド
            Dim FpSpread As ComSpread.ComSpread = GetFpSpread(intSprCnt)

            For intRowIndex As Integer = FIXED_ROWS To FpSpread.ActiveSheet.RowCount - 1

                '児童情報の取得
                Dim jdBASE As JD_BASE = DirectCast(FpSpread.ActiveSheet.Cells(intRowIndex, COL_MEIBONO).Tag, JD_BASE)

                '対象行の場合
                If jdBASE IsNot Nothing Then

                    ' True fetches each pupil's record by pupil ID, subject, unit and status. An
                    ' empty JidoId in the result means no record yet, so the tag is cleared and
                    ' the row shows blanks. False keeps the existing tag objects and only redraws
                    ' them.
                    If prmInitial Then
                        '学力調査の取得
                        Dim jdGAKUTORE As JD_GAKUTORE = C_CL.L_JD_GAKUTORE.FindData(jdBASE.JidoId, G_SubjectCd, _TangenCd, _Status)
                        If Not String.IsNullOrEmpty(jdGAKUTORE.JidoId) Then
                            FpSpread.ActiveSheet.Cells(intRowIndex, COL_NAME).Tag = jdGAKUTORE
                        Else
                            FpSpread.ActiveSheet.Cells(intRowIndex, COL_NAME).Tag = Nothing
                        End If
                    End If

                    SetJidoTokuten(FpSpread, intRowIndex)

                End If

            Next
        Next

    End Sub
#End Region

#Region "スプレッドへ得点をセット"
    '*********************************************************************
    '[機能]  スプレッドへ得点をセット
    '
    '[引数]  
    '        FpSpread : スプレッド
    '        intRow   : 行インデックス
    '[戻値]  
    '   なし
    '*********************************************************************
    Private Sub SetJidoTokuten(ByVal FpSpread As ComSpread.ComSpread, ByVal intRow As Integer)

        ' Draws the row from the record in its tag: no record gives four blanks, Ketsu 1 gives "欠"
        ' in all four columns, and otherwise the stored A, B, total and attainment values are
        ' shown.
        Dim jdGAKUTORE As JD_GAKUTORE = DirectCast(FpSpread.ActiveSheet.Cells(intRow, COL_NAME).Tag, JD_GAKUTORE)

        If jdGAKUTORE IsNot Nothing Then
            If jdGAKUTORE.Ketsu <> 1 Then
                FpSpread.ActiveSheet.Cells(intRow, COL_MONDAI_A).Value = ComShare.clsUtil.gfncEmptyCnvInt(CInt(jdGAKUTORE.TokutenA.ToString()))
                FpSpread.ActiveSheet.Cells(intRow, COL_MONDAI_B).Value = ComShare.clsUtil.gfncEmptyCnvInt(CInt(jdGAKUTORE.TokutenB.ToString()))
                FpSpread.ActiveSheet.Cells(intRow, COL_TOTAL).Value = ComShare.clsUtil.gfncEmptyCnvInt(CInt(jdGAKUTORE.Goukei.ToString()))
                FpSpread.ActiveSheet.Cells(intRow, COL_TOTATSU).Value = ComShare.clsUtil.gfncEmptyCnvInt(CInt(jdGAKUTORE.Totatsu.ToString()))
            Else
                FpSpread.ActiveSheet.Cells(intRow, COL_MONDAI_A).Value = TEXT_欠席
                FpSpread.ActiveSheet.Cells(intRow, COL_MONDAI_B).Value = TEXT_欠席
                FpSpread.ActiveSheet.Cells(intRow, COL_TOTAL).Value = TEXT_欠席
                FpSpread.ActiveSheet.Cells(intRow, COL_TOTATSU).Value = TEXT_欠席
            End If
        Else
            FpSpread.ActiveSheet.Cells(intRow, COL_MONDAI_A).Value = String.Empty
            FpSpread.ActiveSheet.Cells(intRow, COL_MONDAI_B).Value = String.Empty
            FpSpread.ActiveSheet.Cells(intRow, COL_TOTAL).Value = String.Empty
            FpSpread.ActiveSheet.Cells(intRow, COL_TOTATSU).Value = String.Empty
        End If

    End Sub
#End Region

#Region "クラスへ得点をセット"
    '*********************************************************************
    '[機能]  クラスへ得点をセット
    '
    '[引数]  
    '        FpSpread : スプレッド
    '        intRow   : 行インデックス
    '[戻値]  
    '   なし
    '*********************************************************************
    Private Sub SetTokutenToClass(ByVal FpSpread As FarPoint.Win.Spread.FpSpread, ByVal intRow As Integer, ByVal intKetsu As Integer)

        '児童情報の取得
        Dim jdBASE As JD_BASE = FpSpread.ActiveSheet.Cells(intRow, COL_MEIBONO).Tag

        If jdBASE Is Nothing Then Exit Sub

        '学力調査情報の取得
        Dim jdGAKUTORE As JD_GAKUTORE = DirectCast(FpSpread.ActiveSheet.Cells(intRow, COL_NAME).Tag, JD_GAKUTORE)

        '学力調査情報のセット(新規レコード)
        If jdGAKUTORE Is Nothing Then
            jdGAKUTORE = New JD_GAKUTORE
            jdGAKUTORE.JidoId = jdBASE.JidoId
            jdGAKUTORE.SubjectCd = G_SubjectCd
            jdGAKUTORE.TangenCd = _TangenCd
            jdGAKUTORE.Syosetsu = 0
            C_CL.L_JD_GAKUTORE.SetData(jdGAKUTORE)
            FpSpread.ActiveSheet.Cells(intRow, COL_NAME).Tag = jdGAKUTORE
        End If

        ' The absent flag is taken from the caller and overwrites any earlier value, so entering a
        ' score into an absent row turns it back to present.
        jdGAKUTORE.Ketsu = intKetsu


        If jdGAKUTORE.Ketsu <> 1 Then

            '問題Ａ得点のセット
            If Not String.IsNullOrEmpty(FpSpread.ActiveSheet.Cells(intRow, COL_MONDAI_A).Text) _
            AndAlso FpSpread.ActiveSheet.Cells(intRow, COL_MONDAI_A).Text <> TEXT_欠席 Then

                jdGAKUTORE.TokutenA = CInt(FpSpread.ActiveSheet.Cells(intRow, COL_MONDAI_A).Text)
            Else
                jdGAKUTORE.TokutenA = -1
            End If

            '問題Ｂ得点のセット
            If Not String.IsNullOrEmpty(FpSpread.ActiveSheet.Cells(intRow, COL_MONDAI_B).Text) _
            AndAlso FpSpread.ActiveSheet.Cells(intRow, COL_MONDAI_B).Text <> TEXT_欠席 Then

                jdGAKUTORE.TokutenB = CInt(FpSpread.ActiveSheet.Cells(intRow, COL_MONDAI_B).Text)
            Else
                jdGAKUTORE.TokutenB = -1
            End If

            '合計・達成率のセット
            jdGAKUTORE.SetGokeiAndTotatsuRitu(_FX_GAKUTORE_SUBJECT.HaitenA, _FX_GAKUTORE_SUBJECT.HaitenB)


        Else 'jdGAKUTORE.Ketsu = 1 then

            ' An absent pupil keeps no partial scores: all four values become -1.
            jdGAKUTORE.TokutenA = -1
            jdGAKUTORE.TokutenB = -1
            jdGAKUTORE.Goukei = -1
            jdGAKUTORE.Totatsu = -1

        End If


    End Sub
#End Region

#Region "DBの更新"
    '*********************************************************************
    '[機能]  DBの更新
    '
    '[引数]  
    '        なし
    '
    '[戻値]  
    '   なし
    '*********************************************************************
    Private Function UpdateJD_GAKUTORE() As Object

        ' The result starts as False and becomes True only after commit. On an error it rolls back
        ' and rethrows, so callers see True or an exception.
        UpdateJD_GAKUTORE = False

        Try
            G_DB.Connect()

            Try
                G_DB.BeginTransaction()

                ' Writes the class's records from L_JD_GAKUTORE, including rows created by
                ' SetTokutenToClass, inside one transaction.
                C_CL.L_JD_GAKUTORE.updateD_GAKUTORE()

                G_DB.Commit()

                UpdateJD_GAKUTORE = True

            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            ' The connection is closed whether the commit succeeded or the exception is on its way
            ' out.
            G_DB.DisConnect(True)
        End Try


    End Function

#End Region

#Region "全観点満点セット処理"
    '*********************************************************************
    '[機能]  全観点満点セット処理
    '
    '[引数]  なし
    '[戻値]  True:正常終了、False:異常終了
    '*********************************************************************
    Private Function SetAllManten() As Boolean

        ' Refused without a prompt while sub-question entry is active; the tenkey event is then
        ' cancelled.
        If _Status = 1 Then Return False

        If ShowMessage(Me, 82) = Windows.Forms.DialogResult.No Then
            Return False
        End If

        'アンドゥ・リドゥ用事前処理
        AllClearUndoRedo()

        ' Sets full marks for the class from this subject's HaitenA and HaitenB. The grid is then
        ' rebuilt with True, so each row re-reads its record from the list instead of reusing its
        ' tag, and shows what SetManten left there.
        C_CL.L_JD_GAKUTORE.SetManten(C_CL, G_SubjectCd, _TangenCd, _FX_GAKUTORE_SUBJECT.HaitenA, _FX_GAKUTORE_SUBJECT.HaitenB)

        '得点情報の取得・セット
        SetTokutenInfo(True)

        '学級平均のセット
        SetClassAverage()

        Return True

    End Function

#End Region

#Region "クラス平均のセット"
    '*********************************************************************
    '[機能]  クラス平均のセット
    '
    '[引数]  なし
    '
    '[戻値]  なし
    '*********************************************************************
    Private Sub SetClassAverage()

        Dim intMondaiAHeikin As Integer
        Dim intMondaiBHeikin As Integer
        Dim intGoukeiHeikin As Integer
        Dim intTotatsuHeikin As Integer
        Dim intTotatsuGoukei As Integer = 0
        Dim intJinsuGoukei As Integer = 0
        Dim intKetsujiGoukei As Integer = 0
        Dim intJinsu As Integer = 0

        ' The subject master is looked up again rather than reusing _FX_GAKUTORE_SUBJECT; both use
        ' G_SubjectCd.
        Dim fxGAKUTORE_SBJ As FX_GAKUTORE_SUBJECT = L_FX_GAKUTOFRE_SUBJECT.FindData(G_SubjectCd)

        ' GetSubjectAverage returns every figure through ByRef arguments. Only the A, B, total and
        ' attainment averages are shown; the head-count outputs are not displayed here.
        C_CL.L_JD_GAKUTORE.GetSubjectAverage(C_TCN, L_FX_TANGEN_GAKUTORE, fxGAKUTORE_SBJ, G_SubjectCd, _
                                                   intTotatsuGoukei, intJinsuGoukei, intKetsujiGoukei, intTotatsuHeikin, _
                                                   intMondaiAHeikin, intMondaiBHeikin, intGoukeiHeikin, intJinsu)

        ' The averages go to the last row of FpSpread2's sheet. ResetSpread leaves that row out of
        ' its formatting and clearing ranges.
        FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, COL_MONDAI_A).Value = ComShare.clsUtil.gfncEmptyCnvInt(intMondaiAHeikin)
        FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, COL_MONDAI_B).Value = ComShare.clsUtil.gfncEmptyCnvInt(intMondaiBHeikin)
        FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, COL_TOTAL).Value = ComShare.clsUtil.gfncEmptyCnvInt(intGoukeiHeikin)
        FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, COL_TOTATSU).Value = ComShare.clsUtil.gfncEmptyCnvInt(intTotatsuHeikin)
    End Sub

#End Region

#Region "スプレッドの取得"
    '*********************************************************************
    '[機能]  スプレッドの取得
    '
    '[引数]  なし
    '
    '[戻値]  スプレッド
    '*********************************************************************
    Private Function GetFpSpread(ByVal intCnt As Integer) As ComSpread.ComSpread

        ' Any number other than 1 or 2 falls back to FpSpread1.
        Select Case intCnt
            Case 1
                Return FpSpread1
            Case 2
                Return FpSpread2
            Case Else
                Return FpSpread1
        End Select

    End Function

#End Region

#Region "スプレッドのリセット"
    '*********************************************************************
    '[機能]  ResetSpread処理
    '
    '[引数]  
    '       None
    '
    '[戻値]  
    '       なし
    '
    '*********************************************************************
    Private Sub ResetSpread()

        ' Links the two sheets both ways so cursor moves cross between them. A paste that runs
        ' past the end of FpSpread1 continues into FpSpread2.
        FpSpread1.PairSpread = FpSpread2
        FpSpread2.PairSpread = FpSpread1

        FpSpread1.PasteNextSpread = FpSpread2

        For i As Integer = 1 To 2

            '処理対象のスプレッド
            Dim FpSpread As ComSpread.ComSpread = GetFpSpread(i)

            FpSpread.FocusRenderer = New DefaultFocusIndicatorRenderer(0)
            FpSpread.InterfaceRenderer = Nothing
            FpSpread.BorderCollapse = BorderCollapse.Collapse

            FpSpread.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            FpSpread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never

            ' The sheets stay in edit mode, so typing goes straight into the active cell.
            FpSpread.EditModePermanent = True

            FpSpread.HilightRows = 2
            FpSpread.HilightColumns = 2

            ' Header layout: rows 0–1 of columns 0–1 form the number and name header; row 0 of
            ' columns 2–5 holds the vertical labels; row 1 holds the maximum points, right-aligned
            ' for A, B and total and centred for attainment.
            FpSpread.CustomCellSetHeader(0, COL_MEIBONO, FIXED_ROWS - 1, COL_NAME, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                   FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Horizontal, True, _
                                   "ＭＳ ゴシック", 11, FontStyle.Regular)

            FpSpread.CustomCellSetHeader(0, COL_MONDAI_A, 0, COL_TOTATSU, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                   FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextTopDown, True, _
                                   "ＭＳ ゴシック", 11, FontStyle.Regular)

            FpSpread.CustomCellSetHeader(1, COL_MONDAI_A, 1, COL_TOTAL, FarPoint.Win.Spread.CellHorizontalAlignment.Right, _
                                   FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Horizontal, True, _
                                   "ＭＳ ゴシック", 11, FontStyle.Regular)

            FpSpread.CustomCellSetHeader(1, COL_TOTATSU, 1, COL_TOTATSU, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                       FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Horizontal, True, _
                                       "ＭＳ ゴシック", 11, FontStyle.Regular)

            '中見出し
            If _FX_GAKUTORE_SUBJECT.HaitenB <> -1 Then
                FpSpread.ActiveSheet.Cells(0, COL_MONDAI_A).Value = "Ａ問題"
                FpSpread.ActiveSheet.Cells(0, COL_MONDAI_B).Value = "Ｂ問題"
            Else
                FpSpread.ActiveSheet.Cells(0, COL_MONDAI_A).Value = "得　点"
                FpSpread.ActiveSheet.Cells(0, COL_MONDAI_B).Value = String.Empty
            End If

            '排点
            FpSpread.ActiveSheet.Cells(1, COL_MONDAI_A).Value = ComShare.clsUtil.gfncEmptyCnvInt(CInt(_FX_GAKUTORE_SUBJECT.HaitenA.ToString))
            FpSpread.ActiveSheet.Cells(1, COL_MONDAI_B).Value = ComShare.clsUtil.gfncEmptyCnvInt(CInt(_FX_GAKUTORE_SUBJECT.HaitenB.ToString))
            FpSpread.ActiveSheet.Cells(1, COL_TOTAL).Value = ComShare.clsUtil.gfncEmptyCnvInt(CInt(_FX_GAKUTORE_SUBJECT.HaitenGokei.ToString))

            '左側セル
            If i = 1 Then
                FpSpread.CustomCellSetText(FIXED_ROWS, COL_MEIBONO, FpSpread.ActiveSheet.RowCount - 1, COL_MEIBONO, FarPoint.Win.Spread.CellHorizontalAlignment.Right, _
                                        FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Horizontal, _
                                           False, False, "ＭＳ ゴシック", 11, FontStyle.Regular, ImeMode.Disable, True, False)

                FpSpread.CustomCellSetText(FIXED_ROWS, COL_NAME, FpSpread.ActiveSheet.RowCount - 1, COL_NAME, FarPoint.Win.Spread.CellHorizontalAlignment.Left, _
                                        FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Horizontal, _
                                           False, False, "ＭＳ ゴシック", 11, FontStyle.Regular, ImeMode.Disable, True, False)


                ' Score cells are set up with the problem's maximum points as their limit.
                FpSpread.CustomCellSetTokuten(FIXED_ROWS, COL_MONDAI_A, FpSpread.ActiveSheet.RowCount - 1, COL_MONDAI_A, "ＭＳ ゴシック", 11, FontStyle.Regular, _
                                        True, False, _FX_GAKUTORE_SUBJECT.HaitenA, True, ComSpread.CustomTokutenCellType.得点メッセージタイプ.なし)
                FpSpread.CustomCellSetTokuten(FIXED_ROWS, COL_MONDAI_B, FpSpread.ActiveSheet.RowCount - 1, COL_MONDAI_B, "ＭＳ ゴシック", 11, FontStyle.Regular, _
                                        True, False, _FX_GAKUTORE_SUBJECT.HaitenB, True, ComSpread.CustomTokutenCellType.得点メッセージタイプ.なし)

                ' Pupil tags, values and colours from the previous class are wiped so that only
                ' rows SetJidoInfo fills count as pupils.
                FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, FpSpread.ActiveSheet.RowCount - 1, COL_MEIBONO).Tag = Nothing

                FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, FpSpread.ActiveSheet.RowCount - 1, COL_TOTATSU).Value = String.Empty
                FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, FpSpread.ActiveSheet.RowCount - 1, COL_TOTATSU).BackColor = Nothing

                ' While sub-question entry is active, the score columns are shaded grey to show
                ' they cannot be edited here.
                If _Status = 1 Then
                    FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MONDAI_A, FpSpread.ActiveSheet.RowCount - 1, COL_TOTATSU).BackColor = CLR_SYO
                End If
            Else
                FpSpread.CustomCellSetText(FIXED_ROWS, COL_MEIBONO, FpSpread.ActiveSheet.RowCount - 2, COL_MEIBONO, FarPoint.Win.Spread.CellHorizontalAlignment.Right, _
                                        FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Horizontal, _
                                           False, False, "ＭＳ ゴシック", 11, FontStyle.Regular, ImeMode.Disable, True, False)

                FpSpread.CustomCellSetText(FIXED_ROWS, COL_NAME, FpSpread.ActiveSheet.RowCount - 2, COL_NAME, FarPoint.Win.Spread.CellHorizontalAlignment.Left, _
                                        FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Horizontal, _
                                           False, False, "ＭＳ ゴシック", 11, FontStyle.Regular, ImeMode.Disable, True, False)


                FpSpread.CustomCellSetTokuten(FIXED_ROWS, COL_MONDAI_A, FpSpread.ActiveSheet.RowCount - 2, COL_MONDAI_A, "ＭＳ ゴシック", 11, FontStyle.Regular, _
                                        True, False, _FX_GAKUTORE_SUBJECT.HaitenA, True, ComSpread.CustomTokutenCellType.得点メッセージタイプ.なし)
                FpSpread.CustomCellSetTokuten(FIXED_ROWS, COL_MONDAI_B, FpSpread.ActiveSheet.RowCount - 2, COL_MONDAI_B, "ＭＳ ゴシック", 11, FontStyle.Regular, _
                                        True, False, _FX_GAKUTORE_SUBJECT.HaitenB, True, ComSpread.CustomTokutenCellType.得点メッセージタイプ.なし)

                FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, FpSpread.ActiveSheet.RowCount - 2, COL_MEIBONO).Tag = Nothing

                FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, FpSpread.ActiveSheet.RowCount - 2, COL_TOTATSU).Value = String.Empty
                FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, FpSpread.ActiveSheet.RowCount - 2, COL_TOTATSU).BackColor = Nothing

                If _Status = 1 Then
                    FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MONDAI_A, FpSpread.ActiveSheet.RowCount - 2, COL_TOTATSU).BackColor = CLR_SYO
                End If
            End If

            ' Every A and B cell is locked and taken out of the tab order, including FpSpread2's
            ' averages row. SetJidoInfo then unlocks only the pupil rows of existing problems.
            FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MONDAI_A, FpSpread.ActiveSheet.RowCount - 1, COL_MONDAI_B).Locked = True
            FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MONDAI_A, FpSpread.ActiveSheet.RowCount - 1, COL_MONDAI_B).TabStop = False

        Next

    End Sub
#End Region

#Region "漢点情報のセット"
    '*****************************************************************************
    '[機能]   漢点情報のセット
    ' 
    '*****************************************************************************
    Private Sub SetTenkeyKantenInfo()

        ' Does nothing when no tenkey is open, so ProcSearch and OnTenkeyButton can both call it.
        If _ComTenkey Is Nothing Then Exit Sub

        '漢点のクリア
        _ComTenkey.KantenInfo.Clear()
        _ComTenkey.KantenInfo.Add(Nothing)
        _ComTenkey.KantenInfo.Add(Nothing)
        _ComTenkey.KantenInfo.Add(Nothing)
        _ComTenkey.KantenInfo.Add(Nothing)
        _ComTenkey.KantenInfo.Add(Nothing)
        _ComTenkey.KantenInfo.Add(Nothing)

        Dim tenkeykanten1 As New TenkeyKanten()
        Dim tenkeykanten2 As New TenkeyKanten()

        '観点1列目
        tenkeykanten1.KantenCd = 1
        ' The names are read from header row 0 of FpSpread1, so this must run after ResetSpread
        ' has written the labels. KantenCd 1 and 2 match the cell tags set in SetJidoInfo.
        tenkeykanten1.KantenNm = CStr(FpSpread1.ActiveSpread.ActiveSheet.Cells(0, COL_MONDAI_A).Value)
        tenkeykanten1.Col = COL_MONDAI_A

        tenkeykanten2.KantenCd = 2
        tenkeykanten2.KantenNm = CStr(FpSpread1.ActiveSpread.ActiveSheet.Cells(0, COL_MONDAI_B).Value)
        tenkeykanten2.Col = COL_MONDAI_B

        _ComTenkey.KantenInfo.Item(0) = tenkeykanten1
        _ComTenkey.KantenInfo.Item(1) = tenkeykanten2

    End Sub
#End Region

#Region "テンキーを閉じる"
    '*****************************************************************************
    '機能：テンキーを閉じる
    '*****************************************************************************
    Private Sub CloseTenkey()

        'テンキーを閉じる
        If _ComTenkey IsNot Nothing Then
            ' Close raises FormClosed, which already disposes the dialog and clears the field.
            ' Clearing it here as well keeps the field Nothing for the code that follows.
            _ComTenkey.Close()
            _ComTenkey = Nothing
        End If

    End Sub
#End Region

#Region "印刷処理"
    '*****************************************************************************
    '機能  ：印刷処理
    '
    '引数  ：
    '        なし
    '*****************************************************************************
    Private Sub ProcPrint()
        'データの取得
        Using dataSource As DataTable = GetPrintData()
            ' ActiveReport2012バージョン
            Dim rpt As New R_GakuTore()
            ' The report gets the class data and the same master lists so it can look up maximum
            ' points and units itself.
            rpt.C_TCN = C_TCN
            rpt.C_CL = C_CL
            rpt.L_FX_GAKUTORE_SUBJECT = L_FX_GAKUTOFRE_SUBJECT
            rpt.L_FX_TANGEN_GAKUTORE = L_FX_TANGEN_GAKUTORE
            rpt.CLR_ALT = CLR_ALT
            rpt.DataSource = dataSource
            Using viewer As New ComViewer()
                viewer.Title = Me.Title + Me.SubTitle
                viewer.Report = rpt
                ' The preview is modal, and the data table is disposed when it closes.
                viewer.ShowDialog(GetWindow())
            End Using
        End Using

    End Sub
#End Region

#Region "印刷データの取得"
    '*****************************************************************************
    '[機能]  印刷データの取得
    '
    '[引数]  なし
    '
    '[戻値]  
    '*****************************************************************************
    Private Function GetPrintData() As DataTable
        'データテーブルのカラム及び型定義
        Dim prtData As New DataTable

        ' Every column is typed String so the same column can hold a number or "欠". "intSyuseki"
        ' holds the name-list number.
        prtData.Columns.Add("strClass", Type.GetType("System.String"))          'クラス
        prtData.Columns.Add("intSyuseki", Type.GetType("System.String"))         '名簿番号
        prtData.Columns.Add("strName", Type.GetType("System.String"))           '名前漢字

        'プリントデータ変数
        Dim jdGAKUTORE As JD_GAKUTORE
        Dim clInfo As CL_INFO

        ' Column names carry the field and a subject index: "intTokuten1j" is problem A and
        ' "intTokuten2j" is problem B of subject j. For example, "intTokuten23" is problem B of
        ' the third subject. Index 9 is used for the all-subject figures.
        For intColCnt As Integer = 1 To 4
            prtData.Columns.Add("intTokuten1" & intColCnt.ToString, Type.GetType("System.String"))
            prtData.Columns.Add("intTokuten2" & intColCnt.ToString, Type.GetType("System.String"))
            prtData.Columns.Add("intGoukei" & intColCnt.ToString, Type.GetType("System.String"))
            prtData.Columns.Add("strTotatsu" & intColCnt.ToString, Type.GetType("System.String"))
        Next

        'その他
        prtData.Columns.Add("intTokuten19", Type.GetType("System.String"))
        prtData.Columns.Add("intTokuten29", Type.GetType("System.String"))
        prtData.Columns.Add("intGoukei9", Type.GetType("System.String"))
        prtData.Columns.Add("strTotatsu9", Type.GetType("System.String"))

        ' The class title comes from the class selected in the combo.
        clInfo = C_CL.L_CL_INFO.FindData(cmbClass.SelectedValue)

        Dim dataRow As DataRow
        Dim i As Integer
        Dim intStarCnt As Integer = 0
        Dim intEndCnt As Integer = C_CL.L_JD_BASE.LIST.Count - 1
        Dim intStepCnt As Integer = 1

        ' Pupils are emitted in the order of L_JD_BASE.LIST, and walked from the end when reverse
        ' order is selected.
        If rdbOrder2.Checked Then
            intStarCnt = C_CL.L_JD_BASE.LIST.Count - 1
            intEndCnt = 0
            intStepCnt = -1
        End If

        For i = intStarCnt To intEndCnt Step intStepCnt

            Dim jidobase As JD_BASE = C_CL.L_JD_BASE.LIST(i)

            dataRow = prtData.NewRow

            dataRow("intSyuseki") = jidobase.MeiboNo
            dataRow("strName") = jidobase.Name

            dataRow("strClass") = String.Format("{0} 年 {1} 組", clInfo.Nen.ToString, clInfo.Kumi)

            '小学校用点数
            Dim aryPrintSubjects() As Integer = { _
             CInt(clsCst.教科コード.国語科.ToID()), _
             CInt(clsCst.教科コード.算数科.ToID()), _
             CInt(clsCst.教科コード.生活科.ToID()), _
             CInt(clsCst.教科コード.音楽科.ToID()) _
            }

            ' Subject index j+1 follows this array: 1 国語科, 2 算数科, 3 生活科, 4 音楽科. Each subject uses
            ' its own unit for the current year and grade and its own sub-question status to find
            ' the pupil's record.
            For j As Integer = 0 To 3

                Dim fxGAKUTORE_TANGEN As FX_TANGEN_GAKUTORE
                Dim gakutore_syousetsu As TC_SYOSETSU_GAKUTORE
                Dim fxGAKUTORE_SUBJECT_J As FX_GAKUTORE_SUBJECT


                fxGAKUTORE_TANGEN = L_FX_TANGEN_GAKUTORE.FindData(G_Nendo, G_Nen, aryPrintSubjects(j))
                gakutore_syousetsu = C_TCN.L_TC_SYOSETSU_GAKUTORE.FindData(aryPrintSubjects(j), fxGAKUTORE_TANGEN.TangenCd)
                fxGAKUTORE_SUBJECT_J = L_FX_GAKUTOFRE_SUBJECT.FindData(aryPrintSubjects(j))


                jdGAKUTORE = C_CL.L_JD_GAKUTORE.FindData(jidobase.JidoId, aryPrintSubjects(j), fxGAKUTORE_TANGEN.TangenCd, gakutore_syousetsu.Status)


                ' An absent pupil gets "欠" in all four columns of that subject, as on screen.
                If jdGAKUTORE.Ketsu <> 1 Then
                    dataRow("intTokuten1" & (j + 1).ToString) = ComShare.clsUtil.gfncEmptyCnvInt(jdGAKUTORE.TokutenA)
                    dataRow("intTokuten2" & (j + 1).ToString) = ComShare.clsUtil.gfncEmptyCnvInt(jdGAKUTORE.TokutenB)
                    dataRow("intGoukei" & (j + 1).ToString) = ComShare.clsUtil.gfncEmptyCnvInt(jdGAKUTORE.Goukei)
                    dataRow("strTotatsu" & (j + 1).ToString) = ComShare.clsUtil.gfncEmptyCnvInt(jdGAKUTORE.Totatsu)
                Else
                    dataRow("intTokuten1" & (j + 1).ToString) = TEXT_欠席
                    dataRow("intTokuten2" & (j + 1).ToString) = TEXT_欠席
                    dataRow("intGoukei" & (j + 1).ToString) = TEXT_欠席
                    dataRow("strTotatsu" & (j + 1).ToString) = TEXT_欠席
                End If
            Next

            Dim intTokuten29 As Integer
            Dim intTokuten39 As Integer
            Dim intGoukei9 As Integer
            Dim intTotatsu9 As Integer

            ' The per-pupil overload of GetAllSubject fills the all-subject figures. Its first two
            ' outputs are written to the columns "intTokuten19" and "intTokuten29".
            C_CL.L_JD_GAKUTORE.GetAllSubject(C_TCN, L_FX_TANGEN_GAKUTORE, L_FX_GAKUTOFRE_SUBJECT, jidobase.JidoId, _
                                             intTokuten29, intTokuten39, intGoukei9, intTotatsu9)


            dataRow("intTokuten19") = ComShare.clsUtil.gfncEmptyCnvInt(intTokuten29)
            dataRow("intTokuten29") = ComShare.clsUtil.gfncEmptyCnvInt(intTokuten39)
            dataRow("intGoukei9") = ComShare.clsUtil.gfncEmptyCnvInt(intGoukei9)
            dataRow("strTotatsu9") = ComShare.clsUtil.gfncEmptyCnvInt(intTotatsu9)

            prtData.Rows.Add(dataRow)

        Next i

        Return prtData
    End Function
#End Region

#Region "エクセル出力処理"
    '*****************************************************************************
    '機能：エクセル出力処理
    '引数：
    '         なし
    '戻値：なし
    '*****************************************************************************
    Private Sub ProcExcel()

        ' Data rows start at template row 6. Template rows up to 50 exist, and those left unused
        ' are deleted after the data is written.
        Const TPL_FIRST_INDEX As Integer = 6
        Const TPL_LAST_INDEX As Integer = 50

        'ファイル名生成
        Dim exclFileName As String = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"
        Dim exclSaveFile As String = exclFileName & EXL_SAVE_FILE
        Dim fname As String = ComShare.clsUtil.ExcelSaveFileDialog(Me, EXL_TMP_FILE, exclSaveFile)
        If String.IsNullOrEmpty(fname) Then
            Return
        End If

        '戻り値取得
        Using dataSourceTable As DataTable = GetPrintData()
            ' A class with no pupils produces no workbook and no completion message.
            If dataSourceTable.Rows.Count = 0 Then
                Exit Sub
            End If
            XlsCreator1.OpenBook(fname, String.Empty)

            'タイトル
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 5)).Value = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"

            '日付
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 22)).Value = "出力日：" & Date.Now.ToString("yyyy/MM/dd")
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 22)).Attr.HorizontalAlignment = ExcelCreator.HorizontalAlignment.Right

            ' This order fixes the header blocks: subject i fills columns i*4+3 to i*4+6. That
            ' gives 国語 3–6, 社会 7–10, 算数 11–14 and 理科 15–18, and columns 19–22 hold the all-subject
            ' totals.
            Dim aryPrintSubjects() As Integer = { _
             CInt(clsCst.教科コード.国語科.ToID()), _
             CInt(clsCst.教科コード.生活科.ToID()), _
             CInt(clsCst.教科コード.算数科.ToID()), _
             CInt(clsCst.教科コード.音楽科.ToID()) _
            }
            Dim blnMondaiB As Boolean = False

            Dim intTotatsuGoukei As Integer
            Dim intJinsuGoukei As Integer
            Dim intKetsujiGoukei As Integer
            Dim intTotatsuHeikin As Integer
            Dim intMondaiAHeikin As Integer
            Dim intMondaiBHeikin As Integer
            Dim intGoukeiHeikin As Integer
            Dim intJinsu As Integer

            ' For each subject block: row 4 gets the maximum points for A and B and the head
            ' count, or blanks when GetSubjectAverage returns -1 for the head count. Row 5 gets
            ' the four averages.
            For i As Integer = 0 To 3

                Dim fxGAKUTORE_TANGEN As FX_TANGEN_GAKUTORE
                Dim fxGAKUTORE_SUBJECT_J As FX_GAKUTORE_SUBJECT


                fxGAKUTORE_TANGEN = L_FX_TANGEN_GAKUTORE.FindData(G_Nendo, G_Nen, aryPrintSubjects(i))
                fxGAKUTORE_SUBJECT_J = L_FX_GAKUTOFRE_SUBJECT.FindData(aryPrintSubjects(i))

                C_CL.L_JD_GAKUTORE.GetSubjectAverage(C_TCN, L_FX_TANGEN_GAKUTORE, fxGAKUTORE_SUBJECT_J, aryPrintSubjects(i), _
                                                       intTotatsuGoukei, intJinsuGoukei, intKetsujiGoukei, intTotatsuHeikin, _
                                                       intMondaiAHeikin, intMondaiBHeikin, intGoukeiHeikin, intJinsu)

                If intJinsu <> -1 Then
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(4, i * 4 + 3)).Value = ComShare.clsUtil.gfncEmptyCnvInt(fxGAKUTORE_SUBJECT_J.HaitenA)
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(4, i * 4 + 4)).Value = ComShare.clsUtil.gfncEmptyCnvInt(fxGAKUTORE_SUBJECT_J.HaitenB)
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(4, i * 4 + 5)).Value = intJinsu
                Else
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(4, i * 4 + 3)).Value = String.Empty
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(4, i * 4 + 4)).Value = String.Empty
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(4, i * 4 + 5)).Value = String.Empty
                End If

                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(5, i * 4 + 3)).Value = ComShare.clsUtil.gfncEmptyCnvInt(intMondaiAHeikin)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(5, i * 4 + 4)).Value = ComShare.clsUtil.gfncEmptyCnvInt(intMondaiBHeikin)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(5, i * 4 + 5)).Value = ComShare.clsUtil.gfncEmptyCnvInt(intGoukeiHeikin)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(5, i * 4 + 6)).Value = ComShare.clsUtil.gfncEmptyCnvInt(intTotatsuHeikin)

                ' A subject without a B problem is relabelled "得点" with a blank B heading.
                ' blnMondaiB becomes True when any subject has a B problem.
                If fxGAKUTORE_SUBJECT_J.HaitenB = -1 Then '得点の場合

                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, i * 4 + 3)).Value = "得点"

                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, i * 4 + 4)).Value = String.Empty
                Else
                    blnMondaiB = True
                End If
            Next

            '合計
            Dim intHaitenAKei As Integer
            Dim intHaitenBKei As Integer

            '全観点・全科目の平均を取得
            C_CL.L_JD_GAKUTORE.GetAllSubject(C_TCN, L_FX_TANGEN_GAKUTORE, L_FX_GAKUTOFRE_SUBJECT, intTotatsuGoukei, intJinsuGoukei, intKetsujiGoukei, intTotatsuHeikin, _
                                              intMondaiAHeikin, intMondaiBHeikin, intGoukeiHeikin, intHaitenAKei, intHaitenBKei, intJinsu)


            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(4, 19)).Value = ComShare.clsUtil.gfncEmptyCnvInt(intHaitenAKei)
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(4, 20)).Value = ComShare.clsUtil.gfncEmptyCnvInt(intHaitenBKei)
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(4, 21)).Value = ComShare.clsUtil.gfncEmptyCnvInt(intJinsu)
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(5, 19)).Value = ComShare.clsUtil.gfncEmptyCnvInt(intMondaiAHeikin)
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(5, 20)).Value = ComShare.clsUtil.gfncEmptyCnvInt(intMondaiBHeikin)
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(5, 21)).Value = ComShare.clsUtil.gfncEmptyCnvInt(intGoukeiHeikin)
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(5, 22)).Value = ComShare.clsUtil.gfncEmptyCnvInt(intTotatsuHeikin)

            ' The totals block is relabelled "得点" only when none of the four subjects has a B
            ' problem.
            If Not blnMondaiB = True Then
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, 19)).Value = "得点"
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, 20)).Value = String.Empty
            End If

            '-----------------------
            'データ部
            '-----------------------

            Dim rowindex As Integer = TPL_FIRST_INDEX
            ' One sheet row per data row, starting at row 6, in the order GetPrintData produced.
            ' Column 1 holds the number and column 2 the name.
            For Each row As DataRow In dataSourceTable.Rows
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(rowindex, 1)).Value = row("intSyuseki")
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(rowindex, 2)).Value = row("strName")

                Dim colIndex As Integer
                ' GetPrintData numbers the subjects 国語, 算数, 社会, 理科 as 1 to 4, which differs from
                ' the header order above. This table sends 算数 (2) to column 11 and 社会 (3) to
                ' column 7, so each subject's data lands under its own header block. If either
                ' subject order changes, this table must change with it.
                For j As Integer = 1 To 4

                    ' For example, j = 3 is 生活科 in GetPrintData, and it lands at columns 7–10, the
                    ' block the header loop gave 生活科 at i = 1 (1*4+3 = 7).
                    Select Case j
                        Case 1
                            colIndex = 3
                        Case 2
                            colIndex = 11
                        Case 3
                            colIndex = 7
                        Case 4
                            colIndex = 15
                    End Select

                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(rowindex, colIndex)).Value = row("intTokuten1" & j.ToString)
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(rowindex, colIndex + 1)).Value = row("intTokuten2" & j.ToString)
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(rowindex, colIndex + 2)).Value = row("intGoukei" & j.ToString)
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(rowindex, colIndex + 3)).Value = row("strTotatsu" & j.ToString)

                Next


                ' The all-subject columns 19–22 take the index-9 fields.
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(rowindex, 19)).Value = row("intTokuten19")
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(rowindex, 20)).Value = row("intTokuten29")
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(rowindex, 21)).Value = row("intGoukei9")
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(rowindex, 22)).Value = row("strTotatsu9")

                'Append the border
                If (rowindex - 5) Mod 5 = 0 Then
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(rowindex, 1, rowindex, 22)).Attr.LineBottom(ExcelCreator.BorderStyle.Medium, ExcelCreator.xlColor.Blue)
                End If

                rowindex = rowindex + 1
            Next


            '行の削除
            XlsCreator1.RowDelete(rowindex - 1, TPL_LAST_INDEX - rowindex + 1)
            'Append the border
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(rowindex, 1, rowindex, 22)).Attr.LineTop(ExcelCreator.BorderStyle.Medium, ExcelCreator.xlColor.Blue)

            XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"

            ' CloseBook(True) writes the workbook; message 16 then reports completion.
            XlsCreator1.CloseBook(True)
        End Using

        '終了メッセージの表示
        ShowMessage(Me, 16)

    End Sub
#End Region

#Region "処理実行(終了処理)"
    '*********************************************************************
    '[機能]  処理実行(終了処理)
    '[戻値]  True:終了処理成功、False:終了処理失敗
    '*********************************************************************
    Private Function ProcExecute() As Boolean

        '終了処理をする場合、必ずTrueを返す

        Try
            ' Scores and the saved cursor setting are committed in one transaction, so neither is
            ' stored without the other.
            G_DB.Connect()

            Try
                G_DB.BeginTransaction()

                '学力調査のデータを更新
                C_CL.L_JD_GAKUTORE.updateD_GAKUTORE()

                '帳票パラメータのセット(共通情報)
                Dim tcPRINT_DEFAULT As TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()

                '帳票パラメータの更新
                G_TC.L_TC_PRINT_DEFAULT.SetData(tcPRINT_DEFAULT)
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                G_DB.Commit()

                ' True is returned only after commit. On an error the transaction is rolled back
                ' and the exception rethrown, and the Finally closes the connection on both paths.
                Return True

            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try

    End Function
#End Region

#Region "帳票パラメータのセット"
    '*********************************************************************
    '[機能]  帳票パラメータのセット
    '
    '[引数]  なし
    '
    '[戻値]  なし
    '
    '*********************************************************************
    Private Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT

        ' Works on the print-default row stored under this form's name, the same key
        ' ModuleInitialize reads. Teacher and title are set on each save.
        Dim tcPRINT_DEFAULT As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)


        '共通情報
        tcPRINT_DEFAULT.TeacherId = G_TeacherId
        tcPRINT_DEFAULT.Title = Me.Name

        'パラメータ
        Select Case True
            ' S01 records the Enter direction as "1" (right) or "2" (down). If neither button is
            ' checked, the old value is kept.
            Case rdbCursor1.Checked
                tcPRINT_DEFAULT.S01 = "1"
            Case rdbCursor2.Checked
                tcPRINT_DEFAULT.S01 = "2"
        End Select

        Return tcPRINT_DEFAULT

    End Function
#End Region

#End Region

#Region "Override"

    '*********************************************************************
    '[機能]  テンキーが閉じられた後,クリアされるため保持する
    '
    '[引数]  なし
    '
    '[戻値]  
    '
    '*********************************************************************
    Protected Overrides Function GetTenkey() As Form
        ' Returns Nothing when no tenkey is open.
        Return _ComTenkey
    End Function

#End Region

End Class
