' Runs a score entry screen where each student row holds a score and an evaluation for up to four
' viewpoints, plus a COL_HYOTEI value, split across two linked spreads. ProcSearch rebuilds the
' grids in a fixed order: ResetSpread clears and locks them, SetJidoInfo places students and
' viewpoint headers, SetTokutenInfo attaches records and draws them, and SetClassAverage fills the
' last row of FpSpread2. Cell tags carry the shared state: the COL_MEIBONO tag holds the JD_BASE,
' each score cell tag holds its viewpoint code as text, and each evaluation cell tag and the
' COL_HYOTEI tag hold JD_CRT records. Every edit event follows the same path: SetTokutenToClass
' copies the row into its records, SetJidoTokuten redraws the row from them, and SetClassAverage
' recomputes the averages. UpdateJD_CRT and ProcExecute then write the records and the display
' flag to the database in one transaction.
Option Explicit On

Imports ComDB.DBGlobal
Imports ComShare.GL.clsGlobal
Imports ComDialog
Imports ComSpread
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports System.ComponentModel

''' <summary>
''' The Overrides members are the hooks through which the inherited form hands control to this
''' screen; the rest are private handlers and helpers that work on FpSpread1, FpSpread2 and C_CL.
''' </summary>
Public Class F_Crt

#Region "member"
    ''' <summary>
    ''' Row 0 holds the viewpoint names and row 1 holds MANTEN, so student rows start at index
    ''' FIXED_ROWS (2) on both spreads.
    ''' </summary>
    Private ReadOnly FIXED_ROWS As Integer = 2, FIXED_COLS As Integer = 2
    ''' <summary>
    ''' Each viewpoint uses a score column followed by its evaluation column, so viewpoint i (0 to
    ''' 3) sits at COL_TOKUTEN1 + 2 * i and COL_HYOUKA1 + 2 * i; for example, i = 3 gives columns 8
    ''' and 9.
    ''' </summary>
    Private ReadOnly COL_MEIBONO As Integer = 0, COL_NAME As Integer = 1, _
                     COL_TOKUTEN1 As Integer = 2, COL_HYOUKA1 As Integer = 3, _
                     COL_TOKUTEN2 As Integer = 4, COL_HYOUKA2 As Integer = 5, _
                     COL_TOKUTEN3 As Integer = 6, COL_HYOUKA3 As Integer = 7, _
                     COL_TOKUTEN4 As Integer = 8, COL_HYOUKA4 As Integer = 9, _
                     COL_TOTAL As Integer = 10, COL_HYOTEI As Integer = 11, COL_JIDOID As Integer = 12
    ''' <summary>
    ''' Written into header row 1 above every used score column, and passed as the limit to the
    ''' score cell types in ResetSpread.
    ''' </summary>
    Private ReadOnly MANTEN As Integer = 100
    ''' <summary>
    ''' This text marks an absent score. Handlers compare the active cell's text with it to choose
    ''' Ketsu 1 or 0, and SetJidoTokuten writes it into the score and COL_TOTAL cells of absent
    ''' rows.
    ''' </summary>
    Private ReadOnly TEXT_欠席 As String = "欠"

    Private ReadOnly CLR_HED As Color = ComShare.CS.clsCst.Color_強調ベース_2
    Private ReadOnly CLR_ALT As Color = ComShare.CS.clsCst.Color_通常ベース_2
    Private ReadOnly CLR_SYO As Color = Color.FromArgb(225, 225, 225)
    Private ReadOnly CLR_TEN As Color = Color.FromArgb(225, 225, 225)
    Private ReadOnly CLR_CUR As Color = Color.FromArgb(255, 255, 128)

    ''' <summary>
    ''' Declared WithEvents so its FormClosed can be handled below. It is Nothing while no keypad is
    ''' open, and OnTenkeyButton only creates one when it is Nothing.
    ''' </summary>
    Private WithEvents _ComTenkey As ComDialog.ComTenkey
#End Region

#Region "フォーム閉じる時"
    ''' <summary>
    ''' Closing the keypad raises its own FormClosed, so the handler below then disposes it and
    ''' clears the field.
    ''' </summary>
    Private Sub F_Tokuten_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '終了時にテンキーも一緒に閉じる
        If _ComTenkey IsNot Nothing Then
            _ComTenkey.Close()
        End If

    End Sub
    '-------------------------------------------------------------------------------
    '   機能        : 閉じる前処理
    '
    '   返り値      : なし
    '
    '   機能説明    : 
    '
    '   備考        : 
    '-------------------------------------------------------------------------------
    Private Sub ComTenkeyTest_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles _ComTenkey.FormClosed
        ' Clearing the field after disposal lets the next OnTenkeyButton call create a fresh
        ' keypad instead of touching a disposed form.
        _ComTenkey.Dispose()
        _ComTenkey = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Writes the pending class records and the display flag before the subject changes; an
    ''' exception from the save propagates out of this hook rather than coming back as False.
    ''' </summary>
    Protected Overrides Function OnPreSubjectChanged() As Boolean
        If Not UpdateJD_CRT() Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Saves in the same way before the class data is reloaded, so edits in the current grid are
    ''' not lost.
    ''' </summary>
    Protected Overrides Function OnPreClassDataReload() As Boolean
        If Not UpdateJD_CRT() Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Builds and shows the keypad only once per opening. The fields are assigned before
    ''' SetTenkeyKantenInfo, which does nothing while _ComTenkey is Nothing, and focus goes back to
    ''' the grid so typing continues there.
    ''' </summary>
    Protected Overrides Sub OnTenkeyButton()
        If _ComTenkey Is Nothing Then
            _ComTenkey = New ComTenkey
            '親フォームの中心を取得して開く場所を指定する
            _ComTenkey.SetStartPosition(Me)
            _ComTenkey.P_CL = C_CL
            _ComTenkey.P_TC_TANGEN = Nothing
            _ComTenkey.OyaFpSpread1 = FpSpread1
            _ComTenkey.OyaFpSpread2 = FpSpread2
            _ComTenkey.Gengo = False
            _ComTenkey.JidoIdCol = COL_MEIBONO
            _ComTenkey.AllMaxFlg = False
            _ComTenkey.CRT = True
            SetTenkeyKantenInfo()
            _ComTenkey.Show(Me)
            FpSpread1.ActiveSpread.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Asks for confirmation, and answering No returns focus without changing anything.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.クリア確認) = Windows.Forms.DialogResult.No Then
            FpSpread1.ActiveSpread.Focus()
            Exit Sub
        End If
        '----------------------------------------------
        '   クリア
        '----------------------------------------------
        ClearUndoRedo()
        ' ClearUndoRedo runs first so an undo cannot write old values back over the cleared
        ' records. The records are then cleared in C_CL.L_JD_CRT for the current subject only.
        C_CL.L_JD_CRT.ClearTokuten(C_CL, G_SubjectCd)
        ' Redraws every row from the now cleared records and then recomputes the averages.
        SetTokutenInfo(False)
        SetClassAverage()
        FpSpread1.ActiveSpread.Focus()
    End Sub
    ''' <summary>
    ''' Closing saves everything, including the cursor direction setting; a database error
    ''' propagates out as an exception.
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean
        Return ProcExecute()
    End Function


    ''' <summary>
    ''' Both spreads always get the same Enter direction, so moving between the two halves of the
    ''' class behaves the same way.
    ''' </summary>
    Private Sub rdbCursor1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbCursor1.CheckedChanged
        If rdbCursor1.Checked Then
            Me.FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.セル右端
            Me.FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.セル右端
        Else
            Me.FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.ひとつ下へ
            Me.FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.ひとつ下へ
        End If
        FpSpread1.ActiveSpread.Focus()
    End Sub
    ''' <summary>
    ''' Runs when a cell on either spread loses focus and copies that row into the class records. An
    ''' empty evaluation or COL_HYOTEI cell on a row already marked absent is left alone, so leaving
    ''' it does not clear the absence.
    ''' </summary>
    Private Sub FpSpread_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpread1.LeaveCell, FpSpread2.LeaveCell
        Dim FpSpread As ComSpread.ComSpread = CType(sender, ComSpread.ComSpread)
        ' An active cell holding TEXT_欠席 writes the row with Ketsu 1; any other text writes it
        ' with Ketsu 0, after the absent-row check below.
        If FpSpread.ActiveSheet.ActiveCell.Text <> TEXT_欠席 Then
            If e.Column = COL_HYOUKA1 OrElse e.Column = COL_HYOUKA2 OrElse e.Column = COL_HYOUKA3 _
                OrElse e.Column = COL_HYOUKA4 OrElse e.Column = COL_HYOTEI Then
                Dim JD_CRT As ComClass.JD_CRT = CType(FpSpread.ActiveSheet.Cells(e.Row, e.Column).Tag, ComClass.JD_CRT)
                If JD_CRT IsNot Nothing Then
                    ' Only evaluation and COL_HYOTEI cells carry a JD_CRT tag. Score cell tags
                    ' hold a viewpoint code, so this check never applies to score columns.
                    If JD_CRT.Ketsu = 1 AndAlso String.IsNullOrEmpty(FpSpread.ActiveSheet.ActiveCell.Text) Then
                        Exit Sub
                    End If
                End If
            End If
            SetTokutenToClass(FpSpread, e.Row, 0)
        Else
            SetTokutenToClass(FpSpread, e.Row, 1)
        End If
        ' The row is redrawn from the records just written, so derived cells such as COL_TOTAL and
        ' the evaluation colours follow the new values; the average is then recomputed from all
        ' records.
        SetJidoTokuten(FpSpread, e.Row)
        SetClassAverage()
    End Sub
    ''' <summary>元に戻す・やり直しで書き戻したセルも、離れたときと同じく学級のデータへ書き、行と学級平均を出し直す</summary>
    Private Sub FpSpread1_CustomUndoRedo(intRow As Integer, intCol As Integer, strValue As String) Handles FpSpread1.CustomUndoRedo
        ' The event arguments repeat the row and column as both the old and the new cell, because
        ' the shared handler reads only e.Row and e.Column.
        FpSpread_LeaveCell(FpSpread1, New FarPoint.Win.Spread.LeaveCellEventArgs(Nothing, intRow, intCol, intRow, intCol))
    End Sub
    Private Sub FpSpread2_CustomUndoRedo(intRow As Integer, intCol As Integer, strValue As String) Handles FpSpread2.CustomUndoRedo
        FpSpread_LeaveCell(FpSpread2, New FarPoint.Win.Spread.LeaveCellEventArgs(Nothing, intRow, intCol, intRow, intCol))
    End Sub
    ''' <summary>
    ''' Performs the same row write as the leave handler, using the active cell as its position,
    ''' whenever the spread is validated.
    ''' </summary>
    Private Sub FpSpread_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles FpSpread1.Validating, FpSpread2.Validating
        Dim FpSpread As ComSpread.ComSpread = CType(sender, ComSpread.ComSpread)
        ' When the spread reports an invalid value, the cancel keeps focus in the grid and nothing
        ' is written to the records.
        If Not FpSpread.CheckValue Then
            e.Cancel = True
        Else
            Dim intRow As Integer = FpSpread.ActiveSheet.ActiveRowIndex
            Dim intCol As Integer = FpSpread.ActiveSheet.ActiveColumnIndex
            If FpSpread.ActiveSheet.ActiveCell.Text <> TEXT_欠席 Then
                If intCol = COL_HYOUKA1 OrElse intCol = COL_HYOUKA2 OrElse intCol = COL_HYOUKA3 _
                    OrElse intCol = COL_HYOUKA4 OrElse intCol = COL_HYOTEI Then
                    Dim JD_CRT As ComClass.JD_CRT = CType(FpSpread.ActiveSheet.Cells(intRow, intCol).Tag, ComClass.JD_CRT)
                    If JD_CRT IsNot Nothing Then
                        If JD_CRT.Ketsu = 1 AndAlso String.IsNullOrEmpty(FpSpread.ActiveSheet.ActiveCell.Text) Then
                            Exit Sub
                        End If
                    End If
                End If
                SetTokutenToClass(FpSpread, FpSpread.ActiveSheet.ActiveRowIndex, 0)
            Else
                SetTokutenToClass(FpSpread, FpSpread.ActiveSheet.ActiveRowIndex, 1)
            End If
            SetJidoTokuten(FpSpread, FpSpread.ActiveSheet.ActiveRowIndex)
            SetClassAverage()
            ' When the keypad is open, it is told the new scores so its display matches the grid.
            If _ComTenkey IsNot Nothing Then
                _ComTenkey.SetKantenTokuten(FpSpread)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Filling in full marks writes the row as not absent, then redraws the row, the average and
    ''' the keypad.
    ''' </summary>
    Private Sub FpSpread_CustomMantenSet(sender As Object, e As CustomCellEventArgs) Handles FpSpread1.CustomMantenSet, FpSpread2.CustomMantenSet
        Dim FpSpread As ComSpread.ComSpread = CType(sender, ComSpread.ComSpread)
        SetTokutenToClass(FpSpread, e.Row, 0)
        SetJidoTokuten(FpSpread, e.Row)
        SetClassAverage()
        If _ComTenkey IsNot Nothing Then
            _ComTenkey.SetKantenTokuten(FpSpread)
        End If
    End Sub
    ''' <summary>
    ''' Marking the row absent writes every used viewpoint and COL_HYOTEI with Ketsu 1, which clears
    ''' their scores and evaluations.
    ''' </summary>
    Private Sub FpSpread_CustomKessekiSet(ByVal sender As Object, ByVal e As CustomCellEventArgs) Handles FpSpread1.CustomKessekiSet, FpSpread2.CustomKessekiSet
        Dim FpSpread As ComSpread.ComSpread = CType(sender, ComSpread.ComSpread)
        SetTokutenToClass(FpSpread, e.Row, 1)
        SetJidoTokuten(FpSpread, e.Row)
        SetClassAverage()
        If _ComTenkey IsNot Nothing Then
            _ComTenkey.SetKantenTokuten(FpSpread)
        End If
    End Sub
    ''' <summary>
    ''' Removing the absent mark writes the row with Ketsu 0, so the scores are read back from the
    ''' cell text.
    ''' </summary>
    Private Sub FpSpread_CustomKessekiUnset(ByVal sender As Object, ByVal e As CustomCellEventArgs) Handles FpSpread1.CustomKessekiUnset, FpSpread2.CustomKessekiUnset
        Dim FpSpread As ComSpread.ComSpread = CType(sender, ComSpread.ComSpread)
        SetTokutenToClass(FpSpread, e.Row, 0)
        SetJidoTokuten(FpSpread, e.Row)
        SetClassAverage()
        If _ComTenkey IsNot Nothing Then
            _ComTenkey.SetKantenTokuten(FpSpread)
        End If
    End Sub
    ''' <summary>
    ''' Raised for each pasted row. The row is written and redrawn here, but the average waits for
    ''' PasteItemAfter, so a multi-row paste recomputes it only once.
    ''' </summary>
    Private Sub FpSpread_PasteItemExec(ByVal sender As Object, ByVal e As ComSpread.PasteItemExecEventArgs) Handles FpSpread1.PasteItemExec, FpSpread2.PasteItemExec
        Dim FpSpread As ComSpread.ComSpread = CType(sender, ComSpread.ComSpread)
        Dim intKetsu As Integer = 0
        If e.Kesseki Then
            intKetsu = 1
        End If
        SetTokutenToClass(FpSpread, e.PasteRow, intKetsu)
        SetJidoTokuten(FpSpread, e.PasteRow)
    End Sub
    Private Sub FpSpread_PasteItemAfter(ByVal sender As Object, ByVal e As ComSpread.PasteItemAfterEventArgs) Handles FpSpread1.PasteItemAfter, FpSpread2.PasteItemAfter
        SetClassAverage()
    End Sub
    ''' <summary>
    ''' Restores the Enter direction saved by SetTC_PRINT_DEFAULT. Any stored value other than "1"
    ''' or "2" leaves both radio buttons as they were.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        Dim TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        Select Case TC_PRINT_DEFAULT.S01
            Case "1" : rdbCursor1.Checked = True
            Case "2" : rdbCursor2.Checked = True
        End Select
    End Sub
    ''' <summary>
    ''' The call order matters here: each step relies on the cells and tags that the step before it
    ''' prepared.
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)
        ResetSpread()
        SetJidoInfo()
        SetTokutenInfo(True)
        SetClassAverage()
        Dim TC_FNC As ComTeacher.TC_FNC = G_TC.L_TC_FNC.FindData(G_TeacherId, G_Nen)
        ' The display check box mirrors the teacher's flag for the current subject. For subject
        ' codes not listed here it keeps its previous state.
        Select Case G_SubjectCd.ToString
            Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._1年国語) : chkHyoji.Checked = TC_FNC.Crt1Flg = 1
            Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._2年国語) : chkHyoji.Checked = TC_FNC.Crt2Flg = 1
            Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._3年国語) : chkHyoji.Checked = TC_FNC.Crt3Flg = 1
            Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._4年国語) : chkHyoji.Checked = TC_FNC.Crt4Flg = 1
        End Select
        ' Once the data is refilled, FpSpread1 is scrolled back to its top-left cell.
        Me.FpSpread1.CustomSetLeftTopCell(True)
        ' An open keypad is refreshed with the new subject's viewpoint names.
        If _ComTenkey IsNot Nothing Then
            SetTenkeyKantenInfo()
            _ComTenkey.Refresh(Nothing, False)
        End If
    End Sub
    ''' <summary>
    ''' Writes the viewpoint headers and places each student of the class on one of the two spreads.
    ''' It also tags and unlocks only the cells of the viewpoints the subject uses.
    ''' </summary>
    Private Sub SetJidoInfo()
        Dim arrKantenCd As Integer()
        ' The subject matching the _1年国語 code uses viewpoint codes 1 to 4; every other subject
        ' uses 1 to 3, leaving the fourth pair blank and locked.
        If G_SubjectCd.ToString = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._1年国語) Then
            arrKantenCd = New Integer() {1, 2, 3, 4}
        Else
            arrKantenCd = New Integer() {1, 2, 3}
        End If

        ' Both header rows are blanked first, so a fourth viewpoint name left from the previous
        ' subject does not remain on screen.
        FpSpread1.ActiveSheet.Cells(0, COL_TOKUTEN1, 1, COL_HYOUKA4).Value = String.Empty
        FpSpread2.ActiveSheet.Cells(0, COL_TOKUTEN1, 1, COL_HYOUKA4).Value = String.Empty
        For i As Integer = 0 To arrKantenCd.Length - 1
            Dim SY_KANTEN As ComSys.SY_KANTEN = G_SY.L_SY_KANTEN.FindData(G_SubjectCd, arrKantenCd(i))
            FpSpread1.ActiveSheet.Cells(0, COL_TOKUTEN1 + (i * 2)).Value = SY_KANTEN.KantenNm       'KANTENNM
            FpSpread2.ActiveSheet.Cells(0, COL_TOKUTEN1 + (i * 2)).Value = SY_KANTEN.KantenNm       'KANTENNM
            FpSpread1.ActiveSheet.Cells(1, COL_TOKUTEN1 + (i * 2)).Value = MANTEN
            FpSpread2.ActiveSheet.Cells(1, COL_TOKUTEN1 + (i * 2)).Value = MANTEN
            FpSpread1.ActiveSheet.Cells(0, COL_HYOUKA1 + (i * 2)).Value = "観点評価"
            FpSpread2.ActiveSheet.Cells(0, COL_HYOUKA1 + (i * 2)).Value = "観点評価"
        Next
        '--------------------------------------------------------------------------------
        '       クラスの生徒をスプレッドにセット
        '--------------------------------------------------------------------------------
        For i As Integer = 0 To C_CL.L_JD_BASE.LIST.Count - 1
            Dim JD_BASE As ComClass.JD_BASE = C_CL.L_JD_BASE.LIST(i)
            Dim SP As ComSpread.ComSpread
            Dim intRow As Integer
            ' Numbers 1 to 25 go to FpSpread1 and the rest to FpSpread2. For example, MeiboNo 1
            ' goes to row 1 + 2 - 1 = 2, and MeiboNo 26 goes to row 26 + 2 - 26 = 2, the first
            ' student row of FpSpread2.
            If JD_BASE.MeiboNo < 26 Then
                SP = GetFpSpread(1)
                intRow = JD_BASE.MeiboNo + FIXED_ROWS - 1
            Else
                SP = GetFpSpread(2)
                intRow = JD_BASE.MeiboNo + FIXED_ROWS - 26
            End If
            ' The JD_BASE tag is how every other method finds the student behind a row; rows
            ' without it are skipped by the write and redraw methods.
            SP.ActiveSheet.Cells(intRow, COL_MEIBONO).Tag = JD_BASE
            SP.ActiveSheet.Cells(intRow, COL_MEIBONO).Value = ComShare.clsUtil.gfncEmptyCnvInt(JD_BASE.MeiboNo.ToString)
            SP.ActiveSheet.Cells(intRow, COL_NAME).Value = JD_BASE.Name
            SP.ActiveSheet.Cells(intRow, COL_JIDOID).Value = JD_BASE.JidoId

            ' All four score tags are cleared first, so an unused viewpoint is recognised by its
            ' Nothing tag in SetTokutenInfo, SetJidoTokuten and SetTokutenToClass.
            For j As Integer = 0 To 3
                SP.ActiveSheet.Cells(intRow, COL_TOKUTEN1 + (j * 2)).Tag = Nothing
            Next
            ' Each used score cell stores its viewpoint code as text; SetTokutenToClass and
            ' SetTokutenInfo read it back with CInt to find or create the record.
            For j As Integer = 0 To arrKantenCd.Length - 1
                SP.ActiveSheet.Cells(intRow, COL_TOKUTEN1 + (j * 2)).Tag = arrKantenCd(j).ToString
                SP.ActiveSheet.Cells(intRow, COL_TOKUTEN1 + (j * 2)).Locked = False
                SP.ActiveSheet.Cells(intRow, COL_TOKUTEN1 + (j * 2)).TabStop = True
                SP.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (j * 2)).Locked = False
                SP.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (j * 2)).TabStop = True
            Next
            ' COL_HYOTEI is unlocked on every student row, whatever the number of viewpoints.
            SP.ActiveSheet.Cells(intRow, COL_HYOTEI).Locked = False
            SP.ActiveSheet.Cells(intRow, COL_HYOTEI).TabStop = True

            If JD_BASE.TenFlg = 1 Then
                SP.CustomSetTensyutu(intRow)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Attaches the existing JD_CRT records for each student row to the evaluation and COL_HYOTEI
    ''' cell tags, then draws the row. An unused viewpoint, or a record whose JidoId comes back
    ''' empty, leaves the tag Nothing.
    ''' </summary>
    Private Sub SetTokutenInfo(ByVal prmInitial As Boolean)
        Dim SP As ComSpread.ComSpread
        For ii As Integer = 1 To 2
            SP = GetFpSpread(ii)
            For intRow As Integer = FIXED_ROWS To SP.ActiveSheet.RowCount - 1
                Dim JD_BASE As ComClass.JD_BASE = CType(SP.ActiveSheet.Cells(intRow, COL_MEIBONO).Tag, ComClass.JD_BASE)
                If JD_BASE IsNot Nothing Then
                    For idx1 As Integer = 0 To 3
                        Dim JD_CRT As ComClass.JD_CRT
                        If SP.ActiveSheet.Cells(intRow, COL_TOKUTEN1 + (idx1 * 2)).Tag Is Nothing Then
                            SP.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (idx1 * 2)).Tag = Nothing
                        Else
                            Dim KantenCd As Integer = CInt(SP.ActiveSheet.Cells(intRow, COL_TOKUTEN1 + (idx1 * 2)).Tag)
                            ' An empty JidoId on the result is treated as no stored record, so
                            ' SetTokutenToClass will create one on the first edit.
                            JD_CRT = C_CL.L_JD_CRT.FindData(JD_BASE.JidoId, G_SubjectCd, KantenCd)
                            If Not String.IsNullOrEmpty(JD_CRT.JidoId) Then
                                SP.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (idx1 * 2)).Tag = JD_CRT
                            Else
                                SP.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (idx1 * 2)).Tag = Nothing
                            End If
                        End If
                    Next
                    ' Viewpoint code 9 is the record shown in COL_HYOTEI, looked up in the same
                    ' list as the viewpoint records.
                    Dim JD_CRT2 As ComClass.JD_CRT = C_CL.L_JD_CRT.FindData(JD_BASE.JidoId, G_SubjectCd, 9)
                    If Not String.IsNullOrEmpty(JD_CRT2.JidoId) Then
                        SP.ActiveSheet.Cells(intRow, COL_HYOTEI).Tag = JD_CRT2
                    Else
                        SP.ActiveSheet.Cells(intRow, COL_HYOTEI).Tag = Nothing
                    End If

                    SetJidoTokuten(SP, intRow)
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Draws one row from its tagged records. Each used viewpoint shows its score and evaluation,
    ''' or TEXT_欠席 when absent, and COL_TOTAL shows either the stored total or TEXT_欠席.
    ''' </summary>
    Private Sub SetJidoTokuten(ByVal FpSpread As ComSpread.ComSpread, ByVal intRow As Integer)
        Dim JD_BASE As ComClass.JD_BASE = CType(FpSpread.ActiveSheet.Cells(intRow, COL_MEIBONO).Tag, ComClass.JD_BASE)
        If JD_BASE Is Nothing Then Exit Sub
        Dim intKetsu As Integer = 0
        For idx1 As Integer = 0 To 3
            ' An unused viewpoint (no tag) is skipped, so it does not unlock an absent row.
            If FpSpread.ActiveSheet.Cells(intRow, COL_TOKUTEN1 + (idx1 * 2)).Tag Is Nothing Then Continue For
            Dim JD_CRT As ComClass.JD_CRT = CType(FpSpread.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (idx1 * 2)).Tag, ComClass.JD_CRT)
            If JD_CRT IsNot Nothing Then
                ' A present record shows its score and evaluation. Evaluation "A" is drawn in red,
                ' "B" in green, and anything else in black.
                If JD_CRT.Ketsu <> 1 Then
                    FpSpread.ActiveSheet.Cells(intRow, COL_TOKUTEN1 + (idx1 * 2)).Value = ComShare.clsUtil.gfncEmptyCnvInt(JD_CRT.Tokuten.ToString)
                    FpSpread.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (idx1 * 2)).Value = JD_CRT.Hyoka
                    Select Case JD_CRT.Hyoka
                        Case "A" : FpSpread.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (idx1 * 2)).ForeColor = Color.Red
                        Case "B" : FpSpread.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (idx1 * 2)).ForeColor = Color.Green
                        Case Else : FpSpread.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (idx1 * 2)).ForeColor = Color.Black
                    End Select
                    FpSpread.CustomSetHyokaKesseki(intRow, False)
                Else
                    FpSpread.ActiveSheet.Cells(intRow, COL_TOKUTEN1 + (idx1 * 2)).Value = TEXT_欠席
                    FpSpread.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (idx1 * 2)).Value = String.Empty
                    FpSpread.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (idx1 * 2)).ForeColor = Color.Black
                    FpSpread.CustomSetHyokaKesseki(intRow, True)
                    intKetsu = 1
                End If
            Else
                ' A used viewpoint that has no record yet is drawn blank.
                FpSpread.ActiveSheet.Cells(intRow, COL_TOKUTEN1 + (idx1 * 2)).Value = String.Empty
                FpSpread.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (idx1 * 2)).Value = String.Empty
                FpSpread.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (idx1 * 2)).ForeColor = Color.Black
                FpSpread.CustomSetHyokaKesseki(intRow, False)
            End If
        Next
        ' The total comes from C_CL.L_JD_CRT for the student and subject, not from the cell
        ' values, so it reflects only what SetTokutenToClass has already written.
        If intKetsu = 0 Then
            FpSpread.ActiveSheet.Cells(intRow, COL_TOTAL).Value = ComShare.clsUtil.gfncEmptyCnvInt(C_CL.L_JD_CRT.GetTotalTokuten(JD_BASE.JidoId, G_SubjectCd))
        Else
            FpSpread.ActiveSheet.Cells(intRow, COL_TOTAL).Value = TEXT_欠席
        End If

        ' COL_HYOTEI is drawn from its own tagged record and stays blank while there is none.
        Dim JD_CRT2 As ComClass.JD_CRT = CType(FpSpread.ActiveSheet.Cells(intRow, COL_HYOTEI).Tag, ComClass.JD_CRT)
        If JD_CRT2 IsNot Nothing Then
            FpSpread.ActiveSheet.Cells(intRow, COL_HYOTEI).Value = ComShare.clsUtil.gfncEmptyCnvInt(JD_CRT2.Tokuten)
        Else
            FpSpread.ActiveSheet.Cells(intRow, COL_HYOTEI).Value = String.Empty
        End If
    End Sub
    ''' <summary>
    ''' Copies one row from the cells into its JD_CRT records, creating any missing record. intKetsu
    ''' 1 marks every record of the row absent; 0 reads the values back from the cell text.
    ''' </summary>
    Private Sub SetTokutenToClass(ByVal FpSpread As FarPoint.Win.Spread.FpSpread, ByVal intRow As Integer, ByVal intKetsu As Integer)
        Dim JD_BASE As ComClass.JD_BASE = CType(FpSpread.ActiveSheet.Cells(intRow, COL_MEIBONO).Tag, ComClass.JD_BASE)
        If JD_BASE Is Nothing Then
            Exit Sub
        End If
        Dim JD_CRT As ComClass.JD_CRT
        For i As Integer = 0 To 3
            ' A score cell without a tag is a viewpoint the subject does not use: no record for it.
            If FpSpread.ActiveSheet.Cells(intRow, COL_TOKUTEN1 + (i * 2)).Tag Is Nothing Then Continue For
            JD_CRT = CType(FpSpread.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (i * 2)).Tag, ComClass.JD_CRT)
            ' A new record is registered in the class list and cached in the evaluation cell tag,
            ' so later calls for the same cell update that same object.
            If JD_CRT Is Nothing Then
                JD_CRT = New ComClass.JD_CRT
                JD_CRT.JidoId = JD_BASE.JidoId
                JD_CRT.SubjectCd = G_SubjectCd
                JD_CRT.KantenCd = CInt(FpSpread.ActiveSheet.Cells(intRow, COL_TOKUTEN1 + (i * 2)).Tag)
                C_CL.L_JD_CRT.SetData(JD_CRT)
                FpSpread.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (i * 2)).Tag = JD_CRT
            End If
            ' The absence flag applies to the whole row, not to one viewpoint.
            JD_CRT.Ketsu = intKetsu
            If JD_CRT.Ketsu <> 1 Then
                ' Blank score text, or text equal to TEXT_欠席, is stored as -1. For example, "85"
                ' is stored as 85, and a blank cell as -1.
                If Not String.IsNullOrEmpty(FpSpread.ActiveSheet.Cells(intRow, COL_TOKUTEN1 + (i * 2)).Text) _
                    AndAlso FpSpread.ActiveSheet.Cells(intRow, COL_TOKUTEN1 + (i * 2)).Text <> TEXT_欠席 Then
                    JD_CRT.Tokuten = CInt(FpSpread.ActiveSheet.Cells(intRow, COL_TOKUTEN1 + (i * 2)).Text)
                Else
                    JD_CRT.Tokuten = -1
                End If
                JD_CRT.Hyoka = FpSpread.ActiveSheet.Cells(intRow, COL_HYOUKA1 + (i * 2)).Text
            Else
                JD_CRT.Tokuten = -1
                JD_CRT.Hyoka = String.Empty
            End If
            ' A present record with score -1 and a blank evaluation gets DelFlg 1. An absent
            ' record keeps DelFlg 0, so its absence is still stored.
            If JD_CRT.Ketsu <> 1 AndAlso JD_CRT.Tokuten = -1 AndAlso String.IsNullOrEmpty(JD_CRT.Hyoka) Then
                JD_CRT.DelFlg = 1
            Else
                JD_CRT.DelFlg = 0
            End If
        Next

        ' The COL_HYOTEI record is created in the same way with viewpoint code 9. Unlike the
        ' viewpoint records, it gets DelFlg 0 even when its value is blank.
        JD_CRT = CType(FpSpread.ActiveSheet.Cells(intRow, COL_HYOTEI).Tag, ComClass.JD_CRT)
        If JD_CRT Is Nothing Then
            JD_CRT = New ComClass.JD_CRT
            JD_CRT.JidoId = JD_BASE.JidoId
            JD_CRT.SubjectCd = G_SubjectCd
            JD_CRT.KantenCd = 9
            C_CL.L_JD_CRT.SetData(JD_CRT)
            FpSpread.ActiveSheet.Cells(intRow, COL_HYOTEI).Tag = JD_CRT
        End If
        JD_CRT.Ketsu = intKetsu
        JD_CRT.DelFlg = 0
        If intKetsu <> 1 Then
            If Not String.IsNullOrEmpty(FpSpread.ActiveSheet.Cells(intRow, COL_HYOTEI).Text) _
                AndAlso FpSpread.ActiveSheet.Cells(intRow, COL_HYOTEI).Text <> TEXT_欠席 Then
                JD_CRT.Tokuten = CInt(FpSpread.ActiveSheet.Cells(intRow, COL_HYOTEI).Text)
            Else
                JD_CRT.Tokuten = -1
            End If
        Else
            JD_CRT.Tokuten = -1
        End If
    End Sub
    ''' <summary>
    ''' Saves the display flag and the class records inside one transaction. It returns True after
    ''' the commit; on any error it rolls back and rethrows, so callers get an exception instead of
    ''' False.
    ''' </summary>
    Private Function UpdateJD_CRT()
        UpdateJD_CRT = False
        ' The check box state must be copied into TC_FNC before updateM_SENSEI_FNC writes it.
        SetHaneiFlag()
        Try
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()
                '教科フラグ更新
                G_TC.L_TC_FNC.updateM_SENSEI_FNC()
                C_CL.L_JD_CRT.updateD_CRT()
                G_DB.Commit()
                UpdateJD_CRT = True
            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            ' The connection is closed on both the success and the error path.
            G_DB.DisConnect(True)
        End Try
    End Function
    ''' <summary>
    ''' Copies the display check box into the TC_FNC flag that belongs to the current subject code.
    ''' This changes only memory; the value is stored by the next UpdateJD_CRT or ProcExecute.
    ''' </summary>
    Private Sub SetHaneiFlag()
        Dim TC_FNC As ComTeacher.TC_FNC = G_TC.L_TC_FNC.FindData(G_TeacherId, G_Nen)
        Select Case G_SubjectCd.ToString
            Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._1年国語)
                If chkHyoji.Checked Then
                    TC_FNC.Crt1Flg = 1
                Else
                    TC_FNC.Crt1Flg = 0
                End If
            Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._2年国語)
                If chkHyoji.Checked Then
                    TC_FNC.Crt2Flg = 1
                Else
                    TC_FNC.Crt2Flg = 0
                End If
            Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._3年国語)
                If chkHyoji.Checked Then
                    TC_FNC.Crt3Flg = 1
                Else
                    TC_FNC.Crt3Flg = 0
                End If
            Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._4年国語)
                If chkHyoji.Checked Then
                    TC_FNC.Crt4Flg = 1
                Else
                    TC_FNC.Crt4Flg = 0
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Fills the last row of FpSpread2 with the per-viewpoint averages and the total that
    ''' GetSubjectAverage returns through its arguments for the current subject.
    ''' </summary>
    Private Sub SetClassAverage()
        Dim arrCrtTotal As Integer() = Nothing
        Dim Total As Integer = Nothing
        C_CL.L_JD_CRT.GetSubjectAverage(G_SubjectCd, arrCrtTotal, Total)
        For i As Integer = 0 To arrCrtTotal.Length - 1
            ' Entry i goes to score column COL_TOKUTEN1 + 2 * i, the same layout used for the
            ' viewpoints in the student rows.
            FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, COL_TOKUTEN1 + (i * 2)).Value = ComShare.clsUtil.gfncEmptyCnvInt(arrCrtTotal(i))
        Next
        FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, COL_TOTAL).Value = ComShare.clsUtil.gfncEmptyCnvInt(Total)
    End Sub
    ''' <summary>
    ''' Maps 1 to FpSpread1 and 2 to FpSpread2; any other value falls back to FpSpread1.
    ''' </summary>
    Private Function GetFpSpread(ByVal intCnt As Integer) As ComSpread.ComSpread
        Select Case intCnt
            Case 1 : Return Me.FpSpread1
            Case 2 : Return Me.FpSpread2
        End Select
        Return Me.FpSpread1
    End Function
    ''' <summary>
    ''' Links the two spreads and re-applies the cell types, clearing all student rows and locking
    ''' every data cell. SetJidoInfo must run afterwards to unlock the cells of real students.
    ''' </summary>
    Private Sub ResetSpread()
        ' Each spread is linked to the other, while pasting only flows from FpSpread1 into
        ' FpSpread2, so a paste of more rows than FpSpread1 holds can continue on the second half.
        Me.FpSpread1.PairSpread = Me.FpSpread2
        Me.FpSpread2.PairSpread = Me.FpSpread1

        Me.FpSpread1.PasteNextSpread = Me.FpSpread2
        Dim SP As ComSpread.ComSpread
        For ii As Integer = 1 To 2
            SP = GetFpSpread(ii)
            SP.FocusRenderer = New DefaultFocusIndicatorRenderer(0)
            SP.InterfaceRenderer = Nothing
            SP.BorderCollapse = BorderCollapse.Collapse
            SP.ColumnSplitBoxPolicy = SplitBoxPolicy.Never
            SP.RowSplitBoxPolicy = SplitBoxPolicy.Never
            SP.EditModePermanent = True
            SP.HilightRows = 2
            SP.HilightColumns = 2

            SP.CustomCellSetHeader(0, COL_MEIBONO, FIXED_ROWS - 1, COL_NAME, _
                                   CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, _
                                   "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular)

            ' Row 0 above the data columns uses vertical text for the viewpoint names; row 1 below
            ' it is right aligned for the MANTEN values.
            SP.CustomCellSetHeader(0, COL_TOKUTEN1, 0, COL_HYOTEI, _
                                   CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextTopDown, False, _
                                   "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular)
            SP.CustomCellSetHeader(1, COL_TOKUTEN1, 1, COL_HYOTEI, _
                                   CellHorizontalAlignment.Right, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, _
                                   "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular)


            ' FpSpread1 formats its cells down to its last row, while FpSpread2 stops one row
            ' short, so its last row, which SetClassAverage fills, keeps its own cell type.
            If ii = 1 Then
                SP.CustomCellSetText(FIXED_ROWS, COL_MEIBONO, SP.ActiveSheet.RowCount - 1, COL_MEIBONO, _
                                     CellHorizontalAlignment.Right, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, _
                                     False, False, "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)
                SP.CustomCellSetText(FIXED_ROWS, COL_NAME, SP.ActiveSheet.RowCount - 1, COL_NAME, _
                                     CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, _
                                     False, False, "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)
                SP.CustomCellSetTokuten(FIXED_ROWS, COL_TOKUTEN1, SP.ActiveSheet.RowCount - 1, COL_TOKUTEN1, _
                                        "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, MANTEN, True, CustomTokutenCellType.得点メッセージタイプ.通常)
                SP.CustomCellSetTokuten(FIXED_ROWS, COL_TOKUTEN2, SP.ActiveSheet.RowCount - 1, COL_TOKUTEN2, _
                                        "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, MANTEN, True, CustomTokutenCellType.得点メッセージタイプ.通常)
                SP.CustomCellSetTokuten(FIXED_ROWS, COL_TOKUTEN3, SP.ActiveSheet.RowCount - 1, COL_TOKUTEN3, _
                                        "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, MANTEN, True, CustomTokutenCellType.得点メッセージタイプ.通常)
                SP.CustomCellSetTokuten(FIXED_ROWS, COL_TOKUTEN4, SP.ActiveSheet.RowCount - 1, COL_TOKUTEN4, _
                                        "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, MANTEN, True, CustomTokutenCellType.得点メッセージタイプ.通常)
                SP.CustomCellSetHyoka(FIXED_ROWS, COL_HYOUKA1, SP.ActiveSheet.RowCount - 1, COL_HYOUKA1, _
                                            "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, False, True)
                SP.CustomCellSetHyoka(FIXED_ROWS, COL_HYOUKA2, SP.ActiveSheet.RowCount - 1, COL_HYOUKA2, _
                                            "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, False, True)
                SP.CustomCellSetHyoka(FIXED_ROWS, COL_HYOUKA3, SP.ActiveSheet.RowCount - 1, COL_HYOUKA3, _
                                            "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, False, True)
                SP.CustomCellSetHyoka(FIXED_ROWS, COL_HYOUKA4, SP.ActiveSheet.RowCount - 1, COL_HYOUKA4, _
                                            "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, False, True)
                SP.CustomCellSetHyotei(FIXED_ROWS, COL_HYOTEI, SP.ActiveSheet.RowCount - 1, COL_HYOTEI, _
                                            "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False)

                ' Clearing the JD_BASE tags marks every row as empty until SetJidoInfo places a
                ' student on it.
                SP.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, SP.ActiveSheet.RowCount - 1, COL_MEIBONO).Tag = Nothing
                SP.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, SP.ActiveSheet.RowCount - 1, COL_HYOTEI).Value = String.Empty
                SP.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, SP.ActiveSheet.RowCount - 1, COL_HYOTEI).BackColor = Color.Empty
            Else
                SP.CustomCellSetText(FIXED_ROWS, COL_MEIBONO, SP.ActiveSheet.RowCount - 2, COL_MEIBONO, _
                                     CellHorizontalAlignment.Right, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, _
                                     False, False, "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)
                SP.CustomCellSetText(FIXED_ROWS, COL_NAME, SP.ActiveSheet.RowCount - 2, COL_NAME, _
                                     CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, _
                                     False, False, "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, Windows.Forms.ImeMode.Disable, True, False)
                SP.CustomCellSetTokuten(FIXED_ROWS, COL_TOKUTEN1, SP.ActiveSheet.RowCount - 2, COL_TOKUTEN1, _
                                        "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, MANTEN, True, CustomTokutenCellType.得点メッセージタイプ.通常)
                SP.CustomCellSetTokuten(FIXED_ROWS, COL_TOKUTEN2, SP.ActiveSheet.RowCount - 2, COL_TOKUTEN2, _
                                        "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, MANTEN, True, CustomTokutenCellType.得点メッセージタイプ.通常)
                SP.CustomCellSetTokuten(FIXED_ROWS, COL_TOKUTEN3, SP.ActiveSheet.RowCount - 2, COL_TOKUTEN3, _
                                        "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, MANTEN, True, CustomTokutenCellType.得点メッセージタイプ.通常)
                SP.CustomCellSetTokuten(FIXED_ROWS, COL_TOKUTEN4, SP.ActiveSheet.RowCount - 2, COL_TOKUTEN4, _
                                        "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, MANTEN, True, CustomTokutenCellType.得点メッセージタイプ.通常)
                SP.CustomCellSetHyoka(FIXED_ROWS, COL_HYOUKA1, SP.ActiveSheet.RowCount - 2, COL_HYOUKA1, _
                                            "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, False, True)
                SP.CustomCellSetHyoka(FIXED_ROWS, COL_HYOUKA2, SP.ActiveSheet.RowCount - 2, COL_HYOUKA2, _
                                            "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, False, True)
                SP.CustomCellSetHyoka(FIXED_ROWS, COL_HYOUKA3, SP.ActiveSheet.RowCount - 2, COL_HYOUKA3, _
                                            "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, False, True)
                SP.CustomCellSetHyoka(FIXED_ROWS, COL_HYOUKA4, SP.ActiveSheet.RowCount - 2, COL_HYOUKA4, _
                                            "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False, False, True)
                SP.CustomCellSetHyotei(FIXED_ROWS, COL_HYOTEI, SP.ActiveSheet.RowCount - 2, COL_HYOTEI, _
                                            "ＭＳ ゴシック", 10.75!, Drawing.FontStyle.Regular, True, False)

                SP.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, SP.ActiveSheet.RowCount - 2, COL_MEIBONO).Tag = Nothing
                SP.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, SP.ActiveSheet.RowCount - 2, COL_HYOTEI).Value = String.Empty
                SP.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, SP.ActiveSheet.RowCount - 2, COL_HYOTEI).BackColor = Color.Empty
            End If
            '得点範囲は編集できない
            SP.ActiveSheet.Cells(FIXED_ROWS, COL_TOKUTEN1, SP.ActiveSheet.RowCount - 1, COL_HYOTEI).Locked = True
            ' Locking reaches the last row on both spreads, so the average row and rows without a
            ' student cannot be edited; SetJidoInfo unlocks cells only on student rows.
            SP.ActiveSheet.Cells(FIXED_ROWS, COL_TOKUTEN1, SP.ActiveSheet.RowCount - 1, COL_HYOTEI).TabStop = False
        Next
    End Sub

#Region "テンキー関連"
    ''' <summary>
    ''' Rebuilds the keypad's viewpoint list from header row 0 of FpSpread1. Four entries are added
    ''' even for a three-viewpoint subject, in which case the fourth name is the blank left by
    ''' SetJidoInfo.
    ''' </summary>
    Private Sub SetTenkeyKantenInfo()
        If _ComTenkey Is Nothing Then Exit Sub
        ' The list is cleared first, so the repeated calls from ProcSearch do not add duplicates.
        _ComTenkey.KantenInfo.Clear()
        Dim tk1 As New TenkeyKanten
        Dim tk2 As New TenkeyKanten
        Dim tk3 As New TenkeyKanten
        Dim tk4 As New TenkeyKanten
        tk1.KantenCd = 1
        tk1.KantenNm = CStr(FpSpread1.ActiveSpread.ActiveSheet.Cells(0, COL_TOKUTEN1).Value)
        tk1.Col = COL_TOKUTEN1
        tk2.KantenCd = 2
        tk2.KantenNm = CStr(FpSpread1.ActiveSpread.ActiveSheet.Cells(0, COL_TOKUTEN2).Value)
        tk2.Col = COL_TOKUTEN2
        tk3.KantenCd = 3
        tk3.KantenNm = CStr(FpSpread1.ActiveSpread.ActiveSheet.Cells(0, COL_TOKUTEN3).Value)
        tk3.Col = COL_TOKUTEN3
        tk4.KantenCd = 4
        tk4.KantenNm = CStr(FpSpread1.ActiveSpread.ActiveSheet.Cells(0, COL_TOKUTEN4).Value)
        tk4.Col = COL_TOKUTEN4
        _ComTenkey.KantenInfo.Add(tk1)
        _ComTenkey.KantenInfo.Add(tk2)
        _ComTenkey.KantenInfo.Add(tk3)
        _ComTenkey.KantenInfo.Add(tk4)
    End Sub
    ''' <summary>
    ''' Hands the keypad instance, or Nothing when it is closed, to the inherited form.
    ''' </summary>
    Protected Overrides Function GetTenkey() As System.Windows.Forms.Form
        Return _ComTenkey
    End Function
#End Region


    ''' <summary>
    ''' Saves the same data as UpdateJD_CRT, plus this screen's cursor direction setting, inside one
    ''' transaction. Any error rolls back all three updates and is rethrown.
    ''' </summary>
    Private Function ProcExecute() As Boolean
        SetHaneiFlag()
        Try
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()
                '教科フラグ更新
                G_TC.L_TC_FNC.updateM_SENSEI_FNC()
                'データ更新
                C_CL.L_JD_CRT.updateD_CRT()
                '印刷設定更新
                Dim TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()
                ' The setting is placed in the list before updateM_PRINT_DEFAULT, which writes the
                ' list to the database.
                G_TC.L_TC_PRINT_DEFAULT.SetData(TC_PRINT_DEFAULT)
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                G_DB.Commit()
                Return True
            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try
    End Function
    ''' <summary>
    ''' Fills the stored setting for this form with the teacher id, the form name and the Enter
    ''' direction, read back later by ModuleInitialize.
    ''' </summary>
    Private Function SetTC_PRINT_DEFAULT() As ComTeacher.TC_PRINT_DEFAULT
        Dim TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        TC_PRINT_DEFAULT.TeacherId = G_TeacherId
        TC_PRINT_DEFAULT.Title = Me.Name
        ' The first checked radio button decides the value; if neither is checked, S01 keeps its
        ' previous value.
        Select Case True
            Case rdbCursor1.Checked : TC_PRINT_DEFAULT.S01 = "1"
            Case rdbCursor2.Checked : TC_PRINT_DEFAULT.S01 = "2"
        End Select
        Return TC_PRINT_DEFAULT
    End Function
End Class
