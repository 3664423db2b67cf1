' Builds and shows a per-pupil grid of print and test results, in blocks of six columns: a
' semester or year total block, then one block for each viewpoint or evaluation area. Each block
' holds total, achievement rate and grade, each split into print and test. CreateSortList gathers
' one row per pupil and SortJido orders it. ProcSearch then rebuilds the sheet through
' SpreadInitialize, SetKanten, SetHaiten and SetClassAverage before SetJidoInfo fills the pupil
' rows. The shared conversion fields are set in ProcSearch and read by Kansan, the print footer
' and the Excel export, so they are valid only after a full search.
Imports ComControl
Imports ComDB
Imports ComShare

Public Class F_SyukeiMin2
    Inherits ComControl.ComHimaFormC

#Region "フィールド"

    ''' <summary>
    ''' Pupils in display order; rebuilt by CreateSortList, reordered in place by SortJido, and
    ''' walked top to bottom by SetJidoInfo to fill rows from FIXED_ROWS down.
    ''' </summary>
    Private SortList As List(Of JIDO_SORT) = Nothing
    ''' <summary>
    ''' True when print scores are shown converted. Set only by a non-GUI変更 ProcSearch, and read by
    ''' Kansan, the print footer and the Excel comment line.
    ''' </summary>
    Private _HaneiFlag As Boolean = False       '反映フラグ
    ''' <summary>
    ''' Total print points for the subject, taken from GetHaitenTotal with viewpoint -1. Used as the
    ''' divisor in Kansan.
    ''' </summary>
    Private _HaitenGokei As Integer = 0         '配点合計
    ''' <summary>
    ''' Target points the print total is converted to; the multiplier in Kansan.
    ''' </summary>
    Private _HaitenRitu As Integer = 0          '配点ritu
#End Region

#Region "定数"

    '行定数（ヘッダー行は含まず、データ行スタート行を０とする）
    Private Const FIXED_ROWS As Integer = 5
    ''' <summary>
    ''' Header row holding the block caption; its Tag stores the viewpoint id (or -1 for the total
    ''' block) that later passes read back.
    ''' </summary>
    Private Const ROW_Kanten As Integer = 0
    ''' <summary>
    ''' Header row for the item names (総計/到達率/評価), each spanning a print/test column pair.
    ''' </summary>
    Private Const ROW_Koumoku As Integer = 1
    ''' <summary>
    ''' Header row labelling each column of a pair as print or test.
    ''' </summary>
    Private Const ROW_PrintTest As Integer = 2
    ''' <summary>
    ''' Row for allotted points, filled by SetHaiten.
    ''' </summary>
    Private Const ROW_Haiten As Integer = 3
    ''' <summary>
    ''' Class-average row; SetClassAverage writes it using the literal 4, so it must stay in step
    ''' with this value.
    ''' </summary>
    Private Const ROW_Average As Integer = 4

    '列定数（ヘッダー列は含まず、データ列スタート列を０とする）
    Private Const FIXED_COLS As Integer = 2
    ''' <summary>
    ''' Pupil number column, sorted by when attendance order is chosen.
    ''' </summary>
    Private Const COL_MeiboNo As Integer = 0
    Private Const COL_Name As Integer = 1
    ''' <summary>
    ''' First data column, equal to FIXED_COLS; each six-column block starts here or a multiple of
    ''' six after it.
    ''' </summary>
    Private Const COL_Tokuten As Integer = 2

    'コントロールTag
    Private Const TAG_Gokei As Integer = 10         '合計
    ''' <summary>
    ''' Tag value names for total, achievement and grade columns; they are not read anywhere in this
    ''' class.
    ''' </summary>
    Private Const TAG_Totatsu As Integer = 11       '到達
    Private Const TAG_Hyoka As Integer = 12         '評価

    '換算コメント
    Private Const TEXT_コメント As String = _
        "{0}プリントの得点は、" & vbCrLf & _
        "　配点合計{1}点を{2}点に" & vbCrLf & _
        "　換算して表示しています。"
    ''' <summary>
    ''' Single-line form of the conversion note, filled with the total and the target points. Used
    ''' in the print footer and below the Excel table; the multi-line form above goes on the
    ''' on-screen label.
    ''' </summary>
    Private Const TEXT_コメントP As String = _
        "＊プリントの得点は、配点合計{0}点を{1}点に換算して表示しています。"
#End Region

#Region "Excelテンプレート関連"
    ''' <summary>
    ''' Template workbook name passed to the save dialog helper.
    ''' </summary>
    Private ReadOnly EXL_TMP_FILE As String = "得点集計表・国算のＡ・Ｖプリント・テスト.xlsx"
    ''' <summary>
    ''' Default output name: {0} is the semester combo text and {1} the subject name; ProcExcel
    ''' prefixes it with the class.
    ''' </summary>
    Private ReadOnly EXL_SAVE_FILE As String = "【{0}】{1}プリント・テスト得点集計表.xlsx"
#End Region

#Region "単元選択コンボが変更された時の処理"
    ''' <summary>コンテンツ切替後のイベント処理</summary>
    Protected Overrides Sub OnPostClassDataReload()
        ' A class change alters the pupil set, so the list is rebuilt before sorting.
        CreateSortList()
        SortJido()
    End Sub
    ''' <summary>科目切替後のイベント処理</summary>
    Protected Overrides Sub OnPostSubjectChanged()
        ' Print and test rates are per subject, so they must be gathered again before re-sorting.
        CreateSortList()
        SortJido()
    End Sub
    ''' <summary>学期切替後のイベント処理</summary>
    Protected Overrides Sub OnPostGakiChanged()
        ' Rates are per semester, so they are rebuilt before re-sorting.
        CreateSortList()
        SortJido()
    End Sub
#End Region

#Region "並び順ラジオ／コンボ"
    ''' <summary>
    ''' The sort combo matters only for score order, so it is enabled only when rdbOrder1 is
    ''' cleared. Switching to rdbOrder2 also lands here, because it unchecks rdbOrder1.
    ''' </summary>
    Private Sub rdbOrder1_CheckedChanged(sender As Object, e As EventArgs) Handles rdbOrder1.CheckedChanged
        If rdbOrder1.Checked Then
            cmbSort.Enabled = False
        Else
            cmbSort.Enabled = True
        End If
        ' The enable state is set even during loading, but re-sorting and redrawing wait until
        ' loading ends.
        If _LoadFlag Then Return
        SortJido()
        ' GUI変更 keeps the existing columns and only rewrites pupil rows in the new order.
        Call ProcSearch(ComControl.ComHimaFormB.画面表示理由.GUI変更)
    End Sub
#End Region

