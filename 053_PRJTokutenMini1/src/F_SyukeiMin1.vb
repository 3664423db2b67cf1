' Shows, prints and exports a class's score summary for one term and subject: one row per student,
' then column groups per unit (one column per viewpoint, plus the unit total and attainment rate),
' then term-wide viewpoint, grand total, rate and grade columns. CreateSortList builds the student
' list and SortJido orders it, which fixes the row order. SetTangenKanten writes the header rows
' and stores Tags on header cells, and SetClassAverage and SetJidoTokuten read those Tags to
' decide what each column holds. ProcSearch runs SpreadInitialize, SetTangenKanten,
' SetClassAverage and SetJidoInfo in that order, but a display-mode or order change reruns only
' SetJidoInfo over the existing layout. Printing and Excel export reuse the sheet and its A/B/C
' labels, and closing the form stores the three radio choices as print defaults.
Option Strict On
Option Explicit On

Imports ComTeacher
Imports ComShare.CS.clsCst
Imports ComShare.GL
Imports ComShare.clsUtil
Imports ComShare.CF
Imports ComShare.MS.clsMsg
Imports ComClass
Imports ComSys
Imports ComDB

Public Class F_SyukeiMin1
    Inherits ComControl.ComHimaFormC


#Region "コンストラクタ"

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

#Region " 定数の宣言 "

    ''' <summary>
    ''' The sheet keeps five header rows (ROW_Kaisu to ROW_Average) above the students and two fixed
    ''' columns (number and name) to the left of the score columns. So the student at 0-based
    ''' position k sits on row k + 5, and the first score column is 2.
    ''' </summary>
    Private Const FIXED_ROWS As Integer = 5
    Private Const FIXED_COLS As Integer = 2

    Private Const ROW_Kaisu As Integer = 0
    Private Const ROW_Tangen As Integer = 1
    Private Const ROW_Kanten As Integer = 2
    Private Const ROW_Haiten As Integer = 3
    Private Const ROW_Average As Integer = 4

    Private Const COL_MeiboNo As Integer = 0
    Private Const COL_Name As Integer = 1
    Private Const COL_Tokuten As Integer = 2

    ''' <summary>
    ''' Sentinel values stored in a ROW_Haiten cell's Tag to mark total, attainment-rate and grade
    ''' columns. Term viewpoint columns store their viewpoint code in the same Tag. SetClassAverage
    ''' and SetJidoTokuten test these three values first, so a viewpoint code of 10, 11 or 12 would
    ''' be read as one of them.
    ''' </summary>
    Private Const TAG_Gokei As Integer = 10
    Private Const TAG_Totatsu As Integer = 11
    Private Const TAG_Hyoka As Integer = 12

    ''' <summary>
    ''' Shown in place of a value when a result's Ketsu is 1. Being a String, it goes through the
    ''' string branch of SetCellValue, which centres it and colours it Color_評価C.
    ''' </summary>
    Private Const TEXT_欠席 As String = "欠"

    ''' <summary>
    ''' Template name passed to ExcelSaveFileDialog. EXL_SAVE_FILE takes the term text as {0} and
    ''' the subject name as {1}, and ProcExcel prefixes it with the year and class.
    ''' </summary>
    Private ReadOnly EXL_TMP_FILE As String = "得点集計表・国算のＡ・Ｖプリント.xlsx"
    Private ReadOnly EXL_SAVE_FILE As String = "【{0}】{1} プリント・得点集計表.xlsx"

    ''' <summary>
    ''' ColorIndex values that ChangeCharacterColor gives to the Font of single characters; they are
    ''' held as Object and converted back with CInt at the call site.
    ''' </summary>
    Private ReadOnly EU_Color_Red As Object = 3
    Private ReadOnly EU_Color_Green As Object = 50

#End Region

    ''' <summary>
    ''' CheckedChanged fires both when rdbDisp1 becomes checked and when it is cleared. The reason
    ''' 紐付け結果の保存と診断 makes ProcSearch skip the layout rebuild and only rewrite student rows with
    ''' scores or evaluations.
    ''' </summary>
    Private Sub rdbDisp1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDisp1.CheckedChanged
        If _LoadFlag Then Return

        ProcSearch(画面表示理由.紐付け結果の保存と診断)
    End Sub

    ''' <summary>
    ''' SortList is reordered before the redraw because SetJidoInfo writes rows in SortList order.
    ''' The column layout does not depend on order, so it is kept.
    ''' </summary>
    Private Sub rdbOrder1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbOrder1.CheckedChanged
        If _LoadFlag Then Return

        SortJido()
        ProcSearch(画面表示理由.紐付け結果の保存と診断)
    End Sub

    ''' <summary>
    ''' A different grouping changes which viewpoints 集計区分 selects, so the column set may change,
    ''' and the full layout is rebuilt with 通常表示.
    ''' </summary>
    Private Sub rdbKanten1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbKanten1.CheckedChanged
        If _LoadFlag Then Return

        ProcSearch(画面表示理由.通常表示)
    End Sub

    ''' <summary>
    ''' After a subject, class data or term change, the term totals behind each student's sort key
    ''' differ, so the list is rebuilt from C_CL and re-sorted. These three hooks do not redraw the
    ''' sheet themselves.
    ''' </summary>
    Protected Overrides Sub OnPostSubjectChanged()
        CreateSortList()
        SortJido()
    End Sub

    Protected Overrides Sub OnPostClassDataReload()
        CreateSortList()
        SortJido()
    End Sub

    Protected Overrides Sub OnPostGakiChanged()
        CreateSortList()
        SortJido()
    End Sub

    ''' <summary>
    ''' A column count of 2 or less means only number and name exist. This happens when the term has
    ''' no units (GetColumnCount returns FIXED_COLS), so there is nothing to print.
    ''' </summary>
    Protected Overrides Sub OnPrintButton()
        If FpSpread1_Sheet1.ColumnCount <= 2 Then Exit Sub

        ProcPrint()
    End Sub

    ''' <summary>
    ''' Same guard as printing: ProcExcel copies columns from 2 onward and treats the last one as
    ''' the grade column.
    ''' </summary>
    Protected Overrides Sub OnExcelButton()
        If FpSpread1_Sheet1.ColumnCount <= 2 Then Exit Sub

        ProcExcel()
    End Sub

    ''' <summary>
    ''' Closing goes ahead only after ProcExecute commits the settings. On a database error the
    ''' exception is rethrown instead of returning False.
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean
        Return ProcExecute()
    End Function

    ''' <summary>
    ''' Raised by the print settings dialog to get header and footer text. The header format string
    ''' of inline formatting codes gets {0} subject name, {1} year and class, {2} term text and {3}
    ''' sort order.
    ''' </summary>
    Private Sub ComPrintSettei_RequestHeaderFooterString(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ps As ComControl.ComPrintSettei = CType(sender, ComControl.ComPrintSettei)
        Dim subj As SY_SUBJECT
        subj = DBGlobal.G_SY.L_SY_SUBJECT.FindData(G_SubjectCd)

        Dim clsName As String

        Dim huk As New System.Text.StringBuilder

        '組の情報
        clsName = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"

        huk.Append("/fn""ＭＳ ゴシック""/fz""14""/cl""0""/fb1/fu0/fi0")
        huk.Append(" {0}プリント・得点集計表")

        ' Only B5 gets the shorter spacing between header parts; every other paper kind uses the
        ' wider padding.
        If ps.PaperKind <> Printing.PaperKind.B5 Then
            huk.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
            huk.Append("        　　　　　(/p///pc)")
            huk.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
            huk.Append("        {1}    {2}")
            huk.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb1/fu0/fi0")
            huk.Append("      {3}")
            huk.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
            huk.Append("  出力日：/ds")

        Else
            huk.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
            huk.Append(" 　　　　　 (/p///pc)")
            huk.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
            huk.Append(" {1}    {2}")
            huk.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb1/fu0/fi0")
            huk.Append(" {3}")
            huk.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
            huk.Append(" 出力日：/ds")

        End If

        ' The order wording follows rdbOrder1 at print time, which is also the flag SortJido used
        ' to order the rows.
        Dim Order As String = ""
        If rdbOrder1.Checked Then
            Order = "出席番号順"
        Else
            Order = "成績順"
        End If

        ps.HeaderString = String.Format(huk.ToString, subj.SubjectNm, clsName, cmbGaki.Text, Order)

        'タイトルの設定
        Dim s As New System.Text.StringBuilder

        '余白空け
        s.Append("        ")

        'A
        s.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""1""/fb0/fu0/fi0")
        ' The letters A and B are written with colour codes /cl 1 and /cl 2, while the counts that
        ' follow use /cl 0.
        s.Append("A")
        s.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
        s.Append(" {0} ")

        'B
        s.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""2""/fb0/fu0/fi0")
        s.Append("B")
        s.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
        s.Append(" {1} C {2}")


        ' Taken from the label texts, so the footer shows the counts and 人 suffix from the last
        ' SetJidoInfo run.
        ps.FooterString = String.Format(s.ToString, lblKantenNinzuA.Text, lblKantenNinzuB.Text, lblKantenNinzuC.Text)

    End Sub

#Region "【得点入力後の集計結果確認】"

#Region "画面項目定義"

#Region "項目自動設定定義"

    ''' <summary>
    ''' A value type: SortList(i) yields a copy, so SortJido swaps whole entries by assignment, and
    ''' a field changed on a read copy would not reach the list. TotasuTitu holds the term
    ''' TotatuRitu from GetGakiTotal and is the score-order key.
    ''' </summary>
    Private Structure JIDO_SORT
        Public JidoId As String
        Public MeiboNo As Integer
        Public Name As String
        Public TotasuTitu As Integer
    End Structure

    ''' <summary>
    ''' Built by CreateSortList and reordered in place by SortJido. SetJidoInfo walks it to place
    ''' students, so it must exist before any ProcSearch.
    ''' </summary>
    Private SortList As List(Of JIDO_SORT) = Nothing

    Private SubjectList As List(Of Integer) = Nothing

    ''' <summary>
    ''' Pairs a subject code with a kind of value and a display text. ToString returns Text, so list
    ''' controls display it directly.
    ''' </summary>
    Public Class SortItem

        Public Enum ValueTypes
            総評
            A問題
            B問題
            A観点
            B観点
        End Enum

        Public Property SubjectCd As Integer

        Public Property ValueType As ValueTypes

        Public Property KantenIndex As Integer

        Public Property Text As String

        ''' <summary>
        ''' For 総評, A問題 and B問題, sets KantenIndex to -1 and a fixed text. With A観点 or B観点 this
        ''' constructor leaves Text as Nothing.
        ''' </summary>
        Public Sub New(ByVal prmSubjectCd As Integer, ByVal prmValueType As ValueTypes)
            Me.SubjectCd = prmSubjectCd
            Me.ValueType = prmValueType
            Me.KantenIndex = -1

            Select Case prmValueType
                Case ValueTypes.総評
                    Me.Text = "総評"
                Case ValueTypes.A問題
                    Me.Text = "A問題"
                Case ValueTypes.B問題
                    Me.Text = "B問題"
            End Select
        End Sub

        ''' <summary>
        ''' The prefix is "A " only for A観点; every other kind passed here, including the
        ''' non-viewpoint ones, gets "B ".
        ''' </summary>
        Public Sub New(ByVal prmSubjectCd As Integer, ByVal prmValueType As ValueTypes, _
        ByVal prmKantenIndex As Integer, ByVal prmText As String)
            Me.SubjectCd = prmSubjectCd
            Me.ValueType = prmValueType
            Me.KantenIndex = prmKantenIndex
            If prmValueType = ValueTypes.A観点 Then
                Me.Text = "A " & prmText
            Else
                Me.Text = "B " & prmText
            End If
        End Sub

        Public Overrides Function ToString() As String
            Return Me.Text
        End Function

    End Class

