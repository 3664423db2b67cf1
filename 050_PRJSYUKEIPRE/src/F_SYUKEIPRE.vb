' Builds a class summary of pretest scores on a Spread grid. Each student gets one row. Each unit
' gets one column per viewpoint, followed by total, achievement-rate and grade columns, and a
' term-wide group of the same shape sits at the right. MakeupColInfo derives the column layout
' into _ColList, ProcSearch sizes the sheet from it and stores each column's ColInfo in the Tag of
' its row-0 cell, and every filler method reads those tags back to decide what to write. Student
' order comes from L_SORT, which CreateJidoSortList fills and SortJido reorders before JidoSet
' writes the rows. Printing and Excel export work from what is already on the grid, and closing
' stores the three radio-button choices as this form's print defaults.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports ComClass
Imports ComShare
Imports ComShare.CS
Imports ComShare.GL
Imports ComShare.GL.clsGlobal
Imports ComShare.MS
Imports ComDB.DBGlobal
Imports ComTeacher
Imports ComSys

''' <summary>
''' Derives from the shared form base, whose overridable hooks (ModuleInitialize, ProcSearch, the
''' button handlers and the post-change events) drive this form.
''' </summary>
Public Class F_SYUKEIPRE
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' Sort key for one student. Tokuten holds the subject achievement rate from
    ''' CreateJidoSortList, not raw points.
    ''' </summary>
    Private Structure JIDO_SORT
        Dim JidoId As String
        Dim MeiboNo As Integer
        Dim Tokuten As Integer
    End Structure
    ''' <summary>
    ''' Student display order. It is rebuilt on term, subject or class change and read by JidoSet in
    ''' list order, and an empty list blocks print and Excel output.
    ''' </summary>
    Private L_SORT As List(Of JIDO_SORT) = Nothing
    ''' <summary>
    ''' Viewpoint level used to choose columns. It is toggled through rdbKanten1 and restored from
    ''' saved defaults in ModuleInitialize.
    ''' </summary>
    Private _集計単位 As clsCst.Enum集計単位 = clsCst.Enum集計単位.単元観点
    ''' <summary>
    ''' Column descriptors for grid columns 2 onward, in grid order. ProcSearch stores each one in
    ''' the Tag of its row-0 cell and sets its ColIndex.
    ''' </summary>
    Private _ColList As List(Of ColInfo) = Nothing
    ''' <summary>
    ''' Pretest units for the current term and subject, cached by MakeupColInfo and reused for
    ''' term-wide allotments, averages and totals.
    ''' </summary>
    Private _L_TC_TANGEN As List(Of TC_TANGEN) = Nothing


    ''' <summary>
    ''' Header rows above the first student. The named row indexes below run from 0 to 4, so student
    ''' rows start at index 5.
    ''' </summary>
    Private Const FIXED_ROWS As Integer = 5
    Private Const Row_Tangen As Integer = 0
    Private Const Row_Haiten As Integer = 1
    Private Const Row_Kanten As Integer = 2
    Private Const Row_KantenHaiten As Integer = 3
    Private Const Row_Average As Integer = 4

    Private Const NAME_TANGEN_NAME As String = "   単元名"
    Private Const NAME_TANGEN_HAITEN As String = "   単元別配点"
    Private Const NAME_KANTEN_NAME As String = "   観点"
    Private Const NAME_HAITEN As String = "   配点"
    Private Const NAME_CLASS_AVE As String = "   学級平均"
    Private Const NAME_TANGEN_GOKEI As String = "合計"
    Private Const NAME_TOTATURITU As String = "到達率"
    Private Const NAME_TANGEN_HYOKA As String = "評価"
    Private Const NAME_GAKI_GOKEI As String = "総計"
    Private Const NAME_GAKI As String = "学期"
    Private Const TEXT_KESSEKI As String = "欠"
    ''' <summary>
    ''' Roster-number and name columns at the left; data columns start at this index.
    ''' </summary>
    Private Const COLS_JIDO As Integer = 2
    Private Const COLS_FIX_KANTEN As Integer = 3 '合計 + 到達率 + 評価

    ''' <summary>
    ''' Row heights and column widths. The viewpoint-name row is tall because its text is drawn
    ''' top-down.
    ''' </summary>
    Private ReadOnly H_Kanten As Integer = 114
    Private ReadOnly H_Others As Integer = 18
    Private ReadOnly W_MeiboNo As Integer = 25
    Private ReadOnly W_JidoNm  As Integer = 107
    Private ReadOnly W_Kanten As Integer = 31

    Private ReadOnly CLR_SUM As Color = Color.Blue

    ''' <summary>
    ''' Template name passed to the save dialog. The save pattern has two slots, for the term name
    ''' and the subject name, and ProcExcel prefixes it with grade and class.
    ''' </summary>
    Private ReadOnly EXL_TMP_FILE As String = "プレテスト得点集計表Ｐテスト.xlsx"
    Private ReadOnly EXL_SAVE_FILE As String = "【{0}】プレテスト得点集計表（{1}）.xlsx"

#Region " ExcelBook設定項目 "
    ''' <summary>
    ''' Excel title texts and 1-based sheet positions. EU_Col_Date_Min is the leftmost column
    ''' allowed for the output date, and the two color values are passed to Excel as ColorIndex
    ''' numbers.
    ''' </summary>
    Const EU_Title1 = "プレテスト得点集計表　【{0}】"
    Const EU_Title2 = "チェックプリント得点集計表【{0}】"
    ReadOnly EU_Row_Title As Integer = 1
    ReadOnly EU_Col_Title As Integer = 1
    ReadOnly EU_Col_Class As Integer = 12
    ReadOnly EU_Col_Sort As Integer = 27
    ReadOnly EU_Col_Data As Integer = 3
    ReadOnly EU_Col_Date_Min As Integer = 34
    ReadOnly EU_Color_Red = 3
    ReadOnly EU_Color_Green = 50
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Term, subject and class changes alter each student's totals, so the sort list is rebuilt and
    ''' reordered each time.
    ''' </summary>
    Protected Overrides Sub OnPostGakiChanged()
        CreateJidoSortList()
        SortJido()
    End Sub
    Protected Overrides Sub OnPostSubjectChanged()
        CreateJidoSortList()
        SortJido()
    End Sub

    Protected Overrides Sub OnPostClassDataReload()
        CreateJidoSortList()
        SortJido()
    End Sub

    ''' <summary>
    ''' Display mode (points or grade) only changes student cells, so the search passes the
    ''' return-from-other-screen reason and the layout is reused. Nothing happens while _LoadFlag is
    ''' set.
    ''' </summary>
    Private Sub rdbDisp1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDisp1.CheckedChanged

        If _LoadFlag = True Then
            Exit Sub
        End If
        ProcSearch(ComHimaFormC.画面表示理由.他画面からの復帰)
    End Sub

    Private Sub rdbDisp2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDisp2.CheckedChanged

        If _LoadFlag = True Then
            Exit Sub
        End If
        ProcSearch(ComHimaFormC.画面表示理由.他画面からの復帰)
    End Sub

    ''' <summary>
    ''' Reorders the existing list first; ProcSearch with this reason then rewrites only the student
    ''' rows, now in the new order.
    ''' </summary>
    Private Sub rdbSort1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbSort1.CheckedChanged

        If _LoadFlag = True Then
            Exit Sub
        End If
        SortJido()
        ProcSearch(ComHimaFormC.画面表示理由.他画面からの復帰)
    End Sub

    Private Sub rdbSort2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbSort2.CheckedChanged

        If _LoadFlag = True Then
            Exit Sub
        End If
        SortJido()
        ProcSearch(ComHimaFormC.画面表示理由.他画面からの復帰)
    End Sub

    ''' <summary>
    ''' The viewpoint level changes the set of columns, so a reason other than
    ''' return-from-other-screen is passed to force a full rebuild.
    ''' </summary>
    Private Sub rdbKanten1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbKanten1.CheckedChanged
        If _LoadFlag = True Then
            Exit Sub
        End If

        ' Any state other than rdbKanten1 being checked selects the alternative level.
        If rdbKanten1.Checked = True Then
            _集計単位 = clsCst.Enum集計単位.単元観点
        Else
            _集計単位 = clsCst.Enum集計単位.観点
        End If

        ProcSearch(ComHimaFormC.画面表示理由.指定観点単位変更)
    End Sub

    ''' <summary>
    ''' Two columns means MakeupColInfo found no units, and an empty sort list means there are no
    ''' students. In either case nothing is printed.
    ''' </summary>
    Protected Overrides Sub OnPrintButton()

        If Me.FpSpread1_Sheet1.ColumnCount = 2 Then
            Exit Sub
        End If
        If Me.L_SORT.Count = 0 Then
            Exit Sub
        End If

        ProcPrint()

    End Sub

    ''' <summary>
    ''' Same guards as printing: no unit columns or no students means no export.
    ''' </summary>
    Protected Overrides Sub OnExcelButton()

        If Me.FpSpread1_Sheet1.ColumnCount = 2 Then
            Exit Sub
        End If
        If Me.L_SORT.Count = 0 Then
            Exit Sub
        End If

        ProcExcel()

    End Sub

    ''' <summary>
    ''' The form closes once the radio choices are saved. A database error is rethrown by
    ''' ProcExecute and leaves this call as an exception.
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean
        Return ProcExecute()
    End Function

    ''' <summary>
    ''' Builds the print header and footer when the print dialog asks for them. The slash sequences
    ''' are Spread print codes for font, size, color, style, page number, page count and date. The
    ''' B5 branch differs only in shorter spacing. Placeholders {0} to {4} receive the title,
    ''' subject, grade and class, term name and sort order.
    ''' </summary>
    Private Sub ComPrintSettei_RequestHeaderFooterString(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim setType As ComControl.ComPrintSettei = CType(sender, ComControl.ComPrintSettei)
        Dim headerSb As System.Text.StringBuilder = New System.Text.StringBuilder
        If setType.PaperKind <> System.Drawing.Printing.PaperKind.B5 Then
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""14""/cl""0""/fb1/fu0/fi0")
            headerSb.Append(" {0}  【{1}】")
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
            headerSb.Append("       (/p///pc)")
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
            headerSb.Append("  {2} {3}")
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb1/fu0/fi0")
            headerSb.Append("    {4}")
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
            headerSb.Append("    出力日：/ds")
        Else
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""14""/cl""0""/fb1/fu0/fi0")
            headerSb.Append(" {0}  【{1}】")
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
            headerSb.Append(" (/p///pc)")
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
            headerSb.Append(" {2} {3}")
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb1/fu0/fi0")
            headerSb.Append(" {4}")
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
            headerSb.Append(" 出力日：/ds")
        End If
        Dim formTitle As String = ""

        ' Title depends on the subject code; any subject not listed leaves the title empty.
        Select Case clsGlobal.G_SubjectCd.ToString
            Case clsCst.教科コード.国語.ToID
                formTitle = "プレテスト得点集計表"
            Case clsCst.教科コード.国語チェックプリント.ToID
                formTitle = "チェックプリント得点集計表"
            Case clsCst.教科コード.算数.ToID
                formTitle = "プレテスト得点集計表"
            Case clsCst.教科コード.算数チェックプリント.ToID
                formTitle = "チェックプリント得点集計表"
            Case Else
                Exit Select
        End Select

        Dim sortText As String = ""
        If rdbSort1.Checked = True Then
            sortText = "出席番号順"
        Else
            sortText = "成績順"
        End If

        ' Subject and term names come from the shared master lists, keyed by the current subject
        ' and by the teacher's term system and current term.
        Dim setSubject As SY_SUBJECT = G_SY.L_SY_SUBJECT.FindData(G_SubjectCd)

        setType.HeaderString = String.Format(headerSb.ToString(), _
                                         formTitle, setSubject.SubjectNm, (C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi) & " 組", _
                                              G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki, sortText)

        ' Footer shows the A, B and C counts from the labels that SetRankCount fills, with A and B
        ' each switched to its own color index.
        Dim footerSb As System.Text.StringBuilder = New System.Text.StringBuilder
        footerSb.Append("        ")
        footerSb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""1""/fb0/fu0/fi0")
        footerSb.Append("A")
        footerSb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
        footerSb.Append(" {0} ")
        footerSb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""2""/fb0/fu0/fi0")
        footerSb.Append("B")
        footerSb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
        footerSb.Append(" {1} C {2}")
        setType.FooterString = String.Format(footerSb.ToString(), lblACnt.Text, lblBCnt.Text, lblCCnt.Text)
    End Sub

#Region "画面情報設定"
    ''' <summary>
    ''' Restores the three radio choices from this form's stored defaults: S01 is display mode, S02
    ''' is sort order and S03 is viewpoint level. A value other than "1" or "2" leaves the
    ''' designer's choice in place, and the sort list is then built to match whichever sort radio is
    ''' checked.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        ' デフォルトファイルの内容を利用してプログラムを初期化 start
        Dim d As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        Select Case d.S01
            Case "1"
                rdbDisp1.Checked = True
            Case "2"
                rdbDisp2.Checked = True
        End Select
        Select Case d.S02
            Case "1"
                rdbSort1.Checked = True
            Case "2"
                rdbSort2.Checked = True
        End Select
        Select Case d.S03
            Case "1"
                rdbKanten1.Checked = True
                _集計単位 = clsCst.Enum集計単位.単元観点
            Case "2"
                rdbKanten2.Checked = True
                _集計単位 = clsCst.Enum集計単位.観点
        End Select
        ' デフォルトファイルの内容を利用してプログラムを初期化 end

        Me.CreateJidoSortList()
        Me.SortJido()
        Me.FpSpread1.FocusRenderer = New DefaultFocusIndicatorRenderer(1)
    End Sub

    ''' <summary>
    ''' Redraws the grid. Any reason other than return-from-other-screen rebuilds the whole layout
    ''' from MakeupColInfo. That reason keeps the layout and header rows and rewrites only student
    ''' rows, rank counts and colors. Student rows are written in L_SORT order in both cases.
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)
        Dim tmpCnt As Integer
        If Reason <> ComControl.ComHimaFormB.画面表示理由.他画面からの復帰 Then
            Me.FpSpread1_Sheet1.Reset()
            Me.FpSpread1_Sheet1.RowHeaderVisible = False
            Me.FpSpread1_Sheet1.ColumnHeaderVisible = False
            Me.MakeupColInfo()
            ' Two leading columns plus one per ColInfo. For example, one unit with 2 viewpoints
            ' gives 5 unit columns; if the term pick returns the same 2 viewpoints, 5 term columns
            ' follow, so 12 columns in all.
            Dim setCol As Integer = Me._ColList.Count + 2
            ' One row per student plus the five header rows.
            Dim setRow As Integer = C_CL.L_JD_BASE.LIST.Count + FIXED_ROWS
            Me.FpSpread1_Sheet1.RowCount = setRow
            Me.FpSpread1_Sheet1.ColumnCount = setCol

            ' Each column's descriptor is kept in its row-0 Tag, and every filler method reads it
            ' back by column index, so this loop must run before any of them.
            tmpCnt = COLS_JIDO
            For Each r As ColInfo In Me._ColList
                Me.FpSpread1_Sheet1.Cells(Row_Tangen, tmpCnt).Tag = r
                r.ColIndex = tmpCnt
                tmpCnt += 1
            Next

            ' Frame lines along the sheet's last column from the top row down, and along the
            ' bottom row.
            Me.FpSpread1.CustomCellSetLineOnly(Row_Tangen, Me.FpSpread1_Sheet1.ColumnCount - 1, Me.FpSpread1_Sheet1.RowCount - 1, Me.FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, True, False)
            Me.FpSpread1.CustomCellSetLineOnly(Me.FpSpread1_Sheet1.RowCount - 1, 0, Me.FpSpread1_Sheet1.RowCount - 1, Me.FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, True)

            ' Sizes and text formats are applied before any header value is written.
            Me.SpreadSetSize()
            Me.CellSetInfo()
            '単元名
            Me.TangenNameSet(Row_Tangen)
            Me.TangenHaitenSet(Row_Haiten)
            Me.KantenNameSet(Row_Kanten)
            Me.HaitenSet(Row_KantenHaiten)
            Me.ClassAverageSet(Row_Average)

            ' Lines beside the label column in the five header rows and beside the name column in
            ' the student rows.
            Me.FpSpread1.CustomCellSetLineOnly(Row_Tangen, 0, 4, 0, Color.Black, 1, False, False, True, False)
            Me.FpSpread1.CustomCellSetLineOnly(FIXED_ROWS, 1, Me.FpSpread1_Sheet1.RowCount - 1, 1, Color.Black, 1, False, False, True, False)

            ' Separator lines between data columns in the viewpoint-name, allotment and average
            ' rows.
            Me.KantenLineWrite(Row_Kanten, Row_Average)

            ' Header rows and the number and name columns stay in view while scrolling.
            Me.FpSpread1_Sheet1.FrozenRowCount = FIXED_ROWS
            Me.FpSpread1_Sheet1.FrozenColumnCount = 2

        End If
        ' Student rows are rewritten on every call, so a changed order or display mode shows
        ' without rebuilding the layout.
        Me.JidoSet(FIXED_ROWS)

        ' Counts grades from the last column, so it must run after JidoSet has written this pass's
        ' values.
        Me.SetRankCount(FIXED_ROWS)
        Me.SetCellBackColor()

        If Reason <> ComControl.ComHimaFormB.画面表示理由.他画面からの復帰 Then
            ' Puts the cursor on the first student row, first data column.
            Me.FpSpread1.CustomSetActiveCell(5, 2)
        End If

        ' Relabels the alternative viewpoint option for the two subject names listed; for any
        ' other subject it is hidden.
        Select Case cmbSubject.Text
            Case "国語"
                rdbKanten2.Text = "「知技(漢/言)/話聞/書/読」表示"
                rdbKanten2.Font = New Font(rdbKanten2.Font.FontFamily, 9)
                rdbKanten2.Visible = True
            Case "外国語"
                rdbKanten2.Text = "「聞/話/読/書」表示"
                rdbKanten2.Font = rdbKanten1.Font
                rdbKanten2.Visible = True
            Case Else
                rdbKanten2.Text = ""
                rdbKanten2.Visible = False
        End Select

        Me.FpSpread1.Focus()
    End Sub

    ''' <summary>
    ''' Saves the current radio choices as print defaults inside one transaction. On any exception
    ''' the transaction is rolled back and the exception rethrown, and the Finally block disconnects
    ''' in every case.
    ''' </summary>
    Private Function ProcExecute() As Boolean

        Try
            G_DB.Connect()

            Try

                G_DB.BeginTransaction()

                Dim set_data As TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()
                G_TC.L_TC_PRINT_DEFAULT.SetData(set_data)
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                'コミット 
                G_DB.Commit()

                Return True

            Catch ex As Exception

                'ロールバック 
                G_DB.RollBack()
                Throw

            End Try
        Finally
            G_DB.DisConnect(True)
        End Try

    End Function

    ''' <summary>
    ''' Creates one entry per student in roster-list order, with Tokuten set to the achievement rate
    ''' that TotalSubject returns over the term's pretest units. SortJido must run afterwards to
    ''' apply the selected order.
    ''' </summary>
    Private Sub CreateJidoSortList()
        Me.L_SORT = New List(Of JIDO_SORT)
        Dim work As JIDO_SORT
        Dim l_tangen As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.FindList(G_Gaki, G_SubjectCd, clsCst.Enum_学習区分.プレテスト)
        For Each jd As JD_BASE In C_CL.L_JD_BASE.LIST
            work = Nothing
            work.JidoId = jd.JidoId
            work.MeiboNo = jd.MeiboNo
            work.Tokuten = 0
            Dim tt As JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.TotalSubject( _
                                                           Me.C_CL, jd.JidoId, G_Gaki, G_SubjectCd, l_tangen)
            work.Tokuten = tt.TotatuRitu
            Me.L_SORT.Add(work)
        Next
    End Sub

    ''' <summary>
    ''' In-place exchange sort over L_SORT. Roster order sorts by MeiboNo ascending. Score order
    ''' sorts by Tokuten descending, with MeiboNo ascending as tie-break. For example, (no 3, 80),
    ''' (no 1, 80), (no 2, 95) becomes 2, 1, 3.
    ''' </summary>
    Private Sub SortJido()

        If Me.rdbSort1.Checked = True Then
            For i As Integer = 0 To L_SORT.Count - 2 Step 1
                For j As Integer = i + 1 To L_SORT.Count - 1 Step 1
                    Dim ISort As JIDO_SORT = Me.L_SORT(i)
                    Dim JSort As JIDO_SORT = Me.L_SORT(j)
                    If ISort.MeiboNo > JSort.MeiboNo Then
                        Me.L_SORT(i) = JSort
                        Me.L_SORT(j) = ISort
                    End If
                Next
            Next
        Else
            For i As Integer = 0 To L_SORT.Count - 2 Step 1
                For j As Integer = i + 1 To L_SORT.Count - 1 Step 1
                    Dim ISort As JIDO_SORT = Me.L_SORT(i)
                    Dim JSort As JIDO_SORT = Me.L_SORT(j)
                    ' Swaps when entry j must come first: a higher rate, or an equal rate with a
                    ' smaller roster number.
                    If (ISort.Tokuten < JSort.Tokuten) OrElse _
                       ((ISort.Tokuten = JSort.Tokuten) AndAlso (ISort.MeiboNo > JSort.MeiboNo)) Then
                        Me.L_SORT(i) = JSort
                        Me.L_SORT(j) = ISort
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Row 0: a label over both left columns, then one merged unit-name cell per group, starting at
    ''' its Break column and spanning ColSpan columns. The term viewpoint group gets the fixed term
    ''' label instead of a unit name.
    ''' </summary>
    Private Sub TangenNameSet(ByVal intRow As Integer)
        Me.FpSpread1_Sheet1.Cells(intRow, 0).Value = NAME_TANGEN_NAME
        Me.FpSpread1_Sheet1.Cells(intRow, 0).ColumnSpan = 2

        Me.FpSpread1.CustomCellSetLineOnly(intRow, 0, intRow, Me.FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, True)

        ' No units means there are no data columns, so only the line beside the name column is
        ' drawn.
        If Me._ColList.Count = 0 Then
            Me.FpSpread1.CustomCellSetLineOnly(intRow, 1, intRow + 1, 1, Color.Black, 1, False, False, True, False)
            Exit Sub
        End If
        Dim col As ColInfo
        For i As Integer = COLS_JIDO To Me.FpSpread1_Sheet1.ColumnCount - 1 Step 1
            col = CType(Me.FpSpread1_Sheet1.Cells(0, i).Tag, ColInfo)
            ' Normally only the first column of a group carries Break, so each name is written
            ' once per group.
            If col.Break = True Then
                If col.ColType = ColInfo.Enum列種類.単元観点 Then
                    '単元名
                    Me.FpSpread1_Sheet1.Cells(intRow, i).Value = col.TC_TANGEN.TangenNm
                    Me.FpSpread1_Sheet1.Cells(intRow, i).ColumnSpan = col.ColSpan
                    Me.FpSpread1.CustomCellSetLineOnly(intRow, i, intRow + 1, i, Color.Black, 1, True, False, True, False)
                    ' Draws the vertical line down the group's last column to the last student
                    ' row, which also separates groups in the data rows.
                    Me.FpSpread1.CustomCellSetLineOnly(intRow, i + col.ColSpan - 1, Me.FpSpread1_Sheet1.RowCount - 1, i + col.ColSpan - 1, Color.Black, 1, False, False, True, False)
                ElseIf col.ColType = ColInfo.Enum列種類.学期観点 Then
                    '単元名
                    Me.FpSpread1_Sheet1.Cells(intRow, i).Value = NAME_GAKI
                    Me.FpSpread1_Sheet1.Cells(intRow, i).ColumnSpan = col.ColSpan
                    Me.FpSpread1.CustomCellSetLineOnly(intRow, i, intRow + 1, i, Color.Black, 1, True, False, True, False)
                    Me.FpSpread1.CustomCellSetLineOnly(intRow, i + col.ColSpan - 1, Me.FpSpread1_Sheet1.RowCount - 1, i + col.ColSpan - 1, Color.Black, 1, False, False, True, False)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Row 1: the total allotment of each unit, merged over its group.
    ''' </summary>
    Private Sub TangenHaitenSet(ByVal intRow As Integer)
        Me.FpSpread1.CustomCellSetLineOnly(intRow, 0, intRow, Me.FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, True)
        Me.FpSpread1_Sheet1.Cells(intRow, 0).Value = NAME_TANGEN_HAITEN
        Me.FpSpread1_Sheet1.Cells(intRow, 0).ColumnSpan = 2
        Dim col As ColInfo
        For i As Integer = COLS_JIDO To Me.FpSpread1_Sheet1.ColumnCount - 1 Step 1
            col = CType(Me.FpSpread1_Sheet1.Cells(0, i).Tag, ColInfo)
            ' Any Break column that is not a unit viewpoint falls to the Else branch and shows the
            ' allotment total over all cached units.
            If col.Break = True Then
                If col.ColType = ColInfo.Enum列種類.単元観点 Then
                    '配点
                    Me.FpSpread1_Sheet1.Cells(intRow, i).Value = clsUtil.gfncEmptyCnvInt(col.TC_TANGEN.HaitenGoukei)
                    Me.FpSpread1_Sheet1.Cells(intRow, i).ColumnSpan = col.ColSpan
                Else
                    Me.FpSpread1_Sheet1.Cells(intRow, i).Value = clsUtil.gfncEmptyCnvInt(Me.C_TCN.L_TC_KANTEN.HaitenTotal(Me._L_TC_TANGEN))
                    Me.FpSpread1_Sheet1.Cells(intRow, i).ColumnSpan = col.ColSpan

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Row 2: each column's heading. Viewpoint columns show their viewpoint name, and the three
    ''' trailing columns of each group show fixed labels; CellSetInfo makes this row's text run
    ''' top-down.
    ''' </summary>
    Private Sub KantenNameSet(ByVal intRow As Integer)
        Me.FpSpread1.CustomCellSetLineOnly(intRow, 0, intRow, Me.FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, True)
        Me.FpSpread1_Sheet1.Cells(intRow, 0).Value = NAME_KANTEN_NAME
        Me.FpSpread1_Sheet1.Cells(intRow, 0).ColumnSpan = 2
        Dim col As ColInfo
        For i As Integer = COLS_JIDO To Me.FpSpread1_Sheet1.ColumnCount - 1 Step 1
            col = CType(Me.FpSpread1_Sheet1.Cells(0, i).Tag, ColInfo)
            Select Case col.ColType
                Case ColInfo.Enum列種類.単元観点 '観点名
                    Me.FpSpread1_Sheet1.Cells(intRow, i).Value = col.SY_KANTEN.KantenNm
                Case ColInfo.Enum列種類.合計
                    Me.FpSpread1_Sheet1.Cells(intRow, i).Value = NAME_TANGEN_GOKEI
                Case ColInfo.Enum列種類.到達率
                    Me.FpSpread1_Sheet1.Cells(intRow, i).Value = NAME_TOTATURITU
                Case ColInfo.Enum列種類.評価
                    Me.FpSpread1_Sheet1.Cells(intRow, i).Value = NAME_TANGEN_HYOKA
                Case ColInfo.Enum列種類.学期観点 '観点名
                    Me.FpSpread1_Sheet1.Cells(intRow, i).Value = col.SY_KANTEN.KantenNm
                Case ColInfo.Enum列種類.学期合計
                    Me.FpSpread1_Sheet1.Cells(intRow, i).Value = NAME_GAKI_GOKEI
                Case ColInfo.Enum列種類.学期到達率
                    Me.FpSpread1_Sheet1.Cells(intRow, i).Value = NAME_TOTATURITU
                Case ColInfo.Enum列種類.学期評価
                    Me.FpSpread1_Sheet1.Cells(intRow, i).Value = NAME_TANGEN_HYOKA
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Vertical lines in rows intStartRow to intEndRow for every data column except grade columns.
    ''' A grade column is its group's last column, and TangenNameSet has already lined it down the
    ''' whole sheet.
    ''' </summary>
    Private Sub KantenLineWrite(ByVal intStartRow As Integer, ByVal intEndRow As Integer)

        Dim col As ColInfo
        For i As Integer = COLS_JIDO To Me.FpSpread1_Sheet1.ColumnCount - 1 Step 1
            col = CType(Me.FpSpread1_Sheet1.Cells(0, i).Tag, ColInfo)

            If col.ColType <> ColInfo.Enum列種類.評価 AndAlso col.ColType <> ColInfo.Enum列種類.学期評価 Then
                Me.FpSpread1.CustomCellSetLineOnly(intStartRow, i, intEndRow, i, Color.Black, 1, False, False, True, False)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Row 3: allotment per viewpoint and the unit or term total. Rate and grade columns stay
    ''' empty.
    ''' </summary>
    Private Sub HaitenSet(ByVal intRow As Integer)
        Me.FpSpread1.CustomCellSetLineOnly(intRow, 0, intRow, Me.FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, True)
        Me.FpSpread1_Sheet1.Cells(intRow, 0).Value = NAME_HAITEN
        Me.FpSpread1_Sheet1.Cells(intRow, 0).ColumnSpan = 2
        Dim col As ColInfo
        For i As Integer = COLS_JIDO To Me.FpSpread1_Sheet1.ColumnCount - 1 Step 1
            col = CType(Me.FpSpread1_Sheet1.Cells(0, i).Tag, ColInfo)
            Select Case col.ColType
                Case ColInfo.Enum列種類.単元観点 '配点
                    SetCellValue(intRow, i, col.TC_KANTEN.DispHantenEx)
                Case ColInfo.Enum列種類.合計
                    SetCellValue(intRow, i, col.TC_TANGEN.HaitenGoukei)
                Case ColInfo.Enum列種類.学期観点 '配点
                    SetCellValue(intRow, i, col.TC_KANTEN.DispHantenEx)
                Case ColInfo.Enum列種類.学期合計
                    SetCellValue(intRow, i, Me.C_TCN.L_TC_KANTEN.HaitenTotal(Me._L_TC_TANGEN))
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Row 4: class averages. Each total column also fills the neighboring rate column at i+1,
    ''' which has no case of its own; grade columns stay empty.
    ''' </summary>
    Private Sub ClassAverageSet(ByVal intRow As Integer)
        Me.FpSpread1.CustomCellSetLineOnly(intRow, 0, intRow, Me.FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, True)
        Me.FpSpread1_Sheet1.Cells(intRow, 0).Value = NAME_CLASS_AVE
        Me.FpSpread1_Sheet1.Cells(intRow, 0).ColumnSpan = 2
        Dim col As ColInfo
        Dim info As JD_RESULT
        For i As Integer = COLS_JIDO To Me.FpSpread1_Sheet1.ColumnCount - 1 Step 1
            col = CType(Me.FpSpread1_Sheet1.Cells(0, i).Tag, ColInfo)
            Select Case col.ColType
                Case ColInfo.Enum列種類.単元観点
                    ' Passes String.Empty where the per-student calls in JidoSet pass a student
                    ' id.
                    info = Me.C_CL.L_JD_TANGEN_KANTEN.単元観点学級平均(Me.C_CL, String.Empty, clsGlobal.G_Gaki, clsGlobal.G_SubjectCd, col.TC_TANGEN.TangenCd, col.TC_KANTEN.KantenCd)
                    SetCellValue(intRow, i, info.TokutenAvgEx)
                Case ColInfo.Enum列種類.合計
                    ' The unit-total average is requested with 99 in place of a column's viewpoint
                    ' code.
                    info = Me.C_CL.L_JD_TANGEN_KANTEN.単元観点学級平均(Me.C_CL, String.Empty, clsGlobal.G_Gaki, clsGlobal.G_SubjectCd, col.TC_TANGEN.TangenCd, 99)
                    SetCellValue(intRow, i, info.TokutenAvgEx)
                    SetCellValue(intRow, i + 1, info.TotatsuAvg)
                Case ColInfo.Enum列種類.学期観点
                    ' Term columns use the variant that takes the whole cached unit list instead
                    ' of one unit code.
                    info = Me.C_CL.L_JD_TANGEN_KANTEN.選択単元観点学級平均(Me.C_CL, String.Empty, clsGlobal.G_Gaki, clsGlobal.G_SubjectCd, Me._L_TC_TANGEN, col.TC_KANTEN.KantenCd)
                    SetCellValue(intRow, i, info.TokutenAvgEx)
                Case ColInfo.Enum列種類.学期合計
                    info = Me.C_CL.L_JD_TANGEN_KANTEN.選択単元観点学級平均(Me.C_CL, String.Empty, clsGlobal.G_Gaki, clsGlobal.G_SubjectCd, Me._L_TC_TANGEN, 99)
                    SetCellValue(intRow, i, info.TokutenAvgEx)
                    SetCellValue(intRow, i + 1, info.TotatsuAvg)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Writes one row per L_SORT entry from intRow down, looking each student up by JidoId. Roster
    ''' number goes in column 0 and name in column 1, and then each data column is filled according
    ''' to its tag type. Rate and grade columns have no case of their own: the total case fills i+1
    ''' and i+2.
    ''' </summary>
    Private Sub JidoSet(ByVal intRow As Integer)
        Dim rowWork As Integer = 0
        Dim info As JD_RESULT
        Dim JD As JD_BASE
        For Each sort As JIDO_SORT In Me.L_SORT
            JD = Me.C_CL.L_JD_BASE.FindData(sort.JidoId)
            Me.FpSpread1_Sheet1.Cells(intRow, Row_Tangen).Value = JD.MeiboNo
            Me.FpSpread1_Sheet1.Cells(intRow, Row_Haiten).Value = JD.Name
            Dim col As ColInfo
            For i As Integer = COLS_JIDO To Me.FpSpread1_Sheet1.ColumnCount - 1 Step 1
                col = CType(Me.FpSpread1_Sheet1.Cells(0, i).Tag, ColInfo)


                Select Case col.ColType
                    Case ColInfo.Enum列種類.単元観点 '観点名
                        ' Score for one student, unit and viewpoint.
                        info = Me.C_CL.L_JD_TANGEN_KANTEN.GetKantenInfo(Me.C_CL, JD.JidoId, G_Gaki, G_SubjectCd, col.TC_TANGEN.TangenCd, col.TC_KANTEN.KantenCd)

                        ' A Tokuten of -1 means no score. If Ketsu is 1 the absence mark is shown;
                        ' otherwise the cell is cleared.
                        If info.Tokuten = -1 Then
                            '欠
                            If info.Ketsu = 1 Then
                                SetCellValue(intRow, i, "欠")
                            Else
                                SetCellValue(intRow, i, String.Empty)
                            End If
                        Else
                            ' Display mode chooses points or the grade letter. A string goes
                            ' through SetCellValue's grade coloring, and a number is
                            ' right-aligned.
                            If rdbDisp1.Checked = True Then
                                SetCellValue(intRow, i, info.TokutenEx)
                            Else
                                SetCellValue(intRow, i, info.Hyoka)
                            End If
                        End If

                    Case ColInfo.Enum列種類.合計 '観点名
                        ' One lookup supplies the unit's points, rate and grade for the three
                        ' trailing columns.
                        info = Me.C_CL.L_JD_TANGEN_KANTEN.GetTangenInfo(Me.C_CL, JD.JidoId, G_Gaki, G_SubjectCd, col.TC_TANGEN.TangenCd)
                        SetCellValue(intRow, i, info.TokutenEx)
                        SetCellValue(intRow, i + 1, info.TotatuRitu)
                        SetCellValue(intRow, i + 2, info.Hyoka)
                        ' Total and rate are drawn in CLR_SUM; the grade keeps the color
                        ' SetCellValue gave it.
                        Me.FpSpread1_Sheet1.Cells(intRow, i).ForeColor = Me.CLR_SUM
                        Me.FpSpread1_Sheet1.Cells(intRow, i + 1).ForeColor = Me.CLR_SUM

                    Case ColInfo.Enum列種類.学期観点 '観点名
                        info = Me.C_CL.L_JD_TANGEN_KANTEN.GetKantenInfo(Me.C_CL, JD.JidoId, G_Gaki, G_SubjectCd, Me._L_TC_TANGEN, col.TC_KANTEN.KantenCd)
                        If info.Tokuten <> -1 Then
                            If rdbDisp1.Checked = True Then
                                SetCellValue(intRow, i, info.TokutenEx)
                            Else
                                SetCellValue(intRow, i, info.Hyoka)
                            End If
                        Else
                            ' A term viewpoint without a score is cleared without touching its
                            ' alignment or color.
                            Me.FpSpread1_Sheet1.Cells(intRow, i).Value = ""
                        End If
                    Case ColInfo.Enum列種類.学期合計
                        ' Term total for this student over all cached units.
                        info = Me.C_CL.L_JD_TANGEN_KANTEN.TotalSubject(Me.C_CL, JD.JidoId, G_Gaki, G_SubjectCd, Me._L_TC_TANGEN)
                        If info.Tokuten <> -1 Then
                            SetCellValue(intRow, i, info.TokutenEx)
                            SetCellValue(intRow, i + 1, info.TotatuRitu)
                            SetCellValue(intRow, i + 2, info.Hyoka)
                            Me.FpSpread1_Sheet1.Cells(intRow, i).ForeColor = Me.CLR_SUM
                            Me.FpSpread1_Sheet1.Cells(intRow, i + 1).ForeColor = Me.CLR_SUM
                        Else
                            If Me._L_TC_TANGEN.Count > 0 Then
                                SetCellValue(intRow, i, String.Empty)
                                SetCellValue(intRow, i + 1, String.Empty)
                                SetCellValue(intRow, i + 2, String.Empty)
                            End If
                        End If
                End Select
            Next
            ' A line goes under every fifth student, for example after the 5th and 10th rows.
            rowWork += 1
            If rowWork Mod 5 = 0 Then
                Me.FpSpread1.CustomCellSetLineOnly(intRow, 0, intRow, Me.FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, False, False, False, True)
            End If
            intRow += 1

        Next
    End Sub

    ''' <summary>
    ''' Counts A, B and C in the sheet's last column from intStartRow down; in the built layout that
    ''' column is the term grade. With only the two name columns, every count stays 0. The labels
    ''' feed the print footer and the Excel summary line.
    ''' </summary>
    Private Sub SetRankCount(ByVal intStartRow As Integer)
        Dim setCnt As Integer = 0
        Dim pCnt As Integer = 0
        Dim dCnt As Integer = 0
        If Me.FpSpread1_Sheet1.ColumnCount > COLS_JIDO Then
            For i As Integer = intStartRow To Me.FpSpread1_Sheet1.RowCount - 1
                If Me.FpSpread1_Sheet1.Cells(i, Me.FpSpread1_Sheet1.ColumnCount - 1).Value = "A" Then
                    setCnt = setCnt + 1
                ElseIf Me.FpSpread1_Sheet1.Cells(i, Me.FpSpread1_Sheet1.ColumnCount - 1).Value = "B" Then
                    pCnt = pCnt + 1
                ElseIf Me.FpSpread1_Sheet1.Cells(i, Me.FpSpread1_Sheet1.ColumnCount - 1).Value = "C" Then
                    dCnt = dCnt + 1
                End If
            Next
        End If
        Me.lblACnt.Text = setCnt.ToString & "人"
        Me.lblBCnt.Text = pCnt.ToString & "人"
        Me.lblCCnt.Text = dCnt.ToString & "人"
    End Sub