#Region "観点別／観点細目別"
    ''' <summary>
    ''' Switching between viewpoint and evaluation-area mode changes which blocks exist (集計区分 feeds
    ''' PickupPrintTestKanten), so a full 通常 rebuild is requested.
    ''' </summary>
    Private Sub rdbKanten1_CheckedChanged(sender As Object, e As EventArgs) Handles rdbKanten1.CheckedChanged
        If _LoadFlag Then Return
        Call ProcSearch(ComControl.ComHimaFormB.画面表示理由.通常)
    End Sub
#End Region

    ''' <summary>
    ''' Choosing print or test as the sort key only reorders rows, so the lighter GUI変更 refresh is
    ''' enough.
    ''' </summary>
    Private Sub cmbSort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSort.SelectedIndexChanged
        If _LoadFlag Then Return
        SortJido()
        Call ProcSearch(ComControl.ComHimaFormB.画面表示理由.GUI変更)
    End Sub

#Region "印刷ボタン押下時の処理"
    Protected Overrides Sub OnPrintButton()
        ' Two or fewer columns means no blocks were built (no viewpoints found), so there is
        ' nothing to print.
        If FpSpread1_Sheet1.ColumnCount <= FIXED_COLS Then Return
        Call ProcPrint()
    End Sub
#End Region

#Region "Excelボタン押下時の処理"
    Protected Overrides Sub OnExcelButton()
        ' Same guard as printing: the export walks the six-column blocks, which exist only above
        ' FIXED_COLS.
        If FpSpread1_Sheet1.ColumnCount <= FIXED_COLS Then Return
        Call ProcExcel()
    End Sub
#End Region

#Region "閉じるボタン押下時の処理"
    Protected Overrides Function OnCloseButton() As Boolean
        ' Closing saves the order and mode choices as defaults; the base form receives the save
        ' result.
        Return ProcExecute()
    End Function
#End Region

#Region "ヘッダー／フッター作成イベント"
    ''' <summary>
    ''' Supplies header and footer text while the print settings dialog is open. The slash codes set
    ''' font, size and bold before each segment, and {0} to {3} receive subject, class, semester and
    ''' order through String.Format.
    ''' </summary>
    Private Sub ComPrintSettei_RequestHeaderFooterString(sender As Object, e As EventArgs)
        Dim psettei As ComPrintSettei = DirectCast(sender, ComPrintSettei)
        Dim strKamoku As String

        Dim intNen As Integer
        Dim strKumi As String
        Dim headerSb As System.Text.StringBuilder
        Dim footerSb As System.Text.StringBuilder
        Dim MEIBO_ORDER As String

        Dim SY_SUBJECT As ComSys.SY_SUBJECT
        SY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(GL.clsGlobal.G_SubjectCd)

        headerSb = New System.Text.StringBuilder
        intNen = C_CL.D_CL_INFO.Nen
        strKumi = intNen.ToString() + " 年 " + C_CL.D_CL_INFO.Kumi + " 組"
        ' Title segment, bold at size 14 on every paper size.
        headerSb.Append("/fn""ＭＳ ゴシック""/fz""14""/cl""0""/fb1/fu0/fi0")
        headerSb.Append("プリント・テスト得点集計表・観点別")
        ' Sizes other than B5 get larger fonts and wider spacing; B5 uses the same layout with
        ' sizes reduced by one point.
        If psettei.PaperKind <> System.Drawing.Printing.PaperKind.B5 Then
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
            headerSb.Append("   (/p///pc)")
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
            headerSb.Append("  【{0}】  {1}   {2}")
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb1/fu0/fi0")
            headerSb.Append("   {3}")
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
            headerSb.Append("   出力日：/ds")
        Else
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
            headerSb.Append("  (/p///pc)")
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb1/fu0/fi0")
            headerSb.Append(" 【{0}】 {1}  {2}")
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""10""/cl""0""/fb1/fu0/fi0")
            headerSb.Append(" {3}")
            headerSb.Append("/fn""ＭＳ ゴシック""/fz""10""/cl""0""/fb0/fu0/fi0")
            headerSb.Append(" 出力日：/ds")
        End If
        ' Same order caption as the Excel export: attendance order, or score order with the
        ' selected key in brackets.
        MEIBO_ORDER = ""
        If rdbOrder1.Checked Then
            MEIBO_ORDER = "出席番号順"
        Else
            MEIBO_ORDER = "成績順（" & cmbSort.Text & "）"
        End If
        psettei.HeaderString = String.Format(headerSb.ToString(), SY_SUBJECT.SubjectNm, strKumi, cmbGaki.Text, MEIBO_ORDER)

        footerSb = New Text.StringBuilder
        footerSb.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
        footerSb.Append(" ")
        ' The conversion note appears only when conversion is active, matching the on-screen
        ' label.
        If _HaneiFlag = True Then
            footerSb.Append(String.Format(TEXT_コメントP, _HaitenGokei, _HaitenRitu))
        End If
        psettei.FooterString = footerSb.ToString()
    End Sub
#End Region

#Region "画面モジュール別初期処理（フォーム作成と同時に実行）"
    ''' <summary>
    ''' 画面モジュール別初期処理（フォーム作成と同時に実行）
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ModuleInitialize()
        ' The saved per-screen defaults restore the last chosen order (S01) and mode (S02). Any
        ' other value leaves the radio buttons as designed.
        Dim TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT

        cmbSort.Items.Clear()
        cmbSort.Items.Add("プリント")
        cmbSort.Items.Add("テスト")
        ' Index 0 is print and 1 is test; SortJido relies on this order.
        cmbSort.SelectedIndex = 0

        TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        ' Setting Checked raises the change handlers, but they return early while _LoadFlag is
        ' set.
        Select Case TC_PRINT_DEFAULT.S01
            Case "1"
                rdbOrder1.Checked = True
            Case "2"
                rdbOrder2.Checked = True
        End Select

        Select Case TC_PRINT_DEFAULT.S02
            Case "1"
                rdbKanten1.Checked = True
            Case "2"
                rdbKanten2.Checked = True
        End Select

        ' The list must exist before RowCount is set from its size just below.
        CreateSortList()
        SortJido()

        ' One row per pupil under the five fixed header rows.
        FpSpread1_Sheet1.RowCount = SortList.Count + FIXED_ROWS

        ' Sets the spread's focus indicator renderer.
        FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(1)
    End Sub
#End Region

#Region "ProcSearch(画面検索処理)"
    ''' <summary>グリッドを検索します</summary>
    Protected Overrides Sub ProcSearch(Reason As ComControl.ComHimaFormB.画面表示理由, ParamArray params() As Object)
        ' Locals receive the ByRef outputs of GetHaitenTotal before being copied into the fields.
        Dim intHaitenGokei As Integer                   '配点（プリント）
        Dim intHaitenRitu As Integer                    '配点比率（プリント）

        ' A GUI変更 refresh skips this whole branch, so header cells, allotted points, averages and
        ' conversion fields keep their previous values. Only pupil rows are rewritten below.
        If Reason <> ComControl.ComHimaFormB.画面表示理由.GUI変更 Then
            ' Resets the sheet size and styling first; SetKanten then writes captions into the
            ' columns this creates.
            Call SpreadInitialize()

            'データの取得
            Call SetKanten()
            ' SetHaiten reads the Tags SetKanten just wrote, so the order of these two calls
            ' matters.
            Call SetHaiten()

            '反映フラグが立っているかを調べる
            _HaneiFlag = False
            ' Cleared before the lookup so a failed or empty lookup leaves conversion disabled
            ' instead of using stale values.
            _HaitenGokei = 0
            _HaitenRitu = 0
            intHaitenGokei = 0
            intHaitenRitu = 0

            '配点情報を取得する
            DBGlobal.G_TC.L_TC_KANTEN_MINI.GetHaitenTotal(
                C_TCN, GL.clsGlobal.G_Gaki, 1, GL.clsGlobal.G_SubjectCd,
                String.Empty, -1, intHaitenGokei, intHaitenRitu)
            ' Viewpoint -1 asks for the subject-wide print total and target points used by Kansan.
            _HaitenGokei = intHaitenGokei
            _HaitenRitu = intHaitenRitu

            ' Semester 9 is treated as the whole year: conversion counts as active if any semester
            ' of the teacher's term system has HaneiFlg = 1.
            If GL.clsGlobal.G_Gaki = 9 Then
                '年間の場合
                For Each SY_GAKI As ComSys.SY_GAKI In DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei)
                    Dim TC_SAIYO_MINI As ComTeacher.TC_SAIYO_MINI
                    TC_SAIYO_MINI = C_TCN.L_TC_SAIYO_MINI.FindData(SY_GAKI.Gaki, 1, GL.clsGlobal.G_SubjectCd)
                    If TC_SAIYO_MINI.HaneiFlg = 1 Then
                        _HaneiFlag = True
                    End If
                Next
            Else
                '指定学期のみ反映フラグをチェック
                Dim TC_SAIYO_MINI As ComTeacher.TC_SAIYO_MINI
                TC_SAIYO_MINI = C_TCN.L_TC_SAIYO_MINI.FindData(GL.clsGlobal.G_Gaki, 1, GL.clsGlobal.G_SubjectCd)
                If TC_SAIYO_MINI.HaneiFlg = 1 Then
                    _HaneiFlag = True
                End If
            End If

            If _HaneiFlag Then
                lblKansan.Visible = True
                ' The leading "・" fills the {0} slot of the on-screen note.
                lblKansan.Text = String.Format(TEXT_コメント, "・", _HaitenGokei, _HaitenRitu)
            Else
                lblKansan.Visible = False
            End If

            ' The class average is converted like the pupils' print scores, so it runs after the flag is set.
            Call SetClassAverage()
        End If

        ' Runs on every refresh because it writes rows in the current SortList order. Its print
        ' scores pass through Kansan, which depends on the fields set above.
        Call SetJidoInfo()

        If Reason <> ComControl.ComHimaFormB.画面表示理由.GUI変更 Then
            ' After a rebuild, the first pupil's first data cell becomes active; a reorder keeps
            ' the current cell.
            FpSpread1.CustomSetActiveCell(FIXED_ROWS, COL_Tokuten)
        End If

        '外国語・国語であれば評価領域別に表示
        Select Case cmbSubject.Text
            Case "国語"
                rdbKanten2.Text = "「漢/言/話･聞/書/読」表示"
                rdbKanten2.Visible = True
            Case "外国語"
                rdbKanten2.Text = "「聞/話/読/書」表示"
                rdbKanten2.Visible = True
            Case Else
                rdbKanten2.Text = ""
                rdbKanten2.Visible = False
        End Select

        'フォーカス設定
        FpSpread1.Focus()

    End Sub