#End Region

#End Region

#Region "画面初期設定処理"

    ''' <summary>
    ''' Restores the radio choices that SetTC_PRINT_DEFAULT saved under this form's Name: "1" checks
    ''' the first button, "2" the second, and any other value leaves the designer's choice. The
    ''' student list is built and sorted after this, so the restored order choice applies.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        Dim prt As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Name)

        'S01
        Select Case prt.S01
            Case "1"
                rdbDisp1.Checked = True
            Case "2"
                rdbDisp2.Checked = True
            Case Else
        End Select

        'S02
        Select Case prt.S02
            Case "1"
                rdbOrder1.Checked = True
            Case "2"
                rdbOrder2.Checked = True
            Case Else
        End Select

        'S03
        Select Case prt.S03
            Case "1"
                rdbKanten1.Checked = True
            Case "2"
                rdbKanten2.Checked = True
            Case Else
        End Select

        CreateSortList()
        SortJido()

        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(1)

    End Sub

#End Region

#Region "画面表示処理"

    ''' <summary>
    ''' On a full redraw, SpreadInitialize sizes the sheet and ends by painting it black.
    ''' SetTangenKanten then writes headers, Tags and blue total columns, SetClassAverage reads
    ''' those Tags, and SetJidoInfo fills the students. Reordering these breaks the Tag lookups or
    ''' lets the black repaint erase the blue. With 紐付け結果の保存と診断 only SetJidoInfo runs, relying on
    ''' the existing layout and Tags.
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)

        If Reason <> 画面表示理由.紐付け結果の保存と診断 Then
            'スプレッドの設定
            SpreadInitialize()

            '単元・観点の表示
            SetTangenKanten()

            '学級平均の設定
            SetClassAverage()
        End If

        ' Runs for every reason, so student rows are always rewritten from SortList.
        SetJidoInfo()

        ' The active cell moves to the first student's first score column only after a rebuild; a
        ' redisplay keeps the current cell.
        If Reason <> 画面表示理由.紐付け結果の保存と診断 Then
            FpSpread1.CustomSetActiveCell(FIXED_ROWS, FIXED_COLS)
        End If

        ' rdbKanten2's caption depends on the subject text, and it is hidden for subjects other
        ' than 国語 and 外国語. 集計区分 reads only rdbKanten1, so the grouping still follows its state.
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

        FpSpread1.Focus()
    End Sub

    ''' <summary>
    ''' Takes each student of C_CL.L_JD_BASE.LIST in list order, together with the term total for
    ''' G_SubjectCd, and keeps its TotatuRitu as the score-order key. The list length equals the
    ''' number of data rows SpreadInitialize reserves from the same list.
    ''' </summary>
    Private Sub CreateSortList()
        SortList = New List(Of JIDO_SORT)
        Dim Sort As JIDO_SORT
        Dim total As ComClass.JD_RESULT

        For Each data As ComClass.JD_BASE In C_CL.L_JD_BASE.LIST
            total = C_CL.L_JD_TOKUTEN_MINI.GetGakiTotal(data.JidoId, G_Gaki, 1, G_SubjectCd)

            Sort = New JIDO_SORT
            Sort.JidoId = data.JidoId
            Sort.MeiboNo = data.MeiboNo
            Sort.Name = data.Name
            Sort.TotasuTitu = total.TotatuRitu

            SortList.Add(Sort)
        Next data
    End Sub

    ''' <summary>
    ''' Exchange sort over all pairs i &lt; j, swapping whenever entry j should come first. Number
    ''' order is ascending MeiboNo; score order is descending TotasuTitu with ties broken by
    ''' ascending MeiboNo. Example: (No 3, 80), (No 5, 90), (No 1, 80). At i=0, 90 is swapped to the
    ''' front, giving 5,3,1. At i=1, 80 = 80 and 3 &gt; 1, so they swap, giving 5,1,3. Empty or
    ''' one-entry lists skip the loops.
    ''' </summary>
    Private Sub SortJido()

        'ソート
        For i As Integer = 0 To SortList.Count - 2
            For j As Integer = i + 1 To SortList.Count - 1

                Dim sort1 As JIDO_SORT = SortList(i)
                Dim sort2 As JIDO_SORT = SortList(j)
                If rdbOrder1.Checked = True Then
                    If sort1.MeiboNo > sort2.MeiboNo Then
                        SortList(i) = sort2
                        SortList(j) = sort1
                    End If
                Else
                    If sort1.TotasuTitu < sort2.TotasuTitu Then
                        SortList(i) = sort2
                        SortList(j) = sort1
                    ElseIf sort1.TotasuTitu = sort2.TotasuTitu Then
                        If sort1.MeiboNo > sort2.MeiboNo Then
                            SortList(i) = sort2
                            SortList(j) = sort1
                        End If
                    End If
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Writes header rows 0 to 3 and the column Tags. A unit block is one column per viewpoint,
    ''' then 合計 (Haiten Tag TAG_Gokei) and 到達率 (TAG_Totatsu). The term block is one column per term
    ''' viewpoint (Haiten Tag = viewpoint code), then 総計, 到達率 and 評価. It must produce exactly
    ''' GetColumnCount columns, which holds because both use the same queries and 集計区分.
    ''' </summary>
    Private Sub SetTangenKanten()
        Dim kaijo As Integer
        Dim ColIndex As Integer
        Dim haitenTotal As Integer
        Dim totatsuTotal As Integer

        kaijo = 1
        ColIndex = 2

        'スプレッド列の表示
        Dim tangenList As List(Of TC_TANGEN_MINI) = DBGlobal.G_TC.L_TC_TANGEN_MINI.FindList(G_Nen, G_Gaki, 1, G_SubjectCd)
        ' No units means SpreadInitialize left only the two fixed columns, so there are no score
        ' columns to describe.
        If tangenList.Count = 0 Then Exit Sub
        haitenTotal = 0
        totatsuTotal = 0

        Dim KantenList As List(Of TC_KANTEN_MINI)
        Dim ichi1 As TC_TANGEN_MINI
        Dim sy_kanten1 As SY_KANTEN
        Dim k_mini1 As TC_KANTEN_MINI

        For Each ichi1 In tangenList
            KantenList = DBGlobal.G_TC.L_TC_KANTEN_MINI.PickupKanten(G_Gaki, 1, G_SubjectCd, ichi1.TangenCd, 集計区分())
            ' kaijo numbers the units 1, 2, … in list order. Rows 0 and 1 of the block's first
            ' column span the unit's viewpoints plus 合計 and 到達率; for example, three viewpoints
            ' give a span of 5.
            FpSpread1_Sheet1.Cells(ROW_Kaisu, ColIndex).Value = kaijo
            FpSpread1_Sheet1.Cells(ROW_Kaisu, ColIndex).ColumnSpan = KantenList.Count + 2
            FpSpread1_Sheet1.Cells(ROW_Tangen, ColIndex).Value = ichi1.TangenNm
            FpSpread1_Sheet1.Cells(ROW_Tangen, ColIndex).ColumnSpan = KantenList.Count + 2
            For Each k_mini1 In KantenList
                ' Rows 1 and 2 carry the unit and viewpoint objects, which mark a unit-viewpoint
                ' column for the later Tag routing. The Haiten Tag stays unset here and reads as 0
                ' through CInt.
                FpSpread1_Sheet1.Cells(ROW_Tangen, ColIndex).Tag = ichi1
                FpSpread1_Sheet1.Cells(ROW_Kanten, ColIndex).Tag = k_mini1
                sy_kanten1 = DBGlobal.G_SY.L_SY_KANTEN.FindData(G_SubjectCd, k_mini1.KantenCd)
                FpSpread1_Sheet1.Cells(ROW_Kanten, ColIndex).Value = sy_kanten1.KantenNm
                FpSpread1_Sheet1.Cells(ROW_Haiten, ColIndex).Value = k_mini1.Haiten
                ColIndex = ColIndex + 1
            Next

            '*****************************
            '単元合計のカラムを追加
            DBGlobal.G_TC.L_TC_KANTEN_MINI.GetHaitenTotal(C_TCN, G_Gaki, 1, G_SubjectCd, ichi1.TangenCd, -1, haitenTotal, totatsuTotal)

            ' haitenTotal is read after the GetHaitenTotal call, which passes -1 in the viewpoint
            ' position for the whole unit. Row 1 holds the unit while row 2 holds Nothing, and
            ' that pair is what marks this as a unit-level column.
            FpSpread1_Sheet1.Cells(ROW_Tangen, ColIndex).Tag = ichi1
            FpSpread1_Sheet1.Cells(ROW_Kanten, ColIndex).Tag = Nothing
            FpSpread1_Sheet1.Cells(ROW_Haiten, ColIndex).Tag = TAG_Gokei
            FpSpread1_Sheet1.Cells(ROW_Kanten, ColIndex).Value = "合計"
            FpSpread1_Sheet1.Cells(ROW_Haiten, ColIndex).Value = haitenTotal
            ' Blue text for the data rows of the total column. This must come after
            ' SpreadInitialize, whose last step paints the whole sheet black.
            FpSpread1_Sheet1.Cells(FIXED_ROWS, ColIndex, FpSpread1_Sheet1.RowCount - 1, ColIndex).ForeColor = Color.Blue
            ColIndex += 1

            FpSpread1_Sheet1.Cells(ROW_Tangen, ColIndex).Tag = ichi1
            FpSpread1_Sheet1.Cells(ROW_Kanten, ColIndex).Tag = Nothing
            FpSpread1_Sheet1.Cells(ROW_Haiten, ColIndex).Tag = TAG_Totatsu
            FpSpread1_Sheet1.Cells(ROW_Kanten, ColIndex).Value = "到達率"
            FpSpread1_Sheet1.Cells(FIXED_ROWS, ColIndex, FpSpread1_Sheet1.RowCount - 1, ColIndex).ForeColor = Color.Blue
            ' Draws a border down the data rows of the unit's 到達率 column, separating one unit
            ' block from the next.
            FpSpread1.CustomCellSetLineOnly(FIXED_ROWS, _
                                   ColIndex, _
                                   FpSpread1_Sheet1.RowCount - 1, _
                                   ColIndex, _
                                   Color.Black, 1, False, False, True, False)
            ColIndex += 1

            kaijo += 1
        Next

        '学期観点データ用列(総評のようなデータ)
        Dim KantenList2 As List(Of Integer) = DBGlobal.G_TC.L_TC_TANGEN_MINI.GetAllKanten(G_Gaki, 1, G_SubjectCd, 集計区分())
        ' Term block: row 0 is blank, and rows 0 and 1 span the term viewpoints plus 総計, 到達率 and
        ' 評価; for example, four term viewpoints give a span of 7.
        FpSpread1_Sheet1.Cells(ROW_Kaisu, ColIndex).Value = String.Empty
        FpSpread1_Sheet1.Cells(ROW_Kaisu, ColIndex).ColumnSpan = KantenList2.Count + 3
        FpSpread1_Sheet1.Cells(ROW_Tangen, ColIndex).Value = "学期"
        FpSpread1_Sheet1.Cells(ROW_Tangen, ColIndex).ColumnSpan = KantenList2.Count + 3
        Dim kantenCd2 As Integer
        Dim sy_kanten2 As SY_KANTEN
        For Each kantenCd2 In KantenList2
            FpSpread1_Sheet1.Cells(ROW_Tangen, ColIndex).Tag = Nothing
            FpSpread1_Sheet1.Cells(ROW_Kanten, ColIndex).Tag = Nothing
            ' The viewpoint code itself goes into the Haiten Tag while both other Tags are
            ' Nothing, which routes this column to the term-viewpoint queries.
            FpSpread1_Sheet1.Cells(ROW_Haiten, ColIndex).Tag = kantenCd2
            sy_kanten2 = DBGlobal.G_SY.L_SY_KANTEN.FindData(G_SubjectCd, kantenCd2)
            FpSpread1_Sheet1.Cells(ROW_Kanten, ColIndex).Value = sy_kanten2.KantenNm
            ' Passes String.Empty for the unit and kantenCd2 for the viewpoint, unlike the unit
            ' block, which passes a unit code and -1.
            DBGlobal.G_TC.L_TC_KANTEN_MINI.GetHaitenTotal(C_TCN, G_Gaki, 1, G_SubjectCd, String.Empty, kantenCd2, haitenTotal, totatsuTotal)
            FpSpread1_Sheet1.Cells(ROW_Haiten, ColIndex).Value = gfncEmptyCnvInt(haitenTotal)
            ColIndex += 1
        Next

        '*****************************
        '学期観点合計のカラムを追加
        DBGlobal.G_TC.L_TC_KANTEN_MINI.GetHaitenTotal(C_TCN, G_Gaki, 1, G_SubjectCd, String.Empty, -1, haitenTotal, totatsuTotal)

        ' The last three columns carry only a Haiten Tag (TAG_Gokei, TAG_Totatsu, TAG_Hyoka),
        ' which sends them to the term-wide total queries.
        FpSpread1_Sheet1.Cells(ROW_Tangen, ColIndex).Tag = Nothing
        FpSpread1_Sheet1.Cells(ROW_Kanten, ColIndex).Tag = Nothing
        FpSpread1_Sheet1.Cells(ROW_Haiten, ColIndex).Tag = TAG_Gokei
        FpSpread1_Sheet1.Cells(ROW_Kanten, ColIndex).Value = "総計"
        FpSpread1_Sheet1.Cells(ROW_Haiten, ColIndex).Value = gfncEmptyCnvInt(haitenTotal)
        FpSpread1_Sheet1.Cells(FIXED_ROWS, ColIndex, FpSpread1_Sheet1.RowCount - 1, ColIndex).ForeColor = Color.Blue
        ColIndex += 1

        FpSpread1_Sheet1.Cells(ROW_Tangen, ColIndex).Tag = Nothing
        FpSpread1_Sheet1.Cells(ROW_Kanten, ColIndex).Tag = Nothing
        FpSpread1_Sheet1.Cells(ROW_Haiten, ColIndex).Tag = TAG_Totatsu
        FpSpread1_Sheet1.Cells(ROW_Kanten, ColIndex).Value = "到達率"
        FpSpread1_Sheet1.Cells(FIXED_ROWS, ColIndex, FpSpread1_Sheet1.RowCount - 1, ColIndex).ForeColor = Color.Blue
        ColIndex += 1

        '評価を追加
        FpSpread1_Sheet1.Cells(ROW_Tangen, ColIndex).Tag = Nothing
        FpSpread1_Sheet1.Cells(ROW_Kanten, ColIndex).Tag = Nothing
        FpSpread1_Sheet1.Cells(ROW_Haiten, ColIndex).Tag = TAG_Hyoka
        FpSpread1_Sheet1.Cells(ROW_Kanten, ColIndex).Value = "評価"
        FpSpread1.CustomCellSetLineOnly(FIXED_ROWS, _
                               ColIndex, _
                               FpSpread1_Sheet1.RowCount - 1, _
                               ColIndex, _
                               Color.Black, 1, False, False, True, False)
    End Sub

    ''' <summary>
    ''' Writes one row per SortList entry from the first data row down and fills its score cells
    ''' through SetJidoTokuten. It counts the returned grade into AA: index 0 for A, 1 for B, 2 for
    ''' C, and anything else is ignored. The counts go to the labels used by the print footer and
    ''' the Excel summary line.
    ''' </summary>
    Private Sub SetJidoInfo()
        Dim ketsu As String = String.Empty
        ' The first data row; the literal 5 equals FIXED_ROWS.
        Dim Row As Integer = 5
        Dim AA() As Integer = {0, 0, 0}

        For Each data As JIDO_SORT In SortList
            'データセット
            FpSpread1_Sheet1.Cells(Row, COL_MeiboNo).Value = data.MeiboNo
            FpSpread1_Sheet1.Cells(Row, COL_Name).Value = data.Name

            '自動データ補てん
            ketsu = SetJidoTokuten(data.JidoId, Row)

            'ランク集計
            Select Case ketsu
                Case "A"
                    AA(0) += 1
                Case "B"
                    AA(1) += 1
                Case "C"
                    AA(2) += 1
            End Select

            '5行ごとに罫線を描く
            If (Row - FIXED_ROWS) Mod FIXED_ROWS = FIXED_ROWS - 1 _
            OrElse Row = FpSpread1_Sheet1.RowCount - 1 Then
                ' Rows 9, 14, 19, … (every fifth student) and the last row get a bottom line
                ' across all columns; for row 9, (9 - 5) Mod 5 = 4.
                FpSpread1.CustomCellSetLineOnly(Row, 0, Row, FpSpread1_Sheet1.ColumnCount - 1, _
                                     Color.Black, 1, False, False, False, True)
            End If
            Row += 1
        Next

        'AA人数
        lblKantenNinzuA.Text = AA(0).ToString & "人"
        lblKantenNinzuB.Text = AA(1).ToString & "人"
        lblKantenNinzuC.Text = AA(2).ToString & "人"
    End Sub

    ''' <summary>
    ''' Fills ROW_Average from each column's Tags. Unit plus viewpoint gives the class average for
    ''' that pair. Unit without viewpoint gives the unit average score for 合計 and the unit rate
    ''' otherwise. No unit with TAG_Gokei or TAG_Totatsu gives the term average score or rate. Any
    ''' other Haiten Tag is taken as a term viewpoint code. For 評価 the term result is fetched but
    ''' the cell is left empty.
    ''' </summary>
    Private Sub SetClassAverage()

        Dim haiten As Integer
        Dim tangen As TC_TANGEN_MINI
        Dim kanten As TC_KANTEN_MINI

        For i As Integer = FIXED_COLS To FpSpread1_Sheet1.ColumnCount - 1
            tangen = CType(FpSpread1_Sheet1.Cells(ROW_Tangen, i).Tag, TC_TANGEN_MINI)
            kanten = CType(FpSpread1_Sheet1.Cells(ROW_Kanten, i).Tag, TC_KANTEN_MINI)
            ' A Tag of Nothing converts to 0 here, which matches none of the TAG_ values.
            haiten = CInt(FpSpread1_Sheet1.Cells(ROW_Haiten, i).Tag)
            If tangen IsNot Nothing Then
                If kanten IsNot Nothing Then
                    '単元観点の平均を設定
                    Dim result As JD_RESULT = C_CL.L_JD_TOKUTEN_MINI.TangenKantenClassAverage(G_Gaki, 1, G_SubjectCd, tangen.TangenCd, kanten.KantenCd)
                    SetCellValue(ROW_Average, i, result.TokutenAvg)
                Else
                    '単元の平均を設定
                    Dim result As JD_RESULT = C_CL.L_JD_TOKUTEN_MINI.TangenClassAverage(G_Gaki, 1, G_SubjectCd, tangen.TangenCd)
                    ' Only TAG_Gokei shows the average score; the unit's 到達率 column, tagged
                    ' TAG_Totatsu, shows the rate.
                    If haiten = TAG_Gokei Then
                        SetCellValue(ROW_Average, i, result.TokutenAvg)
                    Else
                        SetCellValue(ROW_Average, i, result.TotatuRitu)
                    End If
                End If
            Else
                If haiten = TAG_Gokei _
                OrElse haiten = TAG_Totatsu _
                OrElse haiten = TAG_Hyoka Then
                    Dim result As JD_RESULT = C_CL.L_JD_TOKUTEN_MINI.GakiClassAverage(G_Gaki, 1, G_SubjectCd)
                    Select Case haiten
                        Case TAG_Gokei
                            SetCellValue(ROW_Average, i, result.TokutenAvg)
                        Case TAG_Totatsu
                            SetCellValue(ROW_Average, i, result.TotatuRitu)
                    End Select
                Else
                    Dim result As JD_RESULT = C_CL.L_JD_TOKUTEN_MINI.GakiKantenClassAverage(G_Gaki, 1, G_SubjectCd, haiten)
                    SetCellValue(ROW_Average, i, result.TokutenAvg)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Fills one student's row using the same Tag routing as SetClassAverage. It returns the term
    ''' grade written into the 評価 column, or String.Empty if the row has no score columns. Viewpoint
    ''' cells show 欠 when Ketsu is 1, otherwise the score or evaluation depending on rdbDisp1. Total
    ''' and rate cells always show numbers in blue.
    ''' </summary>
    Private Function SetJidoTokuten(ByVal prmJidoId As String, ByVal intRow As Integer) As String

        Dim ReturnVal As String
        Dim haiten As Integer
        Dim tangen As TC_TANGEN_MINI
        Dim kanten As TC_KANTEN_MINI

        ReturnVal = String.Empty

        For i As Integer = FIXED_COLS To FpSpread1_Sheet1.ColumnCount - 1

            tangen = CType(FpSpread1_Sheet1.Cells(ROW_Tangen, i).Tag, TC_TANGEN_MINI)
            kanten = CType(FpSpread1_Sheet1.Cells(ROW_Kanten, i).Tag, TC_KANTEN_MINI)
            haiten = CInt(FpSpread1_Sheet1.Cells(ROW_Haiten, i).Tag)

            If tangen IsNot Nothing Then
                If kanten IsNot Nothing Then
                    Dim result As JD_RESULT = C_CL.L_JD_TOKUTEN_MINI.JidoTokuten(G_Gaki, prmJidoId, 1, G_SubjectCd, tangen.TangenCd, kanten.KantenCd)
                    If result.Ketsu <> 1 Then
                        ' A score of -1 leaves the cell blank; the term-viewpoint branch below has
                        ' no such check.
                        If result.Tokuten <> -1 Then
                            If rdbDisp1.Checked Then
                                SetCellValue(intRow, i, result.Tokuten)
                            Else
                                SetCellValue(intRow, i, result.Hyoka)
                            End If
                        Else
                            SetCellValue(intRow, i, String.Empty)
                        End If
                    Else
                        SetCellValue(intRow, i, TEXT_欠席)
                    End If
                Else
                    Dim result As JD_RESULT = C_CL.L_JD_TOKUTEN_MINI.GetTangenTotal(prmJidoId, G_Gaki, 1, G_SubjectCd, tangen.TangenCd)
                    If haiten = TAG_Gokei Then
                        SetCellValue(intRow, i, result.Tokuten)
                    Else
                        SetCellValue(intRow, i, result.TotatuRitu)
                    End If
                    ' Overrides the colour SetCellValue just chose, so unit totals and rates stay
                    ' blue.
                    FpSpread1_Sheet1.Cells(intRow, i).ForeColor = Color.Blue
                End If
            Else
                If haiten = TAG_Gokei OrElse haiten = TAG_Totatsu OrElse haiten = TAG_Hyoka Then
                    Dim result As JD_RESULT = C_CL.L_JD_TOKUTEN_MINI.GetGakiTotal(prmJidoId, G_Gaki, 1, G_SubjectCd)
                    Select Case haiten
                        Case TAG_Gokei
                            SetCellValue(intRow, i, result.Tokuten)
                        Case TAG_Totatsu
                            ' The student's rate uses BaseTotatuRitu, while the average row and
                            ' the score order use TotatuRitu.
                            SetCellValue(intRow, i, result.BaseTotatuRitu)
                        Case TAG_Hyoka
                            SetCellValue(intRow, i, result.Hyoka)
                            FpSpread1_Sheet1.Cells(intRow, i).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                            ' This grade is what SetJidoInfo counts into the A/B/C labels.
                            ReturnVal = result.Hyoka
                    End Select
                    If haiten = TAG_Gokei OrElse haiten = TAG_Totatsu Then
                        FpSpread1_Sheet1.Cells(intRow, i).ForeColor = Color.Blue
                    End If
                Else
                    Dim result As JD_RESULT = C_CL.L_JD_TOKUTEN_MINI.GetGakiKantenTotal(prmJidoId, G_Gaki, 1, G_SubjectCd, haiten)
                    If result.Ketsu <> 1 Then
                        If rdbDisp1.Checked Then
                            SetCellValue(intRow, i, result.Tokuten)
                        Else
                            SetCellValue(intRow, i, result.Hyoka)
                        End If
                    Else
                        SetCellValue(intRow, i, TEXT_欠席)
                    End If
                End If
            End If
        Next

        Return ReturnVal

    End Function

    ''' <summary>
    ''' Gives the column count SetTangenKanten will fill: 2 + the sum over units of (viewpoints + 2)
    ''' + (term viewpoints + 3). Example: units with 3 and 2 viewpoints and 4 term viewpoints give 2
    ''' + 5 + 4 + 7 = 18. A term without units returns 2, which makes the print and Excel buttons do
    ''' nothing.
    ''' </summary>
    Private Function GetColumnCount() As Integer

        Dim ColCount As Integer
        ColCount = FIXED_COLS

        'スプレッド列の表示
        Dim tangenList As List(Of TC_TANGEN_MINI) = DBGlobal.G_TC.L_TC_TANGEN_MINI.FindList(G_Nen, G_Gaki, 1, G_SubjectCd)
        If tangenList.Count = 0 Then Return ColCount
        Dim KantenList As List(Of TC_KANTEN_MINI)

        For Each ichi1 As TC_TANGEN_MINI In tangenList
            KantenList = DBGlobal.G_TC.L_TC_KANTEN_MINI.PickupKanten(G_Gaki, 1, G_SubjectCd, ichi1.TangenCd, 集計区分())
            ColCount = ColCount + (KantenList.Count + 2)
        Next

        '学期観点データ用列(総評のようなデータ)
        Dim KantenList2 As List(Of Integer) = DBGlobal.G_TC.L_TC_TANGEN_MINI.GetAllKanten(G_Gaki, 1, G_SubjectCd, 集計区分())
        ColCount = ColCount + (KantenList2.Count + 3)


        Return ColCount

    End Function

#Region "画面設定メソッド"

    ''' <summary>
    ''' Sizes the sheet to one row per student of C_CL.L_JD_BASE.LIST below the five header rows and
    ''' to GetColumnCount columns. It then sets fonts, alignment, backgrounds and borders for the
    ''' headers, student columns and data cells.
    ''' </summary>
    Private Sub SpreadInitialize()
        '初期化処理
        FpSpread1_Sheet1.RowCount = FIXED_ROWS
        ' Setting both counts to the fixed size first drops every row and column beyond the header
        ' area before they are added back, so nothing is kept from the previous subject's layout.
        FpSpread1_Sheet1.ColumnCount = FIXED_COLS

        'スプレッドサイズ設定
        FpSpread1_Sheet1.RowCount = C_CL.L_JD_BASE.LIST.Count + FIXED_ROWS
        FpSpread1_Sheet1.ColumnCount = GetColumnCount()

        'ラベル部分の設定
        If FpSpread1_Sheet1.ColumnCount > FIXED_COLS Then
            ' Score columns get a fixed width of 31. The viewpoint row is set further down to
            ' top-down text orientation.
            FpSpread1_Sheet1.Columns(FIXED_COLS, FpSpread1_Sheet1.ColumnCount - 1).Width = 31

            FpSpread1_Sheet1.Cells(ROW_Kaisu, FIXED_COLS, ROW_Haiten, FpSpread1_Sheet1.ColumnCount - 1).BackColor = ComShare.CS.clsCst.Color_強調タイトルベース
            FpSpread1_Sheet1.Cells(ROW_Average, FIXED_COLS, ROW_Average, FpSpread1_Sheet1.ColumnCount - 1).BackColor = ComShare.CS.clsCst.Color_学級平均

            '列タイトル設定
            FpSpread1.CustomCellSetText(ROW_Kaisu, FIXED_COLS, _
                               ROW_Kaisu, FpSpread1_Sheet1.ColumnCount - 1, _
                               FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                               FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                               Nothing, False, False, _
                               "ＭＳ ゴシック", 9.0!, FontStyle.Regular, _
                               System.Windows.Forms.ImeMode.Disable, True, False)
            FpSpread1.CustomCellSetText(ROW_Tangen, FIXED_COLS, _
                               ROW_Tangen, FpSpread1_Sheet1.ColumnCount - 1, _
                               FarPoint.Win.Spread.CellHorizontalAlignment.Left, _
                               FarPoint.Win.Spread.CellVerticalAlignment.Top, _
                               Nothing, False, True, _
                               "ＭＳ ゴシック", 9.0!, FontStyle.Regular, _
                               System.Windows.Forms.ImeMode.Disable, True, False)
            FpSpread1.CustomCellSetText(ROW_Kanten, FIXED_COLS, _
                               ROW_Kanten, FpSpread1_Sheet1.ColumnCount - 1, _
                               FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                               FarPoint.Win.Spread.CellVerticalAlignment.Top, _
                               FarPoint.Win.TextOrientation.TextTopDown, False, True, _
                               "ＭＳ ゴシック", 9.0!, FontStyle.Regular, _
                               System.Windows.Forms.ImeMode.Disable, True, False)
            FpSpread1.CustomCellSetText(ROW_Haiten, FIXED_COLS, _
                               ROW_Average, FpSpread1_Sheet1.ColumnCount - 1, _
                               FarPoint.Win.Spread.CellHorizontalAlignment.Right, _
                               FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                               Nothing, False, False, _
                               "ＭＳ ゴシック", 9.0!, FontStyle.Regular, _
                               System.Windows.Forms.ImeMode.Disable, True, False)

        End If

        If FpSpread1_Sheet1.RowCount > FIXED_ROWS Then
            FpSpread1.CustomCellSetText(FIXED_ROWS, 0, _
                 FpSpread1_Sheet1.RowCount - 1, 0, _
                 FarPoint.Win.Spread.CellHorizontalAlignment.Right, _
                 FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                 Nothing, False, False, _
                 "ＭＳ ゴシック", 9.0!, FontStyle.Regular, _
                 System.Windows.Forms.ImeMode.Disable, True, False)
            FpSpread1.CustomCellSetText(FIXED_ROWS, 1, _
                 FpSpread1_Sheet1.RowCount - 1, 1, _
                 FarPoint.Win.Spread.CellHorizontalAlignment.Left, _
                 FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                 Nothing, False, False, _
                 "ＭＳ ゴシック", 9.0!, FontStyle.Regular, _
                 System.Windows.Forms.ImeMode.Disable, True, False)
        End If

        'データセル
        If FpSpread1_Sheet1.RowCount > FIXED_ROWS AndAlso FpSpread1_Sheet1.ColumnCount > FIXED_COLS Then
            ' Data cells are right-aligned for scores or centred for evaluations, following
            ' rdbDisp1 at rebuild time. SetCellValue also sets alignment per cell, so a display
            ' switch without a rebuild still aligns each value.
            If rdbDisp1.Checked Then
                FpSpread1.CustomCellSetText(FIXED_ROWS, FIXED_COLS, _
                     FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1, _
                     FarPoint.Win.Spread.CellHorizontalAlignment.Right, _
                     FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                     Nothing, False, False, _
                     "ＭＳ ゴシック", 9.0!, FontStyle.Regular, _
                     System.Windows.Forms.ImeMode.Disable, True, False)
            Else
                FpSpread1.CustomCellSetText(FIXED_ROWS, FIXED_COLS, _
                     FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1, _
                     FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                     FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                     Nothing, False, False, _
                     "ＭＳ ゴシック", 9.0!, FontStyle.Regular, _
                     System.Windows.Forms.ImeMode.Disable, True, False)
            End If
            FpSpread1_Sheet1.Cells(FIXED_ROWS, FIXED_COLS, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).ForeColor = ComShare.CS.clsCst.Color_評価C

            FpSpread1.CustomCellSetLineOnly(0, _
                                   FIXED_COLS, _
                                   FIXED_ROWS - 1, _
                                   FpSpread1_Sheet1.ColumnCount - 1, _
                                   Color.Black, 1, True, True, True, True)
        End If

        If FpSpread1_Sheet1.RowCount > FIXED_ROWS Then
            FpSpread1.CustomCellSetLineOnly(FIXED_ROWS, _
                                   1, _
                                   FpSpread1_Sheet1.RowCount - 1, _
                                   1, _
                                   Color.Black, 1, False, False, True, False)
        End If

        'スプレッド全体の文字色
        FpSpread1_Sheet1.Cells(0, 0, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1).ForeColor = Color.Black

    End Sub

    ''' <summary>
    ''' Writes one cell. A String is stored as is, centred, and coloured Color_評価A for "A",
    ''' Color_評価B for "B" and Color_評価C for anything else, including 欠 and String.Empty. Any other
    ''' value must convert to Integer; it goes through gfncEmptyCnvInt, is coloured Color_評価C and is
    ''' right-aligned. Callers that want blue set ForeColor afterwards.
    ''' </summary>
    Private Sub SetCellValue( _
            ByVal intRow As Integer, _
            ByVal intCol As Integer, _
            ByVal Value As Object)

        If TypeOf (Value) Is String Then
            FpSpread1_Sheet1.Cells(intRow, intCol).Value = Value
            Select Case CType(Value, String)
                Case "A"
                    FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = ComShare.CS.clsCst.Color_評価A
                Case "B"
                    FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = ComShare.CS.clsCst.Color_評価B
                Case Else
                    FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = ComShare.CS.clsCst.Color_評価C
            End Select
            FpSpread1_Sheet1.Cells(intRow, intCol).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Else
            FpSpread1_Sheet1.Cells(intRow, intCol).Value = gfncEmptyCnvInt(CType(Value, Integer))
            FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = ComShare.CS.clsCst.Color_評価C
            FpSpread1_Sheet1.Cells(intRow, intCol).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        End If

    End Sub