#End Region

    ''' <summary>
    ''' Row 0 is doubled in height for unit names and row 2 is enlarged for vertical viewpoint
    ''' names. All data columns share one width.
    ''' </summary>
    Private Sub SpreadSetSize()
        For i As Integer = 1 To Me.FpSpread1_Sheet1.RowCount - 1
            Me.FpSpread1_Sheet1.Rows(i).Height = H_Others
        Next
        Me.FpSpread1_Sheet1.Rows(0).Height = H_Others * 2
        Me.FpSpread1_Sheet1.Rows(2).Height = H_Kanten
        Me.FpSpread1_Sheet1.Columns(0).Width = W_MeiboNo
        Me.FpSpread1_Sheet1.Columns(1).Width = W_JidoNm
        For i As Integer = COLS_JIDO To Me.FpSpread1_Sheet1.ColumnCount - 1
            Me.FpSpread1_Sheet1.Columns(i).Width = W_Kanten
        Next
    End Sub

    ''' <summary>
    ''' Sets font and alignment for each header row, then for each data column across the student
    ''' rows. Viewpoint columns are right-aligned in points mode and centered in grade mode, total
    ''' and rate columns are set in pairs, and grade columns are centered.
    ''' </summary>
    Private Sub CellSetInfo()
        Dim tmpRow As Integer = 0
        Me.FpSpread1.CustomCellSetText(tmpRow, 0, tmpRow, Me.FpSpread1_Sheet1.ColumnCount - 1, CellHorizontalAlignment.Left, CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        tmpRow += 1
        Me.FpSpread1.CustomCellSetText(tmpRow, 0, tmpRow, 1, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        Me.FpSpread1.CustomCellSetText(tmpRow, 2, tmpRow, Me.FpSpread1_Sheet1.ColumnCount - 1, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        tmpRow += 1
        Me.FpSpread1.CustomCellSetText(tmpRow, 0, tmpRow, 1, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        ' Viewpoint names are drawn top-down, which is why row 2 is tall.
        Me.FpSpread1.CustomCellSetText(tmpRow, 2, tmpRow, Me.FpSpread1_Sheet1.ColumnCount - 1, CellHorizontalAlignment.Center, CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextTopDown, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        tmpRow += 1
        Me.FpSpread1.CustomCellSetText(tmpRow, 0, tmpRow, 1, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        Me.FpSpread1.CustomCellSetText(tmpRow, 2, tmpRow, Me.FpSpread1_Sheet1.ColumnCount - 1, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        tmpRow += 1
        Me.FpSpread1.CustomCellSetText(tmpRow, 0, tmpRow, 1, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        Me.FpSpread1.CustomCellSetText(tmpRow, 2, tmpRow, Me.FpSpread1_Sheet1.ColumnCount - 1, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        tmpRow += 1
        ' From here tmpRow equals FIXED_ROWS, the first student row.
        Me.FpSpread1.CustomCellSetText(tmpRow, 0, Me.FpSpread1_Sheet1.RowCount - 1, 0, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        Me.FpSpread1.CustomCellSetText(tmpRow, 1, Me.FpSpread1_Sheet1.RowCount - 1, 1, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        Dim col As ColInfo
        For i As Integer = COLS_JIDO To Me.FpSpread1_Sheet1.ColumnCount - 1
            col = CType(Me.FpSpread1_Sheet1.Cells(0, i).Tag, ColInfo)
            If col.ColType = ColInfo.Enum列種類.単元観点 OrElse col.ColType = ColInfo.Enum列種類.学期観点 Then
                If Me.rdbDisp1.Checked = True Then
                    Me.FpSpread1.CustomCellSetText(tmpRow, i, Me.FpSpread1_Sheet1.RowCount - 1, i, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
                Else
                    Me.FpSpread1.CustomCellSetText(tmpRow, i, Me.FpSpread1_Sheet1.RowCount - 1, i, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
                End If
            ElseIf col.ColType = ColInfo.Enum列種類.合計 OrElse col.ColType = ColInfo.Enum列種類.到達率 OrElse _
                    col.ColType = ColInfo.Enum列種類.学期合計 OrElse col.ColType = ColInfo.Enum列種類.学期到達率 Then
                ' The range i to i+1 covers a column and its right neighbor. Reaching a rate
                ' column therefore also formats the grade column, so the grade column's own case,
                ' met later in the loop, sets its final alignment.
                Me.FpSpread1.CustomCellSetText(tmpRow, i, Me.FpSpread1_Sheet1.RowCount - 1, i + 1, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
            ElseIf col.ColType = ColInfo.Enum列種類.評価 OrElse col.ColType = ColInfo.Enum列種類.学期評価 Then
                Me.FpSpread1.CustomCellSetText(tmpRow, i, Me.FpSpread1_Sheet1.RowCount - 1, i, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rows 0 to 3 get the header color, row 4 gets the average color, and alternating rows get the
    ''' banding color.
    ''' </summary>
    Private Sub SetCellBackColor()
        Dim setRows As Integer = 4

        For i As Integer = 0 To setRows - 1
            Me.FpSpread1_Sheet1.Rows(i).BackColor = clsCst.Color_ヘッダ
        Next
        Me.FpSpread1_Sheet1.Rows(setRows).BackColor = clsCst.Color_学級平均
        setRows += 1
        Me.FpSpread1_Sheet1.AlternatingRows(0).BackColor = clsCst.Color_Alternate

    End Sub
    ''' <summary>
    ''' Writes a value and sets its alignment and color. Strings are centered and colored by grade:
    ''' A and B get their own colors, and anything else, including the absence mark and empty text,
    ''' gets the C color. Other values pass through CInt and gfncEmptyCnvInt and are right-aligned.
    ''' CopySpreadDataToExcel relies on that right alignment to export a cell as a number.
    ''' </summary>
    Private Sub SetCellValue(ByVal intRow As Integer, ByVal intCol As Integer, ByVal Value As Object)

        If TypeOf Value Is String Then
            Me.FpSpread1_Sheet1.Cells(intRow, intCol).Value = Value
            Me.FpSpread1_Sheet1.Cells(intRow, intCol).HorizontalAlignment = CellHorizontalAlignment.Center
            Select Case CStr(Value)
                Case "A"
                    Me.FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = clsCst.Color_評価A
                Case "B"
                    Me.FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = clsCst.Color_評価B
                Case Else
                    Me.FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = clsCst.Color_評価C
            End Select
        Else
            Me.FpSpread1_Sheet1.Cells(intRow, intCol).Value = clsUtil.gfncEmptyCnvInt(CInt(Value))
            Me.FpSpread1_Sheet1.Cells(intRow, intCol).HorizontalAlignment = CellHorizontalAlignment.Right
            Me.FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = clsCst.Color_評価C
        End If
    End Sub

#Region "Spread印刷"
    ''' <summary>
    ''' Opens the shared print-settings dialog on this grid. The header and footer handler is
    ''' attached before the dialog is shown, and ps is disposed by the Using block.
    ''' </summary>
    Private Sub ProcPrint()
        Using ps As ComControl.ComPrintSettei = New ComControl.ComPrintSettei
            AddHandler ps.RequestHeaderFooterString, AddressOf ComPrintSettei_RequestHeaderFooterString
            ps.FpSpread = Me.FpSpread1
            ps.FormName = Me.Name & "_PRINT"
            ps.Title = Me.Title & Me.SubTitle

            If ps.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            RemoveHandler ps.RequestHeaderFooterString, AddressOf ComPrintSettei_RequestHeaderFooterString
        End Using

    End Sub
#End Region

#Region "Excel出力"
    ''' <summary>
    ''' Excel出力
    ''' </summary>
    Private Sub ProcExcel()

        ' Asks for a save path, writes the titles and header rows, copies header and student rows
        ' from the grid, and appends the A/B/C summary. It then reopens the book through Excel
        ' automation to color single characters of that summary. Cancelling the dialog ends the
        ' export before anything is written.
        Dim tmpFile As String = Me.EXL_TMP_FILE
        Dim saveFile As String = String.Empty
        Dim savePath As String

        Dim tmpStr As String
        Dim setSubject As SY_SUBJECT = Nothing

        setSubject = G_SY.L_SY_SUBJECT.FindData(G_SubjectCd)
        ' File name is a grade and class prefix followed by the save pattern filled with term and
        ' subject; for example, grade 3, class 2 gives a name starting 3年2組_.
        tmpStr = CStr(C_CL.D_CL_INFO.Nen) & "年" & C_CL.D_CL_INFO.Kumi & "組" & "_"
        saveFile = tmpStr & String.Format(Me.EXL_SAVE_FILE, G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki, setSubject.SubjectNm)

        savePath = clsUtil.ExcelSaveFileDialog(Me, tmpFile, saveFile)
        If String.IsNullOrEmpty(savePath) Then
            Exit Sub
        End If

        ' All writes up to CloseBook go to the book at savePath.
        Me.XlsCreator1.OpenBook(savePath, String.Empty)

        ' Only the two subject codes named here get the first title; every other subject gets the
        ' second.
        If setSubject.SubjectCd.ToString = clsCst.教科コード.国語.ToID OrElse setSubject.SubjectCd.ToString = clsCst.教科コード.算数.ToID Then
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EU_Row_Title, EU_Col_Title)).Value = String.Format(EU_Title1, setSubject.SubjectNm)
        Else
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EU_Row_Title, EU_Col_Title)).Value = String.Format(EU_Title2, setSubject.SubjectNm)
        End If
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EU_Row_Title, EU_Col_Class)).Value = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
        ' Term name goes to column 20 of the title row.
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EU_Row_Title, 20)).Value = Me.cmbGaki.Text
        If rdbSort1.Checked = True Then
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EU_Row_Title, EU_Col_Sort)).Value = "出席番号順"
        Else
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EU_Row_Title, EU_Col_Sort)).Value = "成績順"
        End If

        Dim cFrom As Integer
        Dim cTo As Integer
        Dim rStart As Integer
        Dim rEnd As Integer
        Dim rRange As Integer
        Dim exRow As Integer = 0
        Dim eR As Integer

        ' Spread row r lands on Excel row r+2, so the last student row, RowCount-1, becomes Excel
        ' row RowCount+1 (rEnd). Spread column j lands on Excel column j+1, so cTo is the last
        ' data column.
        rStart = EU_Row_Title + 1
        rEnd = Me.FpSpread1_Sheet1.RowCount + 1
        cTo = Me.FpSpread1_Sheet1.ColumnCount
        ' The date goes four columns left of the last one, but never left of EU_Col_Date_Min. For
        ' example, 40 columns give column 36 and 30 columns give 34.
        cFrom = cTo - 4
        If cFrom < EU_Col_Date_Min Then
            cFrom = EU_Col_Date_Min
        End If

        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EU_Row_Title, cFrom)).Value = "出力日：" & DateTime.Now.ToString("yyyy/MM/dd")
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EU_Row_Title, cFrom)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Left

        ' Excel rows 2 and 3 are built from _ColList with merged cells. Rows 4 to 6 copy grid rows
        ' 2 to 4 (names, allotments, averages) from column 2 on, and students start at row 7.
        Me.ExcelTangenNameSet(rStart, rEnd, cTo)
        exRow += 1
        rStart += 1
        Me.ExcelTangenHaitenSet(rStart, cTo)
        exRow += 1
        rStart += 1
        Me.CopySpreadDataToExcel(exRow, rStart, COLS_JIDO, cTo, JalvoRia.ExcelCreator.BorderStyle.Thin)
        Me.ExcelKantenLineWrite(rStart, rEnd)

        exRow += 1
        rStart += 1
        Me.CopySpreadDataToExcel(exRow, rStart, COLS_JIDO, cTo, JalvoRia.ExcelCreator.BorderStyle.Hair)

        exRow += 1
        rStart += 1
        Me.CopySpreadDataToExcel(exRow, rStart, COLS_JIDO, cTo, JalvoRia.ExcelCreator.BorderStyle.Thin)

        exRow += 1
        rStart += 1
        ' Returns the row after the last student, which then receives the summary line.
        rStart = Me.ExcelJidoDataSet(exRow, rStart, rEnd, cTo)


        '個人の所の色を変える処理はスプレッドに合わせて
        Dim Astr As String = "A " & Me.lblACnt.Text & " "
        ' Character positions in the summary: A is character 1 (rRange) and B is at Astr.Length +
        ' 1 (eR). For example, lblACnt "3人" gives Astr "A 3人 " of length 5, so B is at position 6.
        Dim Bstr As String = "B " & Me.lblBCnt.Text & " "
        Dim [Cstr] As String = "C " & Me.lblCCnt.Text
        rRange = 1
        eR = Astr.Length + rRange

        ' Summary line in the first column, just below the last student row.
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(rStart, 1)).Value = Astr & Bstr & [Cstr]
        Me.XlsCreator1.SheetName = CStr(C_CL.D_CL_INFO.Nen) & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
        ' Saves and closes the book, after which the same file is reopened through Excel
        ' automation.
        Me.XlsCreator1.CloseBook(True)

        'Excel操作(セル内書式)
        Dim AppXls As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
        Dim AppBook As Microsoft.Office.Interop.Excel.Workbook
        Dim AppSheet As Microsoft.Office.Interop.Excel.Worksheet

        'File Open
        AppXls.Visible = False
        AppXls.DisplayAlerts = False
        AppBook = AppXls.Workbooks.Open(savePath)
        AppSheet = AppBook.Worksheets(1)

        '色の処理
        ChangeCharacterColor(AppSheet, clsUtil.ExlR1C1ToA1(rStart, 1), EU_Color_Red, rRange)
        ChangeCharacterColor(AppSheet, clsUtil.ExlR1C1ToA1(rStart, 1), EU_Color_Green, eR)

        AppBook.Save()
        AppBook.Close()

        AppXls.Quit()

        ' Each COM object is released explicitly after Quit.
        If System.Runtime.InteropServices.Marshal.IsComObject(AppSheet) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(AppSheet)
        If System.Runtime.InteropServices.Marshal.IsComObject(AppBook) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(AppBook)
        If System.Runtime.InteropServices.Marshal.IsComObject(AppXls) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(AppXls)

        '完了確認Msg
        Call ComShare.MS.clsMsg.ShowMessage(Me, clsMsg.メッセージID.m0016m)
    End Sub

    ''' <summary>
    ''' Writes unit names merged across each group, starting at EU_Col_Data. T_Col advances by
    ''' ColSpan at each Break column, and each group's last column gets a thin right line down to
    ''' intRows. A fresh unit lookup is used only to stop early when there are no units.
    ''' </summary>
    Private Sub ExcelTangenNameSet(ByVal intRow As Integer, ByVal intRows As Integer, ByVal intCols As Integer)
        Dim T_Col As Integer = EU_Col_Data
        '罫線
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col, intRow, intCols)).Attr.LineTop(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col, intRow, intCols)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col - 1, intRows, T_Col - 1)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)

        Dim l_tangen As List(Of TC_TANGEN)
        l_tangen = C_TCN.L_TC_TANGEN.FindList(G_Gaki, G_SubjectCd, clsCst.Enum_学習区分.プレテスト)
        If l_tangen.Count = 0 Then
            Exit Sub
        End If

        '単元名
        For Each col As ColInfo In Me._ColList
            If col.Break = True Then
                If col.ColType = ColInfo.Enum列種類.単元観点 Then
                    '単元名
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col)).Value = col.TC_TANGEN.TangenNm
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col, intRow, T_Col + col.ColSpan - 1)).Attr.MergeCells = True
                    ' T_Col now points past the group, so T_Col-1 is the group's last column.
                    T_Col = T_Col + col.ColSpan
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col - 1, intRows, T_Col - 1)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)

                ElseIf col.ColType = ColInfo.Enum列種類.学期観点 Then
                    '単元名
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col)).Value = NAME_GAKI
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col, intRow, T_Col + col.ColSpan - 1)).Attr.MergeCells = True
                    T_Col = T_Col + col.ColSpan
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col - 1, intRows, T_Col - 1)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes each unit's allotment merged over its group. The term group gets the total over the
    ''' freshly looked-up unit list, and a thin bottom line then spans the data columns.
    ''' </summary>
    Private Sub ExcelTangenHaitenSet(ByVal intRow As Integer, ByVal intCols As Integer)
        Dim T_Col As Integer = EU_Col_Data
        Dim setHaitenGoukei As Object = 0
        Dim l_tangen As List(Of TC_TANGEN)

        l_tangen = C_TCN.L_TC_TANGEN.FindList(G_Gaki, G_SubjectCd, clsCst.Enum_学習区分.プレテスト)

        If l_tangen.Count = 0 Then
            Exit Sub
        End If
        For Each col As ColInfo In Me._ColList
            If col.Break = True Then
                If col.ColType = ColInfo.Enum列種類.単元観点 Then
                    '単元別配点
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col)).Value = col.TC_TANGEN.HaitenGoukei
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col, intRow, T_Col + col.ColSpan - 1)).Attr.MergeCells = True
                    T_Col = T_Col + col.ColSpan
                ElseIf col.ColType = ColInfo.Enum列種類.学期観点 Then
                    '学期配点
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col)).Value = C_TCN.L_TC_KANTEN.HaitenTotal(l_tangen)
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col, intRow, T_Col + col.ColSpan - 1)).Attr.MergeCells = True
                    T_Col = T_Col + col.ColSpan
                End If
            End If
        Next
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, EU_Col_Data, intRow, intCols)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
    End Sub

    ''' <summary>
    ''' Hair-line right borders on every column of a group except its last, from intRow down to
    ''' intRows. The last column's thin line comes from ExcelTangenNameSet.
    ''' </summary>
    Private Sub ExcelKantenLineWrite(ByVal intRow As Integer, ByVal intRows As Integer)
        Dim T_Col As Integer = EU_Col_Data
        Dim l_tangen As List(Of TC_TANGEN)

        l_tangen = C_TCN.L_TC_TANGEN.FindList(G_Gaki, G_SubjectCd, clsCst.Enum_学習区分.プレテスト)

        If l_tangen.Count = 0 Then
            Exit Sub
        End If

        For Each col As ColInfo In Me._ColList
            If col.Break = True Then
                ' Runs ColSpan - 1 times; for example, a span of 5 draws lines at T_Col through
                ' T_Col+3.
                For i As Integer = 0 To col.ColSpan - 2 Step 1
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRow, T_Col + i, intRows, T_Col + i)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
                Next
                T_Col = T_Col + col.ColSpan
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies grid rows from intSpRow to the end, all columns including number and name, starting
    ''' at Excel row intExRow. A thin line goes under every fifth student and under the last row,
    ''' with hair lines otherwise, matching the grid's every-fifth line.
    ''' </summary>
    Private Function ExcelJidoDataSet(ByVal intSpRow As Integer, ByVal intExRow As Integer, ByVal intRows As Integer, ByVal intCols As Integer) As Integer

        ' Outer lines to the right of the name column and to the left of the number column.
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, EU_Col_Data - 1, intRows, EU_Col_Data - 1)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, 1, intRows, 1)).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)

        Dim rowWork As Integer = 1
        Dim exBorder As JalvoRia.ExcelCreator.BorderStyle
        For i As Integer = intSpRow To Me.FpSpread1_Sheet1.RowCount - 1 Step 1
            If (rowWork Mod 5) = 0 OrElse i = (Me.FpSpread1_Sheet1.RowCount - 1) Then
                exBorder = JalvoRia.ExcelCreator.BorderStyle.Thin
            Else
                exBorder = JalvoRia.ExcelCreator.BorderStyle.Hair
            End If
            Me.CopySpreadDataToExcel(i, intExRow, 0, intCols, exBorder)
            rowWork += 1
            intExRow += 1
        Next
        Return intExRow
    End Function

    ''' <summary>
    ''' Copies one grid row, from intStartCol to the last column, into Excel column j+1, carrying
    ''' font color and horizontal alignment. Right-aligned cells go through IntValue, so numbers
    ''' written by SetCellValue arrive as numbers; all other cells are written as plain values. A
    ''' bottom line in LineStyle spans Excel columns intStartCol+1 to intCols.
    ''' </summary>
    Private Sub CopySpreadDataToExcel(ByVal intSpRow As Integer, ByVal intExRow As Integer, ByVal intStartCol As Integer, ByVal intCols As Integer, ByVal LineStyle As JalvoRia.ExcelCreator.BorderStyle)
        For j As Integer = intStartCol To Me.FpSpread1_Sheet1.ColumnCount - 1 Step 1
            If Me.FpSpread1_Sheet1.Cells(intSpRow, j).HorizontalAlignment = CellHorizontalAlignment.Right Then
                Me.XlsCreator1.IntValue(clsUtil.ExlR1C1ToA1(intExRow, j + 1)) = Me.FpSpread1_Sheet1.Cells(intSpRow, j).Value
            Else
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, j + 1)).Value = Me.FpSpread1_Sheet1.Cells(intSpRow, j).Value
            End If
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, j + 1)).Attr.FontColor = clsUtil.ExlColorChg(Me.FpSpread1_Sheet1.Cells(intSpRow, j).ForeColor)
            Select Case Me.FpSpread1_Sheet1.Cells(intSpRow, j).HorizontalAlignment
                Case CellHorizontalAlignment.Left
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, j + 1)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                Case CellHorizontalAlignment.Center
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, j + 1)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                Case CellHorizontalAlignment.Right
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, j + 1)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
            End Select
        Next

        '罫線
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExRow, intStartCol + 1, intExRow, intCols)).Attr.LineBottom(LineStyle, JalvoRia.ExcelCreator.xlColor.Black)

    End Sub

    ''' <summary>
    ''' Sets the color index of the single character at 1-based position intPos in cell strRange and
    ''' turns off shrink-to-fit for that cell. It then releases the three COM objects it obtained.
    ''' </summary>
    Private Sub ChangeCharacterColor(ByVal xlSheet As Microsoft.Office.Interop.Excel.Worksheet, _
ByVal strRange As String, ByVal intColor As Integer, ByVal intPos As Integer)

        Dim xlRange As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim xlChars As Microsoft.Office.Interop.Excel.Characters = Nothing
        Dim xlFont As Microsoft.Office.Interop.Excel.Font = Nothing

        xlRange = xlSheet(strRange)
        ' Characters(intPos, 1) selects exactly one character.
        xlChars = xlRange.Characters(intPos, 1)
        xlFont = xlChars.Font

        xlFont.ColorIndex = intColor
        xlRange.ShrinkToFit = False

        If System.Runtime.InteropServices.Marshal.IsComObject(xlFont) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlFont)
        If System.Runtime.InteropServices.Marshal.IsComObject(xlChars) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlChars)
        If System.Runtime.InteropServices.Marshal.IsComObject(xlRange) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlRange)

    End Sub