#End Region

#Region "並べ替えリスト作成"
    ''' <summary>並べ替えリスト作成</summary>
    Private Sub CreateSortList()
        ' A new list each time, so pupils who left the class are not carried over.
        SortList = New List(Of JIDO_SORT)

        For Each JD_BASE As ComClass.JD_BASE In C_CL.L_JD_BASE.LIST
            Dim JD_RESULTPrint As ComClass.JD_RESULT
            ' Print rate comes from the mini-test totals for this semester and subject.
            JD_RESULTPrint = C_CL.L_JD_TOKUTEN_MINI.GetGakiTotal(JD_BASE.JidoId, GL.clsGlobal.G_Gaki, 1, GL.clsGlobal.G_SubjectCd)
            Dim JD_RESULTTest As ComClass.JD_RESULT
            ' Test rate comes from the unit/viewpoint results with viewpoint -1, which covers all
            ' viewpoints.
            JD_RESULTTest = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, JD_BASE.JidoId, GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, -1, False)

            Dim new_jido As New JIDO_SORT
            new_jido.JidoId = JD_BASE.JidoId
            new_jido.MeiboNo = JD_BASE.MeiboNo
            new_jido.Name = JD_BASE.Name
            ' Achievement rates, not raw scores, are stored in the Print and Test fields; they are
            ' the keys for score-order sorting.
            new_jido.Print = JD_RESULTPrint.TotatuRitu
            new_jido.Test = JD_RESULTTest.TotatuRitu
            SortList.Add(new_jido)
        Next
    End Sub
#End Region

#Region "並べ替えを行う"
    ''' <summary>並べ替えを行う</summary>
    Private Sub SortJido()
        ' Exchange sort: each position is compared with every later one and swapped when out of
        ' order, so after pass i position i holds the correct pupil. The cost is quadratic in the
        ' number of pupils.
        For intCurRow As Integer = 0 To SortList.Count - 2
            For intCheckRow As Integer = intCurRow + 1 To SortList.Count - 1
                Dim CurJido As JIDO_SORT = SortList.Item(intCurRow)
                Dim CheckJido As JIDO_SORT = SortList.Item(intCheckRow)
                Dim SortFlg As Boolean = False

                ' Attendance order is ascending by pupil number. For example, numbers 3,1,2 swap
                ' at (0,1) to give 1,3,2, then at (1,2) to give 1,2,3.
                If rdbOrder1.Checked Then
                    '出席番号の場合
                    If CurJido.MeiboNo > CheckJido.MeiboNo Then
                        SortFlg = True
                    End If
                Else
                    '成績の場合
                    If cmbSort.SelectedIndex = 0 Then
                        'プリント
                        If (CurJido.Print < CheckJido.Print) OrElse (CurJido.Print = CheckJido.Print AndAlso CurJido.MeiboNo > CheckJido.MeiboNo) Then
                            SortFlg = True
                        End If
                    Else
                        If (CurJido.Test < CheckJido.Test) OrElse (CurJido.Test = CheckJido.Test AndAlso CurJido.MeiboNo > CheckJido.MeiboNo) Then
                            SortFlg = True
                        End If
                    End If
                End If

                ' JIDO_SORT is a structure, so the copies read above are written back into the
                ' list; changing the locals alone would not alter the list.
                If SortFlg Then
                    SortList.Item(intCurRow) = CheckJido
                    SortList.Item(intCheckRow) = CurJido
                End If
            Next
        Next
    End Sub