#End Region
#End Region

#Region "印刷処理"

    ''' <summary>
    ''' Hands FpSpread1 to the print settings dialog. The header/footer handler is attached only for
    ''' the dialog's lifetime and detached before the Using block disposes the dialog.
    ''' </summary>
    Private Sub ProcPrint()
        Using Inst As New ComControl.ComPrintSettei
            AddHandler Inst.RequestHeaderFooterString, AddressOf ComPrintSettei_RequestHeaderFooterString

            Inst.FpSpread = FpSpread1
            Inst.FormName = Name & "_PRINT"
            Inst.Title = Me.Title & Me.SubTitle
            Inst.ShowDialog()

            RemoveHandler Inst.RequestHeaderFooterString, AddressOf ComPrintSettei_RequestHeaderFooterString

        End Using
    End Sub

#End Region

#Region "エクセル出力処理"

    ''' <summary>
    ''' Exports the sheet. It asks for a file name, fills the book through XlsCreator1 and closes it
    ''' with saving. It then reopens the file with Excel automation, where ChangeCharacterColor
    ''' gives the A and B of the summary line their own font colours.
    ''' </summary>
    Private Sub ProcExcel()
        Dim TmpFile1 As String = CStr(C_CL.D_CL_INFO.Nen) & "年" & C_CL.D_CL_INFO.Kumi & "組_"
        Dim TmpFile2 As String = EXL_TMP_FILE

        Dim lfile As String
        Dim xlks As Microsoft.Office.Interop.Excel.Application
        Dim xlbook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlsheet As Microsoft.Office.Interop.Excel.Worksheet

        Dim s2 As String
        Dim s3 As String

        Dim RowC As Integer
        Dim TmpC As Integer
        Dim TmpR As Integer

        Dim KbnsyuuCell As Integer
        Dim KbnsyuuCol As Integer

        '保存ファイル名の取得
        Dim subjnm As SY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(G_SubjectCd)

        ' The suggested name is year and class, then EXL_SAVE_FILE filled with the term text and
        ' subject name. An empty return means the dialog was cancelled.
        lfile = ExcelSaveFileDialog(Me, TmpFile2, TmpFile1 & String.Format(EXL_SAVE_FILE, cmbGaki.Text, subjnm.SubjectNm))

        If lfile = String.Empty Then Exit Sub : 'ADD 2006.11.09 ファイル名をキャンセルしたとき処理を抜ける

        'テンプレートを開く(新しい名前をつけて保存)
        XlsCreator1.OpenBook(lfile, String.Empty)
        '最終行・最終列
        KbnsyuuCell = FpSpread1_Sheet1.RowCount + 1
        ' Spread row r maps to sheet row r + 2 and spread column c to sheet column c + 1, so
        ' KbnsyuuCell is the last student's sheet row and KbnsyuuCol the last column; for example,
        ' 30 students give RowCount 35 and KbnsyuuCell 36.
        KbnsyuuCol = FpSpread1_Sheet1.ColumnCount

        'ヘッダーに組名を登録
        XlsCreator1.Cell(ExlR1C1ToA1(1, 1)).Value = subjnm.SubjectNm & "プリント・得点集計表"
        XlsCreator1.Cell(ExlR1C1ToA1(1, 12)).Value = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
        XlsCreator1.Cell(ExlR1C1ToA1(1, 20)).Value = cmbGaki.Text

        '並べ替え方法
        Dim Order As String = ""
        If rdbOrder1.Checked Then
            Order = "出席番号順"
        Else
            Order = "成績順"
        End If
        XlsCreator1.Cell(ExlR1C1ToA1(1, 27)).Value = Order

        ' With fewer than 35 columns the date goes to column 42; otherwise it goes to the last
        ' data column, right-aligned in both cases.
        If KbnsyuuCol < 35 Then
            XlsCreator1.Cell(ExlR1C1ToA1(1, 42)).Value = "出力日：" & Date.Now.ToString("yyyy/MM/dd")
            XlsCreator1.Cell(ExlR1C1ToA1(1, 42)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
        Else
            XlsCreator1.Cell(ExlR1C1ToA1(1, KbnsyuuCol)).Value = "出力日：" & Date.Now.ToString("yyyy/MM/dd")
            XlsCreator1.Cell(ExlR1C1ToA1(1, KbnsyuuCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
        End If

        '****A
        '最初の行
        RowC = 7

        ' Copies each student from spread row 5 onward to sheet row 7 onward, and spread columns 2
        ' onward to sheet column 3 onward, keeping each cell's fore colour. Only the last column
        ' (評価) is centred.
        For i As Integer = 5 To FpSpread1_Sheet1.RowCount - 1
            '基本情報（番号、氏名）
            XlsCreator1.Cell(ExlR1C1ToA1(RowC, 1)).Value = FpSpread1_Sheet1.Cells(i, 0).Value
            XlsCreator1.Cell(ExlR1C1ToA1(RowC, 2)).Value = FpSpread1_Sheet1.Cells(i, 1).Value
            TmpC = 3

            For j As Integer = 2 To FpSpread1_Sheet1.ColumnCount - 1
                TmpR = CInt(FpSpread1_Sheet1.Cells(i, j).Tag)
                XlsCreator1.Cell(ExlR1C1ToA1(RowC, TmpC)).Value = FpSpread1_Sheet1.Cells(i, j).Value
                XlsCreator1.Cell(ExlR1C1ToA1(RowC, TmpC)).Attr.FontColor = CType(ExlColorChg(FpSpread1_Sheet1.Cells(i, j).ForeColor), JalvoRia.ExcelCreator.xlColor)
                If j <> FpSpread1_Sheet1.ColumnCount - 1 Then
                    XlsCreator1.Cell(ExlR1C1ToA1(RowC, TmpC)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                Else
                    XlsCreator1.Cell(ExlR1C1ToA1(RowC, TmpC)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                End If
                ' Sheet rows 11, 16, 21, … hold every fifth student, matching the screen's
                ' five-row lines, and they get the slant-thin bottom line, as does the last
                ' student row; other rows get a continuous line. For row 11, (11 - 6) Mod 5 = 0.
                If ((RowC - 6) Mod 5) = 0 OrElse RowC = KbnsyuuCell Then
                    '5行毎の罫線 
                    XlsCreator1.Cell(ExlR1C1ToA1(RowC, 1, RowC, KbnsyuuCol)).Attr.LineBottom( _
                            JalvoRia.ExcelCreator.BorderStyle.BorderSlantThin, _
                            JalvoRia.ExcelCreator.xlColor.Gray50)
                Else
                    XlsCreator1.Cell(ExlR1C1ToA1(RowC, 1, RowC, KbnsyuuCol)).Attr.LineBottom( _
                            JalvoRia.ExcelCreator.BorderStyle.BorderCont, _
                            JalvoRia.ExcelCreator.xlColor.Gray50)
                End If

                TmpC = TmpC + 1
            Next

            RowC = RowC + 1
        Next

        '基本情報の縦罫線(番号、氏名)
        XlsCreator1.Cell(ExlR1C1ToA1(2, 2, KbnsyuuCell, 2)).Attr.LineRight( _
                         JalvoRia.ExcelCreator.BorderStyle.BorderSlantThin, _
                         JalvoRia.ExcelCreator.xlColor.Gray50)

        '2行目
        TmpC = 3

        ' Copies header rows 0 to 4 to sheet rows 2 to 6. Where row 0 spans several columns (a
        ' unit or the term block), sheet rows 2 and 3 are merged over the same width. Inner
        ' columns get continuous right lines from row 4 down, and the block's last column gets a
        ' slant-thin right line from row 2 down; a span of 5 starting at column 3 ends at TC = 7.
        For i As Integer = 2 To FpSpread1_Sheet1.ColumnCount - 1

            XlsCreator1.Cell(ExlR1C1ToA1(2, TmpC)).Value = FpSpread1_Sheet1.Cells(0, i).Value
            XlsCreator1.Cell(ExlR1C1ToA1(3, TmpC)).Value = FpSpread1_Sheet1.Cells(1, i).Value

            If FpSpread1_Sheet1.Cells(0, i).ColumnSpan > 1 Then

                Dim TC As Integer

                TC = TmpC + FpSpread1_Sheet1.Cells(0, i).ColumnSpan - 1

                XlsCreator1.Cell(ExlR1C1ToA1(2, TmpC)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                XlsCreator1.Cell(ExlR1C1ToA1(2, TmpC, 2, TC)).Attr.MergeCells = True
                XlsCreator1.Cell(ExlR1C1ToA1(3, TmpC)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                XlsCreator1.Cell(ExlR1C1ToA1(3, TmpC, 3, TC)).Attr.MergeCells = True
                For k As Integer = TmpC To TC - 1
                    XlsCreator1.Cell(ExlR1C1ToA1(4, k, KbnsyuuCell, k)).Attr.LineRight( _
                    JalvoRia.ExcelCreator.BorderStyle.BorderCont, _
                    JalvoRia.ExcelCreator.xlColor.Gray50)
                Next

                XlsCreator1.Cell(ExlR1C1ToA1(2, TC, KbnsyuuCell, TC)).Attr.LineRight( _
                    JalvoRia.ExcelCreator.BorderStyle.BorderSlantThin, _
                    JalvoRia.ExcelCreator.xlColor.Gray50)

            End If

            XlsCreator1.Cell(ExlR1C1ToA1(4, TmpC)).Value = FpSpread1_Sheet1.Cells(2, i).Value
            XlsCreator1.Cell(ExlR1C1ToA1(5, TmpC)).Value = FpSpread1_Sheet1.Cells(3, i).Value
            XlsCreator1.Cell(ExlR1C1ToA1(5, TmpC)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
            XlsCreator1.Cell(ExlR1C1ToA1(6, TmpC)).Value = FpSpread1_Sheet1.Cells(4, i).Value
            XlsCreator1.Cell(ExlR1C1ToA1(6, TmpC)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right

            TmpC = TmpC + 1
        Next

        XlsCreator1.Cell(ExlR1C1ToA1(2, 1, 2, KbnsyuuCol)).Attr.LineTop( _
                                                            JalvoRia.ExcelCreator.BorderStyle.BorderSlantThin, _
                                                            JalvoRia.ExcelCreator.xlColor.Gray50)

        XlsCreator1.Cell(ExlR1C1ToA1(2, 1, KbnsyuuCell, 1)).Attr.LineLeft( _
                                                            JalvoRia.ExcelCreator.BorderStyle.BorderSlantThin, _
                                                            JalvoRia.ExcelCreator.xlColor.Gray50)


        XlsCreator1.Cell(ExlR1C1ToA1(2, 1, 2, KbnsyuuCol)).Attr.LineBottom( _
                                                            JalvoRia.ExcelCreator.BorderStyle.BorderCont, _
                                                            JalvoRia.ExcelCreator.xlColor.Gray50)

        XlsCreator1.Cell(ExlR1C1ToA1(3, 1, 3, KbnsyuuCol)).Attr.LineBottom( _
                                                             JalvoRia.ExcelCreator.BorderStyle.BorderCont, _
                                                             JalvoRia.ExcelCreator.xlColor.Gray50)

        XlsCreator1.Cell(ExlR1C1ToA1(4, 1, 4, KbnsyuuCol)).Attr.LineBottom( _
                                                             JalvoRia.ExcelCreator.BorderStyle.BorderSlantThin, _
                                                             JalvoRia.ExcelCreator.xlColor.Gray50)

        XlsCreator1.Cell(ExlR1C1ToA1(5, 1, 5, KbnsyuuCol)).Attr.LineBottom( _
                                                             JalvoRia.ExcelCreator.BorderStyle.BorderCont, _
                                                             JalvoRia.ExcelCreator.xlColor.Gray50)

        XlsCreator1.Cell(ExlR1C1ToA1(6, 1, 6, KbnsyuuCol)).Attr.LineBottom( _
                                                             JalvoRia.ExcelCreator.BorderStyle.BorderSlantThin, _
                                                             JalvoRia.ExcelCreator.xlColor.Gray50)

        ' Builds the summary line below the last student, for example "A 12人 B 10人 C 8人". acnt1 is
        ' the position of A (1) and bcnt1 that of B: with s2 = "A 12人 " of length 6, B is
        ' character 7.
        s2 = "A " & lblKantenNinzuA.Text & " "
        s3 = "B " & lblKantenNinzuB.Text & " "
        Dim s4 As String = "C " & lblKantenNinzuC.Text

        'ADD 3行のA、Bの色を変える
        Dim acnt1 As Integer = 1
        Dim bcnt1 As Integer = s2.Length + acnt1
        ' RowC is now one past the last student row, that is, KbnsyuuCell + 1.
        XlsCreator1.Cell(ExlR1C1ToA1(RowC, 1)).Value = s2 & s3 & s4

        'ADD 2006/11/28 シート名の設定
        XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
        '出力処理の実行
        XlsCreator1.CloseBook(True)

        ' A hidden Excel instance with alerts off reopens the saved file to recolour the two
        ' letters. The book is saved, closed and quit before the COM references are released,
        ' sheet first and application last.
        xlks = New Microsoft.Office.Interop.Excel.Application
        xlks.Visible = False
        xlks.DisplayAlerts = False

        xlbook = xlks.Workbooks.Open(lfile)
        xlsheet = CType(xlbook.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)

        ChangeCharacterColor(xlsheet, ExlR1C1ToA1(RowC, 1), CInt(EU_Color_Red), acnt1)
        ChangeCharacterColor(xlsheet, ExlR1C1ToA1(RowC, 1), CInt(EU_Color_Green), bcnt1)

        xlbook.Save()
        xlbook.Close()
        xlks.Quit()

        If System.Runtime.InteropServices.Marshal.IsComObject(xlsheet) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsheet)
        If System.Runtime.InteropServices.Marshal.IsComObject(xlbook) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlbook)
        If System.Runtime.InteropServices.Marshal.IsComObject(xlks) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlks)


        ShowMessage(Me, メッセージID.エクセル出力完了)

    End Sub

    ''' <summary>
    ''' Sets the ColorIndex of the single character at 1-based position intPos in the given cell and
    ''' turns off shrink-to-fit for that cell. Range, Characters and Font are released in reverse
    ''' order of acquisition.
    ''' </summary>
    Private Sub ChangeCharacterColor(ByVal xlSheet As Microsoft.Office.Interop.Excel.Worksheet, _
    ByVal strRange As String, _
    ByVal intColor As Integer, _
    ByVal intPos As Integer)
        Dim xlRange As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim xlChars As Microsoft.Office.Interop.Excel.Characters = Nothing
        Dim xlFont As Microsoft.Office.Interop.Excel.Font = Nothing

        xlChars = Nothing
        xlFont = Nothing

        xlRange = xlSheet.Range(strRange)
        xlChars = xlRange.Characters(intPos, 1)  'intPos 文字目からの１文字が対象
        xlFont = xlChars.Font

        xlFont.ColorIndex = intColor

        'セル全体は「縮小して全体を表示する」を「しない」
        xlRange.ShrinkToFit = False

        If System.Runtime.InteropServices.Marshal.IsComObject(xlFont) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlFont)
        If System.Runtime.InteropServices.Marshal.IsComObject(xlChars) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlChars)
        If System.Runtime.InteropServices.Marshal.IsComObject(xlRange) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlRange)

    End Sub

