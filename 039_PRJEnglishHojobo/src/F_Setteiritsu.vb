' Provides a dialog form for entering two evaluation thresholds, A and B, for each of the kanten
' codes 11, 12 and 13 in up to three terms of subject code 14, test kbn 2. ProcSearch fills a
' spread grid from the cached C_TCN.L_TC_SAIYOKANTEN list. ControlGakisei unlocks only the columns
' of terms the master reports as in use. The Excel export and the save-on-close path both run
' checkInputExecute and then SetTC_SAIYOKANTEN() to copy unlocked grid cells back into that list,
' while the bulk button writes one A/B pair into the list directly and redisplays. Only
' ProcExecute writes the list to the database, inside a transaction.
Option Explicit On
Option Infer Off
Option Strict On

Imports ComShare
Imports ComShare.CS
Imports ComShare.GL.clsGlobal
Imports ComDB.DBGlobal
Imports ComSys
Imports ComTeacher

Public Class F_Setteiritsu

    '''' <summary>エクセルテンプレート</summary>
    Private ReadOnly EXL_TMP_FILE As String = "評価基準の設定(外国語補助簿).xlsx"
    '''' <summary>Spread構成定義</summary>

    Private ReadOnly ROW_Title1 As Integer = 0
    ''' <summary>
    ''' Rows ROW_Title1 (0) and ROW_Title2 (1) are headers; data rows start at ROW_Title2 + 1, so
    ''' the three kanten land in rows 2, 3 and 4.
    ''' </summary>
    Private ReadOnly ROW_Title2 As Integer = 1

    ''' <summary>
    ''' The spread column for position p is COL_KantenNm + (p - 1) * (POS_RitsuB + 1) + offset + 1,
    ''' which gives A/B pairs at columns 1-2, 3-4 and 5-6 for positions 1, 2 and 3; these match the
    ''' word-wrap column pairs set in ResetSpread.
    ''' </summary>
    Private ReadOnly COL_KantenNm As Integer = 0
    ''' <summary>
    ''' Column 7 holds the kanten code written by ProcSearch; SetTC_SAIYOKANTEN() reads it back to
    ''' key each row's records.
    ''' </summary>
    Private ReadOnly COL_KantenCd As Integer = 7

    Private ReadOnly POS_RitsuA As Integer = 0
    Private ReadOnly POS_RitsuB As Integer = 1

    ''' <summary>Excel構成定義</summary>
    Private ReadOnly E_ROW_Title As Integer = 1
    ''' <summary>
    ''' E_ROW_KANTEN is the template row index used as the base for RowCopy and RowInsertCopied in
    ''' ProcExcel.
    ''' </summary>
    Private ReadOnly E_ROW_KANTEN As Integer = 4

    Private ReadOnly E_COL_KantenNm As Integer = 1
    ''' <summary>
    ''' Excel columns follow the same formula with E_COL_KantenNm = 1, so position p puts A at
    ''' column 2p and B at 2p + 1; for example, position 2 gives columns 4 and 5. E_COL_Nen is the
    ''' column of the year label in the title row.
    ''' </summary>
    Private ReadOnly E_COL_Nen As Integer = 3

    Private ReadOnly E_POS_RitsuA As Integer = 0
    Private ReadOnly E_POS_RitsuB As Integer = 1

    ''' <summary>
    ''' Excel data rows start at intStartRow + E_Head_RowCount, that is (1 + 1) + 2 = 4 for the
    ''' first kanten.
    ''' </summary>
    Private ReadOnly E_Head_RowCount As Integer = 2
    Private ReadOnly E_Foot_RowCount As Integer = 1

    '''' <summary>表示制御</summary>
    Private ReadOnly SIZE_SPREAD As Integer = 62
    ''' <summary>
    ''' ProcSearch sets the grid height to SIZE_SPREAD plus SIZE_ROW per shown row: with three
    ''' kanten, 62 + 30 * 3 = 152.
    ''' </summary>
    Private ReadOnly SIZE_ROW As Integer = 30
    ''' <summary>
    ''' Also used as the sheet's LockBackColor and as the background ControlGakisei gives to locked
    ''' cells.
    ''' </summary>
    Private ReadOnly CLR_NoEdit As System.Drawing.Color = CS.clsCst.Color_強調タイトルベース


#Region "Fields"
    Private Property FX_TEST As Object

#End Region

