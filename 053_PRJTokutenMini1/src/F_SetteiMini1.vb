' Lets a teacher lay out mini-test units for the current term and subject on a spreadsheet grid.
' Each row is one unit, followed by up to three pairs of viewpoint and score columns. Choosing a
' test type and then a textbook seeds unit and viewpoint records from master data
' (MiniTangenKantenSet). ProcSearch then places each record object in a cell Tag and renders its
' values. Edits flow back from cells into the tagged records through SetValueToClass. Closing the
' form, switching subject or term, or opening the hold dialog runs UpdateMiniTest, which validates
' and normalizes the grid with CheckValue and writes all related lists in one transaction.
Option Explicit On

Imports ComClass.CL_Common
Imports ComShare.CS
Imports ComShare.GL
Imports ComControl
Imports ComDB
Imports ComTangen
Imports ComTeacher
Imports ComTeacher.CL_Kansuu
Imports ComSys
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports ComShare.MS
Imports ComLib

Public Class F_SetteiMini1
    Inherits ComHimaFormC

    ''' <summary>
    ''' Master unit rows for the chosen type and textbook, loaded by GetMiniTestMaster and read when
    ''' MiniTangenKantenSet seeds the teacher's lists.
    ''' </summary>
    Private _L_FX_MINI_TANGEN As LIST_FX_MINI_TANGEN = Nothing
    ''' <summary>
    ''' Master viewpoint rows loaded with the same keys as _L_FX_MINI_TANGEN and looked up per unit
    ''' code while seeding.
    ''' </summary>
    Private _L_FX_MINI_KANTEN As LIST_FX_MINI_KANTEN = Nothing
    ''' <summary>
    ''' The accepted test type. Nothing or a SyuruiCd of -1 means no type is chosen, which makes
    ''' ProcSearch disable the grid. The combo handler compares this field by reference with
    ''' SelectedItem, so setting it before the combo suppresses the clear prompt.
    ''' </summary>
    Private _SY_MINI As ComSys.SY_MINI = Nothing
    ''' <summary>
    ''' The accepted textbook. Nothing or an empty JunkyoCd counts as unselected. It is reset to
    ''' Nothing whenever the textbook combo is rebuilt.
    ''' </summary>
    Private _SY_JUNKYO As ComSys.SY_JUNKYO = Nothing
    ''' <summary>
    ''' Adoption record for the current term and subject. ProcSearch refetches it on every reload,
    ''' and the numeric boxes and the reflect checkbox write straight into it. An empty TeacherId on
    ''' it means no adoption has been stored yet.
    ''' </summary>
    Private _TC_SAIYO_MINI As ComTeacher.TC_SAIYO_MINI = Nothing

    ''' <summary>
    ''' Row 0 is the header. Every loop over data rows starts at 1, and Sort values map one-to-one
    ''' onto those row indexes.
    ''' </summary>
    Private Const FIXED_ROWS As Integer = 1

    ''' <summary>
    ''' Column layout: the unit name is in column 0. Viewpoint combos are in columns 1, 3 and 5, and
    ''' each is followed by its score in columns 2, 4 and 6. Loops stepping by 2 from COL_Kanten1 to
    ''' COL_Kanten3 visit the three viewpoint cells, and the matching score is at intCol + 1. Only
    ''' the viewpoint cells carry a record in their Tag.
    ''' </summary>
    Private Const COL_TangenNm As Integer = 0
    Private Const COL_Kanten1 As Integer = 1
    Private Const COL_Tokuten1 As Integer = 2
    Private Const COL_Kanten2 As Integer = 3
    Private Const COL_Tokuten2 As Integer = 4
    Private Const COL_Kanten3 As Integer = 5
    Private Const COL_Tokuten3 As Integer = 6

    ''' <summary>
    ''' Leading part of the unit codes that CheckValue generates for units the teacher types in by
    ''' hand.
    ''' </summary>
    Private Const JisakuTangenHeader As String = "77"

    ''' <summary>
    ''' Defaults for new adoption records built in MiniTangenKantenSet. A and B are the grade
    ''' thresholds. DefaultHaiten is used as the reflect rate only when GetHaitenGokei returns -1.
    ''' </summary>
    Private Const DefaultA As Integer = 80
    Private Const DefaultB As Integer = 60
    Private Const DefaultHaiten As Integer = 100

    Private ReadOnly CLR_HED As Color = Color.Lavender
    Private ReadOnly CLR_ALT As Color = Color.Lavender
    Private ReadOnly CLR_SYO As Color = Color.FromArgb(&HE1, &HE1, &HE1)

    Public Sub New()
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' A rate of 0 is not kept. The box falls back to the stored rate, so the record keeps its
    ''' previous value.
    ''' </summary>
    Private Sub numRitsu_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles numRitsu.Validating
        If numRitsu.Value = 0 Then
            numRitsu.Value = _TC_SAIYO_MINI.HaneiRitsu
        End If

        _TC_SAIYO_MINI.HaneiRitsu = numRitsu.Value
    End Sub

    ''' <summary>
    ''' A must not be below B, but an equal pair passes this check. On failure, cancelling keeps
    ''' focus in the box and leaves PerA unchanged.
    ''' </summary>
    Private Sub numKijunA_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles numKijunA.Validating
        If numKijunA.Value < numKijunB.Value Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.その他, "評価Ｂより大きい値")
            e.Cancel = True
            Return
        End If
        _TC_SAIYO_MINI.PerA = numKijunA.Value
    End Sub

    ''' <summary>
    ''' B must be strictly below A. With A = 70 and B = 70, leaving this box is cancelled and PerB
    ''' is not written.
    ''' </summary>
    Private Sub numKijunB_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles numKijunB.Validating
        If numKijunA.Value <= numKijunB.Value Then
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.その他, "評価Ａ未満の値")
            e.Cancel = True
            Return
        End If

        _TC_SAIYO_MINI.PerB = numKijunB.Value
    End Sub
    ''' <summary>
    ''' Saves the grid and then opens the hold dialog for the current test type. When the dialog
    ''' closes with any result other than Cancel, the undo history is dropped and the grid is
    ''' reloaded from the lists.
    ''' </summary>
    Private Sub btnTangenIrekae_Click(sender As System.Object, e As System.EventArgs) Handles btnTangenIrekae.Click
        ' Without a chosen textbook there is no structure to hold.
        If _SY_JUNKYO Is Nothing Then
            Return
        End If

        Dim tcMINI As ComTeacher.TC_SAIYO_MINI = Me.C_TCN.L_TC_SAIYO_MINI.FindData(G_Gaki, 1, G_SubjectCd)
        If tcMINI.Gaki <> G_Gaki Then
            '表示中の内容が現在の学期と異なっている場合は保留はでき無い
            Exit Sub
        End If
        ' The dialog opens only after the grid has been validated and written. A validation
        ' failure stops here, with focus already moved to the offending cell.
        If UpdateMiniTest() = False Then
            Exit Sub
        End If
        Using frm As New F_Kokusan_Horyu

            frm.C_TCN = C_TCN
            frm.SyuruiCd = _SY_MINI.SyuruiCd

            If frm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            '一旦アンドゥバッファをクリア
            ClearUndoRedo()

            ProcSearch(ComControl.ComHimaFormB.画面表示理由.通常表示)
        End Using
    End Sub
    ''' <summary>
    ''' Row 1 is the first data row, so it cannot move up. The move swaps the record objects in the
    ''' Tags of the active row and the row above: the unit in column 0 and the viewpoints in columns
    ''' 1, 3 and 5. Both rows are then re-rendered from those Tags. Score cells have no Tag because
    ''' their text comes from the viewpoint record. Sort is not touched here; CheckValue rewrites it
    ''' from row positions when saving.
    ''' </summary>
    Private Sub btnUp_Click(sender As Object, e As System.EventArgs) Handles btnUp1.Click
        If FpSpread1_Sheet1.ActiveRowIndex <= 1 Then
            Return
        End If

        '一旦アンドゥバッファをクリア
        ClearUndoRedo()

        Dim intRow As Integer = FpSpread1_Sheet1.ActiveRowIndex
        Dim intRowPrev As Integer = FpSpread1_Sheet1.ActiveRowIndex - 1

        Dim tc1 As TC_TANGEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(intRow, COL_TangenNm).Tag, TC_TANGEN_MINI)
        Dim tc2 As TC_TANGEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(intRowPrev, COL_TangenNm).Tag, TC_TANGEN_MINI)

        FpSpread1_Sheet1.Cells(intRow, COL_TangenNm).Tag = tc2
        FpSpread1_Sheet1.Cells(intRowPrev, COL_TangenNm).Tag = tc1

        For intCol As Integer = COL_Kanten1 To COL_Kanten3 Step 2

            Dim tk1 As TC_KANTEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(intRow, intCol).Tag, TC_KANTEN_MINI)
            Dim tk2 As TC_KANTEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(intRowPrev, intCol).Tag, TC_KANTEN_MINI)

            FpSpread1_Sheet1.Cells(intRow, intCol).Tag = tk2
            FpSpread1_Sheet1.Cells(intRowPrev, intCol).Tag = tk1

        Next

        ShowTangenKanten(intRow)
        ShowTangenKanten(intRowPrev)

        ' The active cell follows the moved unit and keeps its column, so repeated clicks keep
        ' moving the same unit.
        FpSpread1.CustomSetActiveCell(intRowPrev, FpSpread1_Sheet1.ActiveColumnIndex, False)

        ' フォーカス再設定
        FpSpread1.Focus()
    End Sub

    ''' <summary>
    ''' The last row cannot move down. Apart from that, this mirrors btnUp_Click using the row
    ''' below.
    ''' </summary>
    Private Sub btnDown_Click(sender As Object, e As System.EventArgs) Handles btnDown1.Click
        If FpSpread1_Sheet1.ActiveRowIndex = FpSpread1_Sheet1.RowCount - 1 Then
            Return
        End If

        '一旦アンドゥバッファをクリア
        ClearUndoRedo()

        Dim intRow As Integer = FpSpread1_Sheet1.ActiveRowIndex
        Dim intRowNext As Integer = FpSpread1_Sheet1.ActiveRowIndex + 1

        Dim tc1 As TC_TANGEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(intRow, COL_TangenNm).Tag, TC_TANGEN_MINI)
        Dim tc2 As TC_TANGEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(intRowNext, COL_TangenNm).Tag, TC_TANGEN_MINI)

        FpSpread1_Sheet1.Cells(intRow, COL_TangenNm).Tag = tc2
        FpSpread1_Sheet1.Cells(intRowNext, COL_TangenNm).Tag = tc1

        For intCol As Integer = COL_Kanten1 To COL_Kanten3 Step 2

            Dim tk1 As TC_KANTEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(intRow, intCol).Tag, TC_KANTEN_MINI)
            Dim tk2 As TC_KANTEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(intRowNext, intCol).Tag, TC_KANTEN_MINI)

            FpSpread1_Sheet1.Cells(intRow, intCol).Tag = tk2
            FpSpread1_Sheet1.Cells(intRowNext, intCol).Tag = tk1

        Next

        ShowTangenKanten(intRow)
        ShowTangenKanten(intRowNext)

        FpSpread1.CustomSetActiveCell(intRowNext, FpSpread1_Sheet1.ActiveColumnIndex, False)


        ' フォーカス再設定
        FpSpread1.Focus()
    End Sub

    ''' <summary>
    ''' Closing is refused whenever validation fails. A database error propagates as an exception
    ''' from UpdateMiniTest.
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean
        If UpdateMiniTest() = False Then Return False

        Return True
    End Function

    ''' <summary>
    ''' The subject cannot change until the grid for the current subject validates and is saved.
    ''' </summary>
    Protected Overrides Function OnPreSubjectChanged() As Boolean
        If UpdateMiniTest() = False Then Return False

        Return True
    End Function

    ''' <summary>
    ''' After the subject changes, both selections are forgotten and the type combo is refilled.
    ''' SetSyuruiAndKyokasho then restores the type and textbook from the new subject's stored
    ''' adoption record, if one exists.
    ''' </summary>
    Protected Overrides Sub OnPostSubjectChanged()
        _SY_MINI = Nothing
        _SY_JUNKYO = Nothing
        DBGlobal.G_SY.SetMiniTestCombo(cmbSyurui)

        cmbTextBook.Items.Clear()
        SetSyuruiAndKyokasho()
    End Sub

    ''' <summary>
    ''' Runs only for changes made outside loading. It sets the reflect flag and then revives
    ''' (DelFlg 0) or marks deleted (DelFlg 1) two groups of records: the main units picked as
    ''' mini-test units for this term and subject, and this subject's selected-unit entries whose
    ''' code starts with "31". Nothing is written here; these flags reach the database on the next
    ''' UpdateMiniTest.
    ''' </summary>
    Private Sub chkHanei_CheckedChanged(sender As Object, e As EventArgs) Handles chkHanei.CheckedChanged

        If _LoadFlag Then Return

        If chkHanei.Checked Then
            _TC_SAIYO_MINI.HaneiFlg = 1

            Dim L_TC_TANGEN_MINI As List(Of ComTeacher.TC_TANGEN) = C_TCN.L_TC_TANGEN.PickupMiniTest(G_Gaki, clsCst.ミニテスト区分.ミニテスト, G_SubjectCd)
            For Each TC_TANGEN_MINI As ComTeacher.TC_TANGEN In L_TC_TANGEN_MINI
                TC_TANGEN_MINI.DelFlg = 0
            Next

            Dim L_TC_SENTAKU_TANGEN As List(Of ComTeacher.TC_SENTAKU_TANGEN) = C_TCN.L_TC_SENTAKU_TANGEN.FindList(G_SubjectCd)
            For Each TC_SENTAKU_TANGEN As ComTeacher.TC_SENTAKU_TANGEN In L_TC_SENTAKU_TANGEN
                If TC_SENTAKU_TANGEN.TangenCd.Substring(0, 2) = "31" Then
                    TC_SENTAKU_TANGEN.DelFlg = 0
                End If
            Next
        Else
            _TC_SAIYO_MINI.HaneiFlg = 0

            Dim L_TC_TANGEN_MINI As List(Of ComTeacher.TC_TANGEN) = C_TCN.L_TC_TANGEN.PickupMiniTest(G_Gaki, clsCst.ミニテスト区分.ミニテスト, G_SubjectCd)
            For Each TC_TANGEN_MINI As ComTeacher.TC_TANGEN In L_TC_TANGEN_MINI
                TC_TANGEN_MINI.DelFlg = 1
            Next

            Dim L_TC_SENTAKU_TANGEN As List(Of ComTeacher.TC_SENTAKU_TANGEN) = C_TCN.L_TC_SENTAKU_TANGEN.FindList(G_SubjectCd)
            For Each TC_SENTAKU_TANGEN As ComTeacher.TC_SENTAKU_TANGEN In L_TC_SENTAKU_TANGEN
                If TC_SENTAKU_TANGEN.TangenCd.Substring(0, 2) = "31" Then
                    TC_SENTAKU_TANGEN.DelFlg = 1
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' The term cannot change until the current grid validates and is saved.
    ''' </summary>
    Protected Overrides Function OnPreGakiChanged() As Boolean
        If UpdateMiniTest() = False Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Same reset as after a subject change: selections are cleared, the type combo is refilled,
    ''' and the stored choices for the new term are restored.
    ''' </summary>
    Protected Overrides Sub OnPostGakiChanged()
        _SY_MINI = Nothing
        _SY_JUNKYO = Nothing
        DBGlobal.G_SY.SetMiniTestCombo(cmbSyurui)

        cmbTextBook.Items.Clear()
        SetSyuruiAndKyokasho()
    End Sub

    ''' <summary>
    ''' Reselecting the current item does nothing. Changing the type needs MiniTangenClear to
    ''' discard the stored structure. If the user declines, the combo is set back to _SY_MINI; that
    ''' re-raises this event, but the reference check above then returns at once. On success the
    ''' textbook combo is rebuilt empty, so the reloaded grid stays disabled until a textbook is
    ''' picked.
    ''' </summary>
    Private Sub cmbSyurui_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbSyurui.SelectedIndexChanged
        If _LoadFlag Then Return

        If _SY_MINI Is cmbSyurui.SelectedItem Then Return

        If MiniTangenClear() = False Then
            cmbSyurui.SelectedItem = _SY_MINI
            Return
        End If

        _SY_MINI = DirectCast(cmbSyurui.SelectedItem, ComSys.SY_MINI)

        SetKyokasyoCombo()

        ProcSearch(ComHimaFormB.画面表示理由.通常表示)
    End Sub

    ''' <summary>
    ''' Uses the same guard and revert pattern as the type combo. After clearing, the lists are
    ''' seeded from master data for the new textbook before the grid is reloaded.
    ''' </summary>
    Private Sub cmbTextBook_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbTextBook.SelectedIndexChanged
        If _LoadFlag Then Return

        If _SY_JUNKYO Is cmbTextBook.SelectedItem Then Return

        ClearUndoRedo()

        If MiniTangenClear() = False Then
            cmbTextBook.SelectedItem = _SY_JUNKYO
            Return
        End If

        _SY_JUNKYO = DirectCast(cmbTextBook.SelectedItem, ComSys.SY_JUNKYO)

        MiniTangenKantenSet()

        ProcSearch(ComControl.ComHimaFormB.画面表示理由.通常表示)
    End Sub

    ''' <summary>
    ''' Selection change, validation, leaving a cell and pasting all push the affected cell's text
    ''' into its tagged record. This keeps the record lists in step with what is shown.
    ''' </summary>
    Private Sub FpSpread1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FpSpread1.CustomCellSelectedIndexChanged
        SetValueToClass(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex)
    End Sub

    Private Sub FpSpread1_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles FpSpread1.Validating
        SetValueToClass(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex)
    End Sub

    Private Sub FpSpread1_LeaveCell(sender As Object, e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpread1.LeaveCell
        SetValueToClass(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex)
    End Sub

    Private Sub FpSpread_PasteItemExec(sender As Object, e As ComSpread.PasteItemExecEventArgs) Handles FpSpread1.PasteItemExec
        ' A paste reports its own target cell, which need not be the active one.
        SetValueToClass(e.PasteRow, e.PasteCol)
    End Sub

    ''' <summary>
    ''' Double-clicking a score cell toggles it: 100 becomes 50, and any other value, including
    ''' empty, becomes 100. The new value is then written to the record as if typed.
    ''' </summary>
    Private Sub FpSpread_CustomEditingControlDoubleClick(sender As Object, e As EventArgs) Handles FpSpread1.CustomEditingControlDoubleClick
        If FpSpread1_Sheet1.ActiveColumnIndex = COL_Tokuten1 OrElse FpSpread1_Sheet1.ActiveColumnIndex = COL_Tokuten2 OrElse FpSpread1_Sheet1.ActiveColumnIndex = COL_Tokuten3 Then
            If FpSpread1_Sheet1.ActiveCell.Value = "100" Then
                FpSpread1_Sheet1.ActiveCell.Value = "50"
            Else
                FpSpread1_Sheet1.ActiveCell.Value = "100"
            End If

            SetValueToClass(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex)

        End If
    End Sub

    ''' <summary>
    ''' Hides the class combo and fills the type combo, taking its current item as the type before
    ''' SetSyuruiAndKyokasho tries to restore the stored one. The grid stays in edit mode. Ctrl+X
    ''' and Ctrl+V are mapped to data-only cut and value-only paste, so the combo and number cell
    ''' types survive clipboard use.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()

        cmbClass.Visible = False
        DBGlobal.G_SY.SetMiniTestCombo(cmbSyurui)
        _SY_MINI = DirectCast(cmbSyurui.SelectedItem, ComSys.SY_MINI)
        cmbTextBook.Items.Clear()
        SetSyuruiAndKyokasho()


        FpSpread1.FocusRenderer = New DefaultFocusIndicatorRenderer(0)
        FpSpread1.InterfaceRenderer = Nothing
        FpSpread1.BorderCollapse = BorderCollapse.Collapse
        FpSpread1.ColumnSplitBoxPolicy = SplitBoxPolicy.Never
        FpSpread1.RowSplitBoxPolicy = SplitBoxPolicy.Never
        FpSpread1.EditModePermanent = True

        Dim im As FarPoint.Win.Spread.InputMap = FpSpread1.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
        im.Put(New FarPoint.Win.Spread.Keystroke(Keys.X, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCutDataOnly)
        im.Put(New FarPoint.Win.Spread.Keystroke(Keys.V, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardPasteValues)
    End Sub

    ''' <summary>
    ''' Rebuilds the screen from the lists. It first clears the values and Tags of all data rows in
    ''' columns 0 to 6, so no stale record stays attached to a row. Without both a type and a
    ''' textbook, the controls are disabled and the grid stays empty. Otherwise the adoption
    ''' settings fill the boxes, and each stored mini unit for the grade, term and subject is placed
    ''' in the row given by its Sort.
    ''' </summary>
    Protected Overrides Sub ProcSearch(Reason As ComHimaFormB.画面表示理由, ParamArray params() As Object)

        FpSpread1_Sheet1.Cells(1, 0, FpSpread1_Sheet1.RowCount - 1, 6).Value = String.Empty
        FpSpread1_Sheet1.Cells(1, 0, FpSpread1_Sheet1.RowCount - 1, 6).Tag = Nothing

        numRitsu.Text = ""
        numKijunA.Text = ""
        numKijunB.Text = ""
        lblGokei.Text = "0"

        If G_SubjectCd.ToString() = InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード.算数) Then
            FpSpread1_Sheet1.Columns(COL_Kanten3).Visible = True
            FpSpread1_Sheet1.Columns(COL_Tokuten3).Visible = True
        Else
            FpSpread1_Sheet1.Columns(COL_Kanten3).Visible = True
            FpSpread1_Sheet1.Columns(COL_Tokuten3).Visible = True
        End If

        ' Shows the main-test score total for the current term; GetHaitenGokei returns -1 when the
        ' term has no units.
        lblTestGokei.Text = ComShare.clsUtil.gfncEmptyCnvInt(GetHaitenGokei(G_Gaki))

        ' Refetched on every reload so the boxes and the checkbox always edit the record for the
        ' current term and subject.
        _TC_SAIYO_MINI = C_TCN.L_TC_SAIYO_MINI.FindData(G_Gaki, 1, G_SubjectCd)

        ' Cell types are rebuilt on each reload because the viewpoint list depends on the subject.
        SetKantenCombo()

        If _SY_MINI Is Nothing OrElse _SY_MINI.SyuruiCd = -1 OrElse _SY_JUNKYO Is Nothing OrElse String.IsNullOrEmpty(_SY_JUNKYO.JunkyoCd) Then
            FpSpread1.Enabled = False
            btnUp1.Enabled = False
            btnDown1.Enabled = False
            numRitsu.Enabled = False
            numKijunA.Enabled = False
            numKijunB.Enabled = False
            chkHanei.Enabled = False
            chkHanei.Checked = False
            Exit Sub
        End If
        numRitsu.Value = _TC_SAIYO_MINI.HaneiRitsu
        numKijunA.Value = _TC_SAIYO_MINI.PerA
        numKijunB.Value = _TC_SAIYO_MINI.PerB
        If _TC_SAIYO_MINI.HaneiFlg = 1 Then
            chkHanei.Checked = True
        Else
            chkHanei.Checked = False
        End If

        Dim L_TC_TANGEN_MINI As List(Of TC_TANGEN_MINI) = ComDB.DBGlobal.G_TC.L_TC_TANGEN_MINI.FindList(G_Nen, G_Gaki, 1, G_SubjectCd)

        For Each TC_TANGEN_MINI As TC_TANGEN_MINI In L_TC_TANGEN_MINI

            ' Sort is 1-based and equals the grid row, because row 0 is the header. A unit with
            ' Sort 3 lands in row 3, and CheckValue sets Sort back to the row index on save.
            Dim intRow As Integer = TC_TANGEN_MINI.Sort + 1 - 1

            FpSpread1_Sheet1.Cells(intRow, COL_TangenNm).Tag = TC_TANGEN_MINI

            Dim L_TC_KANTEN_MINI As List(Of TC_KANTEN_MINI) = ComDB.DBGlobal.G_TC.L_TC_KANTEN_MINI.FindList(1, TC_TANGEN_MINI.TangenCd)

            Dim intCol As Integer = COL_Kanten1

            For Each TC_KANTEN_MINI As TC_KANTEN_MINI In L_TC_KANTEN_MINI

                ' Code 4 records are the combined entry that saving builds from codes 5 and 6, so
                ' they are not given a viewpoint column.
                If TC_KANTEN_MINI.KantenCd = 4 Then
                    Continue For
                End If

                ' Kept viewpoints fill columns 1, 3 and 5 in list order.
                FpSpread1_Sheet1.Cells(intRow, intCol).Tag = TC_KANTEN_MINI

                intCol += 2

            Next

            ShowTangenKanten(intRow)

        Next

        SetPrintHaitenGokei()

        FpSpread1.Enabled = True
        btnUp1.Enabled = True
        btnDown1.Enabled = True
        numRitsu.Enabled = True
        numKijunA.Enabled = True
        numKijunB.Enabled = True
        chkHanei.Enabled = True

        ' セルの点滅カーソルをセルの先頭に持ってくる処理
        FpSpread1.CustomSetLeftTopCell(True)

    End Sub

    ''' <summary>
    ''' Loads the master units and viewpoints for the current grade, subject, type and textbook
    ''' through the P_FixPass connection. The connection exists only for this load and is closed in
    ''' Finally even when loading throws.
    ''' </summary>
    Private Sub GetMiniTestMaster(ByVal prmSyuruiCd As Integer, ByVal prmJunkyoCd As String)

        Dim DB As New ComLib.DB.clsDB

        Try
            DB.Connect(P_FixPass, False)

            _L_FX_MINI_TANGEN = New LIST_FX_MINI_TANGEN(DB, 1, G_Nen, G_SubjectCd, prmSyuruiCd, prmJunkyoCd)
            _L_FX_MINI_KANTEN = New LIST_FX_MINI_KANTEN(DB, 1, G_Nen, G_SubjectCd, prmSyuruiCd, prmJunkyoCd)

        Finally
            DB.DisConnect(True)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the textbook combo from the textbook codes the master offers for the chosen type in
    ''' the current grade, term and subject. The first item is a blank SY_JUNKYO whose empty
    ''' JunkyoCd counts as "no textbook". Both the selection and _SY_JUNKYO are cleared afterwards,
    ''' so a caller that wants a textbook selected has to set it again, as SetSyuruiAndKyokasho
    ''' does.
    ''' </summary>
    Private Sub SetKyokasyoCombo()
        cmbTextBook.Items.Clear()
        If _SY_MINI Is Nothing OrElse _SY_MINI.SyuruiCd = -1 Then
            Exit Sub
        End If

        Dim junkys As String()
        Dim DB As New ComLib.DB.clsDB

        Try
            DB.Connect(P_FixPass, False)
            ' The connection is opened only for this query and closed in Finally.
            junkys = LIST_FX_MINI_TANGEN.GetJunkyoCd(DB, 1, G_Nen, G_Gaki, G_SubjectCd, _SY_MINI.SyuruiCd)
        Finally
            DB.DisConnect(True)
        End Try

        Dim SY_JUNKYO As New SY_JUNKYO
        cmbTextBook.Items.Add(SY_JUNKYO)
        For Each Junky As String In junkys
            ' Each code is resolved to its textbook record from the shared system list.
            SY_JUNKYO = DBGlobal.G_SY.L_SY_JUNKYO.FindData(Junky)
            cmbTextBook.Items.Add(SY_JUNKYO)
        Next

        cmbTextBook.SelectedItem = Nothing

        _SY_JUNKYO = Nothing
    End Sub

    ''' <summary>
    ''' Returns True at once when no adoption is stored yet, because there is nothing to discard.
    ''' Otherwise it asks for confirmation; answering No returns False so the caller can restore its
    ''' combo. On Yes, the adoption record is marked deleted and the stored mini units for the term
    ''' and subject are deleted in one transaction. Any error rolls back and is rethrown, and the
    ''' connection is closed either way.
    ''' </summary>
    Private Function MiniTangenClear() As Boolean
        ' true:「続行」 false:「中止」

        If String.IsNullOrEmpty(_TC_SAIYO_MINI.TeacherId) Then
            Return True
        End If

        'メッセージ設定
        If clsMsg.ShowMessage(Me, clsMsg.メッセージID.ミニテスト構造破棄確認) _
                            = Windows.Forms.DialogResult.No Then

            Return False

        End If

        ' トランザクション更新
        Try
            ComDB.DBGlobal.G_DB.Connect()

            Try
                ComDB.DBGlobal.G_DB.BeginTransaction()

                ' The flag is set on the shared record before the list update, so the update
                ' writes the deletion.
                _TC_SAIYO_MINI.DelFlg = 1
                C_TCN.L_TC_SAIYO_MINI.updateM_SAIYO_MINI()

                DBGlobal.G_TC.DeleteM_TANGEN_MINI(DBGlobal.G_DB, G_Gaki, 1, G_SubjectCd)

                ComDB.DBGlobal.G_DB.Commit()

            Catch ex As Exception
                ComDB.DBGlobal.G_DB.RollBack()
                Throw

            End Try

        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)

        End Try

        Return True
    End Function

    ''' <summary>
    ''' Copies the master units and viewpoints for the chosen type and textbook into the teacher's
    ''' mini lists. It also creates a default adoption record for each term that received units.
    ''' Records only go into the in-memory lists here; UpdateMiniTest writes them later.
    ''' </summary>
    Private Sub MiniTangenKantenSet()

        If _SY_MINI Is Nothing OrElse _SY_MINI.SyuruiCd = -1 Then
            Exit Sub
        End If

        If _SY_JUNKYO Is Nothing OrElse String.IsNullOrEmpty(_SY_JUNKYO.JunkyoCd) Then
            Exit Sub
        End If

        ' intGaki stays -1 when the teacher has no mini units in any term (term -1 in FindList),
        ' and then every term is seeded. If any unit exists, only master units of the current term
        ' are copied. Example: with nothing stored and master units in terms 1 to 3, all three
        ' terms are seeded and three adoption records are created.
        Dim intGaki As Integer = -1

        Dim L_TC_TANGEN_MINI As List(Of TC_TANGEN_MINI) = ComDB.DBGlobal.G_TC.L_TC_TANGEN_MINI.FindList(G_Nen, -1, 1, G_SubjectCd)
        If L_TC_TANGEN_MINI.Count <> 0 Then
            intGaki = G_Gaki
        End If

        GetMiniTestMaster(_SY_MINI.SyuruiCd, _SY_JUNKYO.JunkyoCd)

        Dim lstGaki As New List(Of Integer)

        ' For textbook "99" no units are copied; only the terms that appear in the master list are
        ' collected.
        If _SY_JUNKYO.JunkyoCd <> "99" Then

            Dim L_FX_MINI_TANGEN As List(Of FX_MINI_TANGEN) = _L_FX_MINI_TANGEN.FindList(G_Nendo, G_Nen, -1, G_SubjectCd, _SY_MINI.SyuruiCd, _SY_JUNKYO.JunkyoCd)

            ' Next Sort value per term, indexed by Gaki - 1, for terms 1 to 3. Each term starts at
            ' 1, so its first unit lands in grid row 1.
            Dim intSorts As Integer() =
                {
                    1,
                    1,
                    1
                }

            For Each FX_MINI_TANGEN As ComTangen.FX_MINI_TANGEN In L_FX_MINI_TANGEN

                If FX_MINI_TANGEN.MiniKbn <> 1 Then Continue For

                ' When only the current term is being seeded, units of other terms are skipped.
                If FX_MINI_TANGEN.Gaki <> intGaki AndAlso intGaki <> -1 Then Continue For

                Dim tc_MINI_TANGEN As New TC_TANGEN_MINI
                tc_MINI_TANGEN.TeacherId = G_TeacherId
                tc_MINI_TANGEN.Nen = G_Nen
                tc_MINI_TANGEN.SubjectCd = FX_MINI_TANGEN.SubjectCd
                tc_MINI_TANGEN.TangenCd = FX_MINI_TANGEN.TangenCd
                tc_MINI_TANGEN.TangenNm = FX_MINI_TANGEN.TangenNm
                tc_MINI_TANGEN.MiniKbn = FX_MINI_TANGEN.MiniKbn
                tc_MINI_TANGEN.Gengo = 1
                tc_MINI_TANGEN.Sort = intSorts(FX_MINI_TANGEN.Gaki - 1)
                tc_MINI_TANGEN.DelFlg = 0

                ' The master term is looked up in the school's term system (D_TC_INFO.Gakisei).
                ' When no such term exists, the lookup yields Gaki -1 and the unit is stored with
                ' term 0. A term-0 unit adds no entry to lstGaki, so no adoption record is made
                ' for it.
                Dim SY_GAKI As SY_GAKI = ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, FX_MINI_TANGEN.Gaki)

                If SY_GAKI.Gaki = -1 Then
                    tc_MINI_TANGEN.Gaki = 0
                Else
                    tc_MINI_TANGEN.Gaki = FX_MINI_TANGEN.Gaki
                End If

                If tc_MINI_TANGEN.Gaki <> 0 AndAlso lstGaki.Contains(FX_MINI_TANGEN.Gaki) = False Then
                    lstGaki.Add(FX_MINI_TANGEN.Gaki)
                End If

                DBGlobal.G_TC.L_TC_TANGEN_MINI.SetData(tc_MINI_TANGEN)

                ' The record already holds the old counter value, so the next unit of the same
                ' term gets the next row.
                intSorts(FX_MINI_TANGEN.Gaki - 1) += 1

                Dim L_FX_MINI_KANTEN As List(Of FX_MINI_KANTEN) = _L_FX_MINI_KANTEN.FindList(G_Nendo, FX_MINI_TANGEN.TangenCd)

                For Each FX_MINI_KANTEN As FX_MINI_KANTEN In L_FX_MINI_KANTEN

                    Dim tc_MINI_KANTEN As New TC_KANTEN_MINI
                    tc_MINI_KANTEN.TeacherId = G_TeacherId
                    tc_MINI_KANTEN.TangenCd = FX_MINI_TANGEN.TangenCd
                    tc_MINI_KANTEN.MiniKbn = FX_MINI_TANGEN.MiniKbn
                    tc_MINI_KANTEN.Nyujun = FX_MINI_KANTEN.Nyujun
                    tc_MINI_KANTEN.KantenCd = FX_MINI_KANTEN.KantenCd
                    tc_MINI_KANTEN.Haiten = FX_MINI_KANTEN.Haiten
                    tc_MINI_KANTEN.DelFlg = 0

                    DBGlobal.G_TC.L_TC_KANTEN_MINI.SetData(tc_MINI_KANTEN)

                    ' As on saving (CheckValue), codes 5 and 6 are summed into the combined 言語
                    ' entry (code 4) placed before them, also for the other terms' units.
                    If tc_MINI_KANTEN.KantenCd = 5 OrElse tc_MINI_KANTEN.KantenCd = 6 Then
                        DBGlobal.G_TC.L_TC_KANTEN_MINI.UpdateGengoKanten(1, tc_MINI_KANTEN.TangenCd, 0).Haiten += tc_MINI_KANTEN.Haiten
                    End If

                Next

            Next
        Else

            Dim L_FX_MINI_TANGEN As List(Of FX_MINI_TANGEN) = _L_FX_MINI_TANGEN.FindList(G_Nendo, G_Nen, -1, G_SubjectCd, _SY_MINI.SyuruiCd, _SY_JUNKYO.JunkyoCd)

            Dim intSorts As Integer() =
                {
                    1,
                    1,
                    1
                }

            For Each FX_MINI_TANGEN As ComTangen.FX_MINI_TANGEN In L_FX_MINI_TANGEN

                If lstGaki.Contains(FX_MINI_TANGEN.Gaki) = False Then
                    lstGaki.Add(FX_MINI_TANGEN.Gaki)
                End If

            Next

        End If

        ' When only the current term was seeded, adoption records are made for that term alone.
        ' This replaces any terms collected above, including those from the "99" branch.
        If intGaki <> -1 Then
            lstGaki.Clear()
            lstGaki.Add(G_Gaki)
        End If

        Dim intHaiten As Integer
        Dim tcSaiyoMini As TC_SAIYO_MINI

        ' Each new adoption gets thresholds of 80/60, reflect turned off, and a reflect rate equal
        ' to that term's main-test score total. Example: a term total of 250 gives HaneiRitsu 250.
        ' A term with no main units (total -1) gets 100.
        For Each Gaki As Integer In lstGaki

            intHaiten = GetHaitenGokei(Gaki)

            tcSaiyoMini = New TC_SAIYO_MINI
            tcSaiyoMini.TeacherId = G_TeacherId
            tcSaiyoMini.Nen = G_Nen
            tcSaiyoMini.Gaki = Gaki
            tcSaiyoMini.SubjectCd = G_SubjectCd
            tcSaiyoMini.MiniKbn = 1
            tcSaiyoMini.SyuruiCd = _SY_MINI.SyuruiCd
            tcSaiyoMini.JunkyoCd = _SY_JUNKYO.JunkyoCd
            tcSaiyoMini.PerA = DefaultA
            tcSaiyoMini.PerB = DefaultB
            tcSaiyoMini.HaneiFlg = 0
            tcSaiyoMini.DelFlg = 0
            If intHaiten <> -1 Then
                tcSaiyoMini.HaneiRitsu = intHaiten
            Else
                tcSaiyoMini.HaneiRitsu = DefaultHaiten
            End If

            C_TCN.L_TC_SAIYO_MINI.SetData(tcSaiyoMini)
        Next

    End Sub

    ''' <summary>
    ''' Renders one row purely from its Tags. Without a unit record the whole row is blanked, even
    ''' if viewpoint Tags remain. Otherwise the name is shown, columns 1 to 6 are blanked, and each
    ''' viewpoint record's code and score are written back into its pair.
    ''' </summary>
    Private Sub ShowTangenKanten(intRow As Integer)
        Dim tc As ComTeacher.TC_TANGEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(intRow, COL_TangenNm).Tag, ComTeacher.TC_TANGEN_MINI)

        If tc Is Nothing Then
            FpSpread1_Sheet1.Cells(intRow, COL_TangenNm, intRow, 6).Value = String.Empty
        Else

            FpSpread1_Sheet1.Cells(intRow, COL_TangenNm).Value = tc.TangenNm

            FpSpread1_Sheet1.Cells(intRow, 1, intRow, 6).Value = String.Empty
            For intCol As Integer = COL_Kanten1 To COL_Kanten3 Step 2
                Dim tck As ComTeacher.TC_KANTEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(intRow, intCol).Tag, ComTeacher.TC_KANTEN_MINI)
                If tck IsNot Nothing Then
                    FpSpread1_Sheet1.Cells(intRow, intCol).Value = tck.KantenCd
                    FpSpread1_Sheet1.Cells(intRow, intCol + 1).Value = ComShare.clsUtil.gfncEmptyCnvInt(tck.Haiten)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Builds the subject's mini-test viewpoint choices with a leading blank entry whose value is
    ''' "-1". The same list is applied to all three viewpoint columns from row 1 down, and plain
    ''' number cells are set on the score columns. The combos report the value array
    ''' (EditorValue.ItemData), so a cleared combo reads "-1", which SetValueToClass treats like an
    ''' empty cell.
    ''' </summary>
    Private Sub SetKantenCombo()
        Dim strText As List(Of String) = New List(Of String)
        Dim strValue As List(Of String) = New List(Of String)

        strText.Add(String.Empty)
        strValue.Add("-1")
        For Each SY_KANTEN As SY_KANTEN In ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindMiniKanten(G_SubjectCd)
            strText.Add(SY_KANTEN.KantenRkNm)
            strValue.Add(SY_KANTEN.KantenCd)
        Next

        ' 観点Ｖ１（cellA1）セルタイプ設定
        FpSpread1.CustomCellSetCombo(1, COL_Kanten1, FpSpread1_Sheet1.RowCount - 1, COL_Kanten1, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, strText.ToArray(), strValue.ToArray(), FarPoint.Win.Spread.CellType.EditorValue.ItemData, "ＭＳ ゴシック", 11.25!, FontStyle.Regular, ImeMode.Disable, False, True)

        For V1 As Integer = 1 To FpSpread1_Sheet1.RowCount - 1
            FpSpread1.CustomCellSetNumber(V1, COL_Tokuten1, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Auto, False, 0, 999, 0, "ＭＳ ゴシック", 11.25!, FontStyle.Regular, ImeMode.Disable, False, True)
        Next

        FpSpread1.CustomCellSetCombo(1, COL_Kanten2, FpSpread1_Sheet1.RowCount - 1, COL_Kanten2, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, strText.ToArray(), strValue.ToArray(), FarPoint.Win.Spread.CellType.EditorValue.ItemData, "ＭＳ ゴシック", 11.25!, FontStyle.Regular, ImeMode.Disable, False, True)

        For V2 As Integer = 1 To FpSpread1_Sheet1.RowCount - 1
            FpSpread1.CustomCellSetNumber(V2, COL_Tokuten2, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Auto, False, 0, 999, 0, "ＭＳ ゴシック", 11.25!, FontStyle.Regular, ImeMode.Disable, False, True)
        Next

        FpSpread1.CustomCellSetCombo(1, COL_Kanten3, FpSpread1_Sheet1.RowCount - 1, COL_Kanten3, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, strText.ToArray(), strValue.ToArray(), FarPoint.Win.Spread.CellType.EditorValue.ItemData, "ＭＳ ゴシック", 11.25!, FontStyle.Regular, ImeMode.Disable, False, True)

        For V3 As Integer = 1 To FpSpread1_Sheet1.RowCount - 1
            FpSpread1.CustomCellSetNumber(V3, COL_Tokuten3, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Auto, False, 0, 999, 0, "ＭＳ ゴシック", 11.25!, FontStyle.Regular, ImeMode.Disable, False, True)
        Next
    End Sub

    ''' <summary>
    ''' Restores both combos from the stored adoption record of the current term. It stops, leaving
    ''' the combos as they are, when there is no record or the record is marked deleted. Each field
    ''' is set before its combo's SelectedItem, so the change handlers see the same item and return
    ''' without asking to clear or reseed.
    ''' </summary>
    Private Sub SetSyuruiAndKyokasho()
        Dim tcSaiyoMini = C_TCN.L_TC_SAIYO_MINI.FindData(G_Gaki, 1, G_SubjectCd)

        If String.IsNullOrEmpty(tcSaiyoMini.TeacherId) Then
            Exit Sub
        End If

        If tcSaiyoMini.DelFlg = 1 Then
            Exit Sub
        End If

        For Each objSyurui As SY_MINI In cmbSyurui.Items
            If objSyurui.SyuruiCd = tcSaiyoMini.SyuruiCd Then
                _SY_MINI = objSyurui
                cmbSyurui.SelectedItem = objSyurui
                Exit For
            End If
        Next

        ' Rebuilding the textbook combo clears _SY_JUNKYO, so the loop below has to select the
        ' stored textbook again.
        SetKyokasyoCombo()

        For Each objKyokasyo As SY_JUNKYO In cmbTextBook.Items
            If objKyokasyo.JunkyoCd = tcSaiyoMini.JunkyoCd Then
                _SY_JUNKYO = objKyokasyo
                cmbTextBook.SelectedItem = objKyokasyo
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Totals the main-test scores of one term, returning -1 only when the term has no units at
    ''' all. Units whose TangenKbn is 0 or 4 add each viewpoint's HaitenEx rounded down, skipping
    ''' codes 5 and 6. All other units add BaseHaitenGoukei. Example: viewpoints scored 30.7 and 20
    ''' give 30 + 20 = 50.
    ''' </summary>
    Private Function GetHaitenGokei(prmGaki As Integer) As Integer

        Dim L_TC_TANGEN As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, prmGaki, G_SubjectCd)

        If L_TC_TANGEN.Count = 0 Then
            Return -1
        End If

        Dim intHaitenGoukei As Integer = 0

        For Each TC_TANGEN As TC_TANGEN In L_TC_TANGEN

            ' TangenKbn is turned into a string and compared with a number, so the comparison is
            ' numeric under VB's implicit conversion.
            If TC_TANGEN.TangenKbn.ToString() = 0 OrElse TC_TANGEN.TangenKbn.ToString() = 4 Then

                For Each TC_KANTEN As TC_KANTEN In C_TCN.L_TC_KANTEN.FindList(TC_TANGEN.Gaki, G_SubjectCd, TC_TANGEN.TangenCd)

                    If TC_KANTEN.KantenCd = 5 Or TC_KANTEN.KantenCd = 6 Then
                        Continue For
                    End If
                    intHaitenGoukei += CInt(ComShare.clsUtil.ToRoundDown(Convert.ToDouble(TC_KANTEN.HaitenEx), 0))
                Next
                Continue For
            End If

            intHaitenGoukei += TC_TANGEN.BaseHaitenGoukei
        Next

        Return intHaitenGoukei

    End Function

    ''' <summary>
    ''' Sums the Haiten of every viewpoint record on the grid, whatever its code and whether or not
    ''' the row has a unit. A Haiten of -1 marks an empty score and is ignored. Example: 40 and 60
    ''' in row 1 plus 50 in row 2 show 150.
    ''' </summary>
    Private Sub SetPrintHaitenGokei()

        Dim intGokei As Integer = 0

        For intRow As Integer = 1 To FpSpread1_Sheet1.RowCount - 1

            For intCol As Integer = COL_Kanten1 To COL_Kanten3 Step 2

                Dim tc_MINI_KANTEN As TC_KANTEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(intRow, intCol).Tag, TC_KANTEN_MINI)

                If tc_MINI_KANTEN IsNot Nothing AndAlso tc_MINI_KANTEN.Haiten <> -1 Then
                    intGokei += tc_MINI_KANTEN.Haiten
                End If

            Next

        Next

        lblGokei.Text = ComShare.clsUtil.gfncEmptyCnvInt(intGokei)

    End Sub

    ''' <summary>
    ''' The header row is ignored. In the name column, the first typed name creates a new unit
    ''' record without a code and adds it to the shared list; CheckValue assigns the code on save.
    ''' In a viewpoint or score column, an empty value or "-1" with no existing record changes
    ''' nothing. Otherwise a record is created on demand with code -1 and Nyujun -1 meaning unset,
    ''' and either the code or the score is updated. An empty score is stored as -1. The total label
    ''' is refreshed after every change.
    ''' </summary>
    Private Sub SetValueToClass(intRow As Integer, intCol As Integer)

        If intRow < 1 Then Exit Sub

        Dim val As String = CStr(FpSpread1_Sheet1.Cells(intRow, intCol).Value)

        If intCol = COL_TangenNm Then

            Dim tc As TC_TANGEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(intRow, intCol).Tag, TC_TANGEN_MINI)

            If String.IsNullOrEmpty(val) AndAlso tc Is Nothing Then
                Exit Sub
            End If

            If tc Is Nothing Then

                ' レコード追加
                tc = New TC_TANGEN_MINI
                tc.TeacherId = G_TeacherId
                tc.Gaki = G_Gaki
                tc.Nen = G_Nen
                tc.MiniKbn = 1
                tc.SubjectCd = G_SubjectCd
                tc.Gengo = 1
                tc.DelFlg = 0

                DBGlobal.G_TC.L_TC_TANGEN_MINI.LIST.Add(tc)
                FpSpread1_Sheet1.Cells(intRow, intCol).Tag = tc
            End If

            tc.TangenNm = val

        Else

            Dim tck As TC_KANTEN_MINI

            ' A score column shares the record of the viewpoint column to its left.
            Select Case intCol
                Case COL_Kanten1, COL_Tokuten1
                    tck = DirectCast(FpSpread1_Sheet1.Cells(intRow, COL_Kanten1).Tag, TC_KANTEN_MINI)
                Case COL_Kanten2, COL_Tokuten2
                    tck = DirectCast(FpSpread1_Sheet1.Cells(intRow, COL_Kanten2).Tag, TC_KANTEN_MINI)
                Case Else
                    tck = DirectCast(FpSpread1_Sheet1.Cells(intRow, COL_Kanten3).Tag, TC_KANTEN_MINI)
            End Select

            If String.IsNullOrEmpty(val) OrElse val = "-1" Then
                If tck Is Nothing Then
                    Exit Sub
                End If
            End If

            If tck Is Nothing Then

                ' レコード追加
                tck = New TC_KANTEN_MINI
                tck.TeacherId = G_TeacherId
                tck.MiniKbn = 1
                tck.DelFlg = 0
                tck.Nyujun = -1
                tck.KantenCd = -1

                DBGlobal.G_TC.L_TC_KANTEN_MINI.LIST.Add(tck)

                Select Case intCol
                    Case COL_Kanten1, COL_Tokuten1
                        FpSpread1_Sheet1.Cells(intRow, COL_Kanten1).Tag = tck
                    Case COL_Kanten2, COL_Tokuten2
                        FpSpread1_Sheet1.Cells(intRow, COL_Kanten2).Tag = tck
                    Case Else
                        FpSpread1_Sheet1.Cells(intRow, COL_Kanten3).Tag = tck
                End Select

            End If

            Select Case intCol
                Case COL_Kanten1, COL_Kanten2, COL_Kanten3
                    If String.IsNullOrEmpty(val) Then
                        tck.KantenCd = -1
                    Else
                        tck.KantenCd = CInt(val)
                    End If
                Case Else
                    If String.IsNullOrEmpty(val) Then
                        tck.Haiten = -1
                    Else
                        tck.Haiten = CInt(val)
                    End If
            End Select
        End If

        SetPrintHaitenGokei()
    End Sub

    ''' <summary>
    ''' Validates every data row and stops at the first error, focusing the offending cell. A second
    ''' pass then normalizes the records for saving. A row with no name and no viewpoint content is
    ''' skipped, and an existing unit on it is marked deleted. Content without a name, a name over
    ''' 30 characters, a named unit without a valid viewpoint, a score without a code, a code
    ''' without a score, and a duplicate code are all rejected.
    ''' </summary>
    Private Function CheckValue() As Boolean

        Dim i As Integer
        Dim j As Integer

        For i = 1 To FpSpread1_Sheet1.RowCount - 1

            ' True when any pair has a code with a nonzero score, or a positive score alone. A
            ' code with an empty score (-1) also counts as content.
            Dim blnTasMi As Boolean
            blnTasMi = ExistKanten(i)

            Dim tc As TC_TANGEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(i, COL_TangenNm).Tag, TC_TANGEN_MINI)

            If tc Is Nothing OrElse String.IsNullOrEmpty(tc.TangenNm) Then
                If blnTasMi = False Then
                    If tc IsNot Nothing Then
                        tc.DelFlg = 1
                    End If
                    Continue For
                End If
            End If

            If tc Is Nothing OrElse String.IsNullOrEmpty(tc.TangenNm) Then
                If blnTasMi = True Then
                    ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.その他, "単元名")
                    FpSpread1.CustomSetActiveCell(i, COL_TangenNm, False)
                    ' フォーカス再設定
                    FpSpread1.Focus()
                    Return False
                End If
            End If

            ' By this point the row has a unit record with a name.
            If tc.TangenNm.Length > 30 Then
                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.桁数エラー, "単元名は30文字以下")
                FpSpread1.CustomSetActiveCell(i, COL_TangenNm, False)
                ' フォーカス再設定
                FpSpread1.Focus()
                Return False
            End If

            Dim tck As TC_KANTEN_MINI = Nothing
            Dim intCol As Integer = -1

            For intWork As Integer = COL_Kanten1 To COL_Kanten3 Step 2
                Dim vk As TC_KANTEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(i, intWork).Tag, TC_KANTEN_MINI)
                If vk IsNot Nothing Then
                    tck = vk
                    intCol = intWork
                    Exit For
                End If
            Next

            ' When a named unit has no content, its first viewpoint record must have a code and a
            ' positive score. Example: a named unit with no viewpoint records fails on column 1
            ' with the "観点" error.
            If blnTasMi = False Then

                If tck Is Nothing Then
                    ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.必須項目エラー, "観点")
                    FpSpread1.CustomSetActiveCell(i, COL_Kanten1, False)
                    ' フォーカス再設定
                    FpSpread1.Focus()
                    Return False
                End If

                If tck.KantenCd = -1 Then
                    ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.必須項目エラー, "観点")
                    FpSpread1.CustomSetActiveCell(i, intCol, False)
                    ' フォーカス再設定
                    FpSpread1.Focus()
                    Return False
                End If

                If tck.Haiten <= 0 Then
                    ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.その他, "配点")
                    FpSpread1.CustomSetActiveCell(i, intCol + 1, False)
                    ' フォーカス再設定
                    FpSpread1.Focus()
                    Return False
                End If

            End If

            ' Checks each pair for consistency: a positive score needs a code, and a code needs a
            ' score. A code with a score of 0 passes here and is marked deleted in the second
            ' pass.
            For intWork As Integer = COL_Kanten1 To COL_Kanten3 Step 2
                Dim tkC As TC_KANTEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(i, intWork).Tag, TC_KANTEN_MINI)
                If tkC IsNot Nothing Then

                    If tkC.KantenCd = -1 AndAlso tkC.Haiten > 0 Then
                        ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.必須項目エラー, "観点")
                        FpSpread1.CustomSetActiveCell(i, intWork, False)
                        ' フォーカス再設定
                        FpSpread1.Focus()
                        Return False
                    End If

                    If tkC.KantenCd <> -1 AndAlso tkC.Haiten = -1 Then
                        ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.その他, "配点")
                        FpSpread1.CustomSetActiveCell(i, intWork + 1, False)
                        ' フォーカス再設定
                        FpSpread1.Focus()
                        Return False
                    End If
                End If
            Next

            ' Returns the column of the repeated code, so focus goes to the second occurrence.
            j = CheckDuplicateKanten(i)

            If j <> -1 Then

                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.重複エラー)
                FpSpread1.CustomSetActiveCell(i, j, False)
                ' フォーカス再設定
                FpSpread1.Focus()
                Return False
            End If
        Next

        '挿入位置移動の場合名前が重複して登録できない不具合（COMMON-677 カウンタ用に日時の末尾に年月日を加えて足りない場合は１秒ずつ足す
        Dim dtDate As DateTime = Now

        ' The code is built from the prefix, grade, term, subject, the 3-digit day of the year and
        ' HHmmss. If that code already exists for the grade and subject in any term, one second is
        ' added until it is free. dtDate is shared by the whole loop, so new units saved together
        ' get distinct codes: day 5 at 09:30:15 gives …005093015, then …005093016.
        For i = 1 To FpSpread1_Sheet1.RowCount - 1

            Dim tc As TC_TANGEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(i, COL_TangenNm).Tag, TC_TANGEN_MINI)

            ' A row without a unit has its viewpoint records removed from the shared list, so they
            ' are not saved.
            If tc Is Nothing Then
                For intWork As Integer = COL_Kanten1 To COL_Kanten3 Step 2
                    Dim tck As TC_KANTEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(i, intWork).Tag, TC_KANTEN_MINI)
                    If tck IsNot Nothing Then
                        ComDB.DBGlobal.G_TC.L_TC_KANTEN_MINI.LIST.Remove(tck)
                    End If
                Next
                Continue For
            End If

            ' Only new units that are not being deleted receive a code. The row's viewpoint
            ' records take the same code.
            If String.IsNullOrEmpty(tc.TangenCd) AndAlso tc.DelFlg <> 1 Then
                ' 単元コードのカウンタ用に日時の末尾に年月日を加えて足りない場合は１秒ずつ足す
                Dim strHead As String = String.Empty
                Do
                    strHead = JisakuTangenHeader & G_Nen.ToString & G_Gaki.ToString & G_SubjectCd.ToString & dtDate.DayOfYear.ToString.PadLeft(3, "0"c) & dtDate.ToString("HHmmss")
                    Dim tangen As ComTeacher.TC_TANGEN_MINI = ComDB.DBGlobal.G_TC.L_TC_TANGEN_MINI.FindData(G_Nen, -1, 1, G_SubjectCd, strHead)
                    If String.IsNullOrEmpty(tangen.TangenCd) Then
                        Exit Do
                    End If
                    dtDate = dtDate.AddSeconds(1)
                Loop
                tc.TangenCd = strHead

                For intWork As Integer = COL_Kanten1 To COL_Kanten3 Step 2
                    Dim tck As TC_KANTEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(i, intWork).Tag, TC_KANTEN_MINI)
                    If tck IsNot Nothing Then
                        tck.TangenCd = tc.TangenCd
                    End If
                Next
            End If

            ComDB.DBGlobal.G_TC.L_TC_KANTEN_MINI.UpdateGengoKanten(1, tc.TangenCd, -1)

            Dim tcGengoGoukei As TC_KANTEN_MINI = Nothing
            Dim intNyujun As Integer = 1
            ' Renumbers the row's valid pairs, those with a code and a positive score, with
            ' consecutive Nyujun in column order. The first code 5 or 6 first reserves a Nyujun
            ' for the combined entry, resets its score, and then adds each 5 and 6 score to it.
            ' Example: code 1 (30), code 5 (20), code 6 (10) give code 1 Nyujun 1, combined entry
            ' Nyujun 2 with score 30, code 5 Nyujun 3, and code 6 Nyujun 4.
            For intWork As Integer = COL_Kanten1 To COL_Kanten3 Step 2
                Dim tck As TC_KANTEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(i, intWork).Tag, TC_KANTEN_MINI)
                If tck IsNot Nothing Then

                    tck.TangenCd = tc.TangenCd

                    If tck.KantenCd <> -1 AndAlso tck.Haiten > 0 Then

                        If tck.KantenCd = 5 OrElse tck.KantenCd = 6 Then
                            If tcGengoGoukei Is Nothing Then
                                tcGengoGoukei = ComDB.DBGlobal.G_TC.L_TC_KANTEN_MINI.UpdateGengoKanten(1, tc.TangenCd, intNyujun)
                                tcGengoGoukei.Haiten = 0
                                intNyujun += 1
                            End If
                            tcGengoGoukei.Haiten += tck.Haiten
                        End If
                        tck.Nyujun = intNyujun
                        tck.DelFlg = 0
                        intNyujun += 1

                    Else
                        ' Pairs without a code or with a score of 0 or less are marked deleted
                        ' rather than removed.
                        tck.DelFlg = 1
                    End If
                End If
            Next
            ' Sort follows the final row position, which is how moved rows keep their order on the
            ' next load.
            tc.Sort = i
        Next
        Return True

    End Function

    ''' <summary>
    ''' Only pairs with a code and a positive score count. It returns the viewpoint column of the
    ''' first repeated code, or -1. Example: code 2 in columns 1 and 5 returns 5.
    ''' </summary>
    Private Function CheckDuplicateKanten(intRow As Integer) As Integer

        Dim L_KantenCd As New List(Of Integer)

        For intCol As Integer = COL_Kanten1 To COL_Kanten3 Step 2

            Dim tck As TC_KANTEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(intRow, intCol).Tag, TC_KANTEN_MINI)

            If tck IsNot Nothing AndAlso tck.KantenCd <> -1 AndAlso tck.Haiten > 0 Then

                If L_KantenCd.Contains(tck.KantenCd) Then
                    Return intCol
                End If

                L_KantenCd.Add(tck.KantenCd)
            End If
        Next

        Return -1
    End Function

    ''' <summary>
    ''' A code with a score of -1 counts because its score is nonzero. CheckValue then reports that
    ''' row's missing score instead of treating the row as empty.
    ''' </summary>
    Private Function ExistKanten(intRow As Integer) As Boolean
        For intCol As Integer = COL_Kanten1 To COL_Kanten3 Step 2

            Dim tck As TC_KANTEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(intRow, intCol).Tag, TC_KANTEN_MINI)
            If tck IsNot Nothing Then
                If (tck.KantenCd <> -1 AndAlso tck.Haiten <> 0) OrElse tck.Haiten > 0 Then
                    Return True
                End If
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Validates first; on failure nothing is written and False is returned. Otherwise the main
    ''' units, selected units, adoption records, mini units and mini viewpoints are written in one
    ''' transaction. SetOmomiRitu runs only after the commit. A database error rolls back and is
    ''' rethrown rather than returned as False, and the connection is closed in every case.
    ''' </summary>
    Private Function UpdateMiniTest() As Boolean
        ' true:続行 false:中止
        If CheckValue() = False Then
            Return False
        End If

        ' トランザクション更新
        Try
            ComDB.DBGlobal.G_DB.Connect()
            Try
                ComDB.DBGlobal.G_DB.BeginTransaction()

                C_TCN.L_TC_TANGEN.updateM_TANGEN()
                C_TCN.L_TC_SENTAKU_TANGEN.updateM_SENTAKU_TANGEN()
                C_TCN.L_TC_SAIYO_MINI.updateM_SAIYO_MINI()

                DBGlobal.G_TC.L_TC_TANGEN_MINI.updateM_TANGEN_MINI()
                DBGlobal.G_TC.L_TC_KANTEN_MINI.updateM_KANTEN_MINI()

                ComDB.DBGlobal.G_DB.Commit()

                C_TCN.L_TC_SAIYO_MINI.SetOmomiRitu()

            Catch ex As Exception
                ComDB.DBGlobal.G_DB.RollBack()
                Throw

            End Try

        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)

        End Try

        Return True

    End Function

End Class