#End Region

#Region "領域部分を出力する"
    ''' <summary>領域部分を出力する</summary>
    Private Sub SetKanten()
        ' Block layout starts at the first data column; SetHeader advances this by six for each
        ' block.
        Dim intCol As Integer = 2

        Dim KantenList As List(Of Integer)
        ' Same query and mode as GetColumnCount, so the blocks written here fill exactly the
        ' columns SpreadInitialize created.
        KantenList = C_TCN.PickupPrintTestKanten(GL.clsGlobal.G_Gaki, 1, GL.clsGlobal.G_SubjectCd, Me.集計区分())
        ' With no viewpoints there are no blocks, and the sheet stays at the two fixed columns.
        If KantenList.Count = 0 Then Return

        ' The first block is the overall total: captioned year or semester, and tagged -1 so later
        ' passes ask for data across all viewpoints.
        If GL.clsGlobal.G_Gaki = 9 Then
            FpSpread1_Sheet1.Cells(ROW_Kanten, intCol).Value = "年間"
        Else
            FpSpread1_Sheet1.Cells(ROW_Kanten, intCol).Value = "学期"
        End If
        FpSpread1_Sheet1.Cells(ROW_Kanten, intCol).ColumnSpan = 6
        FpSpread1_Sheet1.Cells(ROW_Kanten, intCol).Tag = -1
        Call SetHeader(intCol)

        ' One block per viewpoint, captioned with the system master name and tagged with its id
        ' for SetHaiten, SetClassAverage and SetJidoTokuten.
        For Each intKanten_Id As Integer In KantenList
            Dim SY_KANTEN As ComSys.SY_KANTEN
            SY_KANTEN = DBGlobal.G_SY.L_SY_KANTEN.FindData(GL.clsGlobal.G_SubjectCd, intKanten_Id)
            FpSpread1_Sheet1.Cells(ROW_Kanten, intCol).Value = SY_KANTEN.KantenNm
            FpSpread1_Sheet1.Cells(ROW_Kanten, intCol).ColumnSpan = 6
            FpSpread1_Sheet1.Cells(ROW_Kanten, intCol).Tag = intKanten_Id
            Call SetHeader(intCol)
        Next

    End Sub
#End Region

#Region "SetHeader(列ヘッダー設定)"
    ''' <summary>列ヘッダー設定</summary>
    Private Sub SetHeader(ByRef intCol As Integer)
        ' Writes the three item pairs of one block. Because intCol is ByRef, it leaves the caller
        ' six columns further on. Without this, blocks would overwrite each other.
        For AddCol As Integer = 1 To 3
            Select Case AddCol
                Case 1
                    FpSpread1_Sheet1.Cells(ROW_Koumoku, intCol).Value = "総計"
                    ' Recolors every pupil row in the item's pair; the later SetCellValue call may
                    ' replace this per cell.
                    FpSpread1_Sheet1.Cells(FIXED_ROWS, intCol, FpSpread1_Sheet1.RowCount - 1, intCol + 1).ForeColor = Color.Black
                Case 2
                    FpSpread1_Sheet1.Cells(ROW_Koumoku, intCol).Value = "到達率"
                    FpSpread1_Sheet1.Cells(FIXED_ROWS, intCol, FpSpread1_Sheet1.RowCount - 1, intCol + 1).ForeColor = Color.Blue
                Case 3
                    FpSpread1_Sheet1.Cells(ROW_Koumoku, intCol).Value = "評価"
                    ' Grade pair is centred; ProcExcel copies centre alignment into the workbook.
                    FpSpread1_Sheet1.Cells(FIXED_ROWS, intCol, FpSpread1_Sheet1.RowCount - 1, intCol + 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            End Select

            FpSpread1_Sheet1.Cells(ROW_Koumoku, intCol).ColumnSpan = 2
            FpSpread1_Sheet1.Cells(ROW_PrintTest, intCol).Value = "プリント"
            FpSpread1_Sheet1.Cells(ROW_PrintTest, intCol + 1).Value = "テスト"

            ' Right border on the test column visually closes each print/test pair in the data
            ' area.
            FpSpread1.CustomCellSetLineOnly(
                FIXED_ROWS, intCol + 1, FpSpread1_Sheet1.RowCount - 1, intCol + 1,
                Color.Black, 1, False, False, True, False)

            intCol += 2
        Next
    End Sub
#End Region

#Region "SetHaiten(配点部分の出力)"
    ''' <summary>配点部分の出力</summary>
    Private Sub SetHaiten()

        ' Visits the first column of each block: 2, 8, 14 and so on.
        For AddCol As Integer = 2 To FpSpread1_Sheet1.ColumnCount - 1 Step 6

            '観点のタグに置いている観点Idを取得
            Dim prmKanten_Id As Integer = CInt(FpSpread1_Sheet1.Cells(ROW_Kanten, AddCol).Tag)

            '配点の総配点、配点比率を求める
            Dim intHaitenGokei As Integer = 0
            Dim intHaitenRitu As Integer = 0
            DBGlobal.G_TC.L_TC_KANTEN_MINI.GetHaitenTotal(
                C_TCN, GL.clsGlobal.G_Gaki, 1, GL.clsGlobal.G_SubjectCd,
                String.Empty, prmKanten_Id, intHaitenGokei, intHaitenRitu)

            Dim intHaitenE As Integer
            ' The test side's allotted points come from the unit/viewpoint data, separate from the
            ' print figures above.
            intHaitenE = C_TCN.L_TC_KANTEN.HaitenTotalEx(C_TCN, GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, prmKanten_Id, False)

            ' Only the first pair of each block receives allotted points; the print side shows the
            ' target points, not the raw total.
            FpSpread1_Sheet1.Cells(ROW_Haiten, AddCol).Value = clsUtil.gfncEmptyCnvInt(intHaitenRitu)
            FpSpread1_Sheet1.Cells(ROW_Haiten, AddCol + 1).Value = clsUtil.gfncEmptyCnvInt(intHaitenE)
        Next

    End Sub
#End Region

#Region "SetJidoInfo(児童の出力)"
    ''' <summary>児童の出力</summary>
    Private Sub SetJidoInfo()

        ' Row index starts at the first pupil row and advances once per list entry.
        Dim strJidoId As String = String.Empty
        Dim intRow As Integer = FIXED_ROWS

        For Each sort_Item As JIDO_SORT In SortList
            FpSpread1_Sheet1.Cells(intRow, COL_MeiboNo).Value = sort_Item.MeiboNo
            FpSpread1_Sheet1.Cells(intRow, COL_Name).Value = sort_Item.Name

            Call SetJidoTokuten(sort_Item.JidoId, intRow)

            ' Draws a bottom border after every fifth pupil and under the last row. For example,
            ' with FIXED_ROWS 5, rows 9 and 14 get one, since (9-5) Mod 5 = 4.
            If (intRow - FIXED_ROWS) Mod 5 = 4 OrElse intRow = FpSpread1_Sheet1.RowCount - 1 Then
                FpSpread1.CustomCellSetLineOnly(intRow, COL_MeiboNo, intRow, FpSpread1_Sheet1.ColumnCount - 1,
                                                Color.Black, 1, False, False, False, True)
            End If

            intRow += 1
        Next

    End Sub
#End Region

#Region "SetClassAverage(学級平均の出力)"
    ''' <summary>学級平均の出力</summary>
    Private Sub SetClassAverage()

        ' Fills the class-average row for each block; the grade pair is left empty.
        For AddCol As Integer = 2 To FpSpread1_Sheet1.ColumnCount - 1 Step 6

            '観点のタグに置いている観点Idを取得
            Dim prmKanten_Id As Integer = CInt(FpSpread1_Sheet1.Cells(ROW_Kanten, AddCol).Tag)
            Dim JD_RESULTTotal As ComClass.JD_RESULT

            ' Tag -1 marks the total block, which uses the class average across all viewpoints.
            ' Other blocks use the per-viewpoint average.
            If prmKanten_Id = -1 Then
                JD_RESULTTotal = C_CL.L_JD_TOKUTEN_MINI.GakiClassAverage(GL.clsGlobal.G_Gaki, 1, GL.clsGlobal.G_SubjectCd)
            Else
                JD_RESULTTotal = C_CL.L_JD_TOKUTEN_MINI.GakiKantenClassAverage(GL.clsGlobal.G_Gaki, 1, GL.clsGlobal.G_SubjectCd, prmKanten_Id)
            End If

            Dim JD_RESULTJD As ComClass.JD_RESULT
            ' An empty pupil id asks for a class-wide result, used here only for its print
            ' achievement rate.
            JD_RESULTJD = C_CL.L_JD_TOKUTEN_MINI.GetGakiKantenTotal("", GL.clsGlobal.G_Gaki, 1, GL.clsGlobal.G_SubjectCd, prmKanten_Id)

            ' Print average is converted like pupil print scores, which is why conversion state
            ' must be set first.
            SetCellValue(4, AddCol, Kansan(JD_RESULTTotal.TokutenAvgEx))       '平均
            SetCellValue(4, AddCol + 2, JD_RESULTJD.TotatuRitu)      '到達率(Jido)

            Dim JD_RESULTTangen As ComClass.JD_RESULT
            JD_RESULTTangen = C_CL.L_JD_TANGEN_KANTEN.KantenClassAverage(C_CL, GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, prmKanten_Id, False)

            Dim JD_RESULTKanten As ComClass.JD_RESULT
            ' Class-wide test achievement rate, again requested with an empty pupil id.
            JD_RESULTKanten = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, "", GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, prmKanten_Id, False)

            SetCellValue(4, AddCol + 1, JD_RESULTTangen.TokutenAvgEx)       '平均
            SetCellValue(4, AddCol + 3, JD_RESULTKanten.TotatuRitu)      '到達率(Tangen)
        Next

    End Sub
#End Region

#Region "SetJidoTokuten(児童得点の出力)"
    ''' <summary>児童得点の出力</summary>
    Private Sub SetJidoTokuten(ByVal prmJidoId As String, ByVal intRow As Integer)

        ' For one pupil, writes all six cells of each block. Offsets +0, +2 and +4 are print
        ' total, rate and grade; +1, +3 and +5 are the test equivalents.
        For AddCol As Integer = 2 To FpSpread1_Sheet1.ColumnCount - 1 Step 6

            '観点のタグに置いている観点Idを取得
            Dim prmKanten_Id As Integer = CInt(FpSpread1_Sheet1.Cells(ROW_Kanten, AddCol).Tag)
            Dim JD_RESULTTotal As ComClass.JD_RESULT
            JD_RESULTTotal = C_CL.L_JD_TOKUTEN_MINI.GetGakiKantenTotal(prmJidoId, GL.clsGlobal.G_Gaki, 1, GL.clsGlobal.G_SubjectCd, prmKanten_Id)
            ' Only the print total passes through Kansan; rates and grades are shown as returned.
            Call SetCellValue(intRow, AddCol, Kansan(JD_RESULTTotal.TokutenEx))       '得点 

            Call SetCellValue(intRow, AddCol + 2, JD_RESULTTotal.TotatuRitu)      '到達率

            Call SetCellValue(intRow, AddCol + 4, JD_RESULTTotal.Hyoka)             '評価

            Dim JD_RESULTKanten As ComClass.JD_RESULT
            ' Test results for this pupil and viewpoint, or all viewpoints when the tag is -1.
            JD_RESULTKanten = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, prmJidoId, GL.clsGlobal.G_Gaki, GL.clsGlobal.G_SubjectCd, prmKanten_Id, False)

            Call SetCellValue(intRow, AddCol + 1, JD_RESULTKanten.TokutenEx)       '得点

            Call SetCellValue(intRow, AddCol + 3, JD_RESULTKanten.TotatuRitu)      '到達率

            Call SetCellValue(intRow, AddCol + 5, JD_RESULTKanten.Hyoka)
        Next

    End Sub
