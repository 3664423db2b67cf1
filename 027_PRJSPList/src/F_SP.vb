' Builds a sub-question response table for the selected unit in the current term and subject,
' shown either in roll-number order or as an S-P table, and exports it to a report or an Excel
' file. ProcSearch fills two working tables: CurrentSyosetsumonDt holds one row per sub-question
' with its correct, pass-rate and wrong-answer statistics, and CurrentDetailDataDt holds one row
' per student with a cell per sub-question. In S-P mode it sorts both tables by correct count,
' then paints the FarPoint sheet from them. Printing, the Excel export and DrawSPline all read
' those tables and the sheet's footer average row, so ProcSearch must run for the selected unit
' first. For the S-P view, the export writes values through ComExcel, then reopens the saved file
' through Excel interop to draw the step lines, ending the Excel process it started. _LoadFlag
' blocks re-entrant searches while combos and radios change in code.
Imports System.IO
Imports System.Environment
Imports System.Runtime.InteropServices
Imports System.Text
Imports ComClass
Imports ComDB
Imports ComLib.DB
Imports ComReport
Imports ComShare
Imports ComSpread
Imports ComTangen
Imports ComTeacher

Public Class F_SP
    Inherits ComControl.ComHimaFormC

#Region "定数"
    ''' <summary>
    ''' Names for the four header rows of the sheet (major, middle and minor question label, then
    ''' points); the methods below use the same indices as literal numbers.
    ''' </summary>
    Private Const L_ROW_Daisetsu As Integer = 0
    Private Const L_ROW_Cyusetsu As Integer = 1
    Private Const L_ROW_Syosetsu As Integer = 2
    Private Const L_ROW_Haiten As Integer = 3
    ''' <summary>
    ''' Names for the six leading per-student columns; column 6 holds the header labels and
    ''' sub-question columns start at 7.
    ''' </summary>
    Private Const L_COL_MeiboNo As Integer = 0
    Private Const L_COL_JidoNm As Integer = 1
    Private Const L_COL_Tokuten As Integer = 2
    Private Const L_COL_SeitoSu As Integer = 3
    Private Const L_COL_SeitoRitsu As Integer = 4
    Private Const L_COL_GotoSu As Integer = 5
    ''' <summary>
    ''' Column count used when there are no sub-questions: the 7 fixed columns plus 22 empty
    ''' question columns.
    ''' </summary>
    Private Const COLUMN_CNT_DEFAULT As Integer = 29
    ''' <summary>
    ''' Minimum number of student rows; smaller classes are padded to this so the footer rows keep a
    ''' fixed position.
    ''' </summary>
    Private Const JIDO_CNT_DEFAULT As Integer = 45

    ''' <summary>
    ''' Header and total rows share one emphasis colour; COLOR_ALT shades odd-indexed student rows.
    ''' </summary>
    Friend Shared ReadOnly COLOR_TOTAL As System.Drawing.Color = CS.clsCst.Color_強調タイトルベース
    Friend Shared ReadOnly COLOR_HEADER As System.Drawing.Color = CS.clsCst.Color_強調タイトルベース
    Friend Shared ReadOnly COLOR_ALT As System.Drawing.Color = CS.clsCst.Color_通常ベース_2
    '===================================================================================
    ' Excel関連定数
    '===================================================================================
    Friend Shared ReadOnly EXCEL_RED As Integer = 3

    ''' <summary>
    ''' EXCEL_BLUE and EXCEL_RED (above) are assigned to Border.ColorIndex in DrawSPline; blue is
    ''' used for the line drawn from sub-question correct counts and red for the line drawn from
    ''' student correct counts.
    ''' </summary>
    Friend Shared ReadOnly EXCEL_BLUE As Integer = 5

    ''' <summary>
    ''' Line style and weight values passed to Border.LineStyle and Border.Weight in DrawSPline:
    ''' dotted for the blue line, solid for the red line, medium weight for both.
    ''' </summary>
    Friend Shared ReadOnly EXCEL_LINE_DOT As Integer = -4115

    Friend Shared ReadOnly EXCEL_LINE_SOLID As Integer = 1

    Friend Shared ReadOnly EXCEL_WEIGHT_MEDIUM As Integer = -4138

    ''' <summary>
    ''' Template names handed to the save dialog; the first is used for the plain response table and
    ''' the second for the S-P table.
    ''' </summary>
    Private Const EXCEL_TEMP_NAME1 As String = "小設問反応表.xlsx"
    Private Const EXCEL_TEMP_NAME2 As String = "S-P表.xlsx"
#End Region

#Region "変数"
    ''' <summary>
    ''' Connection to the fixed sub-question database; created once in ModuleInitialize, then opened
    ''' and closed around each ProcSearch.
    ''' </summary>
    Private C_DB_FX As clsDB = Nothing
    Private C_FX As FX = Nothing
    Private _L_FX_SYOSETSUMON As LIST_FX_SYOSETSUMON = Nothing
    Private _L_TC_TANGEN_SYO As LIST_TC_TANGEN_SYO = Nothing
    Private _TangenCd As String = String.Empty
    Private _TC_TANGEN As TC_TANGEN = Nothing
    ''' <summary>
    ''' One ComExcel instance reused for every export; each use opens a book and closes it before
    ''' returning.
    ''' </summary>
    Private XlsCreator1 As ComControl.ComExcel = New ComControl.ComExcel
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' Shared state filled by ProcSearch and read by printing, export and DrawSPline; in S-P mode
    ''' ProcSearch replaces these instances with sorted copies rather than reordering them in place.
    ''' </summary>
    Private Property CurrentSyosetsumonDt As DsSP.W_SyosetsuDataTable = New DsSP.W_SyosetsuDataTable
    Private Property CurrentDetailDataDt As DsSP.W_Cell3DataTable = New DsSP.W_Cell3DataTable
#End Region

#Region "コントロールイベント"
    Private Sub F_SP_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        sprList.Focus()
    End Sub

    ''' <summary>
    ''' Print and Excel need a selected unit, because both read _TC_TANGEN and the tables that
    ''' ProcSearch builds for it.
    ''' </summary>
    Protected Overrides Sub OnPrintButton()
        If cmbTangenCd.SelectedIndex > -1 Then
            ProcPrint()
        End If
    End Sub

    Protected Overrides Sub OnExcelButton()
        If cmbTangenCd.SelectedIndex > -1 Then
            ProcExcel()
        End If
    End Sub

    ''' <summary>
    ''' Closing the form persists the selected view through ProcExecute; its return value is passed
    ''' back to the base close handler.
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean
        Return ProcExecute()
    End Function

    ''' <summary>
    ''' The Post hooks set _LoadFlag so combo refills and spread clears don't trigger a search; the
    ''' matching Finish hooks clear it again.
    ''' </summary>
    Protected Overrides Sub OnPostSubjectChanged()
        _LoadFlag = True
        SetTangenCombo()
        ClearSpread()
    End Sub

    Protected Overrides Sub OnFinishSubjectChanged()
        _LoadFlag = False
    End Sub

    ''' <summary>
    ''' A class reload also blanks the total-points box, because the sub-question list is no longer
    ''' valid for the new data.
    ''' </summary>
    Protected Overrides Sub OnPostClassDataReload()
        _LoadFlag = True
        SetTangenCombo()
        ClearSpread()
        txtScore.Text = ""
    End Sub

    Protected Overrides Sub OnFinishClassChanged()
        _LoadFlag = False
    End Sub

    Protected Overrides Sub OnPostGakiChanged()
        _LoadFlag = True
        SetTangenCombo()
        ClearSpread()
        txtScore.Text = ""
    End Sub

    Protected Overrides Sub OnFinishGakiChanged()
        _LoadFlag = False
    End Sub

    ''' <summary>
    ''' The selected item is the TC_TANGEN object itself, so its code is cached for ProcSearch,
    ''' GetKetsu and the score lookups.
    ''' </summary>
    Private Sub cmbTangenCd_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTangenCd.SelectedIndexChanged
        If _LoadFlag = True Then Exit Sub
        _TC_TANGEN = CType(cmbTangenCd.SelectedItem, TC_TANGEN)
        _TangenCd = _TC_TANGEN.TangenCd
        ' _LoadFlag stays set for the whole search so any selection or click events raised while
        ' the sheet is rebuilt are ignored.
        Try
            _LoadFlag = True
            ProcSearch(ComControl.ComHimaFormB.画面表示理由.表示時, Nothing)
        Finally
            _LoadFlag = False
        End Try
    End Sub

    ''' <summary>
    ''' Changing view reruns the whole search, because S-P mode changes the order of both working
    ''' tables and not only the display.
    ''' </summary>
    Private Sub rdoSPList_Click(sender As Object, e As EventArgs) Handles rdoSPList.Click
        If _LoadFlag = True Then Exit Sub
        Try
            _LoadFlag = True
            ProcSearch(ComControl.ComHimaFormB.画面表示理由.表示時, Nothing)
        Finally
            _LoadFlag = False
        End Try
    End Sub

    Private Sub rdoQuestionList_Click(sender As Object, e As EventArgs) Handles rdoQuestionList.Click
        If _LoadFlag = True Then Exit Sub
        Try
            _LoadFlag = True
            ProcSearch(ComControl.ComHimaFormB.画面表示理由.表示時, Nothing)
        Finally
            _LoadFlag = False
        End Try
    End Sub
#End Region

#Region "画面制御"
    ''' <summary>
    ''' C_DB_FX must exist before any search, so it is created before the combo is filled.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        C_DB_FX = New clsDB

        SetTangenCombo()

        ' Restores the last view saved by ProcExecute: "1" selects the response table and "2"
        ' selects the S-P table; any other value leaves the radios as they are.
        Dim DP As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        Select Case DP.S01
            Case "1" : rdoQuestionList.Checked = True
            Case "2" : rdoSPList.Checked = True
        End Select

        ClearSpread()

        '周りちらつき防止
        Me.sprList.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(1)
    End Sub

    ''' <summary>
    ''' Resets the sheet to its empty layout: no question columns, the class list in roll order and
    ''' the footer labels, wrapped in Suspend/ResumeLayout so it repaints once.
    ''' </summary>
    Private Sub ClearSpread()
        sprList.SuspendLayout()
        sprList_Sheet1.ClearRange(0, 0, sprList_Sheet1.RowCount, sprList_Sheet1.ColumnCount, True)
        SetSpreadHeaderStyle(0)
        SetJidoToSpread()
        SetSpreadFooterStyle()
        sprList.ResumeLayout()
        sprList_Sheet1.SetActiveCell(0, 0)
        sprList.Focus()
    End Sub

    ''' <summary>
    ''' Refills the unit combo with the units for the current term and subject whose Status is 1.
    ''' </summary>
    Private Sub SetTangenCombo()
        Dim L_TC_TANGEN As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.FindList(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd)
        Dim find_flg As Boolean = False
        Me.cmbTangenCd.Items.Clear()
        For Each W_TC_TANGEN As TC_TANGEN In L_TC_TANGEN
            If W_TC_TANGEN.Status = 1 Then
                Me.cmbTangenCd.Items.Add(W_TC_TANGEN)
                ' The earlier selection is kept only if the same object instance is still in the
                ' new list (reference comparison), not merely a unit with the same code.
                If W_TC_TANGEN Is _TC_TANGEN Then
                    find_flg = True
                End If
            End If
        Next

        ' _LoadFlag is raised around the reselection so restoring the old choice does not start a
        ' search.
        If find_flg Then
            _LoadFlag = True
            Me.cmbTangenCd.SelectedItem = _TC_TANGEN
            _LoadFlag = False
        Else
            ClearTangenCombo()
        End If
    End Sub

    ''' <summary>
    ''' Leaves _TC_TANGEN as an empty object rather than Nothing, so later reads such as TangenNm
    ''' return the object's defaults.
    ''' </summary>
    Private Sub ClearTangenCombo()
        Me.cmbTangenCd.SelectedIndex = -1
        _TangenCd = String.Empty
        _TC_TANGEN = New TC_TANGEN
    End Sub

    ''' <summary>
    ''' Copies the named student rows into a new table in display order: roll number for the
    ''' response table, or correct count descending then roll number for the S-P table, matching
    ''' ProcSearch's sort.
    ''' </summary>
    Private Sub ProcPrint()
        Dim TmpDt As DsSP.W_Cell3DataTable = New DsSP.W_Cell3DataTable
        Dim Rows() As DsSP.W_Cell3Row
        If rdoQuestionList.Checked Then
            Rows = CType(CurrentDetailDataDt.Select("strName IS NOT NULL", "intSyuseki"), DsSP.W_Cell3Row())
        Else
            Rows = CType(CurrentDetailDataDt.Select("strName IS NOT NULL", "bytSeito DESC, intSyuseki"), DsSP.W_Cell3Row())
        End If
        For Each Row As DsSP.W_Cell3Row In Rows
            TmpDt.ImportRow(Row)
        Next

        'Report作成
        Dim Rpt As R_SP = New R_SP
        Rpt.DataSource = TmpDt

        ' SetViewKbn 0 is the response-table layout and 1 is the S-P layout, matching the radio
        ' that is checked.
        If rdoQuestionList.Checked Then
            Rpt.SetViewKbn = 0
        Else
            Rpt.SetViewKbn = 1
        End If

        Rpt.SetSubject = "【" & DBGlobal.G_SY.L_SY_SUBJECT.FindData(GL.clsGlobal.G_SubjectCd).SubjectNm & "】"
        Rpt.SetScore = Me.txtScore.Text
        Rpt.SetTangen = _TC_TANGEN.TangenNm
        Rpt.SetNen = CByte(C_CL.D_CL_INFO.Nen.ToString)
        Rpt.SetKumi = C_CL.D_CL_INFO.Kumi.ToString & "  組"
        Rpt.SetHeaderData = CurrentSyosetsumonDt


        ' The class averages are read back from the sheet's first footer row (RowCount - 4),
        ' columns 2 to 5, where ProcSearch wrote them; they are not recalculated here.
        With sprList.ActiveSheet
            Rpt.SetAvgTokuten = CType(.Cells(.RowCount - 4, 2).Value, String)
            Rpt.SetAvgSeito = CType(.Cells(.RowCount - 4, 3).Value, String)
            Rpt.SetAvgSeitoRitu = CType(.Cells(.RowCount - 4, 4).Value, String)
            Rpt.SetAvgGoto = CType(.Cells(.RowCount - 4, 5).Value, String)
        End With

        ' ShowDialog blocks until the preview closes; the report is disposed only after that.
        Using Prv As ComViewer = New ComViewer
            Prv.Title = Me.Title & Me.SubTitle
            Prv.Report = Rpt
            Prv.ShowDialog()
        End Using
        Rpt.Dispose()
    End Sub

    ''' <summary>
    ''' Picks the template and a default file name for the current view, asks where to save, and
    ''' writes the workbook there. For example, year 3, class 2, term 1 in S-P view gives
    ''' "3年2組_【1学期】S-P表(unit name).xlsx".
    ''' </summary>
    Private Sub ProcExcel()
        Dim strClassName As String
        Dim strExcelName As String
        Dim strMyName As String = Space(0)
        Dim strExcelTempName As String

        'Excelテンプレート名
        If rdoQuestionList.Checked Then
            strExcelTempName = EXCEL_TEMP_NAME1
        Else
            strExcelTempName = EXCEL_TEMP_NAME2
        End If

        'クラス名
        strClassName = CStr(C_CL.D_CL_INFO.Nen) & "年" & C_CL.D_CL_INFO.Kumi & "組_"

        Dim strTangenNm As String = _TC_TANGEN.TangenNm
        If rdoQuestionList.Checked Then
            strMyName = strClassName & "【" & GL.clsGlobal.G_Gaki.ToString & "学期】小設問反応表(" & strTangenNm & ").xlsx"
        Else
            strMyName = strClassName & "【" & GL.clsGlobal.G_Gaki.ToString & "学期】S-P表(" & strTangenNm & ").xlsx"
        End If

        '保存先ファイル名の取得
        strExcelName = clsUtil.ExcelSaveFileDialog(Me, strExcelTempName, strMyName)
        ' An empty path means the dialog was cancelled, so nothing is written and no completion
        ' message is shown.
        If String.IsNullOrEmpty(strExcelName) Then
            Exit Sub
        End If

        'Excel作成＆上書き保存
        subMakeExcelFromCreator(strExcelName)
        MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.一覧表保存完了)
    End Sub

    ''' <summary>
    ''' Writes the header, sub-question labels, student rows and footer statistics into the workbook
    ''' at strExcelName through ComExcel, using 1-based Excel rows and columns. Sub-question data
    ''' starts at column 8 and student data at row 6. In S-P view it then reopens the saved file to
    ''' draw the S-P lines.
    ''' </summary>
    Private Sub subMakeExcelFromCreator(ByVal strExcelName As String)
        Const StartColumnRireki As Integer = 8          '小設問開始列
        Const StartRowDetail As Integer = 6             '児童データ開始行

        Dim strTempName As String = "テンプレート"

        Try
            ' OpenBook loads the file at the chosen path. Row 1 then receives the subject, total
            ' points, unit, class and output date at columns 4, 9, 15, 30 and 67.
            With XlsCreator1

                'Excelテンプレート読み込み
                Call .OpenBook(strExcelName, "")

                '教科
                .Cell(fncR1ToA1(1, 4)).Value = "【" & DBGlobal.G_SY.L_SY_SUBJECT.FindData(GL.clsGlobal.G_SubjectCd).SubjectNm & "】"
                '配点
                .Cell(fncR1ToA1(1, 9)).Value = txtScore.Text
                '単元
                .Cell(fncR1ToA1(1, 15)).Value = _TC_TANGEN.TangenNm

                '年組表示
                Dim wstrDisp As String = Space(0)

                ' wstrDisp is reused later as the sheet name.
                With C_CL
                    wstrDisp = wstrDisp & .D_CL_INFO.Nen.ToString & " 年 "
                    wstrDisp = wstrDisp & .D_CL_INFO.Kumi.ToString & " 組"
                End With

                '年　組
                .Cell(fncR1ToA1(1, 30)).Value = wstrDisp
                '出力日
                .Cell(fncR1ToA1(1, 67)).Value = "出力日：" & Now.ToString("yyyy/MM/dd")

                '小設問
                Dim intColoum As Integer = StartColumnRireki
                ' One column per sub-question from column 8, in CurrentSyosetsumonDt order, with
                ' labels in rows 2 to 4 and points in row 5. In S-P mode that order is by correct
                ' count.
                For Each Row As DsSP.W_SyosetsuRow In CurrentSyosetsumonDt.Rows
                    If Not Row.IsstrDaisetsuNull Then
                        .Cell(fncR1ToA1(2, intColoum)).Value = Row.strDaisetsu
                    End If

                    If Not Row.IsstrCyusetsuNull Then
                        .Cell(fncR1ToA1(3, intColoum)).Value = Row.strCyusetsu
                    End If

                    If Not Row.IsstrSyosetsuNull Then
                        .Cell(fncR1ToA1(4, intColoum)).Value = Row.strSyosetsu
                    End If

                    If Not Row.IsintHaitenNull Then
                        .IntValue(fncR1ToA1(5, intColoum)) = Row.intHaiten
                    End If

                    intColoum += 1
                Next

                '児童ﾃﾞｰﾀ
                Dim EndRowDetailData As Integer = CurrentDetailDataDt.Select("strName IS NOT NULL").Length + 9

                'ラインボーダー
                .Cell(fncR1ToA1(6, 1, EndRowDetailData, 1)).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
                ' EndRowDetailData is the last footer row: the first data row (6) plus the named
                ' students plus 4 footer rows, minus 1. For example, 30 named students fill rows 6
                ' to 35 and the footer fills rows 36 to 39, so the value is 30 + 9 = 39. Columns
                ' 2, 6, 7 and 67 get thin right borders and every other column up to 67 gets
                ' hairlines.
                For intLoopCnt As Integer = 1 To 67
                    Select Case intLoopCnt
                        Case 2, 6, 7, 67
                            .Cell(fncR1ToA1(6, intLoopCnt, EndRowDetailData, intLoopCnt)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
                        Case Else
                            ' Column 1's hairline stops 4 rows early, at the last student row, so
                            ' it does not cut through the footer labels.
                            If intLoopCnt = 1 Then
                                .Cell(fncR1ToA1(6, intLoopCnt, EndRowDetailData - 4, intLoopCnt)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
                            Else
                                .Cell(fncR1ToA1(6, intLoopCnt, EndRowDetailData, intLoopCnt)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
                            End If
                    End Select
                Next

                ' Students are written in CurrentDetailDataDt order, already sorted for S-P mode;
                ' rows without a name are skipped, so the sheet rows line up with the count used
                ' for EndRowDetailData.
                Dim rowCount As Integer = StartRowDetail
                '児童データ
                Dim preRow As DsSP.W_Cell3Row = Nothing
                Dim preFlg As Boolean = False
                For Each Row As DsSP.W_Cell3Row In CurrentDetailDataDt.Rows
                    If Row.IsstrNameNull Then
                        Continue For
                    End If

                    If Not Row.IsintSyusekiNull Then
                        .IntValue(fncR1ToA1(rowCount, 1)) = Row.intSyuseki
                    End If
                    If Not Row.IsstrNameNull Then
                        .Cell(fncR1ToA1(rowCount, 2)).Value = Row.strName
                    End If
                    If Not Row.IsintTokutenNull Then
                        .IntValue(fncR1ToA1(rowCount, 3)) = Row.intTokuten
                    End If
                    If Not Row.IsbytSeitoNull Then
                        .IntValue(fncR1ToA1(rowCount, 4)) = Row.bytSeito
                    End If
                    If Not Row.IsbytSeitoritsuNull Then
                        .IntValue(fncR1ToA1(rowCount, 5)) = Row.bytSeitoritsu
                    End If
                    If Not Row.IsbytGotoNull Then
                        .IntValue(fncR1ToA1(rowCount, 6)) = Row.bytGoto
                    End If

                    intColoum = StartColumnRireki
                    ' Always reads strCell1 to strCell60, matching the 60 question columns 8 to 67
                    ' that the borders cover; empty cells are left blank.
                    For intPointCnt As Integer = 1 To 60
                        If Not Row.IsNull("strCell" & CStr(intPointCnt)) Then
                            .IntValue(fncR1ToA1(rowCount, intColoum)) = Row.Item("strCell" & CStr(intPointCnt))
                        End If
                        intColoum += 1
                    Next

                    ' Each student row gets a hairline under its full width, columns 1 to 67.
                    .Cell(fncR1ToA1(rowCount, 1, rowCount, 67)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
                    rowCount += 1
                Next

                '集計行出力
                EndRowDetailData = rowCount + 3
                ' rowCount now points to the first row after the students, so the four footer
                ' labels go in that row and the three below it.
                .IntValue(fncR1ToA1(rowCount, 1)) = "平均点"
                .IntValue(fncR1ToA1(rowCount + 1, 1)) = "正答人数"
                .IntValue(fncR1ToA1(rowCount + 2, 1)) = "通過率"
                .IntValue(fncR1ToA1(rowCount + 3, 1)) = "誤答人数"
                .Cell(fncR1ToA1(rowCount, 1, rowCount, 67)).Attr.LineTop(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
                .Cell(fncR1ToA1(rowCount, 1, rowCount, 67)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
                .Cell(fncR1ToA1(rowCount + 1, 1, rowCount + 1, 67)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
                .Cell(fncR1ToA1(rowCount + 2, 1, rowCount + 2, 67)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
                .Cell(fncR1ToA1(rowCount + 3, 1, rowCount + 3, 67)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)

                'フォントポイント
                .Cell(fncR1ToA1(rowCount, 8, rowCount, 67)).Attr.FontPoint = 7
                ' The pass-rate row uses a smaller font (5) than the other footer rows (7).
                .Cell(fncR1ToA1(rowCount + 1, 8, rowCount + 1, 67)).Attr.FontPoint = 7
                .Cell(fncR1ToA1(rowCount + 2, 8, rowCount + 2, 67)).Attr.FontPoint = 5
                .Cell(fncR1ToA1(rowCount + 3, 8, rowCount + 3, 67)).Attr.FontPoint = 7

                '数字セット
                If sprList.ActiveSheet.RowCount > 4 Then
                    ' The four class averages are copied from the sheet's first footer row, the
                    ' same cells ProcPrint reads; the guard on RowCount keeps the RowCount - 4
                    ' index non-negative.
                    .IntValue(fncR1ToA1(rowCount, 3)) = sprList.ActiveSheet.Cells(sprList.ActiveSheet.RowCount - 4, 2).Value
                    .IntValue(fncR1ToA1(rowCount, 4)) = sprList.ActiveSheet.Cells(sprList.ActiveSheet.RowCount - 4, 3).Value
                    .IntValue(fncR1ToA1(rowCount, 5)) = sprList.ActiveSheet.Cells(sprList.ActiveSheet.RowCount - 4, 4).Value
                    .IntValue(fncR1ToA1(rowCount, 6)) = sprList.ActiveSheet.Cells(sprList.ActiveSheet.RowCount - 4, 5).Value
                End If


                '小設問データ出力
                intColoum = StartColumnRireki
                ' Per-question correct count, pass rate and wrong count go in footer rows 2 to 4,
                ' in the same column order as the headers. The first footer row holds only the
                ' averages.
                For Each Row As DsSP.W_SyosetsuRow In CurrentSyosetsumonDt.Rows
                    If Not Row.IsbytSeininNull Then
                        .IntValue(fncR1ToA1(rowCount + 1, intColoum)) = Row.bytSeinin
                    End If
                    If Not Row.IsbytTukaNull Then
                        .IntValue(fncR1ToA1(rowCount + 2, intColoum)) = Row.bytTuka
                    End If
                    If Not Row.IsbytGotoNull Then
                        .IntValue(fncR1ToA1(rowCount + 3, intColoum)) = Row.bytGoto
                    End If
                    intColoum += 1
                Next

                ' Round-trips the class text through code page 932. Characters that encoding
                ' cannot represent come back as "?", and every "?" is then replaced with "・" in
                ' the sheet name; otherwise the original text is used as is.
                Dim strText As String = wstrDisp
                '置換処理(シート名)
                Dim e As Encoding = Encoding.GetEncoding(932)
                Dim b() As Byte = e.GetBytes(strText)
                strText = Encoding.GetEncoding(932).GetString(b)
                If strText.Contains("?") Then
                    .SheetName = strText.Replace("?", "・")
                Else
                    .SheetName = wstrDisp
                End If

                ' CloseBook(True) saves the values to disk; this must happen before DrawSPline
                ' opens the same file with Excel.
                Call .CloseBook(True)
            End With

            ' Only the S-P view gets the extra line drawing.
            If rdoSPList.Checked Then
                DrawSPline(strExcelName)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Turns 1-based row and column numbers into an A1 address, or into a "start:end" range when
    ''' either end argument is non-zero. For example, (6, 67) gives (66 \ 26) = 2, so the prefix is
    ''' "B", and 67 - 52 = 15 gives "O", producing "BO6"; (6, 1, 39, 1) gives "A6:A39". One- and
    ''' two-letter columns are covered.
    ''' </summary>
    Private Function fncR1ToA1(ByVal intStartRow As Integer,
                               ByVal intStartCol As Integer,
                               Optional ByVal intEndRow As Integer = 0,
                               Optional ByVal intEndCol As Integer = 0
                               ) As String

        '行・列番号をA1形式のセル番地に変換する

        Dim strStartA1 As String
        Dim strEndA1 As String

        '---スタートセル
        Dim intStartCol26 As Integer = Convert.ToInt32(Math.Floor((intStartCol - 1) \ 26))

        '26列を超える場合は先頭の英字を付ける
        Dim strStartcolEnglish1 As String = IIf(intStartCol > 26, Chr(64 + intStartCol26), "").ToString

        'アスキーコードA～Z　65～90
        intStartCol26 = intStartCol - (26 * intStartCol26)
        ' After subtracting whole 26-column blocks, the remainder is 1 to 26, so Chr(64 +
        ' remainder) is a letter from A to Z.
        strStartA1 = strStartcolEnglish1 & Chr(64 + intStartCol26) & intStartRow

        'スタートのみなら、スタートセル番地のみ返す
        If intEndRow = 0 And intEndCol = 0 Then
            ' The start address alone is returned only when both end arguments are zero.
            Return strStartA1
        End If
        '---end_スタートセル


        '---エンドセル
        Dim intEndCol26 As Integer = Convert.ToInt32(Math.Floor((intEndCol - 1) \ 26))

        '26列を超える場合は先頭の英字を付ける
        Dim strEndcolEnglish1 As String = IIf(intEndCol > 26, Chr(64 + intEndCol26), "").ToString

        'アスキーコードA～Z　65～90
        intEndCol26 = intEndCol - (26 * intEndCol26)
        strEndA1 = strEndcolEnglish1 & Chr(64 + intEndCol26) & intEndRow
        '---end_エンドセル

        '結合
        Return strStartA1 & ":" & strEndA1

    End Function

    ''' <summary>
    ''' Opens the saved S-P workbook with Excel interop and draws two step lines over the question
    ''' grid. The blue dotted line follows each sub-question's correct count, and the red solid line
    ''' follows each student's correct count. Both depend on CurrentSyosetsumonDt and
    ''' CurrentDetailDataDt being sorted by correct count in descending order, as ProcSearch does in
    ''' S-P mode.
    ''' </summary>
    Private Sub DrawSPline(ByVal excelName As String)

        Dim xlProcIDsOld As ArrayList = Nothing
        Dim xlProcIDsNew As ArrayList = Nothing
        Dim strTempName As String = "テンプレート"

        Dim xlApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim xlBooks As Microsoft.Office.Interop.Excel.Workbooks = Nothing
        Dim xlBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlSheets As Microsoft.Office.Interop.Excel.Sheets = Nothing
        Dim xlSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlRange As Microsoft.Office.Interop.Excel.Range = Nothing


        Try
            'Excel起動前のプロセスリスト取得
            xlProcIDsOld = GetProcessIdList()

            'Excel起動
            Dim t As System.Guid = New System.Guid("00024500-0000-0000-C000-000000000046")
            ' Excel process ids are taken just before and just after starting Excel; the
            ' difference is what EndProcess ends in the Finally block.
            xlApp = CType(System.Activator.CreateInstance(GetType(Microsoft.Office.Interop.Excel.Application)), Microsoft.Office.Interop.Excel.Application)

            'Excel起動後のプロセスリスト取得
            xlProcIDsNew = GetProcessIdList()

            xlBooks = xlApp.Workbooks
            xlBook = xlBooks.Open(excelName)
            xlSheets = xlBook.Worksheets
            ' Screen updating is switched off while borders are drawn one cell at a time, and
            ' switched back on after saving.
            xlApp.ScreenUpdating = False

            ' シートを選択
            xlSheet = CType(xlSheets.Item(1), Microsoft.Office.Interop.Excel.Worksheet)    '名前でもよし
            ' セル取得
            xlRange = xlSheet.Cells

            '児童データ
            Const StartRowDetail As Integer = 6             '児童データ開始行
            ' RowCount is the Excel row of the current student, so RowCount - 6 is that student's
            ' 0-based position in the sorted list.
            Dim RowCount As Integer = StartRowDetail
            Dim preRow As DsSP.W_Cell3Row = Nothing
            Dim preFlg As Boolean = False
            ' All rows of CurrentDetailDataDt are walked here, including any the export skipped
            ' for having no name.
            For Each Row As DsSP.W_Cell3Row In CurrentDetailDataDt
                'まず初めに線を引く
                For i As Integer = CurrentSyosetsumonDt.Count - 1 To 0 Step -1
                    If Not CurrentSyosetsumonDt.Item(i).IsbytSeininNull Then
                        If CurrentSyosetsumonDt.Item(i).bytSeinin >= RowCount - 6 Then
                            ' Once a horizontal piece has been drawn (preFlg), the rightmost
                            ' question whose count is still above this row's position gets a right
                            ' edge, joining the horizontal pieces into steps. Before any
                            ' horizontal piece exists the scan just stops.
                            If CurrentSyosetsumonDt.Item(i).bytSeinin > RowCount - 6 Then
                                If Not preFlg Then
                                    Exit For
                                End If

                                ' Column i + 8 maps the 0-based question index to its Excel
                                ' column, since question columns start at 8.
                                xlSheet.Range(xlRange(RowCount, i + 8), xlRange(RowCount, i + 8)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).ColorIndex = EXCEL_BLUE
                                xlSheet.Range(xlRange(RowCount, i + 8), xlRange(RowCount, i + 8)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = EXCEL_LINE_DOT
                                xlSheet.Range(xlRange(RowCount, i + 8), xlRange(RowCount, i + 8)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).Weight = EXCEL_WEIGHT_MEDIUM

                                Exit For
                            Else
                                ' Several questions can share this count, so the scan continues
                                ' left after drawing a top edge and may draw more.
                                xlSheet.Range(xlRange(RowCount, i + 8), xlRange(RowCount, i + 8)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).ColorIndex = EXCEL_BLUE
                                xlSheet.Range(xlRange(RowCount, i + 8), xlRange(RowCount, i + 8)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = EXCEL_LINE_DOT
                                xlSheet.Range(xlRange(RowCount, i + 8), xlRange(RowCount, i + 8)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Weight = EXCEL_WEIGHT_MEDIUM

                                preFlg = True
                            End If
                        End If
                    End If
                Next

                With Row
                    If Not .IsbytSeitoNull Then
                        ' The red line sits on the right edge of column bytSeito + 7, the last of
                        ' the student's first bytSeito question columns. For example, 5 correct
                        ' marks column 12.
                        xlSheet.Range(xlRange(RowCount, .bytSeito + 7), xlRange(RowCount, .bytSeito + 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).ColorIndex = EXCEL_RED
                        xlSheet.Range(xlRange(RowCount, .bytSeito + 7), xlRange(RowCount, .bytSeito + 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = EXCEL_LINE_SOLID
                        xlSheet.Range(xlRange(RowCount, .bytSeito + 7), xlRange(RowCount, .bytSeito + 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).Weight = EXCEL_WEIGHT_MEDIUM

                        ' 前レコードのカラムが現データのものと異なればトップライン出力
                        If preRow IsNot Nothing Then
                            ' When the count drops from the previous row, a top edge across
                            ' columns bytSeito + 8 to previous bytSeito + 7 joins the two vertical
                            ' pieces. For example, going from 7 to 5 draws over columns 13 and 14.
                            If .bytSeito <> preRow.bytSeito Then
                                xlSheet.Range(xlRange(RowCount, .bytSeito + 8), xlRange(RowCount, preRow.bytSeito + 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).ColorIndex = EXCEL_RED
                                xlSheet.Range(xlRange(RowCount, .bytSeito + 8), xlRange(RowCount, preRow.bytSeito + 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = EXCEL_LINE_SOLID
                                xlSheet.Range(xlRange(RowCount, .bytSeito + 8), xlRange(RowCount, preRow.bytSeito + 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Weight = EXCEL_WEIGHT_MEDIUM
                            End If
                        End If
                        ' A zero count leaves no column to continue from, so no joining line is
                        ' drawn from this row.
                        If .bytSeito = 0 Then
                            preRow = Nothing
                        Else
                            preRow = Row
                        End If
                    Else
                        ' 正答数がNULLの場合、前レコードの列までトップラインを引く
                        If preRow IsNot Nothing Then
                            ' A student with no correct count closes the red line by drawing a top
                            ' edge from column 8 to the previous student's column, then starts
                            ' fresh.
                            xlSheet.Range(xlRange(RowCount, 8), xlRange(RowCount, preRow.bytSeito + 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).ColorIndex = EXCEL_RED
                            xlSheet.Range(xlRange(RowCount, 8), xlRange(RowCount, preRow.bytSeito + 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = EXCEL_LINE_SOLID
                            xlSheet.Range(xlRange(RowCount, 8), xlRange(RowCount, preRow.bytSeito + 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Weight = EXCEL_WEIGHT_MEDIUM
                            preRow = Nothing
                        End If

                    End If

                    RowCount += 1
                End With
            Next
            ' 最終行まで来て前レコードが残っていれば、その列までトップラインを引く
            If preRow IsNot Nothing Then
                ' If the last student still had a count, the line is closed under that row with a
                ' top edge from column 8 to that student's column.
                xlSheet.Range(xlRange(RowCount, 8), xlRange(RowCount, preRow.bytSeito + 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).ColorIndex = EXCEL_RED
                xlSheet.Range(xlRange(RowCount, 8), xlRange(RowCount, preRow.bytSeito + 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = EXCEL_LINE_SOLID
                xlSheet.Range(xlRange(RowCount, 8), xlRange(RowCount, preRow.bytSeito + 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).Weight = EXCEL_WEIGHT_MEDIUM
                preRow = Nothing
            End If

            'Excel上書き保存
            xlBook.Save()

            xlApp.ScreenUpdating = True


        Catch ex As Exception
            Throw ex
        Finally

            '解放処理
            If xlRange IsNot Nothing AndAlso Marshal.IsComObject(xlRange) Then Marshal.ReleaseComObject(xlRange)
            ' COM objects are released from innermost to outermost. The book is closed without
            ' saving because it was saved inside the Try, and Quit runs before the application
            ' object is released.
            If xlSheet IsNot Nothing AndAlso Marshal.IsComObject(xlSheet) Then Marshal.ReleaseComObject(xlSheet)
            If xlSheets IsNot Nothing AndAlso Marshal.IsComObject(xlSheets) Then Marshal.ReleaseComObject(xlSheets)
            If xlBook IsNot Nothing Then
                xlBook.Close(False)
                If Marshal.IsComObject(xlBook) Then Marshal.ReleaseComObject(xlBook)
            End If

            If xlBooks IsNot Nothing AndAlso Marshal.IsComObject(xlBooks) Then Marshal.ReleaseComObject(xlBooks)
            If xlApp IsNot Nothing Then
                xlApp.Quit()    'Quitしないとプロセスが残る
                If Marshal.IsComObject(xlApp) Then Marshal.ReleaseComObject(xlApp)
            End If

            '生成したプロセスの解放
            EndProcess(xlProcIDsOld, xlProcIDsNew)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the ids of running processes named "excel", for comparison before and after starting
    ''' Excel.
    ''' </summary>
    Public Shared Function GetProcessIdList() As ArrayList

        Try
            Dim ProcIDs As ArrayList = New ArrayList

            For Each P As Process In System.Diagnostics.Process.GetProcessesByName("excel")
                ProcIDs.Add(P.Id)
            Next

            Return ProcIDs

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Removes every id present before startup from lstNewPid, changing the caller's list. If any
    ''' id remains, the process with the first remaining id is killed. A Nothing list ends the call
    ''' without doing anything.
    ''' </summary>
    Public Shared Sub EndProcess(ByVal lstOldPid As ArrayList, ByVal lstNewPid As ArrayList)
        Dim strSheetCd As String = ""
        Dim intOldPid As Integer
        Try
            If lstNewPid Is Nothing Then
                Exit Sub
            End If

            For Each intOldPid In lstOldPid
                If lstNewPid.Contains(intOldPid) Then
                    lstNewPid.Remove(intOldPid)
                End If
            Next

            ' Excelの新しいPIDは１つしかない（同時に複数のExcelが立ち上がっていない）という
            ' 前提なのでプロセス数は調べない
            If lstNewPid.Count > 0 Then
                ' The process list is read again so only a process that is still running is
                ' killed.
                Dim Ps As Process() = Process.GetProcessesByName("excel")
                For Each P As Process In Ps
                    If P.Id = CInt(lstNewPid.Item(0)) Then
                        P.Kill()
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "ファンクション"
    ''' <summary>
    ''' Saves the chosen view as this form's print default inside one transaction and returns True
    ''' after the commit. On failure the transaction is rolled back and the exception is passed on.
    ''' The connection is closed in every case.
    ''' </summary>
    Private Function ProcExecute() As Boolean
        Try
            DBGlobal.G_DB.Connect()

            Try
                DBGlobal.G_DB.BeginTransaction()

                Dim TC_PD As ComTeacher.TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()
                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(TC_PD)
                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                DBGlobal.G_DB.Commit()
                Return True

            Catch ex As Exception
                DBGlobal.G_DB.RollBack()
                Throw
            End Try

        Finally
            DBGlobal.G_DB.DisConnect(True)
        End Try
    End Function

    ''' <summary>
    ''' Updates the stored print-default record for this form rather than building a new one: the
    ''' teacher id, the form name as title, and S01 "1" or "2" for the checked view. The record is
    ''' left unchanged if neither radio is checked.
    ''' </summary>
    Private Function SetTC_PRINT_DEFAULT() As ComTeacher.TC_PRINT_DEFAULT
        Dim TC_PD As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        TC_PD.TeacherId = GL.clsGlobal.G_TeacherId
        TC_PD.Title = Me.Name
        Select Case True
            Case rdoQuestionList.Checked
                TC_PD.S01 = "1"
            Case rdoSPList.Checked
                TC_PD.S01 = "2"
        End Select


        Return TC_PD
    End Function
#End Region

#Region "検索"
    ''' <summary>
    ''' Rebuilds both working tables and the sheet for the selected unit. Both tables are emptied
    ''' first, so with no unit selected they stay empty and only the focus changes.
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ParamArray params() As Object)
        CurrentSyosetsumonDt.Rows.Clear()
        CurrentDetailDataDt.Rows.Clear()
        If cmbTangenCd.SelectedIndex > -1 Then
            Try
                ' The fixed-question database is opened for the whole search and closed in
                ' Finally, even if building the tables fails.
                C_DB_FX.Connect(GL.Path.P_FixPass, False)

                '★★CurrentSyosetsumonDtデータセット★★
                '単元コンボで選択された単元に登録されている小設問をCurrentSyosetsumonDtにセット
                txtScore.Text = ""
                '★★スプレッドのクリア★★
                Dim intHaitenTotal As Integer = 0

                sprList.SuspendLayout()

                sprList_Sheet1.ClearRange(0, 0, sprList_Sheet1.RowCount, sprList_Sheet1.ColumnCount, True)

                ' Units whose JisakuFlg is not 1 take their sub-questions from the fixed database
                ' by school year; the rest come from the teacher's own sub-question list by term
                ' and subject. Both paths fill the same row fields and add up the points.
                If _TC_TANGEN.JisakuFlg <> 1 Then
                    _L_FX_SYOSETSUMON = New LIST_FX_SYOSETSUMON(C_DB_FX)
                    Dim L_FX_SYOSETSUMON As List(Of FX_SYOSETSUMON) = _L_FX_SYOSETSUMON.FindList(GL.clsGlobal.G_Nendo, _TangenCd)
                    For Each W_FX_SYOSETSUMON As FX_SYOSETSUMON In L_FX_SYOSETSUMON
                        intHaitenTotal += W_FX_SYOSETSUMON.Haiten

                        Dim W_ROW As DsSP.W_SyosetsuRow = CurrentSyosetsumonDt.NewW_SyosetsuRow
                        W_ROW.bytRen = CType(W_FX_SYOSETSUMON.RenNo, Byte)
                        W_ROW.strDaisetsu = W_FX_SYOSETSUMON.Daisetsu
                        W_ROW.strCyusetsu = W_FX_SYOSETSUMON.Cyusetsu
                        W_ROW.strSyosetsu = W_FX_SYOSETSUMON.Syosetsu
                        W_ROW.intHaiten = CType(W_FX_SYOSETSUMON.Haiten, Short)
                        CurrentSyosetsumonDt.Rows.Add(W_ROW)
                    Next
                Else
                    Dim L_TC_TANGEN_SYO As List(Of TC_TANGEN_SYO) = C_TCN.L_TC_TANGEN_SYO.FindList(GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, _TangenCd)
                    For Each W_TC_TANGEN_SYO As TC_TANGEN_SYO In L_TC_TANGEN_SYO
                        intHaitenTotal += W_TC_TANGEN_SYO.Haiten

                        Dim W_ROW As DsSP.W_SyosetsuRow = CurrentSyosetsumonDt.NewW_SyosetsuRow
                        W_ROW.bytRen = CType(W_TC_TANGEN_SYO.RenNo, Byte)
                        W_ROW.strDaisetsu = W_TC_TANGEN_SYO.Daisetsu
                        W_ROW.strCyusetsu = W_TC_TANGEN_SYO.Cyusetsu
                        W_ROW.strSyosetsu = W_TC_TANGEN_SYO.Syosetsu
                        W_ROW.intHaiten = CType(W_TC_TANGEN_SYO.Haiten, Short)
                        CurrentSyosetsumonDt.Rows.Add(W_ROW)
                    Next
                End If

                ' The column count is set from the number of sub-questions before any per-question
                ' values are written to the sheet.
                SetSpreadHeaderStyle(CurrentSyosetsumonDt.Rows.Count)

                '配点合計値をディスプレイ
                txtScore.Text = intHaitenTotal.ToString

                'データテーブルを参照に正答数、通過率、誤答数を作成する。
                For Each Row As DsSP.W_SyosetsuRow In CurrentSyosetsumonDt.Rows
                    ' For each sub-question, bytSeininCnt counts students who are not absent and
                    ' have a usable score, and bytSeinin counts those whose score equals the full
                    ' points.
                    Dim bytSeininCnt As Integer = 0
                    Dim bytSeinin As Integer = 0
                    Dim bytTuka As Double = 0
                    Dim bytGotoIn As Integer = 0

                    For Each JD_BASE As ComClass.JD_BASE In C_CL.L_JD_BASE.LIST
                        '休みかどうか判定
                        Dim kesseki_flg As Boolean = GetKetsu(JD_BASE.JidoId)
                        ' Absent students, as reported by GetKetsu, are left out of both counts.
                        If kesseki_flg = False Then
                            ' 児童小設問得点データを取得してからチェック
                            Dim W_JD_TOKUTEN_SYO As JD_TOKUTEN_SYO = C_CL.L_JD_TOKUTEN_SYO.FindData(JD_BASE.JidoId, 1, GL.clsGlobal.G_SubjectCd, _TangenCd, CType(Row.bytRen.ToString, Integer))
                            If Not String.IsNullOrEmpty(W_JD_TOKUTEN_SYO.JidoId) Then
                                ' A Tokuten of -1 (unscored) is left out, as in the student totals.
                                If W_JD_TOKUTEN_SYO.DelFlg <> 1 AndAlso W_JD_TOKUTEN_SYO.Tokuten <> -1 Then
                                    bytSeininCnt += 1
                                    ' Only a score equal to the full points counts as correct;
                                    ' partial credit counts as wrong.
                                    If Row.intHaiten = W_JD_TOKUTEN_SYO.Tokuten Then

                                        bytSeinin += 1
                                    End If
                                End If
                            End If
                        End If
                    Next

                    ' When no non-absent student has a scored record, the three statistics stay null and
                    ' their footer cells stay blank.
                    If bytSeininCnt <> 0 Then
                        ' The pass rate is the correct share rounded to a whole percent, and the
                        ' wrong count is the remainder. For example, 20 of 25 gives 80 and 5.
                        bytTuka = clsUtil.ToHalfAdjust(bytSeinin / bytSeininCnt * 100, 0)
                        bytGotoIn = bytSeininCnt - bytSeinin

                        Row.bytSeinin = CType(bytSeinin, Byte)
                        Row.bytTuka = CType(bytTuka, Byte)
                        Row.bytGoto = CType(bytGotoIn, Byte)

                        CurrentSyosetsumonDt.AcceptChanges()
                    End If
                Next

                ''S-P表の時
                If rdoSPList.Checked Then
                    ' In S-P mode the sub-questions are reordered by correct count, descending, by
                    ' copying the sorted rows into a new table that replaces CurrentSyosetsumonDt.
                    ' Every later step, including the strCell numbering, follows this order.
                    Dim TmpRow() As DsSP.W_SyosetsuRow = CType(CurrentSyosetsumonDt.Select("1=1", "bytSeinin DESC"), DsSP.W_SyosetsuRow())
                    Dim TmpDt As DsSP.W_SyosetsuDataTable = New DsSP.W_SyosetsuDataTable
                    For Each Row As DsSP.W_SyosetsuRow In TmpRow
                        TmpDt.ImportRow(Row)
                    Next
                    TmpDt.AcceptChanges()
                    CurrentSyosetsumonDt.Clear()
                    CurrentSyosetsumonDt = TmpDt
                End If

                ' The all_ counters add up values over students who have stats (kotai_count) for
                ' the class averages; the per-student counters are reset for each student.
                Dim allf_count As Integer = 0
                Dim kotai_count As Integer = 0
                Dim allt_count As Integer = 0
                Dim allseito_count As Integer = 0
                Dim allgoto_count As Integer = 0
                Dim f_count As Integer = 0
                Dim t_count As Integer = 0
                Dim seito_count As Integer = 0
                Dim goto_count As Integer = 0
                For Each JD_BASE As ComClass.JD_BASE In C_CL.L_JD_BASE.LIST
                    Dim kotai_flg As Boolean = GetKetsu(JD_BASE.JidoId)
                    f_count = 0 : t_count = 0 : seito_count = 0 : goto_count = 0
                    Dim Row As DsSP.W_Cell3Row = CurrentDetailDataDt.NewW_Cell3Row
                    Row.intSyuseki = CType(JD_BASE.MeiboNo, Short)
                    Row.strName = JD_BASE.Name

                    ' columncount numbers strCell1, strCell2 and so on in the current sub-question
                    ' order, so cell n always belongs to the nth row of CurrentSyosetsumonDt.
                    Dim columncount As Integer = 1
                    For Each SyosetsuRow As DsSP.W_SyosetsuRow In CurrentSyosetsumonDt.Rows
                        Dim W_JD_TOKUTEN_SYO As JD_TOKUTEN_SYO = C_CL.L_JD_TOKUTEN_SYO.FindData(JD_BASE.JidoId, 1, GL.clsGlobal.G_SubjectCd, _TangenCd, CType(SyosetsuRow.bytRen.ToString, Integer))
                        If Not String.IsNullOrEmpty(W_JD_TOKUTEN_SYO.JidoId) Then
                            If W_JD_TOKUTEN_SYO.DelFlg <> 1 Then
                                ' An absent student shows "欠" in every cell that has a record, and
                                ' adds nothing to the counters.
                                If kotai_flg = True Then
                                    Row("strCell" & columncount) = "欠"
                                Else
                                    Row("strCell" & columncount) = W_JD_TOKUTEN_SYO.Hyoka
                                    ' The cell always shows the Hyoka text, but the totals use
                                    ' only scored answers; f_count counts them for this student.
                                    If W_JD_TOKUTEN_SYO.Tokuten <> -1 Then
                                        'Excel合計行用に集計
                                        t_count += W_JD_TOKUTEN_SYO.Tokuten

                                        If SyosetsuRow.intHaiten = W_JD_TOKUTEN_SYO.Tokuten Then
                                            seito_count += 1
                                        Else
                                            goto_count += 1
                                        End If
                                        f_count += 1
                                    End If
                                End If
                            End If
                        End If
                        columncount += 1
                    Next

                    '欠席の場合は合計等をセットしない
                    'Excel合計行用に集計
                    If (f_count > 0) Then
                        ' Stats are written only for students with at least one scored answer, so
                        ' absent or unscored students keep blank totals. The correct rate is
                        ' correct answers over scored answers, rounded to a whole percent; for
                        ' example, 8 of 10 gives 80.
                        Dim avg As Double = 0.0

                        If (CurrentSyosetsumonDt.Rows.Count > 0) Then
                            avg = clsUtil.ToHalfAdjust(seito_count / f_count * 100, 0)
                        End If

                        kotai_count += 1
                        allf_count += f_count
                        allt_count += t_count
                        allseito_count += seito_count
                        allgoto_count += goto_count

                        ' The typed columns are Short and Byte, so each total must fit those
                        ' ranges.
                        Row.intTokuten = CType(t_count, Short)
                        Row.bytSeito = CType(seito_count, Byte)
                        Row.bytGoto = CType(goto_count, Byte)
                        Row.bytSeitoritsu = CType(avg, Byte)
                    End If

                    CurrentDetailDataDt.Rows.Add(Row)
                Next

                ''S-P表の時
                If rdoSPList.Checked Then
                    ' In S-P mode students are ordered by correct count, descending, then by roll
                    ' number, matching ProcPrint's sort. The sorted copy replaces
                    ' CurrentDetailDataDt.
                    Dim TmpRow() As DsSP.W_Cell3Row = CType(CurrentDetailDataDt.Select("1=1", "bytSeito DESC, intSyuseki"), DsSP.W_Cell3Row())
                    Dim TmpDt As DsSP.W_Cell3DataTable = New DsSP.W_Cell3DataTable
                    For Each Row As DsSP.W_Cell3Row In TmpRow
                        TmpDt.ImportRow(Row)
                    Next
                    TmpDt.AcceptChanges()
                    CurrentDetailDataDt.Clear()
                    CurrentDetailDataDt = TmpDt
                End If



                ' 設定
                SetSpreadFooterStyle()          ' フッター列の設定
                ' Footer row positions come from the RowCount last set by SetSpreadDataStyle.
                ' SetDetailDataToSpread sets it again from the same class list, so the rows
                ' written here stay in place.
                SetHeaderFooterDataToSpread()   ' 小設問反応表内容

                ' The class averages go in the first footer row. Score, correct count and wrong
                ' count are averaged over students with stats; the pass rate is the total correct
                ' over the total scored. For example, students with 8 of 10 and 6 of 10 correct
                ' give 7, 70 % and 3.
                If allf_count > 0 Then
                    sprList_Sheet1.Cells(sprList_Sheet1.RowCount - 4, 2).Value = clsUtil.ToHalfAdjust(allt_count / kotai_count, 0)
                    sprList_Sheet1.Cells(sprList_Sheet1.RowCount - 4, 3).Value = clsUtil.ToHalfAdjust(allseito_count / kotai_count, 0)
                    ' With no sub-questions the pass-rate and wrong cells are set to 0 directly
                    ' instead of being calculated.
                    If CurrentSyosetsumonDt.Rows.Count = 0 Then
                        sprList_Sheet1.Cells(sprList_Sheet1.RowCount - 4, 4).Value = 0
                        sprList_Sheet1.Cells(sprList_Sheet1.RowCount - 4, 5).Value = 0
                    Else
                        sprList_Sheet1.Cells(sprList_Sheet1.RowCount - 4, 4).Value = clsUtil.ToHalfAdjust(allseito_count / allf_count * 100, 0)
                        sprList_Sheet1.Cells(sprList_Sheet1.RowCount - 4, 5).Value = clsUtil.ToHalfAdjust(allgoto_count / kotai_count, 0)
                    End If
                End If

                ' Student rows are written last, in the working table's order, replacing the
                ' roll-order list SetJidoToSpread put there.
                SetDetailDataToSpread()         ' 児童反応リスト内容

                sprList.ResumeLayout()

            Finally
                C_DB_FX.DisConnect(True)
            End Try
        End If

        ' Moves to the first student's first question cell, except when the search is run for
        ' display.
        If Reason <> ComControl.ComHimaFormB.画面表示理由.表示時 Then
            sprList.CustomSetActiveCell(4, 7)
        End If
        sprList.Focus()
    End Sub

    ''' <summary>
    ''' Private holder for one sub-question's fields; every property starts at -1 or an empty string
    ''' rather than the type default.
    ''' </summary>
    Private Class SYOSETSUMON
        Public Property Nendo As Integer = -1
        Public Property TangenCd As String = String.Empty
        Public Property RenNo As Integer = -1
        Public Property KantenCd As Integer = -1
        Public Property Daisetsu As String = String.Empty
        Public Property Cyusetsu As String = String.Empty
        Public Property Syosetsu As String = String.Empty
        Public Property Haiten As Integer = -1
    End Class

    ''' <summary>
    ''' Lists the class in roll order from row 4 after sizing the rows for it. ClearSpread uses it
    ''' so the empty sheet still shows names.
    ''' </summary>
    Private Sub SetJidoToSpread()
        Dim rowIndex As Integer = 4
        '児童一覧
        Dim L_JD_BASE As List(Of ComClass.JD_BASE) = C_CL.L_JD_BASE.LIST
        SetSpreadDataStyle(L_JD_BASE.Count)
        For Each W_JD_BASE As ComClass.JD_BASE In L_JD_BASE
            ' 出席番号/氏名
            sprList_Sheet1.Cells(rowIndex, 0).Value = W_JD_BASE.MeiboNo
            sprList_Sheet1.Cells(rowIndex, 1).Value = W_JD_BASE.Name
            rowIndex += 1
        Next

    End Sub

    ''' <summary>
    ''' Writes each sub-question's labels into header rows 0 to 3 and its statistics into the last
    ''' three footer rows, starting at column 7. A null value is written as Nothing so old contents
    ''' are cleared.
    ''' </summary>
    Private Sub SetHeaderFooterDataToSpread()
        Dim columnIndex As Integer = 7
        With sprList_Sheet1
            For Each Row As DsSP.W_SyosetsuRow In CurrentSyosetsumonDt.Rows
                'HEADER
                If Row.IsstrDaisetsuNull Then
                    .Cells(0, columnIndex).Value = Nothing
                Else
                    .Cells(0, columnIndex).Value = Row.strDaisetsu
                End If
                If Row.IsstrCyusetsuNull Then
                    .Cells(1, columnIndex).Value = Nothing
                Else
                    .Cells(1, columnIndex).Value = Row.strCyusetsu
                End If
                If Row.IsstrSyosetsuNull Then
                    .Cells(2, columnIndex).Value = Nothing
                Else
                    .Cells(2, columnIndex).Value = Row.strSyosetsu
                End If
                If Row.IsintHaitenNull Then
                    .Cells(3, columnIndex).Value = Nothing
                Else
                    .Cells(3, columnIndex).Value = Row.intHaiten
                End If

                'FOOTER
                If Row.IsbytSeininNull Then
                    ' The statistics are written as right-aligned strings; the first footer row is
                    ' left for the class averages set in ProcSearch.
                    .Cells(.RowCount - 3, columnIndex).Value = Nothing
                Else
                    .Cells(.RowCount - 3, columnIndex).Value = Row.bytSeinin.ToString
                    .Cells(.RowCount - 3, columnIndex).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                End If

                If Row.IsbytTukaNull Then
                    .Cells(.RowCount - 2, columnIndex).Value = Nothing
                Else
                    .Cells(.RowCount - 2, columnIndex).Value = Row.bytTuka.ToString
                    .Cells(.RowCount - 2, columnIndex).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                End If

                If Row.IsbytGotoNull Then
                    .Cells(.RowCount - 1, columnIndex).Value = Nothing
                Else
                    .Cells(.RowCount - 1, columnIndex).Value = Row.bytGoto.ToString
                    .Cells(.RowCount - 1, columnIndex).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                End If

                columnIndex += 1
            Next
        End With
    End Sub

    ''' <summary>
    ''' Writes every row of CurrentDetailDataDt from sheet row 4, clearing any cell whose value is
    ''' null. In S-P mode the names therefore follow the sorted order, not roll order.
    ''' </summary>
    Private Sub SetDetailDataToSpread()
        '児童一覧
        Dim L_JD_BASE As List(Of ComClass.JD_BASE) = C_CL.L_JD_BASE.LIST
        SetSpreadDataStyle(L_JD_BASE.Count)
        Dim rowIndex As Integer = 4
        Dim columnIndex As Integer

        With sprList_Sheet1
            For Each Row As DsSP.W_Cell3Row In CurrentDetailDataDt
                'Data
                .Cells(rowIndex, 0).Value = Row.intSyuseki
                .Cells(rowIndex, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                If Not Row.IsstrNameNull Then
                    .Cells(rowIndex, 1).Value = Row.strName
                Else
                    .Cells(rowIndex, 1).Value = Nothing
                End If
                .Cells(rowIndex, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
                If Not Row.IsintTokutenNull Then
                    .Cells(rowIndex, 2).Value = Row.intTokuten
                Else
                    .Cells(rowIndex, 2).Value = Nothing
                End If
                .Cells(rowIndex, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                If Not Row.IsbytSeitoNull Then
                    .Cells(rowIndex, 3).Value = Row.bytSeito
                Else
                    .Cells(rowIndex, 3).Value = Nothing
                End If
                .Cells(rowIndex, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                If Not Row.IsbytSeitoritsuNull Then
                    .Cells(rowIndex, 4).Value = Row.bytSeitoritsu
                Else
                    .Cells(rowIndex, 4).Value = Nothing
                End If
                .Cells(rowIndex, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                If Not Row.IsbytGotoNull Then
                    .Cells(rowIndex, 5).Value = Row.bytGoto
                Else
                    .Cells(rowIndex, 5).Value = Nothing
                End If
                .Cells(rowIndex, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right

                columnIndex = 7
                ' Only as many strCell columns are read as there are sub-questions, matching the
                ' header columns from 7.
                For i As Integer = 1 To CurrentSyosetsumonDt.Rows.Count
                    If Not Row.IsNull("strCell" & i) Then
                        .Cells(rowIndex, columnIndex).Value = Row.Item("strCell" & i)
                    Else
                        .Cells(rowIndex, columnIndex).Value = Nothing
                    End If
                    columnIndex += 1
                Next

                ' Odd sheet rows are shaded again, the same alternation SetSpreadDataStyle
                ' applies.
                If rowIndex Mod 2 <> 0 Then
                    .Rows(rowIndex).BackColor = COLOR_ALT
                End If

                rowIndex += 1
            Next
        End With

    End Sub

    ''' <summary>
    ''' Sets the column count, frozen panes, widths, default font and fixed header labels. The 7
    ''' leading columns, 4 header rows and 4 footer rows are frozen, so names and totals stay
    ''' visible while the question columns scroll.
    ''' </summary>
    Private Sub SetSpreadHeaderStyle(ByVal syosetsuCnt As Integer)

        With sprList.ActiveSheet

            ' No sub-questions gives 29 columns; otherwise 7 fixed columns plus one per
            ' sub-question, for example 12 sub-questions gives 19.
            If syosetsuCnt = 0 Then
                .ColumnCount = COLUMN_CNT_DEFAULT
            Else
                .ColumnCount = syosetsuCnt + 7
            End If

            ' All existing borders are removed first, so borders from a wider earlier layout do
            ' not remain.
            .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).ResetBorder()
            .Cells(0, 0, 3, .Columns.Count - 1).Border = New FarPoint.Win.LineBorder(Color.Black, 1)
            .FrozenColumnCount = 7
            .FrozenRowCount = 4
            .FrozenTrailingRowCount = 4

            .Columns.Default.Width = 22
            .Rows.Default.Height = 17
            .DefaultStyle.Font = New Font("ＭＳ ゴシック", 8.75)
            .DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center

            .Columns(0).Width = 20
            .Columns(1).Width = 120
            .Columns(2).Width = 24
            .Columns(3).Width = 24
            .Columns(4).Width = 24
            .Columns(5).Width = 24
            .Columns(6).Width = 45

            ' The four stat headings are stacked one character per line and span the four header
            ' rows; the wrong-count heading is shown in red.
            .Cells(0, 2).Value = "得" & vbCrLf & "　" & vbCrLf & "点"
            .Cells(0, 3).Value = "正" & vbCrLf & "答" & vbCrLf & "数"
            .Cells(0, 4).Value = "正" & vbCrLf & "答" & vbCrLf & "率"
            .Cells(0, 5).Value = "誤" & vbCrLf & "答" & vbCrLf & "数"
            .Cells(0, 6).Value = "大設問"
            .Cells(1, 6).Value = "中設問"
            .Cells(2, 6).Value = "小設問"
            .Cells(3, 6).Value = "配点"

            .Cells(0, 5).ForeColor = Color.Red

            .Rows(0).BackColor = COLOR_HEADER
            .Rows(1).BackColor = COLOR_HEADER
            .Rows(2).BackColor = COLOR_HEADER
            .Rows(3).BackColor = COLOR_HEADER

            ' The roll-number and name columns share one heading area spanning two columns and
            ' four rows.
            .Cells(0, 0).ColumnSpan = 2
            .Cells(0, 0).RowSpan = 4
            .Cells(0, 2).RowSpan = 4
            .Cells(0, 3).RowSpan = 4
            .Cells(0, 4).RowSpan = 4
            .Cells(0, 5).RowSpan = 4


        End With

    End Sub

    ''' <summary>
    ''' Sets the row count to 4 header rows plus the students plus 4 footer rows, with at least 45
    ''' student rows. For example, 30 students gives 45 + 8 = 53 rows, with footers at rows 49 to
    ''' 52.
    ''' </summary>
    Private Sub SetSpreadDataStyle(ByVal JidoCnt As Integer)
        Dim i As Integer
        Dim rowCount As Integer
        With sprList.ActiveSheet
            If JidoCnt < JIDO_CNT_DEFAULT Then
                JidoCnt = JIDO_CNT_DEFAULT
            End If
            .RowCount = JidoCnt + 8

            rowCount = 4
            For i = 0 To JidoCnt - 1
                ' Odd-indexed rows are shaded, starting from row 5, the second student row.
                If rowCount Mod 2 <> 0 Then
                    .Rows(rowCount).BackColor = COLOR_ALT
                End If
                .Cells(rowCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                .Cells(rowCount, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
                rowCount += 1
            Next

        End With
    End Sub

    ''' <summary>
    ''' Draws the body and footer borders, writes the footer labels and colours, and marks every
    ''' cell Locked. It reads RowCount and ColumnCount, so it must run after both have been set.
    ''' </summary>
    Private Sub SetSpreadFooterStyle()

        With sprList.ActiveSheet

            ' The LineBorder flags are left, top, right, bottom: vertical rules run right of the
            ' name column, on both sides of the wrong-count column, and right of the label and
            ' last columns.
            .Cells(4, 1, .RowCount - 5, 1).Border = New FarPoint.Win.LineBorder(Color.Black, 1, False, False, True, False)
            .Cells(4, 5, .RowCount - 5, 5).Border = New FarPoint.Win.LineBorder(Color.Black, 1, True, False, True, False)
            .Cells(4, .ColumnCount - 1, .RowCount - 1, .ColumnCount - 1).Border = New FarPoint.Win.LineBorder(Color.Black, 1, False, False, True, False)
            .Cells(4, 6, .RowCount - 1, 6).Border = New FarPoint.Win.LineBorder(Color.Black, 1, False, False, True, False)

            ' The four footer labels each span columns 0 and 1, in the same order as the Excel
            ' footer.
            .Cells(.RowCount - 4, 0).Value = "平 均 点"
            .Cells(.RowCount - 3, 0).Value = "正答人数"
            .Cells(.RowCount - 2, 0).Value = "通 過 率"
            .Cells(.RowCount - 1, 0).Value = "誤答人数"
            .Rows(.RowCount - 4).BackColor = COLOR_TOTAL
            .Rows(.RowCount - 3).BackColor = COLOR_TOTAL
            .Rows(.RowCount - 2).BackColor = COLOR_TOTAL
            .Rows(.RowCount - 1).BackColor = COLOR_TOTAL
            .Cells(.RowCount - 4, 0).ColumnSpan = 2
            .Cells(.RowCount - 3, 0).ColumnSpan = 2
            .Cells(.RowCount - 2, 0).ColumnSpan = 2
            .Cells(.RowCount - 1, 0).ColumnSpan = 2

            ' Columns 0 to 6 of the footer take the header colour, so the fixed area differs from
            ' the question columns.
            For rIdx As Integer = .RowCount - 4 To .RowCount - 1
                For cIdx As Integer = 0 To 6
                    .Cells(rIdx, cIdx).BackColor = COLOR_HEADER
                Next
            Next

            Dim bdrSingle As FarPoint.Win.ComplexBorderSide = New FarPoint.Win.ComplexBorderSide(Color.Black, 1)
            Dim bdrDouble As FarPoint.Win.ComplexBorderSide = New FarPoint.Win.ComplexBorderSide(Color.Black, 2)
            Dim bdrNone As FarPoint.Win.ComplexBorderSide = New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None)
            ' The first footer row gets a double line as the second border side across its whole
            ' width, separating the totals from the student rows.
            .Cells(.RowCount - 4, 0, .RowCount - 4, 1).Border = New FarPoint.Win.ComplexBorder(bdrSingle, bdrDouble, bdrSingle, bdrNone)
            .Cells(.RowCount - 4, 2, .RowCount - 4, 4).Border = New FarPoint.Win.ComplexBorder(bdrNone, bdrDouble, bdrNone, bdrNone)
            .Cells(.RowCount - 4, 5).Border = New FarPoint.Win.ComplexBorder(bdrSingle, bdrDouble, bdrSingle, bdrNone)
            .Cells(.RowCount - 4, 6).Border = New FarPoint.Win.ComplexBorder(bdrSingle, bdrDouble, bdrSingle, bdrNone)

            ' The middle range exists only with two or more question columns. With a single
            ' question (8 columns), that column gets the last-column border instead.
            If 7 <= .ColumnCount - 2 Then
                .Cells(.RowCount - 4, 7, .RowCount - 4, .ColumnCount - 2).Border = New FarPoint.Win.ComplexBorder(bdrNone, bdrDouble, bdrNone, bdrNone)
            End If

            .Cells(.RowCount - 4, .ColumnCount - 1).Border = New FarPoint.Win.ComplexBorder(bdrNone, bdrDouble, bdrSingle, bdrNone)
            .Cells(.RowCount - 3, 0, .RowCount - 1, 1).Border = New FarPoint.Win.ComplexBorder(bdrSingle, bdrNone, bdrSingle, bdrNone)
            .Cells(.RowCount - 3, 5, .RowCount - 1, 5).Border = New FarPoint.Win.ComplexBorder(bdrSingle, bdrNone, bdrSingle, bdrNone)

            ' Every cell is marked Locked, including header and footer cells.
            .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).Locked = True
        End With
    End Sub

    ''' <summary>
    ''' Returns True when any record for the student in the current unit, subject and term is not
    ''' deleted and has Ketsu = 1; a record with an empty JidoId counts as no record. ProcSearch
    ''' calls it once per student per sub-question during the statistics pass, then once per student
    ''' when building rows.
    ''' </summary>
    Private Function GetKetsu(ByVal JidoId As String) As Boolean
        For Each W_JD_TOKUTEN_SYO As ComClass.JD_TOKUTEN_SYO In C_CL.L_JD_TOKUTEN_SYO.FindList(JidoId, 1, GL.clsGlobal.G_SubjectCd, _TangenCd)
            If Not String.IsNullOrEmpty(W_JD_TOKUTEN_SYO.JidoId) Then
                If W_JD_TOKUTEN_SYO.DelFlg <> 1 Then
                    If W_JD_TOKUTEN_SYO.Ketsu = 1 Then
                        Return True
                    End If
                End If
            End If
        Next
        Return False
    End Function

#End Region

End Class