#Region "ボタンoverride"

    ''' <summary>
    ''' Bulk setting: on OK from the F_Ichiritsu dialog, undo/redo history is cleared and the chosen
    ''' A and B are stored for every kanten in every term of the current gakisei list. ProcSearch
    ''' then rebuilds the grid from the list, so grid input that had not yet been pushed into the
    ''' list is replaced.
    ''' </summary>
    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click

        Dim intRitsuA As Integer = -1
        Dim intRitsuB As Integer = -1
        Dim bolChangeFlg As Boolean = False

        Using objF_RItsu As New F_Ichiritsu
            If objF_RItsu.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Call AllClearUndoRedo()

                ''一括設定
                intRitsuA = objF_RItsu.RitsuA
                intRitsuB = objF_RItsu.RitsuB

                SetTC_SAIYOKANTEN(intRitsuA, intRitsuB)

                ProcSearch(画面表示理由.非表示)
            Else
                FpSpread1.Focus()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The export reads from C_TCN.L_TC_SAIYOKANTEN rather than from the grid, so valid grid values
    ''' are pushed into the list first. A failed check leaves focus on the cell that
    ''' checkInputExecute activated.
    ''' </summary>
    Protected Overrides Sub OnExcelButton()

        If checkInputExecute() Then
            SetTC_SAIYOKANTEN()

            ProcExcel()
            FpSpread1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Returning False keeps the form open after a failed check or a declined confirmation.
    ''' DialogResult OK is set only once ProcExecute has committed, and an exception from
    ''' ProcExecute passes through to the caller.
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean
        If Not ProcExecute() Then
            FpSpread1.Focus()
            Return False
        End If

        DialogResult = Windows.Forms.DialogResult.OK

        Return True
    End Function

    ''' <summary>
    ''' Reset is called on both cached lists on cancel. The Excel and bulk paths write into
    ''' L_TC_SAIYOKANTEN without any database save, so their changes are in the list at this point.
    ''' </summary>
    Protected Overrides Function OnCancelButton() As Boolean

        C_TCN.L_TC_SAIYO.Reset()
        C_TCN.L_TC_SAIYOKANTEN.Reset()

        Return True
    End Function

#End Region

#Region "入力チェック"

    ''' <summary>
    ''' 単項目チェック(評価基準A)
    ''' </summary>
    ''' <param name="intRow">行</param>
    ''' <param name="intPos">観点位置</param>
    ''' <returns></returns>
    Private Function checkRitsuA(ByVal intRow As Integer, ByVal intPos As Integer) As Boolean
        ' Position intPos maps to its A/B column pair by the field formula; for example, intPos 3
        ' gives columns 5 and 6. A must be present. When B is also present, A must be at least B:
        ' A = 80 with B = 60 passes, A = 60 with B = 80 fails with the size-mismatch message, and
        ' equal values pass. An empty B is left to checkRitsuB.
        Dim intRitsuA As Integer
        Dim intRitsuB As Integer
        Dim intColA_RitsuA As Integer = COL_KantenNm + (intPos - 1) * (POS_RitsuB + 1) + POS_RitsuA + 1
        Dim intColA_RitsuB As Integer = COL_KantenNm + (intPos - 1) * (POS_RitsuB + 1) + POS_RitsuB + 1

        Dim strRirsuA As String = FpSpread1_Sheet1.Cells(intRow, intColA_RitsuA).Text
        Dim strRirsuB As String = FpSpread1_Sheet1.Cells(intRow, intColA_RitsuB).Text

        If String.IsNullOrEmpty(strRirsuA) Then
            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.マスタ必須メッセージ, "評価基準Ａ")
            Return False
        End If

        If Not String.IsNullOrEmpty(strRirsuB) Then
            intRitsuA = CInt(strRirsuA)
            intRitsuB = CInt(strRirsuB)

            If intRitsuA < intRitsuB Then
                MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.大小不整合メッセージ, "評価基準Ａ", "Ｂ")
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' 単項目チェック(評価基準B)
    ''' </summary>
    ''' <param name="intRow">行</param>
    ''' <param name="intPos">観点位置</param>
    ''' <returns></returns>
    Private Function checkRitsuB(ByVal intRow As Integer, ByVal intPos As Integer) As Boolean
        ' Only requires B to be non-empty; its order against A is checked in checkRitsuA.
        Dim intColA_RitsuB As Integer = COL_KantenNm + (intPos - 1) * (POS_RitsuB + 1) + POS_RitsuB + 1

        Dim strRirsuB As String = FpSpread1_Sheet1.Cells(intRow, intColA_RitsuB).Text

        If String.IsNullOrEmpty(strRirsuB) Then
            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.マスタ必須メッセージ, "評価基準Ｂ")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' 単項目チェック
    ''' </summary>
    ''' <returns></returns>
    Private Function checkInputExecute() As Boolean

        ' Scans visible data rows top to bottom and positions 1 to 3 left to right, checking A
        ' before B, and only for unlocked cells, so terms that ControlGakisei locked are skipped.
        ' The first failure activates that cell, focuses the grid and returns False, so each call
        ' shows at most one message.
        Dim i As Integer
        Dim j As Integer

        Dim intColA_RitsuA As Integer
        Dim intColA_RitsuB As Integer

        For i = ROW_Title2 + 1 To FpSpread1_Sheet1.RowCount - 1

            If Not FpSpread1_Sheet1.Rows(i).Visible Then
                Continue For
            End If

            For j = 1 To 3
                intColA_RitsuA = COL_KantenNm + (j - 1) * (POS_RitsuB + 1) + POS_RitsuA + 1
                intColA_RitsuB = COL_KantenNm + (j - 1) * (POS_RitsuB + 1) + POS_RitsuB + 1

                If FpSpread1_Sheet1.Cells(i, intColA_RitsuA).Locked = False Then
                    If Not checkRitsuA(i, j) Then
                        FpSpread1_Sheet1.SetActiveCell(i, intColA_RitsuA)
                        FpSpread1.Focus()
                        Return False
                    End If
                End If

                If FpSpread1_Sheet1.Cells(i, intColA_RitsuB).Locked = False Then
                    If Not checkRitsuB(i, j) Then
                        FpSpread1_Sheet1.SetActiveCell(i, intColA_RitsuB)
                        FpSpread1.Focus()
                        Return False
                    End If
                End If
            Next
        Next

        Return True
    End Function

#End Region

    ''' <summary>
    ''' Sets the form title, buttons and year combo, then applies the per-term lock state to the
    ''' grid columns.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()

        ControlDisplay()
        ControlGakisei()

        FpSpread1.TangenWrapAlways = True
    End Sub

    ''' <summary>Spread表示処理</summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)

        ' Rebuilds the grid from the cached list, not from the database; ResetSpread first clears
        ' the values and hides all data rows.
        Dim intWkRow As Integer = -1

        'Spread初期化
        ResetSpread()
        ' intDispCount is one more than the number of rows written. After the three kanten it is
        ' 4, which gives visible rows 2 to 4 and a height of 62 + 30 * 3.
        Dim intDispCount As Integer = 1

        Dim intKantenCd As Integer
        Dim objW_KANTEN As SY_KANTEN
        Dim bolLockFlg As Boolean
        Dim intPos As Integer

        For Each intKantenCd In New Integer() {11, 12, 13}
            objW_KANTEN = G_SY.L_SY_KANTEN.FindData(CInt(CS.clsCst.教科コード.基礎_外国語活動.ToID()), clsUtil.GetKanten(intKantenCd, 0))
            intWkRow = ROW_Title2 + intDispCount
            FpSpread1_Sheet1.Cells(intWkRow, COL_KantenNm).Value = objW_KANTEN.KantenNm

            FpSpread1_Sheet1.Cells(intWkRow, COL_KantenCd).Value = intKantenCd

            For Each objTcnKanten As TC_SAIYOKANTEN In C_TCN.L_TC_SAIYOKANTEN.FindList(-1, 14, 2, intKantenCd)
                ' bolLockFlg is True when the entry's term is in use. Together with a position of
                ' 1-3 it selects the A/B columns, so entries for any other term are not shown.
                bolLockFlg = GetGakiseiGaki(objTcnKanten.Gaki) = objTcnKanten.Gaki
                intPos = GetGakiPos(objTcnKanten.Gaki)
                If bolLockFlg AndAlso intPos <> -1 Then

                    Dim intColA_RitsuA As Integer = COL_KantenNm + (intPos - 1) * (POS_RitsuB + 1) + POS_RitsuA + 1
                    Dim intColA_RitsuB As Integer = COL_KantenNm + (intPos - 1) * (POS_RitsuB + 1) + POS_RitsuB + 1

                    FpSpread1_Sheet1.Cells(intWkRow, intColA_RitsuA).Value = objTcnKanten.RitsuA
                    FpSpread1_Sheet1.Cells(intWkRow, intColA_RitsuB).Value = objTcnKanten.RitsuB

                End If
            Next
            intDispCount += 1
        Next

        '表示行設定
        For intWkRow = ROW_Title2 + 1 To ROW_Title2 + intDispCount - 1
            FpSpread1_Sheet1.Rows(intWkRow).Visible = True
        Next

        FpSpread1.Height = SIZE_SPREAD + SIZE_ROW * (intDispCount - 1)

        With FpSpread1
            .CustomSaveBackColorAll()
            .CustomSetLeftTopCell(True)
        End With
    End Sub

    ''' <summary>
    ''' Runs the input check again before asking for a save path, so the method also validates when
    ''' it is reached without OnExcelButton.
    ''' </summary>
    Private Sub ProcExcel()

        If Not checkInputExecute() Then
            Exit Sub
        End If

        Dim strWKFileName As String = String.Empty
        Dim strWKTitle As String = String.Empty
        Dim strSaveFile As String

        strWKFileName = EXL_TMP_FILE
        strWKTitle = "評価基準の設定(外国語活動補助簿)・" & G_Nen.ToString & "年.xlsx"

        ' ExcelSaveFileDialog receives the template name and a suggested title containing the
        ' year, and the book is opened from the returned path. An empty return skips all writing
        ' and shows no message.
        strSaveFile = clsUtil.ExcelSaveFileDialog(Me, strWKFileName, strWKTitle)

        Dim intStartRow As Integer
        Dim intDataRow As Integer = 1

        ' intStartRow = E_ROW_Title + 1 = 2 is the row that receives the term names; data rows are
        ' offset from it by E_Head_RowCount.
        intStartRow = E_ROW_Title + 1

        If String.IsNullOrEmpty(strSaveFile) = False Then
            'Bookを読み込む
            XlsCreator1.OpenBook(strSaveFile, String.Empty)

            'Bookに書き込む
            '-------------------------------------------------------------
            '設定期間
            '-------------------------------------------------------------
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_Title, E_COL_Nen)).Value = G_Nen.ToString & "年"
            XlsCreator1.Cell("A2").Value = "外国語活動"

            '-------------------------------------------------------------
            ''観点行（行複写）
            '-------------------------------------------------------------
            Dim intDelta As Integer = 3
            ' With intDelta fixed at 3, the Case Is > 2 branch runs: the row above E_ROW_KANTEN is
            ' copied and intDelta - 2 = 1 copy is inserted at E_ROW_KANTEN.
            Select Case intDelta
                Case 1
                    XlsCreator1.RowDelete(E_ROW_KANTEN - 1, 1)
                Case Is > 2
                    XlsCreator1.RowCopy(E_ROW_KANTEN - 1)
                    XlsCreator1.RowInsertCopied(E_ROW_KANTEN, intDelta - 2)
            End Select

            Dim i As Integer
            Dim j As Integer


            Dim intKantenCd As Integer = 0
            Dim strWkKantenNm As String
            Dim bolActivityFlg As Boolean

            '基礎・外国語活動は観点が3つ分のみ
            For i = 1 To 3

                ' Term names are written only for terms in use and cleared otherwise, mirroring
                ' the header handling in ControlGakisei. Position j gives column 2j, the A column;
                ' for example, term 2 goes to column 4.
                bolActivityFlg = GetGakiseiGaki(i) = i

                Dim intColA_RitsuPos As Integer


                j = GetGakiPos(i)

                ' The name lookup here uses G_TC.D_TC_INFO.Gakisei, while ControlGakisei and
                ' GetGakiseiGaki use _MyGakiSei.
                strWkKantenNm = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, i).NmGaki

                If j <> -1 Then
                    For intRow As Integer = ROW_Title2 + 1 To FpSpread1_Sheet1.RowCount - 1
                        intColA_RitsuPos = E_COL_KantenNm + (j - 1) * (E_POS_RitsuB + 1) + E_POS_RitsuA + 1

                        '観点名
                        If bolActivityFlg Then
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intStartRow, intColA_RitsuPos)).Value = strWkKantenNm
                        Else
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intStartRow, intColA_RitsuPos)).Value = String.Empty
                        End If
                    Next
                End If
            Next

            ' Values come from the cached list that OnExcelButton refreshed from the grid. Kanten
            ' 11, 12 and 13 go to rows 4, 5 and 6 via intStartRow + E_Head_RowCount + intDataRow -
            ' 1, with the same in-use and position filter as ProcSearch.
            For Each intKantenCd In New Integer() {11, 12, 13}

                Dim objW_KANTEN As SY_KANTEN
                objW_KANTEN = G_SY.L_SY_KANTEN.FindData(CInt(CS.clsCst.教科コード.基礎_外国語活動.ToID()), clsUtil.GetKanten(intKantenCd, 0))
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intStartRow + E_Head_RowCount + intDataRow - 1, E_COL_KantenNm)).Value = objW_KANTEN.KantenNm

                For Each objTcnKanten As TC_SAIYOKANTEN In C_TCN.L_TC_SAIYOKANTEN.FindList(-1, 14, 2, intKantenCd)
                    Dim bolLockFlg As Boolean
                    Dim intPos As Integer

                    bolLockFlg = GetGakiseiGaki(objTcnKanten.Gaki) = objTcnKanten.Gaki
                    intPos = GetGakiPos(objTcnKanten.Gaki)

                    If bolLockFlg AndAlso intPos <> -1 Then

                        Dim intColA_RitsuA As Integer = E_COL_KantenNm + (intPos - 1) * (E_POS_RitsuB + 1) + E_POS_RitsuA + 1
                        Dim intColA_RitsuB As Integer = E_COL_KantenNm + (intPos - 1) * (E_POS_RitsuB + 1) + E_POS_RitsuB + 1

                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intStartRow + E_Head_RowCount + intDataRow - 1, intColA_RitsuA)).Value = objTcnKanten.RitsuA
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intStartRow + E_Head_RowCount + intDataRow - 1, intColA_RitsuB)).Value = objTcnKanten.RitsuB
                    End If
                Next

                intDataRow += 1
            Next

            'Bookを保存して閉じる
            XlsCreator1.CloseBook(True)

            ' Shown only after CloseBook(True) returns without an exception.
            MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.Excel正常終了)
        End If
    End Sub

    ''' <summary>
    ''' The order matters: validate, then confirm, where No returns False before the list is
    ''' touched, then push grid values into the cached list, then write the list to the database.
    ''' </summary>
    Private Function ProcExecute() As Boolean

        If Not checkInputExecute() Then
            Return False
        End If

        If MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.確認更新するかどうかを確認) = Windows.Forms.DialogResult.No Then
            Return False
        End If

        '値のセット
        SetTC_SAIYOKANTEN()

        ' All list updates go into one transaction. An exception rolls back and is rethrown to the
        ' caller. Finally disconnects on every path, including after the Return True that follows
        ' Commit.
        Try
            With G_DB
                .Connect()
                Try
                    .BeginTransaction()
                    'DB更新
                    C_TCN.L_TC_SAIYOKANTEN.updateM_SAIYO_KANTEN()
                    .Commit()
                    Return True
                Catch ex As Exception
                    G_DB.RollBack()
                    Throw
                End Try
            End With
        Finally
            G_DB.DisConnect(True)
        End Try

    End Function

    ''' <summary>
    ''' The year array holds only G_Nen, so the combo is given exactly one year and that year is
    ''' selected.
    ''' </summary>
    Private Sub SetNenCombo()

        'ComcmbNenサンプル(複数年度版)

        Dim intYearArray() As Integer = Nothing
        Dim iLoop As Integer = 0

        ReDim Preserve intYearArray(iLoop)
        intYearArray(iLoop) = G_Nen

        Dim intYear As Integer
        Me.cmbNen.Items.Clear()

        For Each intYear In intYearArray
            Me.cmbNen.AddNen(intYear)
        Next

        Me.cmbNen.SelectedValue = G_Nen

    End Sub

#Region "画面項目制御"
    ''' <summary>画面項目制御</summary>
    Private Sub ControlDisplay()
        ' The year combo stays hidden unless L_TC_NEN has at least two entries.
        Me.Title += "（外国語活動補助簿）"
        Me.キャンセルボタン = True
        Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.確認有
        Call SetNenCombo()
        Me.cmbNen.Visible = (G_TC.L_TC_NEN.LIST.Count >= 2)
    End Sub

    ''' <summary>
    ''' For each term 1-3 that has a position, an in-use term gets its name in header row 0 and
    ''' unlocked, tab-stopped A/B cells with the default background in every data row. An unused
    ''' term gets an empty header and locked cells in CLR_NoEdit. checkInputExecute and
    ''' SetTC_SAIYOKANTEN() read this Locked state to decide which cells to check and save.
    ''' </summary>
    Private Sub ControlGakisei()
        Dim intI As Integer
        Dim strWkGakiNm As String
        Dim bolActivityFlg As Boolean
        Dim intPos As Integer
        Dim intColA_RitsuA As Integer
        Dim intColA_RitsuB As Integer
        Dim intRow As Integer

        For intI = 1 To 3
            bolActivityFlg = GetGakiseiGaki(intI) = intI
            intPos = GetGakiPos(intI)

            strWkGakiNm = G_SY.L_SY_GAKI.FindData(_MyGakiSei, intI).NmGaki

            If intPos <> -1 Then

                For intRow = ROW_Title2 + 1 To FpSpread1_Sheet1.RowCount - 1
                    intColA_RitsuA = COL_KantenNm + (intPos - 1) * (POS_RitsuB + 1) + POS_RitsuA + 1
                    intColA_RitsuB = COL_KantenNm + (intPos - 1) * (POS_RitsuB + 1) + POS_RitsuB + 1

                    If bolActivityFlg Then
                        '観点名
                        FpSpread1_Sheet1.Cells(ROW_Title1, intColA_RitsuA).Value = strWkGakiNm

                        '評価基準A
                        FpSpread1_Sheet1.Cells(intRow, (intColA_RitsuA)).Locked = False
                        FpSpread1_Sheet1.Cells(intRow, (intColA_RitsuA)).TabStop = True
                        FpSpread1_Sheet1.Cells(intRow, (intColA_RitsuA)).BackColor = System.Drawing.Color.Empty
                        '評価基準B
                        FpSpread1_Sheet1.Cells(intRow, (intColA_RitsuB)).Locked = False
                        FpSpread1_Sheet1.Cells(intRow, (intColA_RitsuB)).TabStop = True
                        FpSpread1_Sheet1.Cells(intRow, (intColA_RitsuB)).BackColor = System.Drawing.Color.Empty
                    Else
                        '観点名
                        FpSpread1_Sheet1.Cells(ROW_Title1, intColA_RitsuA).Value = String.Empty

                        '評価基準A
                        FpSpread1_Sheet1.Cells(intRow, (intColA_RitsuA)).Locked = True
                        FpSpread1_Sheet1.Cells(intRow, (intColA_RitsuA)).TabStop = False
                        FpSpread1_Sheet1.Cells(intRow, (intColA_RitsuA)).BackColor = CLR_NoEdit
                        '評価基準B
                        FpSpread1_Sheet1.Cells(intRow, (intColA_RitsuB)).Locked = True
                        FpSpread1_Sheet1.Cells(intRow, (intColA_RitsuB)).TabStop = False
                        FpSpread1_Sheet1.Cells(intRow, (intColA_RitsuB)).BackColor = CLR_NoEdit
                    End If
                Next
            End If

        Next
    End Sub