#End Region

#Region "GetColumnCount(カラム数を取得する)"
    ''' <summary>カラム数を取得する
    ''' </summary>
    ''' <returns>カラム数</returns>
    ''' <remarks></remarks>
    Private Function GetColumnCount() As Integer

        ' Two fixed columns are always counted, so the result is never below FIXED_COLS.
        Dim intColCount As Integer = 2

        Dim KantenList As List(Of Integer)
        KantenList = C_TCN.PickupPrintTestKanten(GL.clsGlobal.G_Gaki, 1, GL.clsGlobal.G_SubjectCd, Me.集計区分())
        If KantenList.Count = 0 Then Return intColCount

        '観点 * 6列（総計／到達率／評価 × プリント／テスト）+ 学期（年間）分の6列
        intColCount += (KantenList.Count * 6) + 6

        Return intColCount
    End Function
#End Region

#Region "SpreadInitialize(スプレッドの初期化)"
    ''' <summary>スプレッドの初期化</summary>
    Private Sub SpreadInitialize()

        ' Shrinking to the fixed size first drops cells and styles from the previous layout before
        ' the sheet is grown again.
        FpSpread1_Sheet1.RowCount = FIXED_ROWS
        FpSpread1_Sheet1.ColumnCount = 2

        ' Sized from the class pupil list, which CreateSortList also walks, so the counts match.
        FpSpread1_Sheet1.RowCount = C_CL.L_JD_BASE.LIST.Count + FIXED_ROWS

        ' Must come before SetKanten, which writes into these columns without adding any.
        FpSpread1_Sheet1.ColumnCount = GetColumnCount()

        If FpSpread1_Sheet1.ColumnCount > FIXED_COLS Then
            ' Freezes the two fixed columns plus the six-column total block, so totals stay
            ' visible while viewpoint blocks scroll.
            FpSpread1_Sheet1.FrozenColumnCount = 8
            FpSpread1_Sheet1.Columns(COL_Tokuten, FpSpread1_Sheet1.ColumnCount - 1).Width = 31
            FpSpread1_Sheet1.Cells(ROW_Kanten, COL_Tokuten, ROW_Haiten, FpSpread1_Sheet1.ColumnCount - 1).BackColor = CS.clsCst.Color_強調タイトルベース
            FpSpread1_Sheet1.Cells(ROW_Average, COL_Tokuten, ROW_Average, FpSpread1_Sheet1.ColumnCount - 1).BackColor = CS.clsCst.Color_学級平均

            FpSpread1.CustomCellSetText(ROW_Kanten, COL_Tokuten, ROW_Kanten, FpSpread1_Sheet1.ColumnCount - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, True, "ＭＳ ゴシック", 9.0!, FontStyle.Regular, ImeMode.Disable, True, False)
            FpSpread1.CustomCellSetText(ROW_Koumoku, COL_Tokuten, ROW_Koumoku, FpSpread1_Sheet1.ColumnCount - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, True, "ＭＳ ゴシック", 9.0!, FontStyle.Regular, ImeMode.Disable, True, False)
            ' Print/test labels are drawn top to bottom to fit the narrow 31-width columns.
            FpSpread1.CustomCellSetText(ROW_PrintTest, COL_Tokuten, ROW_PrintTest, FpSpread1_Sheet1.ColumnCount - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextTopDown, False, True, "ＭＳ ゴシック", 9.0!, FontStyle.Regular, ImeMode.Disable, True, False)
            FpSpread1.CustomCellSetText(ROW_Haiten, COL_Tokuten, ROW_Average, FpSpread1_Sheet1.ColumnCount - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.0!, FontStyle.Regular, ImeMode.Disable, True, False)
        End If

        If FpSpread1_Sheet1.RowCount > FIXED_ROWS Then
            FpSpread1.CustomCellSetText(FIXED_ROWS, COL_MeiboNo, FpSpread1_Sheet1.RowCount - 1, COL_MeiboNo, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.0!, FontStyle.Regular, ImeMode.Disable, True, False)
            FpSpread1.CustomCellSetText(FIXED_ROWS, COL_Name, FpSpread1_Sheet1.RowCount - 1, COL_Name, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.0!, FontStyle.Regular, ImeMode.Disable, True, False)
        End If
        If FpSpread1_Sheet1.RowCount > FIXED_ROWS AndAlso FpSpread1_Sheet1.ColumnCount > FIXED_COLS Then
            ' Data cells are right-aligned by default; SetHeader later centres the grade pairs.
            FpSpread1.CustomCellSetText(FIXED_ROWS, COL_Tokuten, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.0!, FontStyle.Regular, ImeMode.Disable, True, False)
            FpSpread1_Sheet1.Cells(FIXED_ROWS, COL_Tokuten, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).ForeColor = CS.clsCst.Color_評価C
            FpSpread1.CustomCellSetLineOnly(ROW_Kanten, COL_Tokuten, ROW_Average, FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, True, True, True, True)
        End If

        If FpSpread1_Sheet1.RowCount > FIXED_ROWS Then
            FpSpread1.CustomCellSetLineOnly(FIXED_ROWS, COL_Name, FpSpread1_Sheet1.RowCount - 1, COL_Name, Color.Black, 1, False, False, True, False)
        End If

        ' Applied last over the whole sheet; SetHeader and SetCellValue run afterwards and recolor
        ' their own cells.
        FpSpread1_Sheet1.Cells(0, 0, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).ForeColor = Color.Black
    End Sub
#End Region

#Region "SetCellValue(プリント／テスト得点の出力)"
    ''' <summary>プリント／テスト得点の出力</summary>
    Private Sub SetCellValue(ByVal intRow As Integer, ByVal intCol As Integer, ByVal Value As Object)
        ' String values are grades and are colored by letter: A, B, and a shared color for
        ' anything else.
        If TypeOf Value Is String Then
            FpSpread1_Sheet1.Cells(intRow, intCol).Value = Value
            Select Case CStr(Value)
                Case "A"
                    FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = CS.clsCst.Color_評価A
                Case "B"
                    FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = CS.clsCst.Color_評価B
                Case Else
                    FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = CS.clsCst.Color_評価C
            End Select
        Else
            ' Numeric values go through CInt, which rounds halves to even; converted print values
            ' are already whole numbers from Kansan.
            FpSpread1_Sheet1.Cells(intRow, intCol).Value = clsUtil.gfncEmptyCnvInt(CInt(Value))
        End If
    End Sub