#End Region

#Region "終了処理"

    ''' <summary>
    ''' Saves the current radio choices as this form's print defaults in one transaction and returns
    ''' True after the commit. Any exception rolls back and is rethrown, and the Finally disconnects
    ''' on both paths.
    ''' </summary>
    Private Function ProcExecute() As Boolean

        Try
            DBGlobal.G_DB.Connect()
            Try
                DBGlobal.G_DB.BeginTransaction()

                'データセット
                Dim prt As TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()

                'インサート文実行クラス
                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(prt)

                'データベースへインサート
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

#End Region

#Region "データセット"

    ''' <summary>
    ''' Starts from the stored record for this form's Name and sets teacher and title. S01 to S03
    ''' become "1" when the first radio of each pair is checked and "2" otherwise, the codes
    ''' ModuleInitialize reads back.
    ''' </summary>
    Private Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT

        Dim prt As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Name)

        prt.TeacherId = G_TeacherId
        prt.Title = Name

        'S01
        If rdbDisp1.Checked = True Then
            prt.S01 = "1"
        Else
            prt.S01 = "2"
        End If

        'S02
        If rdbOrder1.Checked = True Then
            prt.S02 = "1"
        Else
            prt.S02 = "2"
        End If

        'S03
        If rdbKanten1.Checked = True Then
            prt.S03 = "1"
        Else
            prt.S03 = "2"
        End If

        Return prt

    End Function

#End Region

#Region "補助メソッド"

    ''' <summary>
    ''' Chooses the grouping passed to PickupKanten and GetAllKanten. GetColumnCount and
    ''' SetTangenKanten call it in the same ProcSearch, so they agree on the column count.
    ''' </summary>
    Private Function 集計区分() As Enum集計単位
        If rdbKanten1.Checked Then
            Return Enum集計単位.観点単位集計
        Else
            Return Enum集計単位.技能単位集計
        End If
    End Function

#End Region

#End Region

End Class
