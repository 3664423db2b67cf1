' Shows one child's learning record as a grid of subjects, viewpoints and per-term marks, and
' writes the same record for a chosen set of children to a printed report or an Excel workbook.
' ModuleInitialize loads the viewpoint master and restores the saved subject group, and
' CheckSubject may then override that group. CreateSubjectList fills L_Subject, which the screen
' grid reads. Every redraw goes through ProcSearch, which resets the sheet and refills it with
' SpreadInitailize, SubjectNameSet and HyokaKantenSet, in that order. All three step through
' L_Subject and count only top viewpoints, so their rows line up. _LoadFlag mutes the list and
' radio handlers while code changes those controls, and closing the form stores the chosen group
' through ProcExecute.
Option Explicit On

Imports ComClass
Imports ComSys
Imports ComTeacher
Imports ComTangen
Imports ComControl
Imports ComShare
Imports ComShare.GL.clsGlobal
Imports ComDB
Imports ComDB.DBGlobal

Public Class F_GAKUSYU

    ''' <summary>
    ''' Viewpoint master read from the fixed database by GetKantenMaster. It is passed to every
    ''' GetKantenHyoka call that produces viewpoint wording, and it is also handed to F_HYOKAHEN.
    ''' </summary>
    Private L_FX_HYOKA As LIST_FX_HYOKA
    ''' <summary>
    ''' Subject codes shown on the screen grid, in top-to-bottom block order. CreateSubjectList
    ''' rebuilds it from the radio choice, and SpreadInitailize, SubjectNameSet and HyokaKantenSet
    ''' all walk it, so it must be current before any redraw. It stays Nothing until the first
    ''' CreateSubjectList call.
    ''' </summary>
    Private L_Subject As List(Of Integer) = Nothing

    ''' <summary>
    ''' Grid column indexes. Column 0 holds the subject and column 1 the viewpoint wording. Each
    ''' term then has three columns for marks A, B and C (term 1 at 2–4, term 2 at 5–7, term 3 at
    ''' 8–10), and column 11 holds the annual mark. SpreadInitailize fixes the column count at 12 to
    ''' match. MakeExcelFile adds one to the subject, viewpoint and first-term indexes to get
    ''' 1-based Excel columns.
    ''' </summary>
    Private ReadOnly COL_SUBJECT As Integer = 0
    Private ReadOnly COL_KANTEN As Integer = 1
    Private ReadOnly COL_HYOKA1_1 As Integer = 2
    Private ReadOnly COL_HYOKA1_2 As Integer = 3
    Private ReadOnly COL_HYOKA1_3 As Integer = 4
    Private ReadOnly COL_HYOKA2_1 As Integer = 5
    Private ReadOnly COL_HYOKA2_2 As Integer = 6
    Private ReadOnly COL_HYOKA2_3 As Integer = 7
    Private ReadOnly COL_HYOKA3_1 As Integer = 8
    Private ReadOnly COL_HYOKA3_2 As Integer = 9
    Private ReadOnly COL_HYOKA3_3 As Integer = 10
    Private ReadOnly COL_HYOKANEN As Integer = 11

    ''' <summary>
    ''' Grid heights chosen at the end of SpreadInitailize: the first for the four-subject rdbDisp1
    ''' group, the second for the five-subject group.
    ''' </summary>
    Private ReadOnly SPR_HEIGHT1 As Integer = 485
    Private ReadOnly SPR_HEIGHT2 As Integer = 531

    ''' <summary>
    ''' Header rows at the top of the grid: titles in row 0 and mark labels in row 1. Data rows
    ''' start at this index.
    ''' </summary>
    Private ReadOnly FIXED_ROWS As Integer = 2

    ''' <summary>
    ''' Mark written into the A, B or C column of a term, so the column that holds it carries the
    ''' grade.
    ''' </summary>
    Private ReadOnly TEXT_HYOKA As String = "○"

    ''' <summary>
    ''' Annual marks for A, B and C. All three go into the single annual column, so the symbol
    ''' itself carries the grade. The legend written by MakeExcelFile explains the same three
    ''' symbols.
    ''' </summary>
    Private ReadOnly TEXT_NENKAN_A As String = "◎"
    Private ReadOnly TEXT_NENKAN_B As String = "○"
    Private ReadOnly TEXT_NENKAN_C As String = "△"

    Private ReadOnly CLR_HED As System.Drawing.Color = System.Drawing.Color.Lavender


    ''' <summary>
    ''' Template name passed to the save dialog, and the default output file name, where {0} is
    ''' filled with the report name from F_WHEREGAKUSYU.
    ''' </summary>
    Private ReadOnly EXL_TMP_FILE As String = "学習の記録.xlsx"
    Private ReadOnly EXL_SAVE_FILE As String = "{0}.xlsx"

    ''' <summary>
    ''' 1-based workbook positions. The two header rows start at row 4 and data starts at row 6. The
    ''' child's name line goes one row above the headers, the report title goes to column 1 of row
    ''' 1, and the output date goes to row 47, column 12.
    ''' </summary>
    Private ReadOnly EU_Row_Title As Integer = 4
    Private ReadOnly EU_Col_Title As Integer = 1
    Private ReadOnly EU_Row_Date As Integer = 47
    Private ReadOnly EU_Col_Data As Integer = 12

    ''' <summary>
    ''' Runs after class data is reloaded. The child list is refilled every time, but the subject
    ''' group is re-derived only for a 手動 class. That work runs under _LoadFlag, so radio changes
    ''' made by CheckSubject do not each trigger a redraw.
    ''' </summary>
    Protected Overrides Sub OnPostClassDataReload()
        lstJido.SetListJido(C_CL.L_JD_BASE)
        If GL.clsGlobal.G_ClassKbn.ToString = CS.clsCst.クラス区分.手動.ToID Then
            Me._LoadFlag = True
            CheckSubject()
            CreateSubjectList()
            Me._LoadFlag = False
        End If
    End Sub

    ''' <summary>
    ''' A new child changes only the mark cells, yet the whole grid is rebuilt. The 児童変更 reason also
    ''' moves the active cell back to the first data row.
    ''' </summary>
    Private Sub lstJido_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstJido.SelectedIndexChanged
        If Me._LoadFlag Then Exit Sub
        ProcSearch(ComHimaFormB.画面表示理由.児童変更)

    End Sub

    ''' <summary>
    ''' Switching the subject group changes how many subjects and rows the grid has. L_Subject must
    ''' therefore be rebuilt before ProcSearch sizes the sheet. The 学年変更 reason leaves the active
    ''' cell where it is.
    ''' </summary>
    Private Sub rdbDisp1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDisp1.CheckedChanged

        If Me._LoadFlag = True Then
            Exit Sub
        End If
        '「項目数」に伴う教科数
        CreateSubjectList()

        ProcSearch(ComHimaFormB.画面表示理由.学年変更)

    End Sub

    ''' <summary>
    ''' Same order as rdbDisp1: rebuild L_Subject first, then redraw.
    ''' </summary>
    Private Sub rdbDisp2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDisp2.CheckedChanged

        If Me._LoadFlag = True Then
            Exit Sub
        End If

        '「項目数」に伴う教科数
        CreateSubjectList()

        ProcSearch(ComHimaFormB.画面表示理由.学年変更)

    End Sub

    ''' <summary>
    ''' Opens F_HYOKAHEN modally with this form hidden, passing the teacher data and the viewpoint
    ''' master. After that dialog closes, the grid is rebuilt so any change to the passed data is
    ''' drawn, and only then is this form shown again.
    ''' </summary>
    Private Sub btnSheetSettei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSheetSettei.Click

        Using frm As New F_HYOKAHEN()
            Me.Visible = False
            frm.C_TCN = Me.C_TCN
            frm.L_FX_HYOKA = Me.L_FX_HYOKA
            frm.Text = Me.Text
            frm.ShowDialog()

            ProcSearch(ComHimaFormB.画面表示理由.学年変更)
            Me.Visible = True
        End Using

    End Sub

    Protected Overrides Sub OnPrintButton()

        ProcPrint()

    End Sub

    Protected Overrides Sub OnExcelButton()

        ProcExcel()

    End Sub

    ''' <summary>
    ''' Closing goes ahead only when ProcExecute has saved the chosen subject group. A failure there
    ''' rethrows rather than returning False.
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean

        Return ProcExecute()

    End Function

    ''' <summary>
    ''' The set-up order matters. The viewpoint master must be loaded before any GetKantenHyoka
    ''' call. The saved group is restored before CheckSubject, so any group CheckSubject forces
    ''' wins. CreateSubjectList runs last, so L_Subject reflects the final radio state.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()

        C_CL.MiniTestHanei()

        cmbGaki.Visible = False

        GetKantenMaster()

        ' The saved default is keyed by the form Name, the same key SetTC_PRINT_DEFAULT writes on
        ' close. S01 holds "1" or "2"; any other value leaves the radio buttons as they are.
        Dim tcD As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        Select Case tcD.S01
            Case "1" : rdbDisp1.Checked = True
            Case "2" : rdbDisp2.Checked = True
        End Select

        lstJido.SetListJido(C_CL.L_JD_BASE)

        CheckSubject()

        CreateSubjectList()

        '編集中のセルスタイルの変更
        FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(1)

    End Sub

    ''' <summary>
    ''' Rebuilds the whole grid from scratch. SpreadInitailize must run first because it resets the
    ''' sheet and sizes it from L_Subject; the two fill steps then write into the rows it created.
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)

        SpreadInitailize()
        SubjectNameSet()
        HyokaKantenSet()

        ' For a group change the active cell is left alone. For any other reason it moves to row
        ' FIXED_ROWS, column 1, which is the first viewpoint wording cell.
        If Reason <> ComHimaFormB.画面表示理由.学年変更 Then
            FpSpread1.CustomSetActiveCell(FIXED_ROWS, 1)
        End If
        lstJido.Focus()

    End Sub

    ''' <summary>
    ''' Opens a short-lived connection to the fixed database only to build L_FX_HYOKA. The Finally
    ''' disconnects even if loading throws, and the exception then passes on to the caller.
    ''' </summary>
    Private Sub GetKantenMaster()

        Dim C_DB As New ComLib.DB.clsDB

        Try
            C_DB.Connect(GL.Path.P_FixPass, False)

            L_FX_HYOKA = New LIST_FX_HYOKA(C_DB)

        Finally
            C_DB.DisConnect(True)
        End Try

    End Sub

    ''' <summary>
    ''' Fills L_Subject from the radio state. rdbDisp1 gives 国語, 社会, 算数 and 理科; otherwise the list
    ''' is 音楽, 図工, 家庭, 体育 and 外国語活動. The order here is the top-to-bottom order of subject blocks on
    ''' the grid.
    ''' </summary>
    Private Sub CreateSubjectList()

        If L_Subject Is Nothing Then
            L_Subject = New List(Of Integer)
        End If

        ' The list is cleared and refilled in place, so the same list object is kept across calls.
        L_Subject.Clear()

        If rdbDisp1.Checked = True Then
            L_Subject.Add(CS.clsCst.教科コード.国語.ToID)
            L_Subject.Add(CS.clsCst.教科コード.社会.ToID)
            L_Subject.Add(CS.clsCst.教科コード.算数.ToID)
            L_Subject.Add(CS.clsCst.教科コード.理科.ToID)
        Else
            L_Subject.Add(CS.clsCst.教科コード.音楽.ToID)
            L_Subject.Add(CS.clsCst.教科コード.図工.ToID)
            L_Subject.Add(CS.clsCst.教科コード.家庭.ToID)
            L_Subject.Add(CS.clsCst.教科コード.体育.ToID)
            L_Subject.Add(CS.clsCst.教科コード.外国語活動.ToID)
        End If

    End Sub

    ''' <summary>
    ''' Decides which subject group is checked and whether pnlSubject is shown. A teacher who is not
    ''' 担任 keeps the panel and whatever group is already checked. For a 担任 teacher the group is
    ''' forced and the panel hidden, unless CheckSenkaSubject is True for a subject in each group;
    ''' in that case both groups stay on offer.
    ''' </summary>
    Private Sub CheckSubject()

        If G_TeacherKbn.ToString = CS.clsCst.先生区分.担任.ToID Then

            If GL.clsGlobal.G_ClassKbn.ToString <> CS.clsCst.クラス区分.手動.ToID Then

                Dim IsExitFlg As Boolean = False
                Dim IsExitFlg2 As Boolean = False

                ' IsExitFlg records whether CheckSenkaSubject is True for any of the first group's
                ' four subjects. The loop stops at the first hit, and the next loop does the same
                ' for the second group into IsExitFlg2.
                For Each subJCd As Integer In {CS.clsCst.教科コード.国語.ToID, CS.clsCst.教科コード.社会.ToID, CS.clsCst.教科コード.算数.ToID, CS.clsCst.教科コード.理科.ToID}

                    If G_TC.CheckSenkaSubject(subJCd) Then
                        IsExitFlg = True
                        Exit For
                    End If
                Next subJCd


                For Each subJCd As Integer In {CS.clsCst.教科コード.音楽.ToID, CS.clsCst.教科コード.図工.ToID, CS.clsCst.教科コード.家庭.ToID, CS.clsCst.教科コード.体育.ToID, CS.clsCst.教科コード.外国語活動.ToID}
                    If G_TC.CheckSenkaSubject(subJCd) Then
                        IsExitFlg2 = True
                        Exit For
                    End If
                Next subJCd

                ' Only a hit in both groups keeps the choice open. For example, a hit on 算数 alone
                ' checks rdbDisp1, while a hit on 体育 alone, or no hit in either group, checks
                ' rdbDisp2.
                If IsExitFlg AndAlso IsExitFlg2 Then
                    Me.pnlSubject.Visible = True
                Else
                    Me.pnlSubject.Visible = False

                    If IsExitFlg Then
                        rdbDisp1.Checked = True
                    Else
                        rdbDisp2.Checked = True
                    End If

                End If
            Else
                ' For a 手動 class the group follows the single subject code in the teacher's
                ' TC_CLASS record for this class. Any of the first four codes selects rdbDisp1,
                ' and every other code selects rdbDisp2.
                Dim TC_CLASS As ComTeacher.TC_CLASS = G_TC.L_TC_CLASS.FindData(G_TeacherId, GL.clsGlobal.G_ClassId)

                Select Case TC_CLASS.SubjectCd.ToString
                    Case CS.clsCst.教科コード.国語.ToID, CS.clsCst.教科コード.社会.ToID, CS.clsCst.教科コード.算数.ToID, CS.clsCst.教科コード.理科.ToID
                        rdbDisp1.Checked = True
                    Case Else
                        rdbDisp2.Checked = True
                End Select

                Me.pnlSubject.Visible = False

            End If
        Else
            Me.pnlSubject.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Returns the total number of data rows: the sum of GetKantenCount over L_Subject.
    ''' SpreadInitailize uses it to size the sheet before any cell is written. An empty L_Subject
    ''' gives 0, leaving only the header rows.
    ''' </summary>
    Private Function GetRowCount()

        Dim RowCount As Integer = 0
        Dim KantenList As List(Of SY_KANTEN)
        For Each subD As Integer In L_Subject
            KantenList = G_SY.L_SY_KANTEN.FindList(subD)
            RowCount += GetKantenCount(subD)
        Next subD

        Return RowCount

    End Function

    ''' <summary>
    ''' Starts from the subject's full viewpoint count and subtracts one for each child viewpoint.
    ''' An empty list returns 0.
    ''' </summary>
    Private Function GetKantenCount(ByVal intSubject As Integer) As Integer

        Dim KantenCount As Integer
        Dim KantenList As List(Of SY_KANTEN)

        KantenList = G_SY.L_SY_KANTEN.FindList(intSubject)
        KantenCount = KantenList.Count
        For Each kanten As SY_KANTEN In KantenList

            ' Only top viewpoints (PKantenCd equal to their own KantenCd) get a row. Every loop here
            ' filters on PKantenCd = KantenCd, so this count must stay in step with those filters.
            ' Example: codes 11, 12, 13 and 111 (PKantenCd 11) give 3 rows.
            If kanten.PKantenCd <> kanten.KantenCd Then
                KantenCount -= 1
            End If

        Next kanten

        Return KantenCount

    End Function

    ''' <summary>
    ''' Writes each subject name into the first row of its block and spans it down over the whole
    ''' block. For example, starting at row 2, a subject with 3 top viewpoints spans rows 2–4 and
    ''' the next subject starts at row 5. This stepping must match HyokaKantenSet, which advances
    ''' one row per top viewpoint.
    ''' </summary>
    Private Sub SubjectNameSet()

        Dim currentRow As Integer
        Dim kantenCount As Integer
        Dim subject As SY_SUBJECT
        Dim kantenList As List(Of SY_KANTEN)

        currentRow = FIXED_ROWS

        For Each intSubject As Integer In L_Subject
            subject = G_SY.L_SY_SUBJECT.FindData(intSubject)

            FpSpread1_Sheet1.Cells(currentRow, COL_SUBJECT).Value = subject.SubjectNm

            kantenList = G_SY.L_SY_KANTEN.FindList(intSubject)
            kantenCount = GetKantenCount(intSubject)

            FpSpread1_Sheet1.Cells(currentRow, COL_SUBJECT).RowSpan = kantenCount

            FpSpread1.CustomCellSetText(currentRow, COL_SUBJECT, currentRow, COL_SUBJECT, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                        FarPoint.Win.TextOrientation.TextTopDown, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
            currentRow += kantenCount
        Next intSubject

    End Sub

    ''' <summary>
    ''' Fills the viewpoint wording and marks for the child selected in lstJido. Top viewpoints are
    ''' taken in FindList order, one row each, starting at FIXED_ROWS; child viewpoints are skipped.
    ''' For each row, terms 1 and 2 are always read, term 3 only when Gakisei is 0, and the annual
    ''' value under term code 9.
    ''' </summary>
    Private Sub HyokaKantenSet()

        Dim currentRow As Integer
        Dim subject As SY_SUBJECT
        Dim kantenList As List(Of SY_KANTEN)
        Dim Hyoka As ComClass.JD_RESULT

        currentRow = FIXED_ROWS

        For Each intSubject As Integer In L_Subject
            subject = G_SY.L_SY_SUBJECT.FindData(intSubject)
            FpSpread1_Sheet1.Cells(currentRow, COL_SUBJECT).Value = subject.SubjectNm

            FpSpread1.CustomCellSetLineOnly(currentRow, 0, currentRow, 0, Color.Black, 1, False, False, False, True)

            kantenList = G_SY.L_SY_KANTEN.FindList(intSubject)

            For Each kanten As SY_KANTEN In kantenList
                If kanten.PKantenCd = kanten.KantenCd Then
                    ' Viewpoint wording comes from the teacher data through GetKantenHyoka, with
                    ' L_FX_HYOKA passed along.
                    FpSpread1_Sheet1.Cells(currentRow, COL_KANTEN).Value = _
                    C_TCN.L_TC_HYOKA.GetKantenHyoka(C_TCN, intSubject, kanten.KantenCd, L_FX_HYOKA)

                    '1学期
                    If kanten.Is態度 Then
                        Hyoka = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(1, lstJido.SelectedValue, subject.SubjectCd, kanten.KantenCd)
                    Else
                        Hyoka = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, lstJido.SelectedValue, 1, subject.SubjectCd, kanten.KantenCd, False)
                    End If

                    ' Marks come from two sources: viewpoints with Is態度 set read
                    ' L_JD_TOKUTEN_HOJO, and the rest read L_JD_TANGEN_KANTEN through
                    ' PickupKanten. When ExistKanten is False, or Hyoka is anything other than A,
                    ' B or C, the term's three cells stay empty. For example, B in term 1 puts
                    ' TEXT_HYOKA in COL_HYOKA1_2.
                    If Hyoka.ExistKanten = True Then
                        Select Case Hyoka.Hyoka
                            Case "A"
                                FpSpread1_Sheet1.Cells(currentRow, COL_HYOKA1_1).Value = TEXT_HYOKA
                            Case "B"
                                FpSpread1_Sheet1.Cells(currentRow, COL_HYOKA1_2).Value = TEXT_HYOKA
                            Case "C"
                                FpSpread1_Sheet1.Cells(currentRow, COL_HYOKA1_3).Value = TEXT_HYOKA
                        End Select
                    End If

                    '2学期
                    If kanten.Is態度 Then
                        Hyoka = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(2, lstJido.SelectedValue, subject.SubjectCd, kanten.KantenCd)
                    Else
                        Hyoka = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, lstJido.SelectedValue, 2, subject.SubjectCd, kanten.KantenCd, False)
                    End If

                    If Hyoka.ExistKanten = True Then
                        Select Case Hyoka.Hyoka
                            Case "A"
                                FpSpread1_Sheet1.Cells(currentRow, COL_HYOKA2_1).Value = TEXT_HYOKA
                            Case "B"
                                FpSpread1_Sheet1.Cells(currentRow, COL_HYOKA2_2).Value = TEXT_HYOKA
                            Case "C"
                                FpSpread1_Sheet1.Cells(currentRow, COL_HYOKA2_3).Value = TEXT_HYOKA
                        End Select
                    End If

                    '３学期
                    If G_TC.D_TC_INFO.Gakisei = 0 Then

                        ' Term 3 is read only when Gakisei is 0; otherwise its columns stay empty.
                        ' This matches SpreadInitailize, which then leaves the term 3 labels blank
                        ' as well.
                        If kanten.Is態度 Then
                            Hyoka = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(3, lstJido.SelectedValue, subject.SubjectCd, kanten.KantenCd)
                        Else
                            Hyoka = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, lstJido.SelectedValue, 3, subject.SubjectCd, kanten.KantenCd, False)
                        End If

                        If Hyoka.ExistKanten = True Then
                            Select Case Hyoka.Hyoka
                                Case "A"
                                    FpSpread1_Sheet1.Cells(currentRow, COL_HYOKA3_1).Value = TEXT_HYOKA
                                Case "B"
                                    FpSpread1_Sheet1.Cells(currentRow, COL_HYOKA3_2).Value = TEXT_HYOKA
                                Case "C"
                                    FpSpread1_Sheet1.Cells(currentRow, COL_HYOKA3_3).Value = TEXT_HYOKA
                            End Select
                        End If

                    End If
                    ' Term code 9 holds the annual value. A, B and C become ◎, ○ and △ in the one
                    ' annual column instead of choosing a column.
                    If kanten.Is態度 Then
                        Hyoka = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(9, lstJido.SelectedValue, subject.SubjectCd, kanten.KantenCd)
                    Else
                        Hyoka = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, lstJido.SelectedValue, 9, subject.SubjectCd, kanten.KantenCd, False)
                    End If

                    If Hyoka.ExistKanten = True Then
                        Select Case Hyoka.Hyoka
                            Case "A"
                                FpSpread1_Sheet1.Cells(currentRow, COL_HYOKANEN).Value = TEXT_NENKAN_A
                            Case "B"
                                FpSpread1_Sheet1.Cells(currentRow, COL_HYOKANEN).Value = TEXT_NENKAN_B
                            Case "C"
                                FpSpread1_Sheet1.Cells(currentRow, COL_HYOKANEN).Value = TEXT_NENKAN_C
                        End Select
                    End If

                    ' The row advances only for top viewpoints, keeping step with GetKantenCount
                    ' and with the row spans set by SubjectNameSet.
                    currentRow += 1
                End If
            Next kanten
            ' After each subject block, a line setting is applied across every column of the
            ' block's last row (currentRow - 1), separating it from the next subject.
            FpSpread1.CustomCellSetLineOnly(currentRow - 1, 0, currentRow - 1, FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, True)

        Next intSubject

    End Sub


    ''' <summary>
    ''' Resets the sheet, then lays out rows, columns, headers, fonts, colours and borders; it
    ''' writes no marks. The row count is FIXED_ROWS plus GetRowCount, so L_Subject must already be
    ''' current. For example, the rdbDisp1 group with 3 top viewpoints per subject gives 2 + 12 = 14
    ''' rows.
    ''' </summary>
    Private Sub SpreadInitailize()

        ' Reset clears the values, spans and styles left by the previous child or group, so old
        ' marks and row spans do not carry over.
        FpSpread1_Sheet1.Reset()
        FpSpread1_Sheet1.RowHeaderVisible = False
        FpSpread1_Sheet1.ColumnHeaderVisible = False


        FpSpread1_Sheet1.RowCount = FIXED_ROWS + GetRowCount()
        FpSpread1_Sheet1.ColumnCount = 12

        FpSpread1_Sheet1.Rows(0).Height = 17
        FpSpread1_Sheet1.Rows(1).Height = 75

        For i As Integer = 2 To FpSpread1_Sheet1.RowCount - 1
            FpSpread1_Sheet1.Rows(i).Height = 23
        Next

        FpSpread1_Sheet1.Columns(COL_SUBJECT).Width = 20
        FpSpread1_Sheet1.Cells(0, COL_SUBJECT).Value = "教科"
        FpSpread1_Sheet1.Cells(0, COL_SUBJECT).RowSpan = 2

        FpSpread1_Sheet1.Columns(COL_KANTEN).Width = 470
        FpSpread1_Sheet1.Cells(0, COL_KANTEN).Value = "評価の観点"
        FpSpread1_Sheet1.Cells(0, COL_KANTEN).RowSpan = 2

        For i As Integer = COL_HYOKA1_1 To COL_HYOKANEN
            FpSpread1_Sheet1.Columns(i).Width = 20
        Next

        '１，２，３学期
        Dim s1 As SY_GAKI = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, 1)
        ' Term titles come from the term master for the current Gakisei. Each title heads a
        ' three-column span in row 0.
        Dim s2 As SY_GAKI = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, 2)
        Dim s3 As SY_GAKI = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, 3)
        FpSpread1_Sheet1.Cells(0, COL_HYOKA1_1).Value = s1.NmGaki
        FpSpread1_Sheet1.Cells(0, COL_HYOKA2_1).Value = s2.NmGaki
        FpSpread1_Sheet1.Cells(0, COL_HYOKA3_1).Value = s3.NmGaki

        FpSpread1_Sheet1.Cells(0, COL_HYOKA1_1).ColumnSpan = 3
        FpSpread1_Sheet1.Cells(0, COL_HYOKA2_1).ColumnSpan = 3
        FpSpread1_Sheet1.Cells(0, COL_HYOKA3_1).ColumnSpan = 3

        ' c takes 2, 5 and 8, the first column of each term, and each triple gets the same three
        ' labels in row 1. When Gakisei is not 0, term 3 is skipped and its labels stay blank.
        For c As Integer = COL_HYOKA1_1 To COL_HYOKA3_1 Step 3

            If c = COL_HYOKA3_1 AndAlso G_TC.D_TC_INFO.Gakisei <> 0 Then
                Continue For
            End If

            FpSpread1_Sheet1.Cells(1, c).Value = "よくできた"
            FpSpread1_Sheet1.Cells(1, c + 1).Value = "できた"
            FpSpread1_Sheet1.Cells(1, c + 2).Value = "もうすこし"
        Next c

        FpSpread1_Sheet1.Cells(0, COL_HYOKANEN).Value = "年間評価"
        FpSpread1_Sheet1.Cells(0, COL_HYOKANEN).RowSpan = 2

        '罫線とオートフォーマット
        FpSpread1.CustomCellSetText(0, COL_SUBJECT, FIXED_ROWS - 1, COL_SUBJECT, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextTopDown, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        FpSpread1.CustomCellSetText(0, COL_KANTEN, FIXED_ROWS - 1, COL_KANTEN, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.Auto, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        ' Data rows in the viewpoint column use a smaller 7.5-point font and left alignment,
        ' unlike the 9-point centred headers.
        FpSpread1.CustomCellSetText(FIXED_ROWS, COL_KANTEN, FpSpread1_Sheet1.RowCount - 1, COL_KANTEN, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.Auto, True, True, "ＭＳ ゴシック", 7.5, FontStyle.Regular, ImeMode.Disable, True, False)
        FpSpread1.CustomCellSetText(0, COL_HYOKA1_1, 0, COL_HYOKA3_3, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Top, _
                                    FarPoint.Win.TextOrientation.Auto, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        FpSpread1.CustomCellSetText(1, COL_HYOKA1_1, 1, COL_HYOKA3_3, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Top, _
                                    FarPoint.Win.TextOrientation.TextTopDown, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        FpSpread1.CustomCellSetText(0, COL_HYOKANEN, FIXED_ROWS - 1, COL_HYOKANEN, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextTopDown, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        ' Every mark cell, from the first data row down and across to the annual column, is
        ' centred.
        FpSpread1.CustomCellSetText(FIXED_ROWS, COL_HYOKA1_1, FpSpread1_Sheet1.RowCount - 1, COL_HYOKANEN, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.Auto, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)

        'セットの色
        For i As Integer = 0 To FIXED_ROWS - 1
            FpSpread1_Sheet1.Rows(i).BackColor = CS.clsCst.Color_強調タイトルベース
        Next

        For i As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            FpSpread1_Sheet1.Cells(i, COL_SUBJECT).BackColor = CS.clsCst.Color_強調タイトルベース
        Next

        ' The annual column is tinted in every row, headers included.
        FpSpread1_Sheet1.Cells(0, COL_HYOKANEN, FpSpread1_Sheet1.RowCount - 1, COL_HYOKANEN).BackColor = Color.MistyRose

        '★PointとDotではサイズが異なるため、cellで罫線指定

        FpSpread1.CustomCellSetLineOnly(0, COL_SUBJECT, FpSpread1_Sheet1.RowCount - 1, COL_SUBJECT, Color.Black, 1, False, False, True, False)
        FpSpread1.CustomCellSetLineOnly(0, COL_KANTEN, FpSpread1_Sheet1.RowCount - 1, COL_KANTEN, Color.Black, 1, False, False, True, False)

        FpSpread1.CustomCellSetLineOnly(0, COL_HYOKA1_1, 0, COL_HYOKA1_1, Color.Black, 1, False, False, True, False)
        FpSpread1.CustomCellSetLineOnly(0, COL_HYOKA2_1, 0, COL_HYOKA2_1, Color.Black, 1, False, False, True, False)
        FpSpread1.CustomCellSetLineOnly(0, COL_HYOKA3_1, 0, COL_HYOKA3_1, Color.Black, 1, False, False, True, False)

        FpSpread1.CustomCellSetLineOnly(0, COL_HYOKA1_3, FpSpread1_Sheet1.RowCount - 1, COL_HYOKA1_3, Color.Black, 1, False, False, True, False)
        FpSpread1.CustomCellSetLineOnly(0, COL_HYOKA2_3, FpSpread1_Sheet1.RowCount - 1, COL_HYOKA2_3, Color.Black, 1, False, False, True, False)
        FpSpread1.CustomCellSetLineOnly(0, COL_HYOKA3_3, FpSpread1_Sheet1.RowCount - 1, COL_HYOKA3_3, Color.Black, 1, False, False, True, False)

        FpSpread1.CustomCellSetLineOnly(0, COL_HYOKANEN, FpSpread1_Sheet1.RowCount - 1, COL_HYOKANEN, Color.Black, 1, False, False, True, False)

        FpSpread1.CustomCellSetLineOnly(0, 0, FIXED_ROWS - 1, FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, True)

        ' The height follows the group: SPR_HEIGHT2 is the taller one, used for the five-subject
        ' group.
        If rdbDisp1.Checked = True Then
            FpSpread1.Size = New Drawing.Size(FpSpread1.Size.Width, SPR_HEIGHT1)
        Else
            FpSpread1.Size = New Drawing.Size(FpSpread1.Size.Width, SPR_HEIGHT2)
        End If

    End Sub

    ''' <summary>
    ''' Print path: F_WHEREGAKUSYU collects the options, GetPrintData turns them into one DataTable,
    ''' and R_Gakusyu is shown in a modal viewer. The dialog is given to the report as objFrm and is
    ''' disposed only after the viewer closes.
    ''' </summary>
    Private Sub ProcPrint()

        Dim objRepo As R_Gakusyu

        Using objFrm As New F_WHEREGAKUSYU()

            objFrm.C_TCN = Me.C_TCN
            objFrm.C_CL = Me.C_CL
            objFrm.JidoId = lstJido.SelectedValue

            ' Cancel leaves before anything is built; no report object exists yet at this point.
            If objFrm.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            '----------------------------------------
            '▼帳票クラスの作成
            '----------------------------------------

            objRepo = New R_Gakusyu
            Try

                objRepo.C_SY = G_SY
                objRepo.C_TC = G_TC
                objRepo.objFrm = objFrm

                '----------------------------------------
                '▼帳票データセット
                '----------------------------------------

                Using ComDataTable As DataTable = GetPrintData(objFrm)

                    objRepo.DataSource = ComDataTable

                    '----------------------------------------
                    '▼ビュワー表示
                    '----------------------------------------
                    Using objViewer As New ComReport.ComViewer
                        objViewer.Title = Me.Title & Me.SubTitle
                        objViewer.Report = objRepo
                        objViewer.ShowDialog()
                    End Using

                End Using
            Finally
                ' The report is disposed in the Finally, so a failure while building the data or
                ' viewing it still releases the report.
                If objRepo IsNot Nothing Then
                    objRepo.Dispose()
                    objRepo = Nothing
                End If
            End Try

        End Using

    End Sub

    ''' <summary>
    ''' Builds the report source with one row per pair of child and printed subject. Children follow
    ''' L_JD_BASE order and subjects follow GetPrintSubject order. Each top viewpoint slot 1–5 holds
    ''' its wording, nine mark cells and an annual cell. Unlike the grid, mark fields are grouped by
    ''' mark first (Yoku, Deki, Mou) and term second.
    ''' </summary>
    Private Function GetPrintData(ByVal objFrm As F_WHEREGAKUSYU) As DataTable

        Dim CL_INFO As ComClass.CL_INFO

        ' Nen and Kumi of the class selected in cmbClass go into every SeitoName.
        CL_INFO = C_CL.L_CL_INFO.FindData(Me.cmbClass.SelectedValue)

        Dim dtWork As System.Data.DataTable = New System.Data.DataTable

        dtWork.Columns.Add("ReportName", System.Type.GetType("System.String"))
        dtWork.Columns.Add("Syuseki", System.Type.GetType("System.String"))
        dtWork.Columns.Add("SeitoName", System.Type.GetType("System.String"))  '文字列型フィールド 
        dtWork.Columns.Add("Subject", System.Type.GetType("System.String"))
        dtWork.Columns.Add("Kanten1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten1Yoku1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten1Yoku2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten1Yoku3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten1Deki1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten1Deki2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten1Deki3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten1Mou1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten1Mou2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten1Mou3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten1Nenkan", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten2Yoku1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten2Yoku2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten2Yoku3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten2Deki1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten2Deki2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten2Deki3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten2Mou1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten2Mou2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten2Mou3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten2Nenkan", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten3Yoku1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten3Yoku2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten3Yoku3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten3Deki1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten3Deki2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten3Deki3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten3Mou1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten3Mou2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten3Mou3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten3Nenkan", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten4", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten4Yoku1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten4Yoku2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten4Yoku3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten4Deki1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten4Deki2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten4Deki3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten4Mou1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten4Mou2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten4Mou3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten4Nenkan", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten5", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten5Yoku1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten5Yoku2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten5Yoku3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten5Deki1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten5Deki2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten5Deki3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten5Mou1", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten5Mou2", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten5Mou3", System.Type.GetType("System.String"))  '文字列型フィールド
        dtWork.Columns.Add("Kanten5Nenkan", System.Type.GetType("System.String"))  '文字列型フィールド

        ' LastSubject marks each child's final subject row with 1 and every other row with 0.
        dtWork.Columns.Add("LastSubject", System.Type.GetType("System.String"))  '文字列型フィールド

        Dim SubjectCodeList As List(Of Integer) = GetPrintSubject(objFrm)
        For Each Jido As ComClass.JD_BASE In C_CL.L_JD_BASE.LIST
            ' Child filter. With SelectedJidoOnly, only the child selected in lstJido passes;
            ' otherwise MeiboNo must lie between MinMeiboNo and MaxMeiboNo inclusive. For example,
            ' with a range of 3 to 5, numbers 3, 4 and 5 pass and 6 does not. Children with TenFlg
            ' 1 are dropped under either filter.
            If objFrm.SelectedJidoOnly = True Then
                If Jido.JidoId <> lstJido.SelectedValue Then
                    Continue For
                End If
            Else
                If Jido.MeiboNo < objFrm.MinMeiboNo OrElse Jido.MeiboNo > objFrm.MaxMeiboNo Then
                    Continue For
                End If
            End If
            If Jido.TenFlg = 1 Then
                Continue For
            End If

            ' For example, three printed subjects give three rows for this child, with LastSubject
            ' 0, 0 and 1.
            For iSubjectPos As Integer = 0 To SubjectCodeList.Count - 1

                Dim dtRow As System.Data.DataRow = dtWork.NewRow

                If iSubjectPos = SubjectCodeList.Count - 1 Then
                    dtRow.Item("LastSubject") = 1
                Else
                    dtRow.Item("LastSubject") = 0
                End If

                dtRow.Item("ReportName") = objFrm.ReportName

                ' Syuseki holds MeiboNo, while SeitoName shows SyusekiNo together with the name.
                dtRow.Item("Syuseki") = Jido.MeiboNo.ToString
                dtRow.Item("SeitoName") = String.Format("{0} 年 {1} 組 {2} 番 {3}", CL_INFO.Nen.ToString, CL_INFO.Kumi.ToString, Jido.SyusekiNo, Jido.Name)

                ' Subject holds the numeric subject code, not the subject name.
                dtRow.Item("Subject") = SubjectCodeList(iSubjectPos)

                Dim kantenList As List(Of SY_KANTEN) = G_SY.L_SY_KANTEN.FindList(SubjectCodeList(iSubjectPos))
                Dim Hyoka As ComClass.JD_RESULT
                Dim strHyoka As String

                For Each kanten As SY_KANTEN In kantenList

                    ' Child viewpoints are skipped here, as on the grid. A field is filled only
                    ' when its viewpoint exists and has a mark, so all other fields stay DBNull.
                    If kanten.PKantenCd = kanten.KantenCd Then
                        strHyoka = C_TCN.L_TC_HYOKA.GetKantenHyoka(C_TCN, SubjectCodeList(iSubjectPos), kanten.KantenCd, L_FX_HYOKA)

                        ' Report fields are named by the code's last digit, so codes 11–15 fill Kanten1–Kanten5.
                        dtRow.Item("Kanten" & (kanten.KantenCd Mod 10).ToString) = strHyoka

                        ' Unlike HyokaKantenSet, terms are not fixed at 1–3 but come from the term
                        ' master for Gakisei. Each term's Gaki number selects both the data and
                        ' the field suffix.
                        For Each gaki As ComSys.SY_GAKI In G_SY.L_SY_GAKI.FindList(G_TC.D_TC_INFO.Gakisei)

                            If kanten.Is態度 Then
                                Hyoka = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(gaki.Gaki, Jido.JidoId, SubjectCodeList(iSubjectPos), kanten.KantenCd)
                            Else
                                Hyoka = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, Jido.JidoId, gaki.Gaki, SubjectCodeList(iSubjectPos), kanten.KantenCd, False)
                            End If

                            If Hyoka.ExistKanten = True Then
                                Select Case Hyoka.Hyoka
                                    Case "A"
                                        ' The field name is built from viewpoint, mark and term.
                                        ' Example: code 12 with "B" in term 1 gives "Kanten2Deki1".
                                        ' Only terms 1–3 have columns, and a DataRow lookup by a
                                        ' missing column name throws.
                                        dtRow.Item("Kanten" & (kanten.KantenCd Mod 10).ToString & "Yoku" & gaki.Gaki.ToString) = TEXT_HYOKA
                                    Case "B"
                                        dtRow.Item("Kanten" & (kanten.KantenCd Mod 10).ToString & "Deki" & gaki.Gaki.ToString) = TEXT_HYOKA
                                    Case "C"
                                        dtRow.Item("Kanten" & (kanten.KantenCd Mod 10).ToString & "Mou" & gaki.Gaki.ToString) = TEXT_HYOKA
                                End Select
                            End If
                        Next gaki

                        ' The annual value uses term code 9 and goes into the viewpoint's Nenkan
                        ' field as ◎, ○ or △.
                        If kanten.Is態度 Then
                            Hyoka = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(9, Jido.JidoId, SubjectCodeList(iSubjectPos), kanten.KantenCd)
                        Else
                            Hyoka = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, Jido.JidoId, 9, SubjectCodeList(iSubjectPos), kanten.KantenCd, False)
                        End If

                        '年間
                        If Hyoka.ExistKanten = True Then
                            Select Case Hyoka.Hyoka
                                Case "A"
                                    dtRow.Item("Kanten" & (kanten.KantenCd Mod 10).ToString & "Nenkan") = TEXT_NENKAN_A
                                Case "B"
                                    dtRow.Item("Kanten" & (kanten.KantenCd Mod 10).ToString & "Nenkan") = TEXT_NENKAN_B
                                Case "C"
                                    dtRow.Item("Kanten" & (kanten.KantenCd Mod 10).ToString & "Nenkan") = TEXT_NENKAN_C
                            End Select
                        End If

                    End If
                Next kanten

                dtWork.Rows.Add(dtRow)

            Next iSubjectPos

        Next Jido

        Return dtWork

    End Function

    ''' <summary>
    ''' Returns the codes of the nine subjects for which SubjectPrint is True. The order is fixed:
    ''' the first screen group, then the second. For example, ticking 算数 and 体育 gives those two
    ''' codes in that order. If none is ticked the list is empty, and GetPrintData then adds no
    ''' rows.
    ''' </summary>
    Private Function GetPrintSubject(ByVal objFrm As F_WHEREGAKUSYU) As Generic.List(Of Integer)


        Dim intArray As New List(Of Integer)

        For I As Integer = 1 To 9
            Dim intSubjectCode As Integer
            Select Case I
                Case 1
                    intSubjectCode = CInt(CS.clsCst.教科コード.国語.ToID)
                Case 2
                    intSubjectCode = CInt(CS.clsCst.教科コード.社会.ToID)
                Case 3
                    intSubjectCode = CInt(CS.clsCst.教科コード.算数.ToID)
                Case 4
                    intSubjectCode = CInt(CS.clsCst.教科コード.理科.ToID)
                Case 5
                    intSubjectCode = CInt(CS.clsCst.教科コード.音楽.ToID)
                Case 6
                    intSubjectCode = CInt(CS.clsCst.教科コード.図工.ToID)
                Case 7
                    intSubjectCode = CInt(CS.clsCst.教科コード.家庭.ToID)
                Case 8
                    intSubjectCode = CInt(CS.clsCst.教科コード.体育.ToID)
                Case 9
                    intSubjectCode = CInt(CS.clsCst.教科コード.外国語活動.ToID)
            End Select

            If objFrm.SubjectPrint(intSubjectCode) = False Then
                Continue For
            End If

            intArray.Add(intSubjectCode)

        Next I

        Return intArray

    End Function


    ''' <summary>
    ''' Excel path: the same condition dialog with PrintMode False, then a save dialog, then
    ''' MakeExcelFile. An empty path from the save dialog ends quietly, and the completion message
    ''' appears only after the workbook is written.
    ''' </summary>
    Private Sub ProcExcel()

        Dim strFIlePath As String

        Using objFrm As New F_WHEREGAKUSYU

            objFrm.C_TCN = Me.C_TCN
            objFrm.C_CL = Me.C_CL
            objFrm.JidoId = lstJido.SelectedValue
            objFrm.PrintMode = False

            If objFrm.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            ' The template name and a default file name built from the report name are passed to
            ' the save dialog.
            strFIlePath = ComShare.clsUtil.ExcelSaveFileDialog(Me, EXL_TMP_FILE, String.Format(EXL_SAVE_FILE, objFrm.ReportName))
            If String.IsNullOrEmpty(strFIlePath) = True Then Exit Sub

            MakeExcelFile(strFIlePath, objFrm)

            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.印刷完了)

        End Using

    End Sub

    ''' <summary>
    ''' Writes a workbook at strExcelName. The header and table frame are built once on sheet 0,
    ''' which is then copied once per chosen child and each copy filled with that child's marks;
    ''' finally sheet 0 is deleted. Only terms ticked in GakiPrint get columns, packed to the left
    ''' with no gaps. For example, terms 1, 2 and 3 plus the annual column give 2 + 9 + 1 = 12
    ''' columns.
    ''' </summary>
    Private Sub MakeExcelFile(ByVal strExcelName As String, ByVal objFrm As F_WHEREGAKUSYU)

        Dim CL_INFO As ComClass.CL_INFO

        Dim ColH1 As Integer
        Dim ColH2 As Integer
        Dim Col As Integer
        Dim Row As Integer

        Dim gakki As Integer
        Dim subCount As Integer
        Dim subjectList As ComSys.SY_SUBJECT
        Dim subRowCount As Integer

        ' Class Nen and Kumi for each sheet's name line come from cmbClass, as in GetPrintData.
        CL_INFO = C_CL.L_CL_INFO.FindData(Me.cmbClass.SelectedValue)

        Dim SubjectCodeList As List(Of Integer) = GetPrintSubject(objFrm)

        With XlsCreator1
            .OpenBook(strExcelName, String.Empty)
            ' The report title from the dialog is written to row 1 of sheet 0, so every child copy
            ' carries it.
            .Cell(ComShare.clsUtil.ExlR1C1ToA1(1, EU_Col_Title)).Value = objFrm.ReportName

            ' ColH1 tracks the last Excel column used so far; it starts at 2 because columns 1 and
            ' 2 hold the subject and the viewpoint. ColH2 tracks the term's own grid column (2, 5
            ' or 8), so each term title is read from that term's grid position.
            ColH1 = COL_HYOKA1_1
            ColH2 = COL_HYOKA1_1

            For gakki = 1 To 3
                If objFrm.GakiPrint(gakki) = True Then

                    ' Example with terms 1 and 3 ticked: term 1 takes Excel columns 3–5 with its
                    ' title from grid column 2. ColH1 then becomes 5, while ColH2 moves to 5 and
                    ' then 8. Term 3 takes columns 6–8 with its title from grid column 8.
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title, ColH1 + 1)).Value = FpSpread1_Sheet1.Cells(0, ColH2).Value

                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title, ColH1 + 1, EU_Row_Title, ColH1 + 3)).Attr.MergeCells = True

                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title, ColH1 + 1, EU_Row_Title, ColH1 + 3)).Attr.LineTop(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title, ColH1 + 1, EU_Row_Title, ColH1 + 3)).Attr.LineRight(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title, ColH1 + 1, EU_Row_Title, ColH1 + 3)).Attr.LineLeft(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title, ColH1 + 1, EU_Row_Title, ColH1 + 3)).Attr.LineBottom(ExcelCreator.BorderStyle.Hair, ExcelCreator.xlColor.xlcAutomatic)

                    ' The three mark labels are read from grid row 1 at ColH1, the packed
                    ' position, not at ColH2.
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 1, ColH1 + 1)).Value = FpSpread1_Sheet1.Cells(1, ColH1).Value

                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 1, ColH1 + 1)).Attr.LineTop(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 1, ColH1 + 1)).Attr.LineRight(ExcelCreator.BorderStyle.Hair, ExcelCreator.xlColor.xlcAutomatic)
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 1, ColH1 + 1)).Attr.LineLeft(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 1, ColH1 + 1)).Attr.LineBottom(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)

                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 1, ColH1 + 2)).Value = FpSpread1_Sheet1.Cells(1, ColH1 + 1).Value

                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 1, ColH1 + 2)).Attr.LineTop(ExcelCreator.BorderStyle.Hair, ExcelCreator.xlColor.xlcAutomatic)
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 1, ColH1 + 2)).Attr.LineRight(ExcelCreator.BorderStyle.Hair, ExcelCreator.xlColor.xlcAutomatic)
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 1, ColH1 + 2)).Attr.LineLeft(ExcelCreator.BorderStyle.Hair, ExcelCreator.xlColor.xlcAutomatic)
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 1, ColH1 + 2)).Attr.LineBottom(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)

                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 1, ColH1 + 3)).Value = FpSpread1_Sheet1.Cells(1, ColH1 + 2).Value

                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 1, ColH1 + 3)).Attr.LineTop(ExcelCreator.BorderStyle.Hair, ExcelCreator.xlColor.xlcAutomatic)
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 1, ColH1 + 3)).Attr.LineRight(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 1, ColH1 + 3)).Attr.LineLeft(ExcelCreator.BorderStyle.Hair, ExcelCreator.xlColor.xlcAutomatic)
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 1, ColH1 + 3)).Attr.LineBottom(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)

                    ColH1 += 3

                    'ColH2のインクリメントは行わない
                End If
                ' ColH2 advances for every term, ticked or not, so it keeps pointing at that
                ' term's grid column.
                ColH2 += 3

            Next gakki

            ' The annual header takes one column after the terms, merged over both header rows,
            ' and ColH1 is then moved to include it.
            If objFrm.GakiPrint(9) Then
                '年間評価

                .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title, ColH1 + 1, EU_Row_Title, ColH1 + 1)).Value = FpSpread1_Sheet1.Cells(0, COL_HYOKANEN).Value
                With .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title, ColH1 + 1, EU_Row_Title + 1, ColH1 + 1)).Attr
                    .MergeCells = True
                    .VerticalAlignment = ExcelCreator.VerticalAlignment.VAlignCenter
                    .Orientation = ExcelCreator.Orientation.VerticalRotation
                    .LineTop(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                    .LineLeft(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                    .LineRight(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                    .LineBottom(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                End With

                ColH1 += 1
            End If

            ' The table body starts two rows below the title row, under both header rows.
            Row = EU_Row_Title + 2

            For Each subject As Integer In SubjectCodeList
                subjectList = G_SY.L_SY_SUBJECT.FindData(subject)
                ' Each subject gets GetKantenCount rows, the same count as on the grid, and its
                ' name cell is merged over them. For example, a subject starting at row 6 with 3
                ' top viewpoints merges rows 6–8.
                subCount = GetKantenCount(subject)

                .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, COL_SUBJECT + 1)).Value = subjectList.SubjectNm

                With .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, COL_SUBJECT + 1, Row + subCount - 1, COL_SUBJECT + 1)).Attr
                    .MergeCells = True
                    .VerticalAlignment = ExcelCreator.VerticalAlignment.VAlignCenter
                    .Orientation = ExcelCreator.Orientation.VerticalRotation
                    .LineTop(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                    .LineLeft(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                    .LineRight(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                    .LineBottom(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                End With

                ' Only top viewpoints are kept, in FindList order. This keeps
                ' kantenList(subRowCount) lined up with the per-child loop below, which walks the
                ' same list with the same filter.
                Dim kantenList As List(Of SY_KANTEN) = G_SY.L_SY_KANTEN.FindList(subject).FindAll(Function(k) k.PKantenCd = k.KantenCd)

                For subRowCount = 0 To subCount - 1
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, COL_KANTEN + 1)).Value = C_TCN.L_TC_HYOKA.GetKantenHyoka(C_TCN, subject, kantenList(subRowCount).KantenCd, L_FX_HYOKA)
                    ' Borders run across the row from the viewpoint column to ColH1. A subject's
                    ' first row gets a solid top, its last row a solid bottom, and inner rows
                    ' hairlines. Case 0 is tested first, so a one-row subject gets only the solid
                    ' top.
                    Select Case subRowCount
                        Case 0
                            With .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, COL_KANTEN + 1, Row, ColH1)).Attr
                                .LineTop(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                                .LineBottom(ExcelCreator.BorderStyle.Hair, ExcelCreator.xlColor.xlcAutomatic)
                            End With
                        Case subCount - 1
                            With .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, COL_KANTEN + 1, Row, ColH1)).Attr
                                .LineTop(ExcelCreator.BorderStyle.Hair, ExcelCreator.xlColor.xlcAutomatic)
                                .LineBottom(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                            End With
                        Case Else
                            With .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, COL_KANTEN + 1, Row, ColH1)).Attr
                                .LineTop(ExcelCreator.BorderStyle.Hair, ExcelCreator.xlColor.xlcAutomatic)
                                .LineBottom(ExcelCreator.BorderStyle.Hair, ExcelCreator.xlColor.xlcAutomatic)
                            End With
                    End Select
                    Row += 1
                Next subRowCount

            Next
            ' After all subjects, Row is one past the last table row, which is why these column
            ' rules end at Row - 1.
            With .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 2, COL_KANTEN + 1, Row - 1, COL_KANTEN + 1)).Attr
                .LineRight(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
            End With


            'ColH1を定規にしないこと
            Col = COL_HYOKA1_1 + 1
            ' Col walks the packed term columns, for example 3, 6 and 9 for three terms. Each term
            ' gets hairlines after its first two mark columns and a solid line after the third.
            For gakki = 1 To 3
                If objFrm.GakiPrint(gakki) = True Then
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 2, Col, Row - 1, Col)).Attr.LineRight(ExcelCreator.BorderStyle.Hair, ExcelCreator.xlColor.xlcAutomatic)
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 2, Col + 1, Row - 1, Col + 1)).Attr.LineRight(ExcelCreator.BorderStyle.Hair, ExcelCreator.xlColor.xlcAutomatic)
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 2, Col + 2, Row - 1, Col + 2)).Attr.LineRight(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)
                    Col += 3
                End If
            Next gakki
            ' A solid right edge is drawn on the last used column, whether that is a term column
            ' or the annual column.
            .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title + 2, ColH1, Row - 1, ColH1)).Attr.LineRight(ExcelCreator.BorderStyle.Continuous, ExcelCreator.xlColor.xlcAutomatic)

            ' Same child filter as GetPrintData: the selected child only, or MeiboNo within the
            ' dialog's range, and never a child with TenFlg 1.
            For Each CL_JD_BASE As ComClass.JD_BASE In C_CL.L_JD_BASE.LIST
                If objFrm.SelectedJidoOnly = True Then
                    If CL_JD_BASE.JidoId <> lstJido.SelectedValue Then
                        Continue For
                    End If
                Else
                    If CL_JD_BASE.MeiboNo < objFrm.MinMeiboNo OrElse CL_JD_BASE.MeiboNo > objFrm.MaxMeiboNo Then
                        Continue For
                    End If
                End If
                If CL_JD_BASE.TenFlg = 1 Then
                    Continue For
                End If

                ' Both the half-width and full-width ? are replaced with ・ because Excel does not
                ' allow ? in sheet names. The sheet name is MeiboNo followed by the cleaned name.
                Dim strWork As String = CL_JD_BASE.Name.Replace("?", "・").Replace("？", "・")
                Dim strSheetName As String = CL_JD_BASE.MeiboNo.ToString & strWork

                ' Each child gets a copy of sheet 0, added at the end so it carries the header and
                ' frame built above. The copy then becomes the active sheet for the writes that
                ' follow.
                .CopySheet(0, .SheetCount, strSheetName)
                .SheetNo = .SheetNo2(strSheetName)

                ' The name line goes one row above the header, right-aligned in the last used
                ' column.
                .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title - 1, ColH1)).Value = String.Format("{0} 年 {1} 組 {2} 番 {3}", CL_INFO.Nen.ToString, CL_INFO.Kumi.ToString, CL_JD_BASE.SyusekiNo, CL_JD_BASE.Name)
                .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Title - 1, ColH1)).Attr.HorizontalAlignment = ExcelCreator.HorizontalAlignment.HAlignRight

                ' Row restarts at the first body row for each child's sheet.
                Row = EU_Row_Title + 2

                For Each subject As Integer In SubjectCodeList

                    Dim kantenList As List(Of SY_KANTEN) = G_SY.L_SY_KANTEN.FindList(subject)

                    For Each kanten As SY_KANTEN In kantenList
                        If kanten.PKantenCd = kanten.KantenCd Then
                            ' Col holds the packed column just before the current term, so A, B
                            ' and C go to Col + 1, Col + 2 and Col + 3. It moves by 3 only for
                            ' ticked terms, matching the header packing.
                            Col = COL_HYOKA1_1
                            Dim Hyoka As ComClass.JD_RESULT

                            If kanten.Is態度 Then
                                Hyoka = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(1, CL_JD_BASE.JidoId, subject, kanten.KantenCd)
                            Else
                                Hyoka = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, CL_JD_BASE.JidoId, 1, subject, kanten.KantenCd, False)
                            End If

                            ' Marks are looked up for every term but written only when that term
                            ' is ticked.
                            If objFrm.GakiPrint(1) = True Then

                                If Hyoka.ExistKanten = True Then
                                    Select Case Hyoka.Hyoka
                                        Case "A"
                                            .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, Col + 1)).Value = TEXT_HYOKA
                                        Case "B"
                                            .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, Col + 2)).Value = TEXT_HYOKA
                                        Case "C"
                                            .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, Col + 3)).Value = TEXT_HYOKA
                                    End Select
                                End If

                                Col += 3
                            End If


                            If kanten.Is態度 Then
                                Hyoka = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(2, CL_JD_BASE.JidoId, subject, kanten.KantenCd)
                            Else
                                Hyoka = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, CL_JD_BASE.JidoId, 2, subject, kanten.KantenCd, False)
                            End If

                            If objFrm.GakiPrint(2) = True Then

                                If Hyoka.ExistKanten = True Then
                                    Select Case Hyoka.Hyoka
                                        Case "A"
                                            .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, Col + 1)).Value = TEXT_HYOKA
                                        Case "B"
                                            .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, Col + 2)).Value = TEXT_HYOKA
                                        Case "C"
                                            .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, Col + 3)).Value = TEXT_HYOKA
                                    End Select
                                End If

                                Col += 3
                            End If

                            ' Term 3 is read only when Gakisei is 0, as on the screen.
                            If G_TC.D_TC_INFO.Gakisei = 0 Then
                                If kanten.Is態度 Then
                                    Hyoka = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(3, CL_JD_BASE.JidoId, subject, kanten.KantenCd)
                                Else
                                    Hyoka = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, CL_JD_BASE.JidoId, 3, subject, kanten.KantenCd, False)
                                End If

                                If objFrm.GakiPrint(3) = True Then

                                    If Hyoka.ExistKanten = True Then
                                        Select Case Hyoka.Hyoka
                                            Case "A"
                                                .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, Col + 1)).Value = TEXT_HYOKA
                                            Case "B"
                                                .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, Col + 2)).Value = TEXT_HYOKA
                                            Case "C"
                                                .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, Col + 3)).Value = TEXT_HYOKA
                                        End Select
                                    End If

                                    Col += 3
                                End If
                            End If
                            If kanten.Is態度 Then
                                Hyoka = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(9, CL_JD_BASE.JidoId, subject, kanten.KantenCd)
                            Else
                                Hyoka = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, CL_JD_BASE.JidoId, 9, subject, kanten.KantenCd, False)
                            End If
                            ' The annual mark goes to Col + 1, the column after the terms written
                            ' for this row, as ◎, ○ or △.
                            If Hyoka.ExistKanten = True AndAlso objFrm.GakiPrint(9) = True Then
                                Select Case Hyoka.Hyoka
                                    Case "A"
                                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, Col + 1)).Value = TEXT_NENKAN_A
                                    Case "B"
                                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, Col + 1)).Value = TEXT_NENKAN_B
                                    Case "C"
                                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, Col + 1)).Value = TEXT_NENKAN_C
                                End Select
                            End If

                            ' Row advances once per top viewpoint, matching the frame rows built
                            ' earlier.
                            Row += 1
                        End If
                    Next kanten
                Next

                ' When the annual column is present, a legend goes in the row just below the
                ' table, right-aligned in the last used column.
                If objFrm.GakiPrint(9) = True Then
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, ColH1)).Value = "年間評価　　◎＝よくできた　○＝できた　△＝もうすこし"
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(Row, ColH1)).Attr.HorizontalAlignment = ExcelCreator.HorizontalAlignment.HAlignRight
                End If

                ' The output date, in yyyy/MM/dd form, is written to row 47, column 12 of every
                ' child sheet.
                .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Date, EU_Col_Data)).Value = "出力日:" & Now.ToString("yyyy/MM/dd")
                .Cell(ComShare.clsUtil.ExlR1C1ToA1(EU_Row_Date, EU_Col_Data)).Attr.HorizontalAlignment = ExcelCreator.HorizontalAlignment.HAlignRight

            Next

            ' Once all copies exist, the template sheet 0 is removed.
            .DeleteSheet(0, 1)
            .CloseBook(True)

        End With

    End Sub

    ''' <summary>
    ''' Saves the current subject group as this form's print default inside a transaction. A
    ''' successful commit returns True. On any error it rolls back and rethrows. The Finally
    ''' disconnects in both cases.
    ''' </summary>
    Private Function ProcExecute() As Boolean

        Try

            G_DB.Connect()
            Try
                G_DB.BeginTransaction()

                Dim TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()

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
    ''' Fills the saved default record keyed by the form Name. It sets the teacher id, uses the form
    ''' Name as the title, and sets S01 from the radio state: "1" for rdbDisp1, "2" for rdbDisp2.
    ''' ModuleInitialize reads S01 back the next time the form opens.
    ''' </summary>
    Private Function SetTC_PRINT_DEFAULT() As ComTeacher.TC_PRINT_DEFAULT

        Dim D_TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        D_TC_PRINT_DEFAULT.TeacherId = G_TeacherId

        D_TC_PRINT_DEFAULT.Title = Me.Name


        ' Select Case True takes the first checked button; if neither is checked, S01 keeps its
        ' previous value.
        Select Case True
            Case rdbDisp1.Checked : D_TC_PRINT_DEFAULT.S01 = "1"
            Case rdbDisp2.Checked : D_TC_PRINT_DEFAULT.S01 = "2"
        End Select

        Return D_TC_PRINT_DEFAULT

    End Function

End Class