#End Region

#Region "Kansan(プリント得点の換算)"
    ''' <summary>反映するとき、プリントの得点を配点合計 _HaitenGokei 点から _HaitenRitu 点へ換算する（値の無い -1 はそのまま。学年（9）の得点は学期ごとに換算済み）</summary>
    Private Function Kansan(ByVal Value As Decimal) As Decimal
        ' Returns the value unchanged when conversion is off, for year totals, when the total is
        ' zero or negative (avoiding division by zero), and for negative "no value" markers.
        If Not _HaneiFlag OrElse GL.clsGlobal.G_Gaki = 9 OrElse _HaitenGokei <= 0 OrElse Value < 0 Then Return Value
        ' Scales and rounds halves up. For example, 45 of 50 converted to 100 gives 90, and 25 of
        ' 60 converted to 30 gives 12.5, shown as 13.
        Return Math.Round(Value * _HaitenRitu / _HaitenGokei, MidpointRounding.AwayFromZero)
    End Function
#End Region

#Region "ProcPrint(印刷処理)"
    ''' <summary>印刷処理</summary>
    Private Sub ProcPrint()
        ' The header handler is attached only for the dialog's lifetime and detached before the
        ' settings object is disposed.
        Using oPrintSettei As ComPrintSettei = New ComPrintSettei()
            AddHandler oPrintSettei.RequestHeaderFooterString, AddressOf ComPrintSettei_RequestHeaderFooterString
            oPrintSettei.FpSpread = FpSpread1
            ' A separate form name keeps print settings apart from the screen's own stored
            ' settings.
            oPrintSettei.FormName = Me.Name & "_PRINT"
            oPrintSettei.Title = Me.Title & Me.SubTitle
            oPrintSettei.ShowDialog()
            RemoveHandler oPrintSettei.RequestHeaderFooterString, AddressOf ComPrintSettei_RequestHeaderFooterString
        End Using
    End Sub
