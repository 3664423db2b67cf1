' Loads, displays and saves the per-question settings of a selected unit in a spreadsheet grid,
' where each data row holds a sequence number, a viewpoint code, three question counts and a
' score. ProcSearch rebuilds the grid and fills it either from FX_SYOSETSUMON records (units whose
' JisakuFlg is off, shown read-only) or from non-deleted TC_TANGEN_SYO records, then locks cells
' and fills up to five viewpoint panels through SetKantenInfo. For each viewpoint that KantenYuko
' accepts, the helpers compare the grid's score total (GetHaitenGoukei) with the expected score
' (GetHaiten), so the grid must be filled before GetStatus or SetKantenInfo runs. ProcExecute
' validates the input, copies the grid into the record list and writes it inside one database
' transaction.
Imports System.Drawing
Imports GrapeCity.Win.Input
Imports ComShare.clsUtil
Imports ComShare.GL
Imports ComShare.CS
Imports ComTeacher
Imports ComTangen
Imports ComSys
Imports ComDB.DBGlobal
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports ComControl

Partial Public Class F_SETTEISYO
    Inherits ComHimaFormC

#Region "処理モード宣言"

#End Region

#Region "メンバー変数"

#End Region


#Region "SPREAD定数"

#End Region

#Region "画面初期処理"

