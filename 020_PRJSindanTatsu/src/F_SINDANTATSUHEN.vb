' Edits, per unit of the current subject, a display flag and a learning-goal text in a grid, and
' exports the goals of four subjects to Excel. Grid row FIXED_ROWS + i always stands for item i of
' the list PickupTangen returns, so every method that maps rows to units depends on that call
' returning the same units in the same order. SpreadInitailize must build the grid before
' SetTangenData fills it. ReflectTangenData copies grid edits back into the unit objects before a
' subject change, a save or a close. SaveTangen then writes those objects and the A/B/C labels in
' one transaction.
Imports ComDB.clsDBCommon
Imports ComShare
Imports ComShare.MS.clsMsg
Imports ComLib.DB
Imports ComTangen
Imports ComTeacher
Imports ComDB
Imports System.ComponentModel
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports ComShare.CS
Imports ComSys
Imports ComShare.GL
Public Class F_SINDANTATSUHEN
    Inherits ComControl.ComHimaFormC

#Region "定数定義"

    Private _LoadFlg As Boolean = False
    Private _ReloadButton As Boolean = False
    ''' <summary>
    ''' Goal master used by the reload buttons; loaded once in ModuleInitialize and searched by year
    ''' and unit code.
    ''' </summary>
    Private L_FX_TANGEN As LIST_FX_TANGEN
    ''' <summary>
    ''' Column indexes of the grid: display checkbox, unit name, goal text and reload button.
    ''' </summary>
    Private ReadOnly COL_VISIBLE As Integer = 0
    Private ReadOnly COL_TANGEN As Integer = 1
    Private ReadOnly COL_GAKUSYU As Integer = 2
    Private ReadOnly COL_RELOAD As Integer = 3
    ''' <summary>
    ''' Number of header rows above the unit rows; row r holds unit r - FIXED_ROWS of the picked
    ''' list.
    ''' </summary>
    Private ReadOnly FIXED_ROWS As Integer = 1

    Private ReadOnly CLR_HED As Color = Color.Lavender

    Private ReadOnly EXL_TMP_FILE As String = "学習の目標（ねらい）.xlsx"
    Private ReadOnly EXL_SAVE_FILE As String = "学習の目標（ねらい）.xlsx"

#End Region

#Region "Overrideされたプロセス"


    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Copies the grid into the current subject's unit objects before the grid is rebuilt for
    ''' another subject, so unsaved edits stay in memory; nothing is written to the database here.
    ''' </summary>
    Protected Overrides Function OnPreSubjectChanged() As Boolean
        ReflectTangenData()
        Return True
    End Function

#End Region

#Region "イベント"

#Region "サンプル"

    Private Sub FpSpread_PasteCheck(ByVal sender As Object, ByVal e As ComSpread.PasteCheckEventArgs) Handles FpSpread1.PasteCheck
        ' A paste that spans more than one column is refused as a whole.
        If 1 < e.PasteCols Then
            ComShare.MS.clsMsg.ShowMessage(Me, メッセージID.CNT004, "２列")
            e.Cancel = True
        End If
    End Sub

    Private Sub FpSpread_PasteItemCheck(ByVal sender As Object, ByVal e As ComSpread.PasteItemCheckEventArgs) Handles FpSpread1.PasteItemCheck
        ' Every pasted value gets the same 104-byte limit that CheckValue applies to typed goal
        ' text.
        If clsUtil.LenB(e.PasteValue) > 104 Then
            ComShare.MS.clsMsg.ShowMessage(Me, メッセージID.NUM001)
            e.Cancel = True
        End If
    End Sub

    Private Sub FpSpread1_Validating(sender As Object, e As CancelEventArgs) Handles FpSpread1.Validating
        e.Cancel = Not CheckValue(FpSpread1_Sheet1.ActiveCell.Text)
    End Sub

    Private Sub FpSpread1_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpread1.CellClick
        ' Pressing the reload button first moves the active cell, so this flag lets LeaveCell skip
        ' validation of the cell being left; ButtonClicked clears it again.
        If e.Column = COL_RELOAD AndAlso e.Button = MouseButtons.Left Then
            _ReloadButton = True
        End If
    End Sub

    Private Sub FpSpread1_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpread1.LeaveCell
        '入力チェック
        If _ReloadButton Then Exit Sub
        e.Cancel = Not CheckValue(FpSpread1_Sheet1.ActiveCell.Text)
    End Sub

    ''' <summary>
    ''' Replaces one row's goal with the master goal for the current year and that row's unit code;
    ''' e.g. a click on row 3 uses tangenList(2).
    ''' </summary>
    Private Sub FpSpread1_ButtonCommand(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpread1.ButtonClicked
        If e.Column = COL_RELOAD Then
            Dim fxTangen As FX_TANGEN
            Dim tangenList As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, -1, G_SubjectCd)

            ' 科目＋単元に適合する「目標」を取得
            fxTangen = L_FX_TANGEN.FindData(G_Nendo, tangenList(e.Row - FIXED_ROWS).TangenCd)
            ' An empty TangenCd on the result means no master entry matched, so the goal cell is
            ' blanked instead of keeping the old text.
            If fxTangen.TangenCd IsNot Nothing AndAlso fxTangen.TangenCd.Length > 0 Then
                FpSpread1_Sheet1.Cells(e.Row, COL_GAKUSYU).Value = fxTangen.Nerai
            Else
                FpSpread1_Sheet1.Cells(e.Row, COL_GAKUSYU).Value = ""
            End If

            ' Undo/redo history is dropped because this change is not meant to be undone through
            ' it.
            Me.AllClearUndoRedo()
            _ReloadButton = False
        End If
    End Sub

    Private Sub btnAllRead_Click(sender As Object, e As EventArgs) Handles btnAllRead.Click
        ' With no unit rows there is nothing to reload.
        If FpSpread1_Sheet1.RowCount <= FIXED_ROWS Then Return

        Dim cSub As SY_SUBJECT = G_SY.L_SY_SUBJECT.FindData(G_SubjectCd)
        ' Asks for confirmation with the subject name; No leaves the grid unchanged.
        If ShowMessage(Me, メッセージID.P001, cSub.SubjectNm) = DialogResult.No Then Exit Sub

        Me.AllClearUndoRedo()
        ' Same lookup as the reload button, applied to each unit row; rows with no master match
        ' are blanked.
        For rIdx As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            Dim fxTangen As FX_TANGEN
            Dim tangenList As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, -1, G_SubjectCd)

            ' 科目＋単元に適合する「目標」を取得
            fxTangen = L_FX_TANGEN.FindData(G_Nendo, tangenList(rIdx - FIXED_ROWS).TangenCd)
            If fxTangen.TangenCd IsNot Nothing AndAlso fxTangen.TangenCd.Length > 0 Then
                FpSpread1_Sheet1.Cells(rIdx, COL_GAKUSYU).Value = fxTangen.Nerai
            Else
                FpSpread1_Sheet1.Cells(rIdx, COL_GAKUSYU).Value = ""
            End If
        Next

        FpSpread1.Focus()
    End Sub

    Protected Overrides Sub OnExcelButton()
        ' Saving first copies the grid into the unit objects and writes them; an exception from
        ' the save propagates and the export does not run.
        If Not SaveTangen() Then Exit Sub

        ProcExcel()
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        Dim cSub As SY_SUBJECT = G_SY.L_SY_SUBJECT.FindData(G_SubjectCd)
        ' After confirmation, blanks every goal cell but keeps display flags and unit names.
        If ShowMessage(Me, メッセージID.M007, cSub.SubjectNm & "の学習の目標（ねらい）") = DialogResult.No Then Exit Sub


        Me.AllClearUndoRedo()
        For rIdx As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            FpSpread1_Sheet1.Cells(rIdx, COL_GAKUSYU).Value = ""
        Next
    End Sub

    Protected Overrides Function OnCloseButton() As Boolean
        ' The close goes ahead only when SaveTangen returns True.
        Return SaveTangen()
    End Function

#End Region

    'テキストボックス全選択
    Private Sub txtA_Click(sender As Object, e As EventArgs) Handles txtA.Click, txtB.Click, txtC.Click
        ' Shared click handler for txtA, txtB and txtC so one click selects the whole text.
        Dim t As ComControl.ComEdit
        t = CType(sender, ComControl.ComEdit)
        t.SelectAll()
    End Sub

#End Region

#Region "画面内プロセス"

    '************************************************************
    '   モジュール名    :   ModuleInitialize
    '   処理概要        :   各フォーム用の初期処理を行う（継承先で実装）
    '   パラメータ      :   なし
    '   戻り値          :   なし
    '   機能説明        :
    '   備考            :
    '************************************************************
    Protected Overrides Sub ModuleInitialize()
        ' The class and grade selectors are not used here.
        Me.cmbClass.Visible = False
        Me.cmbGaki.Visible = False
        GetTangenMaster()
    End Sub

    ''' <summary>
    ''' 検索処理を行う
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ParamArray params() As Object)

        ' The grid is rebuilt on every search, so its row count always equals the current
        ' subject's unit count.
        SpreadInitailize()
        SetTangenData()
        Dim TC_FNC As TC_FNC = DBGlobal.G_TC.L_TC_FNC.FindData(G_TeacherId, G_Nen)
        ' An empty TeacherId means no settings record exists for this teacher and year, so the
        ' text boxes keep their current text.
        If TC_FNC.TeacherId <> "" Then
            Me.txtA.Text = TC_FNC.AHyoji
            Me.txtB.Text = TC_FNC.BHyoji
            Me.txtC.Text = TC_FNC.CHyoji
        End If
        FpSpread1.CustomSetLeftTopCell(True)
    End Sub

    ''' <summary>
    ''' Uses its own connection to Path.P_FixPass; the Finally disconnects even when loading the
    ''' master fails.
    ''' </summary>
    Private Sub GetTangenMaster()
        Dim DB As New ComLib.DB.clsDB
        Try
            DB.Connect(Path.P_FixPass, False)
            L_FX_TANGEN = New LIST_FX_TANGEN(DB)
        Finally
            DB.DisConnect(True)
        End Try
    End Sub

    Private Sub SetTangenData()

        Dim tangenList As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, -1, G_SubjectCd)
        Dim rIdx As Integer = FIXED_ROWS

        For Each fcTangen As TC_TANGEN In tangenList

            ' Only HyojiFlg 1 gives a checked box; any other value shows unchecked.
            If fcTangen.HyojiFlg = 1 Then
                FpSpread1_Sheet1.Cells(rIdx, COL_VISIBLE).Value = True
            Else
                FpSpread1_Sheet1.Cells(rIdx, COL_VISIBLE).Value = False
            End If
            FpSpread1_Sheet1.Cells(rIdx, COL_TANGEN).Value = fcTangen.TangenNm
            FpSpread1_Sheet1.Cells(rIdx, COL_GAKUSYU).Value = fcTangen.Nerai

            rIdx = rIdx + 1
        Next
    End Sub

    Private Sub ReflectTangenData()

        ' Inverse of SetTangenData: a checked box gives HyojiFlg 1, an unchecked or empty one
        ' gives 0, and the goal cell value is copied as is.
        Dim tangenList As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, -1, G_SubjectCd)
        For idx As Integer = 0 To tangenList.Count - 1
            Dim fcTangen As TC_TANGEN = tangenList(idx)
            If FpSpread1_Sheet1.Cells(FIXED_ROWS + idx, COL_VISIBLE).Value = True Then
                fcTangen.HyojiFlg = 1
            Else
                fcTangen.HyojiFlg = 0
            End If
            fcTangen.Nerai = FpSpread1_Sheet1.Cells(FIXED_ROWS + idx, COL_GAKUSYU).Value
        Next idx
    End Sub

    ''' <summary>
    ''' Returns True after a commit; any database error rolls back and is rethrown, and the Finally
    ''' always disconnects.
    ''' </summary>
    Private Function SaveTangen() As Boolean

        ' Grid values go into the in-memory units before the transaction, because updateM_TANGEN
        ' writes from C_TCN.L_TC_TANGEN.
        ReflectTangenData()

        SaveTangen = False

        Try
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()

                '単元マスタ更新処理(更新データはC_TCN.L_TC_TANGENに格納されている)
                C_TCN.L_TC_TANGEN.updateM_TANGEN()

                ''↓ 学習到達度シート設定情報の更新
                Dim cFNC As TC_FNC = DBGlobal.G_TC.L_TC_FNC.FindData(G_TeacherId, G_Nen)

                ' No record was found, so keys are filled in and the record is added with SetData
                ' before the update writes it.
                If cFNC.TeacherId = "" Then
                    cFNC.TeacherId = G_TeacherId
                    cFNC.Nen = G_Nen
                    DBGlobal.G_TC.L_TC_FNC.SetData(cFNC)
                End If
                cFNC.AHyoji = txtA.Text
                cFNC.BHyoji = txtB.Text
                cFNC.CHyoji = txtC.Text
                DBGlobal.G_TC.L_TC_FNC.updateM_SENSEI_FNC()

                G_DB.Commit()

                SaveTangen = True

            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try
    End Function

    ''' <summary>
    ''' [FpSpread1入力チェックを行う]
    ''' </summary>
    ''' <param name="strValue"></param>
    ''' <returns>
    '''     入力チェックの結果
    '''         True ：OK False：NG
    ''' </returns>
    ''' <remarks></remarks>
    Private Function CheckValue(ByVal strValue As String) As Boolean

        'FpSpread1
        If FpSpread1_Sheet1.ActiveColumnIndex = COL_GAKUSYU Then
            'バイト数チェック 全角52文字で104byte
            If clsUtil.LenB(strValue) > 104 Then
                ' Example: 52 full-width characters are 104 bytes and pass; 53 are 106 and are
                ' refused, which keeps the cell active.
                ShowMessage(Me, メッセージID.M554, "全角５２")
                Return False
            End If
        End If
        ' Cells outside the goal column are never rejected.
        Return True

    End Function


    ''' <summary>
    ''' [スプレッドの初期化を行う]
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SpreadInitailize()

        ' Reset clears cell types, spans and values left by the previous subject.
        FpSpread1_Sheet1.Reset()
        FpSpread1_Sheet1.RowHeaderVisible = False
        FpSpread1_Sheet1.ColumnHeaderVisible = False

        Dim tangenList As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, -1, G_SubjectCd)
        ' One header row plus one row per unit; with no units only the header remains.
        FpSpread1_Sheet1.RowCount = FIXED_ROWS + tangenList.Count
        FpSpread1_Sheet1.ColumnCount = 4

        ' 固定設定
        FpSpread1_Sheet1.FrozenRowCount = FIXED_ROWS

        ' === 行幅 ===
        FpSpread1_Sheet1.Rows(0).Height = 49
        For i As Integer = 1 To FpSpread1_Sheet1.RowCount - 1
            FpSpread1_Sheet1.Rows(i).Height = 33
        Next

        ' === 列 ===
        '項目列と単元列
        '項目列(表示)
        FpSpread1_Sheet1.Columns(COL_VISIBLE).Width = 36
        FpSpread1_Sheet1.Cells(0, COL_VISIBLE).Value = "表示"
        '単元列
        FpSpread1_Sheet1.Columns(COL_TANGEN).Width = 144
        FpSpread1_Sheet1.Cells(0, COL_TANGEN).Value = "単元名"
        '項目列(学習目標)
        FpSpread1_Sheet1.Columns(COL_GAKUSYU).Width = 512
        FpSpread1_Sheet1.Cells(0, COL_GAKUSYU).Value = "学習の目標(ねらい)　※全角52文字まで"
        ' The goal header also spans the reload column, which has no header text of its own.
        FpSpread1_Sheet1.Cells(0, COL_GAKUSYU).ColumnSpan = 2
        '項目列(再読込)
        FpSpread1_Sheet1.Columns(COL_RELOAD).Width = 104

        'フォント設定とか共通的な表示設定を行わせる
        FpSpread1.CustomCellSetText(0, 0, FIXED_ROWS - 1, FpSpread1_Sheet1.ColumnCount - 1, _
                                        FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                        FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                        FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                        "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)

        'セルに独自の設定を行う
        'チェックボックス属性の追加
        For idx As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            FpSpread1_Sheet1.Cells(idx, COL_VISIBLE).CellType = New CellType.CheckBoxCellType()
            FpSpread1_Sheet1.Cells(idx, COL_VISIBLE).HorizontalAlignment = CellHorizontalAlignment.Center
            FpSpread1_Sheet1.Cells(idx, COL_VISIBLE).VerticalAlignment = CellVerticalAlignment.Center
            FpSpread1_Sheet1.Cells(idx, COL_VISIBLE).TabStop = False
        Next

        '単元
        FpSpread1.CustomCellSetText(FIXED_ROWS, COL_TANGEN, _
                                    FpSpread1_Sheet1.RowCount - 1, COL_TANGEN, _
                                    CellHorizontalAlignment.Left, CellVerticalAlignment.Top, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                    "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)

        '学習の目標
        FpSpread1.CustomCellSetText(FIXED_ROWS, COL_GAKUSYU, _
                            FpSpread1_Sheet1.RowCount - 1, COL_GAKUSYU, _
                            CellHorizontalAlignment.Left, CellVerticalAlignment.Top, _
                            FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                            "ＭＳ ゴシック", 11, FontStyle.Regular, ImeMode.On, False, True)

        ' Puts the edit cursor at the end of existing goal text when editing starts.
        FpSpread1.CustomCellSetFocusPosition(FIXED_ROWS, COL_GAKUSYU, FpSpread1_Sheet1.RowCount - 1, COL_GAKUSYU, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.End)

        '再読込
        For idx As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            ' Each reload row gets its own button cell type labelled with the reload text.
            Dim reloadCellType As New CellType.ButtonCellType()
            reloadCellType.Text = "再読込"
            FpSpread1_Sheet1.Cells(idx, COL_RELOAD).CellType = reloadCellType
            FpSpread1_Sheet1.Cells(idx, COL_RELOAD).HorizontalAlignment = CellHorizontalAlignment.Center
            FpSpread1_Sheet1.Cells(idx, COL_RELOAD).VerticalAlignment = CellVerticalAlignment.Center
            FpSpread1_Sheet1.Cells(idx, COL_RELOAD).TabStop = False
        Next

        'FpSpread1について指定したい色等の設定を行う
        '見出し背景色
        For idx As Integer = 0 To FIXED_ROWS - 1
            FpSpread1_Sheet1.Rows(idx).BackColor = Color_強調タイトルベース
        Next
        For idx As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            FpSpread1_Sheet1.Cells(idx, COL_TANGEN).BackColor = Color_強調タイトルベース
        Next

        '罫線上書き
        For idx As Integer = 0 To FpSpread1_Sheet1.ColumnCount - 1
            ' Vertical borders over the full height of each column, then horizontal borders across
            ' each row.
            FpSpread1.CustomCellSetLineOnly(0, idx, FpSpread1_Sheet1.RowCount - 1, idx, _
                                               Color.Black, 1, False, False, True, False) '縦線
        Next
        For idx As Integer = 0 To FpSpread1_Sheet1.RowCount - 1
            FpSpread1.CustomCellSetLineOnly(idx, 0, idx, FpSpread1_Sheet1.ColumnCount - 1, _
                                               Color.Black, 1, False, False, False, True) '横線
        Next

    End Sub

    ''' <summary>
    ''' A canceled or empty dialog result ends the export before any workbook is opened.
    ''' </summary>
    Private Sub ProcExcel()
        Dim sPath As String = clsUtil.ExcelSaveFileDialog(Me, EXL_TMP_FILE, EXL_SAVE_FILE)
        If String.IsNullOrEmpty(sPath) Then Exit Sub

        XlsCreator1.OpenBook(sPath, String.Empty)
        ' Row 1 is the sheet header; each subject's units start right below the rows already
        ' written.
        Dim intRow As Integer = 1

        ' Example: 5 Japanese units fill rows 2–6 and intRow becomes 6; 8 arithmetic units then
        ' fill rows 7–14 and intRow becomes 14.
        intRow = intRow + ExcelTangenSet(CInt(clsCst.教科コード.国語.ToID()), intRow + 1)
        intRow = intRow + ExcelTangenSet(CInt(clsCst.教科コード.算数.ToID()), intRow + 1)
        intRow = intRow + ExcelTangenSet(CInt(clsCst.教科コード.道徳.ToID()), intRow + 1)
        intRow = intRow + ExcelTangenSet(CInt(clsCst.教科コード.特活.ToID()), intRow + 1)
        ' Top and bottom borders on header row 1, columns 1–3.
        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, 1, 1, 3)).Attr.LineTop(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, 1, 1, 3)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)

        For intCol As Integer = 1 To 3

            ' Frames rows 1 to intRow: a left border on column 1 and right borders on columns 1–3.
            If intCol = 1 Then XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, intCol, intRow, intCol)).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, intCol, intRow, intCol)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)

        Next intCol

        XlsCreator1.CloseBook(True)

        ShowMessage(Me, メッセージID.M010)

    End Sub

    ''' <summary>
    ''' Writes one row per unit of the given subject from intRow downward and returns the count,
    ''' which the caller adds to its row position; a subject with no units writes nothing and
    ''' returns 0.
    ''' </summary>
    Private Function ExcelTangenSet(ByVal intSubjectCd As Integer, ByVal intRow As Integer) As Integer
        Dim cSub As ComSys.SY_SUBJECT = G_SY.L_SY_SUBJECT.FindData(intSubjectCd)
        Dim lsTangen As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.FindList(-1, intSubjectCd)

        For Each cTangen As TC_TANGEN In lsTangen
            ' Each row repeats the subject name next to the unit name and goal, with a bottom
            ' border under columns 1–3.
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, 1)).Value = cSub.SubjectNm
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, 2)).Value = cTangen.TangenNm
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, 3)).Value = cTangen.Nerai
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, 1, intRow, 3)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)

            intRow += 1
        Next

        Return lsTangen.Count
    End Function

#End Region


End Class