#End Region

#Region "ProcExcel(Excel出力処理)"
    ''' <summary>Excel出力処理</summary>
    Private Sub ProcExcel()
        'クラス名を初期ファイル名の先頭にする
        Dim initFileName As String = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"
        Dim strSaveFile As String

        Dim SY_SUBJECT As ComSys.SY_SUBJECT
        SY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(GL.clsGlobal.G_SubjectCd)

        ' The helper returns an empty string when the dialog is cancelled, and the export then
        ' stops before touching any workbook.
        strSaveFile = clsUtil.ExcelSaveFileDialog(Me, EXL_TMP_FILE, initFileName & String.Format(EXL_SAVE_FILE, cmbGaki.Text, SY_SUBJECT.SubjectNm))
        If String.IsNullOrEmpty(strSaveFile) Then Return

        XlsCreator1.OpenBook(strSaveFile, String.Empty)

        Dim intExcelCol As Integer
        Dim intLastCol As Integer
        Dim intExcelRow As Integer
        ' Excel rows sit two below spread rows, so the last pupil row RowCount - 1 lands on Excel
        ' row RowCount + 1.
        Dim intLastRow As Integer = FpSpread1_Sheet1.RowCount + 1
        intLastCol = FpSpread1_Sheet1.ColumnCount
        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, 1)).Value = "プリント・テスト得点集計表・観点別"
        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, 9)).Value = "【" & SY_SUBJECT.SubjectNm & "】"
        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, 13)).Value = C_CL.D_CL_INFO.Nen.ToString() + " 年 " + C_CL.D_CL_INFO.Kumi + " 組"
        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, 21)).Value = cmbGaki.Text
        Dim MEIBO_ORDER As String = ""
        If rdbOrder1.Checked Then
            MEIBO_ORDER = "出席番号順"
        Else
            MEIBO_ORDER = "成績順（" & cmbSort.Text & "）"
        End If
        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, 27)).Value = MEIBO_ORDER
        ' Narrow tables put the output date at fixed column 42; wider ones put it at the last used
        ' column so it stays at the table's right edge.
        If intLastCol < 35 Then
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, 42)).Value = "出力日：" & Date.Now.ToString("yyyy/MM/dd")
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, 42)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
        Else
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, intLastCol)).Value = "出力日：" & Date.Now.ToString("yyyy/MM/dd")
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, intLastCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
        End If

        ' Data starts at Excel row 7: spread row FIXED_ROWS (5) plus the two-row offset.
        intExcelRow = 7
        Dim TC_SAIYO_MINI As ComTeacher.TC_SAIYO_MINI
        Dim intRow As Integer
        Dim intKanten_Id As Integer
        Dim intCol As Integer
        Dim intKantenCol As Integer
        Dim intCnt As Integer
        Dim intCnt2 As Integer

        ' Copies pupil rows only; header and average rows are written by the block loop further
        ' down.
        For intRow = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1

            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1)).Value = FpSpread1_Sheet1.Cells(intRow, 0).Value
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 2)).Value = FpSpread1_Sheet1.Cells(intRow, 1).Value

            intExcelCol = 3
            For intCol = FIXED_COLS To FpSpread1_Sheet1.ColumnCount - 1

                intKanten_Id = CInt(FpSpread1_Sheet1.Cells(intRow, intCol).Tag)
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExcelRow, intExcelCol)).Value = FpSpread1_Sheet1.Cells(intRow, intCol).Value
                ' Font color is copied from the screen, so the blue achievement columns and grade
                ' colors carry over.
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExcelRow, intExcelCol)).Attr.FontColor = clsUtil.ExlColorChg(FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor)
                If FpSpread1_Sheet1.Cells(intRow, intCol).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center Then
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExcelRow, intExcelCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                ElseIf FpSpread1_Sheet1.Cells(intRow, intCol).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right Then
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExcelRow, intExcelCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                End If

                ' Thin line after every fifth pupil and under the last row, hair lines elsewhere.
                ' Excel row 11 is spread row 9, matching the screen's grouping.
                If (intExcelRow - 6) Mod 5 = 0 OrElse intExcelRow = intLastRow Then
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1, intExcelRow, intLastCol)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
                Else
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intExcelRow, 1, intExcelRow, intLastCol)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
                End If

                intExcelCol += 1
            Next

            intExcelRow += 1
        Next

        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(2, 2, intLastRow, 2)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
        intExcelCol = 3
        ' One pass per six-column block rebuilds the header rows: caption merged over six cells at
        ' Excel row 2, items merged over two at row 3, then print/test labels, points and averages
        ' in rows 4 to 6.
        For intKantenCol = FIXED_COLS To FpSpread1_Sheet1.ColumnCount - 1 Step 6
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Kanten + 2, intExcelCol)).Value = FpSpread1_Sheet1.Cells(ROW_Kanten, intKantenCol).Value
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Kanten + 2, intExcelCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center

            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Kanten + 2, intExcelCol, ROW_Kanten + 2, intExcelCol + 5)).Attr.MergeCells = True
            ' Thin right border marks the end of each block down to the last pupil row.
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Kanten + 2, intExcelCol + 5, intLastRow, intExcelCol + 5)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)

            For intCnt = 0 To 2

                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Koumoku + 2, intExcelCol)).Value = FpSpread1_Sheet1.Cells(ROW_Koumoku, intKantenCol + (intCnt * 2)).Value
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Koumoku + 2, intExcelCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center

                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Koumoku + 2, intExcelCol, ROW_Koumoku + 2, intExcelCol + 1)).Attr.MergeCells = True
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Koumoku + 2, intExcelCol + 1, intLastRow, intExcelCol + 1)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)

                For intCnt2 = 0 To 1
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_PrintTest + 2, intExcelCol)).Value = FpSpread1_Sheet1.Cells(ROW_PrintTest, intKantenCol + (intCnt * 2) + intCnt2).Value
                    If intCnt2 = 0 Then
                        ' Hair line between print and test inside each pair.
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_PrintTest + 2, intExcelCol, intLastRow, intExcelCol)).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
                    End If
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Haiten + 2, intExcelCol)).Value = FpSpread1_Sheet1.Cells(ROW_Haiten, intKantenCol + (intCnt * 2) + intCnt2).Value
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Haiten + 2, intExcelCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Average + 2, intExcelCol)).Value = FpSpread1_Sheet1.Cells(ROW_Average, intKantenCol + (intCnt * 2) + intCnt2).Value
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Average + 2, intExcelCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    intExcelCol += 1
                Next
            Next

        Next


        ' FIXED_ROWS - 3 is Excel row 2, where the captions go. The following lines alternate thin
        ' and hair borders under header rows 2 to 6.
        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(FIXED_ROWS - 3, 1, FIXED_ROWS - 3, intLastCol)).Attr.LineTop(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(FIXED_ROWS - 3, 1, intLastRow, 1)).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(FIXED_ROWS - 3, 1, FIXED_ROWS - 3, intLastCol)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(FIXED_ROWS - 2, 1, FIXED_ROWS - 2, intLastCol)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(FIXED_ROWS - 1, 1, FIXED_ROWS - 1, intLastCol)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)
        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(FIXED_ROWS, 1, FIXED_ROWS, intLastCol)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(FIXED_ROWS + 1, 1, FIXED_ROWS + 1, intLastCol)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, JalvoRia.ExcelCreator.xlColor.Black)

        ' The conversion note goes on the row directly below the table.
        intLastRow += 1
        'コメントを記入する
        TC_SAIYO_MINI = C_TCN.L_TC_SAIYO_MINI.FindData(GL.clsGlobal.G_Gaki, 1, GL.clsGlobal.G_SubjectCd)

        If _HaneiFlag = True Then
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intLastRow, 1)).Value = String.Format(TEXT_コメントP, _HaitenGokei, _HaitenRitu)
        End If

        ' Sheet is named after the class, matching the class text in the title row.
        XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen.ToString() + " 年 " + C_CL.D_CL_INFO.Kumi + " 組"
        ' Closes the workbook, passing True, before the completion message is shown.
        XlsCreator1.CloseBook(True)
        ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.出力完了)

    End Sub
#End Region

#Region "ChangeCharacterColor(Excel:一部文字色変更)"
    ''' <summary>Excel:一部文字色変更</summary>
    Private Sub ChangeCharacterColor(
                        ByVal xlSheet As Microsoft.Office.Interop.Excel.Worksheet,
                        ByVal strRange As String, _
                        ByVal intColor As Integer, _
                        ByVal intPos As Integer)

        Dim xlRange As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim xlCharacters As Microsoft.Office.Interop.Excel.Characters = Nothing
        Dim xlFont As Microsoft.Office.Interop.Excel.Font = Nothing

        xlRange = xlSheet.Range(strRange)
        xlCharacters = xlRange.Characters(intPos, 1)

        ' A zero index is replaced with a fixed value before being applied.
        If intColor = 0 Then
            intColor = &HFF
        End If
        xlFont = xlCharacters.Font
        xlFont.ColorIndex = intColor

        xlRange.ShrinkToFit = False
        ' COM wrappers are released innermost first (font, characters, range), each guarded so a
        ' non-COM value is skipped.
        If System.Runtime.InteropServices.Marshal.IsComObject(xlFont) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlFont)
        If System.Runtime.InteropServices.Marshal.IsComObject(xlCharacters) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlCharacters)
        If System.Runtime.InteropServices.Marshal.IsComObject(xlRange) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlRange)

    End Sub