#Region "画面検索処理"
    ''' <summary>
    ''' Rebuilds the whole screen for the currently selected unit. The order matters: cell types
    ''' come first, then data, then GetStatus (which reads the data), then locking (which uses
    ''' _Status), and last the panels.
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)
        ' Empties the five viewpoint panels and hides both messages first, so a search with no
        ' unit selected leaves them blank.
        ClearKantenInfo()

        _Status = True

        ' ResetSpread cuts the sheet back to its title rows, so no old data rows survive into the
        ' new layout.
        ResetSpread()
        ' Gives ROW_COUNT data rows, from ROW_Title + 1 through ROW_Title + ROW_COUNT, whose
        ' sequence numbers run from 1 to ROW_COUNT.
        FpSpread1_Sheet1.RowCount = ROW_Title + ROW_COUNT + 1

        ' Starts at ROW_Title, so the title row also gets the fixed height.
        For intRow As Integer = ROW_Title To FpSpread1_Sheet1.RowCount - 1
            FpSpread1_Sheet1.Rows(intRow).Height = SIZE_ROW
        Next
        ' The borders are drawn in three calls, for the first data row, the middle rows and the
        ' last row, and each call passes different edge flags.
        FpSpread1.CustomCellSetLineOnly(ROW_Title + 1, COL_RenNo, ROW_Title + 1, FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, True, True, True, False)
        FpSpread1.CustomCellSetLineOnly(ROW_Title + 2, COL_RenNo, FpSpread1_Sheet1.RowCount - 2, FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, True, False, True, False)
        FpSpread1.CustomCellSetLineOnly(FpSpread1_Sheet1.RowCount - 1, COL_RenNo, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, True, False, True, True)

        Dim KantenItems As String() = Nothing
        Dim KantenItemData As String() = Nothing

        ' Builds the combo lists once and reuses them for every row. With no unit selected,
        ' KantenYuko rejects every code and only the blank entry remains.
        SetKantenCombo(KantenItems, KantenItemData)

        For intRow As Integer = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
            ' The sequence number is stored as text in the cell and always equals the row's offset
            ' from ROW_Title.
            FpSpread1_Sheet1.Cells(intRow, COL_RenNo).Text = GetRenNo(intRow).ToString

            CellSetInfo(intRow, KantenItems, KantenItemData)
        Next

        If Not String.IsNullOrEmpty(_TangenCd) Then
            ' Units whose JisakuFlg is off take their rows from FX_SYOSETSUMON, keyed by G_Nendo
            ' and the unit code. The grid stays read-only: no context menu and no clear button.
            If _TC_TANGEN.JisakuFlg <> PublicFlg.オン Then
                _ExistFlg = False
                'テストデータが存在する場合に表示
                For Each FX_SYOSETSUMON As FX_SYOSETSUMON In P_FX_SYOSETSUMON.FindList(G_Nendo, _TangenCd)
                    ' Puts each record into the row that matches its RenNo. A RenNo of -1 is
                    ' passed through as -1 and skipped.
                    Dim intPos As Integer = GetRenNoPos(FX_SYOSETSUMON.RenNo)
                    If intPos <> -1 Then
                        FpSpread1_Sheet1.Cells(intPos, COL_KantenCd).Value = gfncEmptyCnvInt(FX_SYOSETSUMON.KantenCd)
                        FpSpread1_Sheet1.Cells(intPos, COL_Daisetsu).Value = FX_SYOSETSUMON.Daisetsu
                        FpSpread1_Sheet1.Cells(intPos, COL_Cyusetsu).Value = FX_SYOSETSUMON.Cyusetsu
                        FpSpread1_Sheet1.Cells(intPos, COL_Syosetsu).Value = FX_SYOSETSUMON.Syosetsu
                        FpSpread1_Sheet1.Cells(intPos, COL_Haiten).Value = gfncEmptyCnvInt(FX_SYOSETSUMON.Haiten)
                    End If
                    ' Set for every record found, even one whose row is skipped. SetKantenInfo
                    ' later reads it to choose the text of lblMsg1.
                    _ExistFlg = True
                Next
                FpSpread1.ContextMenuStrip = Nothing
                btnClear.Visible = False
            Else
                ' Units with JisakuFlg on take their rows from TC_TANGEN_SYO by grade, subject and
                ' unit. Records whose DelFlg is on are skipped, so their rows stay empty.
                For Each TC_TANGEN_SYO As TC_TANGEN_SYO In C_TCN.L_TC_TANGEN_SYO.FindList(G_Gaki, G_SubjectCd, _TangenCd)
                    If TC_TANGEN_SYO.DelFlg <> PublicFlg.オン Then
                        Dim intPos As Integer = GetRenNoPos(TC_TANGEN_SYO.RenNo)
                        If intPos <> -1 Then
                            FpSpread1_Sheet1.Cells(intPos, COL_KantenCd).Value = gfncEmptyCnvInt(TC_TANGEN_SYO.KantenCd)
                            FpSpread1_Sheet1.Cells(intPos, COL_Daisetsu).Value = TC_TANGEN_SYO.Daisetsu
                            FpSpread1_Sheet1.Cells(intPos, COL_Cyusetsu).Value = TC_TANGEN_SYO.Cyusetsu
                            FpSpread1_Sheet1.Cells(intPos, COL_Syosetsu).Value = TC_TANGEN_SYO.Syosetsu
                            FpSpread1_Sheet1.Cells(intPos, COL_Haiten).Value = gfncEmptyCnvInt(TC_TANGEN_SYO.Haiten)
                        End If
                    End If
                Next
                FpSpread1.ContextMenuStrip = ContextMenuStrip1
                ' The clear button shows only while the unit's Status is not on.
                btnClear.Visible = (_TC_TANGEN.Status <> PublicFlg.オン)
            End If

            ' Must run after the grid is filled, because GetStatus sums the score cells in the
            ' grid.
            _Status = GetStatus()

            ' Rows with no viewpoint code are skipped, so they keep the lock settings that
            ' CellSetInfo gave them.
            For intRow As Integer = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
                If String.IsNullOrEmpty(CStr(FpSpread1_Sheet1.Cells(intRow, COL_KantenCd).Value)) Then
                    Continue For
                End If

                ' Non-jisaku units are always locked and never take tab stops. For a jisaku unit
                ' with Status on, the cell is locked only while every total matches. If any total
                ' is off (_Status False), the cell stays editable so the user can correct it.
                ' TabStop is always the opposite of Locked.
                FpSpread1_Sheet1.Cells(intRow, COL_Daisetsu).Locked = CBool(IIf(_TC_TANGEN.JisakuFlg <> PublicFlg.オン, True, _TC_TANGEN.Status = PublicFlg.オン AndAlso _Status))
                FpSpread1_Sheet1.Cells(intRow, COL_Daisetsu).TabStop = CBool(IIf(_TC_TANGEN.JisakuFlg <> PublicFlg.オン, False, _TC_TANGEN.Status <> PublicFlg.オン OrElse Not _Status))

                FpSpread1_Sheet1.Cells(intRow, COL_Cyusetsu).Locked = CBool(IIf(_TC_TANGEN.JisakuFlg <> PublicFlg.オン, True, _TC_TANGEN.Status = PublicFlg.オン AndAlso _Status))
                FpSpread1_Sheet1.Cells(intRow, COL_Cyusetsu).TabStop = CBool(IIf(_TC_TANGEN.JisakuFlg <> PublicFlg.オン, False, _TC_TANGEN.Status <> PublicFlg.オン OrElse Not _Status))

                FpSpread1_Sheet1.Cells(intRow, COL_Syosetsu).Locked = CBool(IIf(_TC_TANGEN.JisakuFlg <> PublicFlg.オン, True, _TC_TANGEN.Status = PublicFlg.オン AndAlso _Status))
                FpSpread1_Sheet1.Cells(intRow, COL_Syosetsu).TabStop = CBool(IIf(_TC_TANGEN.JisakuFlg <> PublicFlg.オン, False, _TC_TANGEN.Status <> PublicFlg.オン OrElse Not _Status))

                FpSpread1_Sheet1.Cells(intRow, COL_Haiten).Locked = CBool(IIf(_TC_TANGEN.JisakuFlg <> PublicFlg.オン, True, _TC_TANGEN.Status = PublicFlg.オン AndAlso _Status))
                FpSpread1_Sheet1.Cells(intRow, COL_Haiten).TabStop = CBool(IIf(_TC_TANGEN.JisakuFlg <> PublicFlg.オン, False, _TC_TANGEN.Status <> PublicFlg.オン OrElse Not _Status))
            Next

            ' Runs last, because it needs both the filled grid and the final _Status value.
            SetKantenInfo()
        Else
            btnClear.Visible = False
        End If


        ' Runs after every cell type and lock has been applied.
        FpSpread1.CustomSaveBackColorAll()

        FpSpread1_Sheet1.SetActiveCell(ROW_Title + 1, COL_KantenCd)

        FpSpread1.Focus()
    End Sub

    ''' <summary>
    ''' Returns True only after a successful commit. It returns False when input checks fail, and a
    ''' database error is rethrown after rollback. _ExecFlg is True for the whole call and is reset
    ''' in the outer Finally on every path, including the early False return.
    ''' </summary>
    Private Function ProcExecute() As Boolean
        Try
            _ExecFlg = True

            '入力チェック
            If Not checkInputExecute() Then Return False

            ' Copies the grid into C_TCN.L_TC_TANGEN_SYO before connecting, so the update below
            ' writes the current screen contents.
            SetTC_TANGEN_SYO()

            Try
                G_DB.Connect()
                Try
                    G_DB.BeginTransaction()

                    C_TCN.L_TC_TANGEN_SYO.updateM_TANGEN_SYO()

                    G_DB.Commit()

                    Return True
                Catch ex As Exception
                    ' Undoes any partial update before the exception is passed up unchanged.
                    G_DB.RollBack()
                    Throw
                End Try
            Finally
                ' Disconnects whether the commit succeeded or failed.
                G_DB.DisConnect(True)
            End Try
        Finally
            _ExecFlg = False
        End Try
    End Function
#End Region

#End Region

#Region "コンボボックス設定"
    ''' <summary>
    ''' Fills the unit combo for the current grade and subject, then clears the selection so that no
    ''' unit is active until the user picks one.
    ''' </summary>
    Private Sub SetTangenCombo()
        C_TCN.SetTangenComboSyo(cmbTangenCd, G_Gaki, G_SubjectCd)
        ClearTangenCombo()
    End Sub

    Private Sub ClearTangenCombo()
        cmbTangenCd.SelectedIndex = -1
        _TangenCd = String.Empty
        ' A fresh TC_TANGEN makes the flag checks elsewhere run against an empty unit instead of
        ' the one selected before.
        _TC_TANGEN = New TC_TANGEN
    End Sub

    ''' <summary>
    ''' Builds parallel display and value arrays for the viewpoint combo. The arrays passed in may
    ''' be Nothing, because ReDim Preserve creates them. Index 0 is always a blank entry, and each
    ''' accepted viewpoint adds one slot. For example, two accepted viewpoints give arrays of length
    ''' 3.
    ''' </summary>
    Private Sub SetKantenCombo(ByRef KantenItems() As String, ByRef KantenItemData() As String)

        Dim intIdx As Integer = 0

        ReDim Preserve KantenItems(intIdx)
        ReDim Preserve KantenItemData(intIdx)
        KantenItems(intIdx) = String.Empty
        KantenItemData(intIdx) = String.Empty
        intIdx += 1

        ' Takes only test viewpoints of the subject, filtered by KantenYuko, so the list depends
        ' on the unit selected at the time of the call.
        For Each SY_KANTEN As SY_KANTEN In G_SY.L_SY_KANTEN.FindTestKanten(G_SubjectCd)
            If KantenYuko(SY_KANTEN.KantenCd) Then
                ReDim Preserve KantenItems(intIdx)
                ReDim Preserve KantenItemData(intIdx)

                KantenItems(intIdx) = SY_KANTEN.KantenNm
                ' Codes are stored as strings, which is the form that GetHaitenGoukei compares a
                ' row's combo value against.
                KantenItemData(intIdx) = CStr(SY_KANTEN.KantenCd)
                intIdx += 1
            End If
        Next

    End Sub
#End Region

#Region "スプレッド設定"
    ''' <summary>
    ''' Applies the grid's display and key settings, then cuts the sheet down to its title rows.
    ''' ProcSearch adds the data rows again afterwards.
    ''' </summary>
    Private Sub ResetSpread()
        FpSpread1.FocusRenderer = New DefaultFocusIndicatorRenderer(0)
        FpSpread1.InterfaceRenderer = Nothing
        FpSpread1.BorderCollapse = BorderCollapse.Collapse
        FpSpread1.ColumnSplitBoxPolicy = SplitBoxPolicy.Never
        FpSpread1.RowSplitBoxPolicy = SplitBoxPolicy.Never

        ' With EditModePermanent on, a cell stays in edit mode whenever it is active.
        FpSpread1.EditModePermanent = True

        ' Cleared here so that ProcSearch can attach ContextMenuStrip1 only for jisaku units.
        FpSpread1.ContextMenuStrip = Nothing

        FpSpread1.CustomEnterKey()
        FpSpread1.CustomTabKey()
        FpSpread1.CustomCursorKey()

        FpSpread1_Sheet1.RowCount = ROW_Title + 1
    End Sub

    ''' <summary>
    ''' Sets the cell types for one data row: a centred number, the viewpoint combo, three text
    ''' cells of up to 10 characters for the question counts, and a score field from 0 to 999. For
    ''' each editable cell, the two trailing flags are exact opposites. The first is True when the
    ''' unit is not jisaku or its Status is on.
    ''' </summary>
    Private Sub CellSetInfo(ByVal intRow As Integer, ByVal KantenItems As String(), ByVal KantenItemData As String())
        '連番セット
        FpSpread1.CustomCellSetText(intRow, COL_RenNo,
                                    CellHorizontalAlignment.Center,
                                    CellVerticalAlignment.Center,
                                    FarPoint.Win.TextOrientation.TextHorizontal,
                                    False, False,
                                    "ＭＳ ゴシック", 11, FontStyle.Regular,
                                    System.Windows.Forms.ImeMode.Disable, True, False)

        '観点コード
        FpSpread1.CustomCellSetCombo(intRow, COL_KantenCd,
                                     CellHorizontalAlignment.Left,
                                     CellVerticalAlignment.Center,
                                     KantenItems, KantenItemData,
                                     EditorValue.ItemData,
                                     "ＭＳ ゴシック", 11, FontStyle.Regular,
                                     System.Windows.Forms.ImeMode.Hiragana,
                                     (_TC_TANGEN.JisakuFlg <> PublicFlg.オン OrElse _TC_TANGEN.Status = PublicFlg.オン),
                                     (_TC_TANGEN.JisakuFlg = PublicFlg.オン AndAlso _TC_TANGEN.Status <> PublicFlg.オン))

        '大設問数
        FpSpread1.CustomCellSetText(intRow, COL_Daisetsu,
                                    CellHorizontalAlignment.Right,
                                    CellVerticalAlignment.Center,
                                    FarPoint.Win.TextOrientation.TextHorizontal,
                                    False, False,
                                    "ＭＳ ゴシック", 11, FontStyle.Regular, System.Windows.Forms.ImeMode.Hiragana,
                                    (_TC_TANGEN.JisakuFlg <> PublicFlg.オン OrElse _TC_TANGEN.Status = PublicFlg.オン),
                                    (_TC_TANGEN.JisakuFlg = PublicFlg.オン AndAlso _TC_TANGEN.Status <> PublicFlg.オン),
                                    10)

        '中設問数
        FpSpread1.CustomCellSetText(intRow, COL_Cyusetsu,
                                    CellHorizontalAlignment.Right,
                                                            CellVerticalAlignment.Center,
                                    FarPoint.Win.TextOrientation.TextHorizontal,
                                    False, False,
                                    "ＭＳ ゴシック", 11, FontStyle.Regular, System.Windows.Forms.ImeMode.Hiragana,
                                    (_TC_TANGEN.JisakuFlg <> PublicFlg.オン OrElse _TC_TANGEN.Status = PublicFlg.オン),
                                    (_TC_TANGEN.JisakuFlg = PublicFlg.オン AndAlso _TC_TANGEN.Status <> PublicFlg.オン),
                                    10)

        '小設問数
        FpSpread1.CustomCellSetText(intRow, COL_Syosetsu,
                                    CellHorizontalAlignment.Right,
                                                            CellVerticalAlignment.Center,
                                    FarPoint.Win.TextOrientation.TextHorizontal,
                                    False, False,
                                    "ＭＳ ゴシック", 11, FontStyle.Regular, System.Windows.Forms.ImeMode.Hiragana,
                                    (_TC_TANGEN.JisakuFlg <> PublicFlg.オン OrElse _TC_TANGEN.Status = PublicFlg.オン),
                                    (_TC_TANGEN.JisakuFlg = PublicFlg.オン AndAlso _TC_TANGEN.Status <> PublicFlg.オン),
                                    10)

        '配点
        FpSpread1.CustomCellSetNumber(intRow, COL_Haiten,
                                      CellHorizontalAlignment.Right,
                                                      CellVerticalAlignment.Center,
                                      FarPoint.Win.TextOrientation.TextHorizontal,
                                      False, 0, 999, 0,
                                      "ＭＳ ゴシック", 11, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable,
                                      (_TC_TANGEN.JisakuFlg <> PublicFlg.オン OrElse _TC_TANGEN.Status = PublicFlg.オン),
                                      (_TC_TANGEN.JisakuFlg = PublicFlg.オン AndAlso _TC_TANGEN.Status <> PublicFlg.オン))
    End Sub
#End Region

#Region "内部処理"

    ''' <summary>
    ''' Returns True only when a unit is selected, the code is nonzero, and TC_KANTEN has at least
    ''' one record for this grade, subject, unit and code. When the subject equals
    ''' clsCst.教科コード.ID.ToID, a record whose code is clsCst.C_知技知技 does not count.
    ''' </summary>
    Private Function KantenYuko(ByVal KantenCd As Integer) As Boolean
        Dim ret As Boolean = False

        If Not String.IsNullOrEmpty(_TangenCd) AndAlso KantenCd <> 0 Then
            Dim Yuko As Boolean = False

            For Each TC_KANTEN As TC_KANTEN In C_TCN.L_TC_KANTEN.FindList(G_Gaki, G_SubjectCd, _TangenCd, KantenCd)
                ' If the only record found is the excluded one, Yuko stays False and the viewpoint
                ' is rejected.
                If Not (G_SubjectCd.ToString = clsCst.教科コード.ID.ToID AndAlso TC_KANTEN.KantenCd = clsCst.C_知技知技) Then
                    Yuko = True
                    Exit For
                End If
            Next

            If Yuko Then
                ret = True
            Else
                ret = False
            End If
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Tells whether a cell must be filled because its row is partly filled. The viewpoint column
    ''' is required once any of the other four cells has text, and the score column once the
    ''' viewpoint or any count has text. Every other column returns False.
    ''' </summary>
    Private Function InputNeedFlg(ByVal intRow As Integer, ByVal intCol As Integer) As Boolean
        Dim ret As Boolean = False

        ' The viewpoint is read from Value, which holds the item data (the code), while the other
        ' cells are read from their displayed Text.
        Dim KantenCd As String = CStr(FpSpread1_Sheet1.Cells(intRow, COL_KantenCd).Value)
        Dim Daisetsu As String = FpSpread1_Sheet1.Cells(intRow, COL_Daisetsu).Text
        Dim Cyusetsu As String = FpSpread1_Sheet1.Cells(intRow, COL_Cyusetsu).Text
        Dim Syosetsu As String = FpSpread1_Sheet1.Cells(intRow, COL_Syosetsu).Text
        Dim Haiten As String = FpSpread1_Sheet1.Cells(intRow, COL_Haiten).Text

        Select Case intCol
            Case COL_KantenCd         '観点コード
                If String.IsNullOrEmpty(Daisetsu) AndAlso String.IsNullOrEmpty(Cyusetsu) AndAlso String.IsNullOrEmpty(Syosetsu) AndAlso String.IsNullOrEmpty(Haiten) Then

                Else
                    ret = True
                End If
            Case COL_Haiten         '配点
                If String.IsNullOrEmpty(KantenCd) AndAlso String.IsNullOrEmpty(Daisetsu) AndAlso String.IsNullOrEmpty(Cyusetsu) AndAlso String.IsNullOrEmpty(Syosetsu) Then

                Else
                    ret = True
                End If
        End Select

        Return ret
    End Function

    ''' <summary>
    ''' Resets _KantenCd to five empty codes and blanks panels 1 to 5. The form must contain the
    ''' controls txtKantenNm, txtHaitenInput, lblHaitenGoukei and lblHaiten with suffixes 1 to 5,
    ''' found at any depth; if a lookup finds nothing, index 0 of the empty result fails.
    ''' </summary>
    Private Sub ClearKantenInfo()
        _KantenCd = {"", "", "", "", ""}

        For intIdx As Integer = 1 To _KantenCd.Length
            Dim txtKantenNm As ComEdit = CType(Me.Controls.Find("txtKantenNm" & intIdx.ToString, True)(0), ComEdit)
            Dim txtHaitenInput As ComNumber = CType(Me.Controls.Find("txtHaitenInput" & intIdx.ToString, True)(0), ComNumber)
            Dim lblHaitenGoukei As Label = CType(Me.Controls.Find("lblHaitenGoukei" & intIdx.ToString, True)(0), Label)
            Dim lblHaiten As Label = CType(Me.Controls.Find("lblHaiten" & intIdx.ToString, True)(0), Label)

            txtKantenNm.Text = String.Empty
            txtHaitenInput.Text = String.Empty
            lblHaitenGoukei.Text = String.Empty
            lblHaiten.Text = String.Empty
            txtHaitenInput.Visible = False
        Next
        lblMsg1.Visible = False
        lblMsg2.Visible = False
    End Sub

    ''' <summary>
    ''' Fills the panels in order, using one panel per test viewpoint that KantenYuko accepts. It
    ''' shows the grid total against the expected score and records the code in _KantenCd at index
    ''' intIdx - 1. The status label reads 設定完了 only when every shown total matches.
    ''' </summary>
    Private Sub SetKantenInfo()
        Dim intIdx As Integer = 1
        Dim blnComplete As Boolean = True

        For Each SY_KANTEN As SY_KANTEN In G_SY.L_SY_KANTEN.FindTestKanten(G_SubjectCd)
            If KantenYuko(SY_KANTEN.KantenCd) Then
                Dim txtKantenNm As ComEdit = CType(Me.Controls.Find("txtKantenNm" & intIdx.ToString, True)(0), ComEdit)
                Dim txtHaitenInput As ComNumber = CType(Me.Controls.Find("txtHaitenInput" & intIdx.ToString, True)(0), ComNumber)
                Dim lblHaitenGoukei As Label = CType(Me.Controls.Find("lblHaitenGoukei" & intIdx.ToString, True)(0), Label)
                Dim lblHaiten As Label = CType(Me.Controls.Find("lblHaiten" & intIdx.ToString, True)(0), Label)
                Dim intHaitenGoukei As Integer = GetHaitenGoukei(SY_KANTEN.KantenCd)
                Dim intHaiten As Integer = GetHaiten(SY_KANTEN.KantenCd)

                _KantenCd(intIdx - 1) = SY_KANTEN.KantenCd.ToString

                txtKantenNm.Text = SY_KANTEN.KantenNm
                lblHaitenGoukei.Text = intHaitenGoukei.ToString
                lblHaiten.Text = intHaiten.ToString

                ' The score input is shown only for jisaku units that can still be edited, meaning
                ' Status is not on or some total does not match.
                txtHaitenInput.Visible = (_TC_TANGEN.JisakuFlg = PublicFlg.オン AndAlso (_TC_TANGEN.Status <> PublicFlg.オン OrElse Not _Status))

                ' For example, a grid total of 25 against an expected 30 marks the settings as not
                ' complete.
                If intHaitenGoukei <> intHaiten Then
                    blnComplete = False
                End If

                intIdx += 1
            End If
        Next
        If blnComplete Then
            lblStatus.Text = "設定完了"
        Else
            lblStatus.Text = "設定未完了"
        End If

        ' lblMsg1 is shown only for a selected non-jisaku unit. That is the same branch that sets
        ' _ExistFlg, so the flag read below always belongs to this search.
        lblMsg1.Visible = (Not (String.IsNullOrEmpty(_TangenCd) OrElse _TC_TANGEN.JisakuFlg = PublicFlg.オン))
        ' lblMsg2 is shown for a jisaku unit whose Status is on and whose totals all match, which
        ' is the same case in which ProcSearch locks the filled rows.
        lblMsg2.Visible = (_TC_TANGEN.JisakuFlg = PublicFlg.オン AndAlso _TC_TANGEN.Status = PublicFlg.オン AndAlso _Status)

        If lblMsg1.Visible Then
            ' The first message is used when FX_SYOSETSUMON returned records for the unit, and the
            ' second when it returned none.
            If _ExistFlg Then
                lblMsg1.Text = "※自作データ以外の単元の設定変更は" & vbCrLf &
                                         "  できません。"
            Else
                lblMsg1.Text = "※光文書院の小設問データを利用する" & vbCrLf &
                                         "　にはバージョンアップが必要です。"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sums the score text, converted by gfncNullZeroInt, for every data row whose viewpoint value
    ''' equals the code as a string. For example, rows with scores 10 and 15 under code 2 give 25.
    ''' </summary>
    Private Function GetHaitenGoukei(ByVal KantenCd As Integer) As Integer
        Dim Goukei As Integer = 0

        For intRow As Integer = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
            If KantenCd.ToString = FpSpread1_Sheet1.Cells(intRow, COL_KantenCd).Value Then
                Goukei += gfncNullZeroInt(FpSpread1_Sheet1.Cells(intRow, COL_Haiten).Text)
            End If
        Next

        Return Goukei
    End Function

    ''' <summary>
    ''' Returns the Haiten of the first matching TC_KANTEN record, or 0 when there is none.
    ''' </summary>
    Private Function GetHaiten(ByVal KantenCd As Integer) As Integer
        Dim ret As Integer = 0

        For Each TC_KANTEN As TC_KANTEN In C_TCN.L_TC_KANTEN.FindList(G_Gaki, G_SubjectCd, _TangenCd, KantenCd)
            ret = TC_KANTEN.Haiten
            Exit For
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Returns True when the grid total matches the expected score for every viewpoint that
    ''' KantenYuko accepts. It iterates FindList rather than FindTestKanten, so it may check a wider
    ''' set of viewpoints than the panels show.
    ''' </summary>
    Private Function GetStatus() As Boolean
        Dim ret As Boolean = True

        For Each SY_KANTEN As SY_KANTEN In G_SY.L_SY_KANTEN.FindList(G_SubjectCd)
            If KantenYuko(SY_KANTEN.KantenCd) Then
                Dim intHaitenGoukei As Integer = GetHaitenGoukei(SY_KANTEN.KantenCd)
                Dim intHaiten As Integer = GetHaiten(SY_KANTEN.KantenCd)

                If intHaitenGoukei <> intHaiten Then
                    ret = False
                End If
            End If
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Converts a row index to a sequence number. The first data row, ROW_Title + 1, becomes 1.
    ''' </summary>
    Private Function GetRenNo(ByVal intRow As Integer) As Integer
        Return intRow - ROW_Title
    End Function

    ''' <summary>
    ''' The inverse of GetRenNo: for example, RenNo 3 maps to row ROW_Title + 3. The value -1 is
    ''' returned unchanged as the "no position" result that callers test for.
    ''' </summary>
    Private Function GetRenNoPos(ByVal RenNo As Integer) As Integer
        If RenNo = -1 Then Return -1
        Return ROW_Title + RenNo
    End Function

    ''' <summary>
    ''' Returns the row just after the last row that has a viewpoint code, or 1 when no row has one.
    ''' If the last row is filled, the result equals RowCount, one past the sheet, so callers must
    ''' check the range.
    ''' </summary>
    Private Function GetNextRenNoPos() As Integer
        Dim Pos As Integer = 0 + 1

        For intRow As Integer = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
            If Not String.IsNullOrEmpty(CStr(FpSpread1_Sheet1.Cells(intRow, COL_KantenCd).Value)) Then
                Pos = intRow + 1
            End If
        Next

        Return Pos
    End Function
#End Region

End Class