#End Region

#Region "プリンターデフォルト設定"
    ''' <summary>
    ''' Starts from the stored record for this form and overwrites teacher, title and the three
    ''' choices. Select Case True takes the first checked button, so if neither button of a pair is
    ''' checked the stored value stays.
    ''' </summary>
    Private Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT

        Dim d As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        d.TeacherId = G_TeacherId
        d.Title = Me.Name

        Select Case True
            Case rdbDisp1.Checked
                d.S01 = "1"
            Case rdbDisp2.Checked
                d.S01 = "2"
        End Select

        Select Case True
            Case rdbSort1.Checked
                d.S02 = "1"
            Case rdbSort2.Checked
                d.S02 = "2"
        End Select

        Select Case True
            Case rdbKanten1.Checked
                d.S03 = "1"
            Case rdbKanten2.Checked
                d.S03 = "2"
        End Select

        Return d
    End Function
#End Region

    ''' <summary>
    ''' Builds _ColList: for each pretest unit, its viewpoint columns followed by total, rate and
    ''' grade columns, then one term group of the same shape. Every column in a group carries
    ''' ColSpan = viewpoints + 3 and StartIndex = the group's first position in _ColList. For
    ''' example, a unit with 2 viewpoints occupies positions 0 to 4, each with ColSpan 5 and
    ''' StartIndex 0, and Break is True only at position 0.
    ''' </summary>
    Private Sub MakeupColInfo()
        Me._ColList = New List(Of ColInfo)
        Me._L_TC_TANGEN = C_TCN.L_TC_TANGEN.FindList(G_Gaki, G_SubjectCd, clsCst.Enum_学習区分.プレテスト)

        ' No units leaves _ColList empty, so the grid has only the two name columns and print and
        ' export refuse to run.
        If Me._L_TC_TANGEN.Count = 0 Then
            Exit Sub
        End If
        Dim bolBreak As Boolean = True

        Dim work1 As ColInfo
        Dim work2 As ColInfo
        Dim intStartIndex As Integer
        Dim intUseKantenLevel As clsCst.Enum集計単位

        intUseKantenLevel = Me._集計単位

        intStartIndex = 0

        For Each t As TC_TANGEN In _L_TC_TANGEN
            ' For the first subject code with the alternative option checked, each unit chooses
            ' its viewpoint level from its Gengo flag instead of _集計単位.
            If G_SubjectCd.ToString = clsCst.教科コード.国語.ToID AndAlso rdbKanten2.Checked = True Then
                If t.Gengo = 1 Then
                    intUseKantenLevel = clsCst.Enum集計単位.観点_知技漢字
                Else
                    intUseKantenLevel = clsCst.Enum集計単位.観点_言語事項
                End If
            End If
            Dim l_kanten As List(Of TC_KANTEN) = Me.C_TCN.L_TC_KANTEN.PickupKanten(G_Gaki, G_SubjectCd, t.TangenCd, intUseKantenLevel)
            ' Break resets for each unit so that its first viewpoint column is marked. StartIndex
            ' is taken before this unit's columns are added.
            bolBreak = True
            intStartIndex = Me._ColList.Count
            For Each k As TC_KANTEN In l_kanten
                Dim ks As SY_KANTEN = G_SY.L_SY_KANTEN.FindData(G_SubjectCd, k.KantenCd)
                work1 = New ColInfo
                work1.ColType = ColInfo.Enum列種類.単元観点
                work1.TC_TANGEN = t
                work1.TC_KANTEN = k
                work1.SY_KANTEN = ks
                ' ColSpan counts the viewpoint columns plus the three trailing ones.
                work1.ColSpan = l_kanten.Count + 3
                work1.Break = bolBreak
                work1.StartIndex = intStartIndex
                bolBreak = False

                Me._ColList.Add(work1)
            Next
            ' When a unit has no viewpoints, bolBreak is still True at this point, so all three
            ' trailing columns get Break = True.
            work2 = New ColInfo
            work2.ColType = ColInfo.Enum列種類.合計
            work2.TC_TANGEN = t
            work2.TC_KANTEN = Nothing
            work2.SY_KANTEN = Nothing
            work2.ColSpan = l_kanten.Count + 3
            work2.Break = bolBreak
            work2.StartIndex = intStartIndex
            Me._ColList.Add(work2)

            work2 = New ColInfo
            work2.ColType = ColInfo.Enum列種類.到達率
            work2.TC_TANGEN = t
            work2.TC_KANTEN = Nothing
            work2.SY_KANTEN = Nothing
            work2.ColSpan = l_kanten.Count + 3
            work2.Break = bolBreak
            work2.StartIndex = intStartIndex
            Me._ColList.Add(work2)

            work2 = New ColInfo
            work2.ColType = ColInfo.Enum列種類.評価
            work2.TC_TANGEN = t
            work2.TC_KANTEN = Nothing
            work2.SY_KANTEN = Nothing
            work2.ColSpan = l_kanten.Count + 3
            work2.Break = bolBreak
            work2.StartIndex = intStartIndex
            Me._ColList.Add(work2)
        Next
        ' Term-group viewpoints are picked across all cached units using _集計単位, not the per-unit
        ' level chosen in the loop above.
        Dim l_kanten_g As List(Of TC_KANTEN) = Me.C_TCN.L_TC_KANTEN.PickupKanten(Me._L_TC_TANGEN, Me._集計単位)
        bolBreak = True
        intStartIndex = Me._ColList.Count
        For Each k As TC_KANTEN In l_kanten_g
            Dim ks As SY_KANTEN = G_SY.L_SY_KANTEN.FindData(G_SubjectCd, k.KantenCd)
            work1 = New ColInfo
            work1.ColType = ColInfo.Enum列種類.学期観点
            work1.TC_TANGEN = Nothing
            work1.TC_KANTEN = k
            work1.SY_KANTEN = ks
            work1.ColSpan = l_kanten_g.Count + 3
            work1.Break = bolBreak
            work1.StartIndex = intStartIndex
            bolBreak = False

            Me._ColList.Add(work1)
        Next
        ' The same trailing trio for the term. SetRankCount reads the last of these, the term
        ' grade column, because it is the sheet's last column.
        work2 = New ColInfo
        work2.ColType = ColInfo.Enum列種類.学期合計
        work2.TC_TANGEN = Nothing
        work2.TC_KANTEN = Nothing
        work2.SY_KANTEN = Nothing
        work2.ColSpan = l_kanten_g.Count + 3
        work2.Break = bolBreak
        work2.StartIndex = intStartIndex
        Me._ColList.Add(work2)

        work2 = New ColInfo
        work2.ColType = ColInfo.Enum列種類.学期到達率
        work2.TC_TANGEN = Nothing
        work2.TC_KANTEN = Nothing
        work2.SY_KANTEN = Nothing
        work2.ColSpan = l_kanten_g.Count + 3
        work2.Break = bolBreak
        work2.StartIndex = intStartIndex
        Me._ColList.Add(work2)

        work2 = New ColInfo
        work2.ColType = ColInfo.Enum列種類.学期評価
        work2.TC_TANGEN = Nothing
        work2.TC_KANTEN = Nothing
        work2.SY_KANTEN = Nothing
        work2.ColSpan = l_kanten_g.Count + 3
        work2.Break = bolBreak
        work2.StartIndex = intStartIndex
        Me._ColList.Add(work2)
    End Sub

End Class