#End Region

#Region "ProcExecute(閉じるボタン処理)"
    ''' <summary>閉じるボタン処理</summary>
    ''' <returns>更新結果</returns>
    Private Function ProcExecute() As Boolean

        ' Outer Try ensures DisConnect runs whether the save commits, rolls back or throws.
        Try
            DBGlobal.G_DB.Connect()

            Try
                DBGlobal.G_DB.BeginTransaction()

                Dim TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT
                TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()
                ' The edited defaults are stored in memory and then written to the database inside
                ' the transaction.
                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(TC_PRINT_DEFAULT)

                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                DBGlobal.G_DB.Commit()

                ' True only after a successful commit; any failure rolls back and is re-thrown to
                ' the caller.
                Return True

            Catch ex As Exception
                DBGlobal.G_DB.RollBack()
                Throw

            End Try
        Finally
            DBGlobal.G_DB.DisConnect(True)

        End Try

    End Function
#End Region

#Region "SetTC_PRINT_DEFAULT(TC_PRINT_DEFAULTへの更新内容をセット)"
    ''' <summary>TC_PRINT_DEFAULTへの更新内容をセット</summary>
    ''' <returns>TC_PRINT_DEFAULT</returns>
    Private Function SetTC_PRINT_DEFAULT() As ComTeacher.TC_PRINT_DEFAULT
        ' Starts from the existing record for this screen so fields other than the two set here
        ' keep their stored values.
        Dim TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT
        TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        TC_PRINT_DEFAULT.TeacherId = GL.clsGlobal.G_TeacherId
        TC_PRINT_DEFAULT.Title = Me.Name

        ' Codes match those read in ModuleInitialize: S01 "1" is attendance order and "2" is score
        ' order.
        If rdbOrder1.Checked Then
            TC_PRINT_DEFAULT.S01 = "1"
        Else
            TC_PRINT_DEFAULT.S01 = "2"
        End If

        ' S02 "1" is viewpoint mode and "2" is evaluation-area mode.
        If rdbKanten1.Checked Then
            TC_PRINT_DEFAULT.S02 = "1"
        Else
            TC_PRINT_DEFAULT.S02 = "2"
        End If

        Return TC_PRINT_DEFAULT
    End Function
#End Region

#Region "集計区分を返す"
    ''' <summary>集計区分を返す</summary>
    Private Function 集計区分() As ComShare.CS.clsCst.Enum集計単位
        ' Drives both SetKanten and GetColumnCount, so the column count and the written blocks
        ' always come from the same mode.
        If rdbKanten1.Checked Then
            Return ComShare.CS.clsCst.Enum集計単位.観点別
        Else
            Return ComShare.CS.clsCst.Enum集計単位.評価領域別
        End If
    End Function
#End Region

#Region "並べ替え構造体"
    ''' <summary>並べ替え構造体</summary>
    Private Structure JIDO_SORT
        ''' <summary>児童Id</summary>
        Public JidoId As String
        ''' <summary>出席番号</summary>
        Public MeiboNo As Integer
        ''' <summary>氏名</summary>
        Public Name As String
        ''' <summary>プリント得点</summary>
        Public Print As Integer
        ''' <summary>テスト得点</summary>
        Public Test As Integer
    End Structure
#End Region

End Class