#End Region

    ''' <summary>Spread初期化</summary>
    Private Sub ResetSpread()

        '-------------------------------------------------------------
        'フォーカスインジケーターの表示設定
        '-------------------------------------------------------------
        FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        ' These renderer and split-box settings are reapplied on each ProcSearch call, since
        ' ProcSearch starts with ResetSpread.
        FpSpread1.InterfaceRenderer = Nothing
        FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse

        '--------------------------------------------------
        ' スプレッドの罫線描画設定
        '--------------------------------------------------
        FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        FpSpread1.EditModePermanent = True
        'ロック時の背景色を設定する
        FpSpread1_Sheet1.LockBackColor = CLR_NoEdit

        '--------------------------------------------------
        ' 単語内の折り返しを有効にする
        '--------------------------------------------------
        Me.FpSpread1.TangenWordWrap = True

        ' ワードラップさせるためのタングン設定
        Dim TangenWordWrapStaColumn As New List(Of Integer)
        Dim TangenWordWrapEndColumn As New List(Of Integer)

        ' The start and end lists pair columns 1-2, 3-4 and 5-6, the same A/B pairs computed for
        ' positions 1 to 3.
        TangenWordWrapStaColumn.Add(1)
        TangenWordWrapStaColumn.Add(3)
        TangenWordWrapStaColumn.Add(5)
        TangenWordWrapEndColumn.Add(2)
        TangenWordWrapEndColumn.Add(4)
        TangenWordWrapEndColumn.Add(6)

        FpSpread1.TangenWordWrapStaColumn = TangenWordWrapStaColumn
        FpSpread1.TangenWordWrapEndColumn = TangenWordWrapEndColumn

        Dim i As Integer
        Dim j As Integer

        'データ部クリア
        For i = ROW_Title2 + 1 To FpSpread1_Sheet1.RowCount - 1
            ' Clearing starts at column 1, so the name in column 0 stays until ProcSearch
            ' overwrites it, while the code in column 7 is cleared. Every data row is hidden until
            ' ProcSearch shows the filled ones.
            For j = COL_KantenNm + 1 To FpSpread1_Sheet1.ColumnCount - 1
                FpSpread1_Sheet1.Cells(i, j).Value = String.Empty
            Next
            FpSpread1_Sheet1.Rows(i).Visible = False
        Next
    End Sub

    ''' <summary>
    ''' 指定された学習成績概況報告書上での項目位置を返す
    ''' </summary>
    ''' <param name="Gaki">学期</param>
    ''' <returns>指定された学習成績概況報告書上の項目位置</returns>
    Private Function GetGakiPos(ByVal Gaki As Integer) As Integer

        ' Terms 1, 2 and 3 map to the same position; 0, 9 and every other value give -1, which
        ' callers treat as having no grid or Excel column.
        Dim intWkPos As Integer = -1

        Select Case Gaki
            Case 0
                intWkPos = -1
            Case 1, 2, 3
                intWkPos = Gaki
            Case 9
                intWkPos = -1
            Case Else
                intWkPos = -1
        End Select

        Return intWkPos

    End Function

    ''' <summary>
    ''' 指定された学期で使用か否か
    ''' 使用の場合、その学期を返し、
    ''' 未使用の場合は「-1」を返す
    ''' </summary>
    ''' <returns>
    ''' 使用の場合該当の学期
    ''' 未使用の場合-1
    ''' </returns>
    ''' <remarks></remarks>
    Private Function GetGakiseiGaki(ByVal Gaki As Integer) As Integer
        ' Returns Gaki unchanged unless the term master for _MyGakiSei reports Gaki -1 for it.
        ' Callers compare the result with the input; for example, GetGakiseiGaki(2) = 2 means term
        ' 2 is in use.
        Dim intGaki As Integer

        intGaki = Gaki

        'この学期が未使用かどうか
        If G_SY.L_SY_GAKI.FindData(_MyGakiSei, Gaki).Gaki = -1 Then
            intGaki = -1
        End If

        Return intGaki
    End Function

    ''' <summary>
    ''' Inverse of GetGakiPos for positions 1-3, so position 2 gives term 2; any other value gives
    ''' -1.
    ''' </summary>
    Private Function GetGaki(ByVal intPos As Integer) As Integer

        Dim intGaki As Integer = -1

        Select Case intPos
            Case 1, 2, 3
                intGaki = intPos
        End Select

        Return intGaki
    End Function

    ''' <summary>
    ''' For each term in the current gakisei list, a TC_SAIYO for subject 14 with an empty TeacherId
    ''' is filled with defaults and stored, for example KanA/KanB/KanC = 5/3/1 and Manten 100.
    ''' IchiritsuFlg is then set to 1 on the record, whether it is new or existing.
    ''' </summary>
    Private Sub SetTC_SAIYO()

        Dim objTcnSaiyo As TC_SAIYO

        For Each objSyGaki As SY_GAKI In G_SY.L_SY_GAKI.FindList(G_TC.D_TC_INFO.Gakisei)

            '外国語活動　成績採用データ【TC_SAIYO】
            objTcnSaiyo = C_TCN.L_TC_SAIYO.FindData(objSyGaki.Gaki, 14)

            If String.IsNullOrEmpty(objTcnSaiyo.TeacherId) Then
                objTcnSaiyo.TeacherId = G_TeacherId
                objTcnSaiyo.Nen = G_Nen
                objTcnSaiyo.Gaki = objSyGaki.Gaki
                objTcnSaiyo.SubjectCd = 14
                objTcnSaiyo.TestCd = 0
                objTcnSaiyo.POmomiFlg = 0
                objTcnSaiyo.PHanFlg = 0
                objTcnSaiyo.POmomiRitsu = 0
                objTcnSaiyo.NyuryokuKbn = 0
                objTcnSaiyo.KanA = 5
                objTcnSaiyo.KanB = 3
                objTcnSaiyo.KanC = 1
                objTcnSaiyo.Manten = 100
                objTcnSaiyo.Omomi = 0D
                objTcnSaiyo.VHanFlg = 0
                objTcnSaiyo.HojoboGengo = 1
                objTcnSaiyo.VOmomiFlg = 0

                C_TCN.L_TC_SAIYO.SetData(objTcnSaiyo)
            End If

            objTcnSaiyo.IchiritsuFlg = 1
        Next
    End Sub

    ''' <summary>
    ''' Copies grid values into the cached list, but only for visible rows and for positions whose A
    ''' and B cells are both unlocked, so locked terms are never written. The Integer conversions
    ''' rely on checkInputExecute having run first, as it does on the Excel and close paths.
    ''' </summary>
    Private Sub SetTC_SAIYOKANTEN()

        Dim i As Integer
        Dim j As Integer

        Dim intColA_RitsuA As Integer
        Dim intColA_RitsuB As Integer
        Dim intPos As Integer
        Dim intKantenCd As Integer
        Dim intRitsuA As Integer
        Dim intRitsuB As Integer


        For i = ROW_Title2 + 1 To FpSpread1_Sheet1.RowCount - 1

            If Not FpSpread1_Sheet1.Rows(i).Visible Then
                Continue For
            End If

            For j = 1 To 3
                intColA_RitsuA = COL_KantenNm + (j - 1) * (POS_RitsuB + 1) + POS_RitsuA + 1
                intColA_RitsuB = COL_KantenNm + (j - 1) * (POS_RitsuB + 1) + POS_RitsuB + 1

                If FpSpread1_Sheet1.Cells(i, intColA_RitsuA).Locked = False AndAlso FpSpread1_Sheet1.Cells(i, intColA_RitsuB).Locked = False Then
                    ' GetGaki turns position j back into the term number stored in the record.
                    intPos = GetGaki(j)
                    intKantenCd = CType(FpSpread1_Sheet1.Cells(i, COL_KantenCd).Text(), Integer)
                    intRitsuA = CType(FpSpread1_Sheet1.Cells(i, intColA_RitsuA).Text, Integer)
                    intRitsuB = CType(FpSpread1_Sheet1.Cells(i, intColA_RitsuB).Text, Integer)
                    SetTC_SAIYOKANTEN(intPos, 14, 2, intKantenCd, intRitsuA, intRitsuB)
                End If
            Next
        Next
    End Sub


    ''' <summary>
    ''' 全学期・全観点の一括設定
    ''' </summary>
    ''' <param name="RitsuA">採用観点_評価基準A</param>
    ''' <param name="RitsuB">採用観点_評価基準B</param>
    ''' <remarks></remarks>
    Private Sub SetTC_SAIYOKANTEN(ByVal RitsuA As Integer, ByVal RitsuB As Integer)

        ' Writes the same A and B for every kanten code and every term the master returns for the
        ' current gakisei. ProcSearch later displays only the terms that are in use and have
        ' positions 1-3.
        For Each intKantenCd As Integer In New Integer() {11, 12, 13}

            For Each objSyGaki As SY_GAKI In G_SY.L_SY_GAKI.FindList(G_TC.D_TC_INFO.Gakisei)
                SetTC_SAIYOKANTEN(objSyGaki.Gaki, 14, 2, intKantenCd, RitsuA, RitsuB)
            Next

        Next
    End Sub

    ''' <summary>
    ''' Looks up the record for the full key and treats an empty TeacherId as a new record. Key
    ''' fields and A/B are overwritten every time, while TestOmomi 1 and HojoOmomi 0.5 are set only
    ''' for new records, so existing weights are kept. SetData hands the record back to the cached
    ''' list, and nothing here calls the database.
    ''' </summary>
    Private Sub SetTC_SAIYOKANTEN(ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal TestKbn As Integer, ByVal KantenCd As Integer, ByVal RitsuA As Integer, ByVal RitsuB As Integer)
        Dim objTcnKanten As TC_SAIYOKANTEN
        Dim bolNew As Boolean

        '採用観点成績データ【TC_SAIYOKANTEN】
        objTcnKanten = C_TCN.L_TC_SAIYOKANTEN.FindData(Gaki, SubjectCd, TestKbn, KantenCd)

        bolNew = String.IsNullOrEmpty(objTcnKanten.TeacherId)

        objTcnKanten.TeacherId = G_TeacherId
        objTcnKanten.Nen = G_Nen
        objTcnKanten.Gaki = Gaki
        objTcnKanten.SubjectCd = SubjectCd
        objTcnKanten.TestKbn = TestKbn
        objTcnKanten.KantenCd = KantenCd
        objTcnKanten.RitsuA = RitsuA
        objTcnKanten.RitsuB = RitsuB

        If bolNew Then
            objTcnKanten.TestOmomi = 1D
            objTcnKanten.HojoOmomi = 0.5D
        End If

        C_TCN.L_TC_SAIYOKANTEN.SetData(objTcnKanten)

    End Sub

End Class
