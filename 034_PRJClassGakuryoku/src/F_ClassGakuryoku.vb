' Shows, prints and exports per-class achievement results for the selected school year, grade,
' term and subject. ProcSearch walks each class, splits its unit list into groups of eight and
' fills one ten-row grid block per group, laid out by SpreadSet, with unit attainment rates on the
' left and viewpoint ratings on the right, each beside the grade-wide figure. GetPrintDataSet
' flattens the same data into one DataTable row per eight-unit group. ProcPrint passes that table
' to a report, and ProcExcel passes it to MakeExcelFile, which fills a workbook template. Years
' before 2020 use a different report, template and grid layout with a chart column, and
' DeleteChart trims the template's unused rows and charts after the workbook is written.
Imports System.Data.SqlClient
Imports System.Math
Imports ComClass
Imports ComControl
Imports ComDB
Imports ComReport
Imports ComShare
Imports ComShare.CS
Imports ComShare.DT
Imports ComShare.GL
Imports ComShare.MS
Imports ComSys
Imports ComSpread
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports ComZenkou
Imports ComChart

''' <summary>
''' Overrides the base form's hooks for year and grade changes, the print and Excel buttons, startup
''' and searching.
''' </summary>
Public Class F_ClassGakuryoku
    Inherits ComHimaFormB
    Private Structure NENDO_NEN
        Public Nendo As Integer
        Public Nen As Integer
    End Structure

    ''' <summary>
    ''' Grid column indexes. COL_TotatsuGakunen2 (10) is also used in SpreadSet as the number of
    ''' rows per block and as the row span of the class and chart cells, so changing it changes the
    ''' block height too.
    ''' </summary>
    Private Const COL_Class As Integer = 1
    Private Const COL_Tangen As Integer = 2
    Private Const COL_TotatsuClass1 As Integer = 3
    Private Const COL_TotatsuGakunen1 As Integer = 4
    Private Const COL_TotatsuTangen As Integer = 5
    Private Const COL_Chart As Integer = 6
    Private Const COL_Kanten As Integer = 7
    Private Const COL_Hyoka As Integer = 8
    Private Const COL_TotatsuClass2 As Integer = 9
    Private Const COL_TotatsuGakunen2 As Integer = 10
    ''' <summary>
    ''' Header rows kept at the top of the grid. ProcSearch truncates to this count before
    ''' rebuilding, and SpreadSet treats a row count above 3 as meaning a block already exists.
    ''' </summary>
    Private Const FIXED_ROWS As Integer = 3

    ''' <summary>
    ''' Workbook template used before 2020; ProcExcel switches to EXL_TMP_FILE2 from 2020 onward.
    ''' </summary>
    Private ReadOnly EXL_TMP_FILE1 As String = "クラス別学力シートExcel.xlsx"
    Private ReadOnly EXL_TMP_FILE2 As String = "クラス別学力シート2020.xlsx"
    ''' <summary>
    ''' Suggested save name; {0}, {1} and {2} are filled with the displayed year, grade and term
    ''' texts.
    ''' </summary>
    Private ReadOnly EXL_SAVE_FILE As String = "クラス成績分析シート・{0}{1}【{2}】.xlsx"

    ''' <summary>
    ''' Chart builder created in ModuleInitialize and used by ProcSearch only for years before 2020,
    ''' producing one image per grid block.
    ''' </summary>
    Private ZenkoChart As ZenkoClassChart = Nothing

    ''' <summary>
    ''' Resets the term to the first one whenever the year changes. Also sets the 外国語表示 flag from
    ''' the year: off before 2020, on from 2020.
    ''' </summary>
    Protected Overrides Sub OnPostNendoChanged()
        G_Gaki = 1
        cmbGaki.SelectedValue = G_Gaki

        '2020年度より前は外国語非表示
        If cmbNendo.SelectedValue < 2020 Then
            外国語表示 = False
        Else
            外国語表示 = True
        End If

    End Sub

    ''' <summary>
    ''' Resets the term to the first one whenever the grade changes, keeping G_Gaki and the term
    ''' combo box in step.
    ''' </summary>
    Protected Overrides Sub OnPostNenChanged()
        G_Gaki = 1
        cmbGaki.SelectedValue = G_Gaki

    End Sub

    Protected Overrides Sub OnPrintButton()
        ProcPrint()
    End Sub

    Protected Overrides Sub OnExcelButton()
        ProcExcel()
    End Sub

    Protected Overrides Sub ModuleInitialize()
        FpSpread2.FocusRenderer = New DefaultFocusIndicatorRenderer(1)
        '============================
        'チャート作成クラスの初期化
        ZenkoChart = New ComChart.ZenkoClassChart
        ' Hands the chart the same school master and class viewpoint list that ProcPrint hands to
        ' the reports.
        ZenkoChart.C_SY = DBGlobal.G_SY
        ZenkoChart.L_ZN_CLASS_KANTEN = C_ZN.L_ZN_CLASS_KANTEN
        ZenkoChart.TitleColor = Color.Black
        ZenkoChart.TitleFontSize = 8.0!
        ZenkoChart.Padding = New Padding(6, 30, 6, 6)

        '----初期表示------------------------------------------------------------
        G_Gaki = 1
        cmbGaki.SelectedValue = G_Gaki
        ' Legend line colours for the class and grade series of the pre-2020 chart; SpreadSet
        ' hides these legend items from 2020.
        lineClass.BackColor = clsCst.Color_チャート_オレンジ
        lineNen.BackColor = clsCst.Color_チャート_エメラルド

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch: it truncates the grid to the header rows, then adds one
    ''' block per group of up to eight units for each class of the selected year and grade. A class
    ''' with no units for the term and subject gets no block. Example: a class with 11 units gets
    ''' two blocks; the first holds units 1-8, and the second holds units 9-11 with its remaining
    ''' unit rows left empty.
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)

        'SpreadのRowCountをデフォルトに戻す。
        FpSpread2_Sheet1.RowCount = FIXED_ROWS

        ' The selected term item supplies the term code used in every lookup below.
        Dim cGaki As SY_GAKI = cmbGaki.SelectedItem
        Dim cTangen As ZN_CLASS_TANGEN
        Dim LstTangen As List(Of ZN_CLASS_TANGEN)
        Dim RowCount As Integer

        For Each rec As ZN_CLASS In C_ZN.L_ZN_CLASS.FindList(cmbNendo.SelectedValue, cmbNen.SelectedValue)
            LstTangen = C_ZN.L_ZN_CLASS_TANGEN.FindList(cmbNendo.SelectedValue, cmbNen.SelectedValue, rec.Kumi, cGaki.Gaki, G_SubjectCd)
            If LstTangen.Count = 0 Then Continue For
            ' A steps 0, 8, 16 and so on, so each pass handles one eight-unit group.
            For A = 0 To LstTangen.Count - 1 Step 8
                ' SpreadSet adds and formats a fresh ten-row block and returns its first row.
                ' Block rows 0-7 hold units and row 8 holds the term average.
                RowCount = SpreadSet()
                Dim intRow As Integer = RowCount
                ' Math.Min stops at the last unit, so a final short group fills only its first
                ' rows.
                For i = A To Math.Min(A + 7, LstTangen.Count - 1)
                    FpSpread2_Sheet1.Cells(intRow, COL_Class).Value = (rec.Kumi & "組")
                    FpSpread2_Sheet1.Cells(intRow, COL_Tangen).Value = LstTangen(i).TangenNm
                    FpSpread2_Sheet1.Cells(intRow, COL_TotatsuClass1).Value = gfncEmptyCnvInt(ToRoundDown(Convert.ToDouble(LstTangen(i).Totatsu), 0))

                    ' The grade-wide figure for the same unit code is fetched with the \学年\ key in
                    ' place of the class, so each row shows class and grade side by side.
                    cTangen = C_ZN.L_ZN_CLASS_TANGEN.FindData(cmbNendo.SelectedValue, cmbNen.SelectedValue, "\学年\", cGaki.Gaki, G_SubjectCd, LstTangen(i).TangenCd)
                    FpSpread2_Sheet1.Cells(intRow, COL_TotatsuGakunen1).Value = gfncEmptyCnvInt(ToRoundDown(Convert.ToDouble(cTangen.Totatsu), 0))
                    ' The bar-graph column, prepared by CustomCellSetGraph in SpreadSet, shows the
                    ' same value as the class rate.
                    FpSpread2_Sheet1.Cells(intRow, COL_TotatsuTangen).Value = FpSpread2_Sheet1.Cells(intRow, COL_TotatsuClass1).Value

                    intRow += 1
                Next

                '(学期平均)
                cTangen = C_ZN.L_ZN_CLASS_TANGEN.FindData(cmbNendo.SelectedValue, cmbNen.SelectedValue, rec.Kumi, cGaki.Gaki, G_SubjectCd, "9999999999")
                ' Unit code 9999999999 selects the term-average record. The class value and then
                ' the grade value go on block row 8, which SpreadSet spans over rows 8 and 9.
                FpSpread2_Sheet1.Cells(RowCount + 8, COL_Tangen).Value = "学期平均"
                FpSpread2_Sheet1.Cells(RowCount + 8, COL_TotatsuClass1).Value = gfncEmptyCnvInt(ToRoundDown(Convert.ToDouble(cTangen.Totatsu), 0))
                cTangen = C_ZN.L_ZN_CLASS_TANGEN.FindData(cmbNendo.SelectedValue, cmbNen.SelectedValue, "\学年\", cGaki.Gaki, G_SubjectCd, "9999999999")
                FpSpread2_Sheet1.Cells(RowCount + 8, COL_TotatsuGakunen1).Value = gfncEmptyCnvInt(ToRoundDown(Convert.ToDouble(cTangen.Totatsu), 0))

                ' Only years before 2020 have a visible chart column. The image is sized to that
                ' column's width and ten rows' height, and placed in the block's first row, whose
                ' chart cell spans the whole block.
                If cmbNendo.SelectedValue < 2020 Then
                    'チャート作成
                    ZenkoChart.Size = New Size(CType(FpSpread2_Sheet1.Columns(COL_Chart).Width, Integer), CType(FpSpread2_Sheet1.Rows(RowCount).Height * 10, Integer))
                    '2016.6.26 年度でPCかタブレットかを分けてレイアウトを変えないと行数が足りないので修正
                    FpSpread2_Sheet1.Cells(RowCount, COL_Chart).Value = ZenkoChart.CreateImage(cmbNendo.SelectedValue, cmbNen.SelectedValue, rec.Kumi, cGaki.Gaki, G_SubjectCd)
                End If


                '総合の設定
                Dim LstKantenCd As List(Of SY_KANTEN)
                '2020年以降は基本的に小と中のみ使用
                If cmbNendo.SelectedValue >= 2020 Then
                    ' From 2020 the viewpoint list comes from GetKantenList; earlier years use
                    ' FindOldKanten.
                    LstKantenCd = DBGlobal.G_SY.L_SY_KANTEN.GetKantenList(G_SubjectCd, True, True, False)
                Else
                    LstKantenCd = DBGlobal.G_SY.L_SY_KANTEN.FindOldKanten(G_SubjectCd)
                End If

                ' A synthetic overall entry with code 99 is put at the front of the list before
                ' the skip rules below run.
                Dim wkSyKanten As New SY_KANTEN
                wkSyKanten.KantenNm = "総合"
                wkSyKanten.KantenCd = 99
                LstKantenCd.Insert(0, wkSyKanten)

                Dim iRow As Integer
                iRow = RowCount
                Dim cKanten As ComClass.JD_RESULT
                ' Each viewpoint uses two block rows, starting at the block's first row; SpreadSet
                ' prepared five such two-row slots.
                For Each rc2 As SY_KANTEN In LstKantenCd
                    ' Entries whose PKantenCd and CKantenCd are both 0 are skipped and take no
                    ' slot.
                    If rc2.PKantenCd = 0 AndAlso rc2.CKantenCd = 0 Then
                        Continue For
                    End If

                    ' For the foreign-language subject, viewpoints with CKantenCd 5 or 6 are also
                    ' skipped. GetPrintDataSet and MakeExcelFile apply the same two skip rules.
                    If G_SubjectCd.ToString = clsCst.教科コード.外国語.ToID() _
                       AndAlso (rc2.CKantenCd = 5 OrElse rc2.CKantenCd = 6) Then
                        Continue For
                    End If

                    '観点
                    FpSpread2_Sheet1.Cells(iRow, COL_Kanten).Value = rc2.KantenNm

                    '▼当該クラス
                    '評価
                    cKanten = C_ZN.L_ZN_CLASS_KANTEN.GetHyoka(cmbNendo.SelectedValue, cmbNen.SelectedValue, rec.Kumi, _
                                                                    cGaki.Gaki, G_SubjectCd, rc2.KantenCd)
                    ' GetHyoka returns the rating letter and the attainment rate for this class
                    ' and viewpoint code.
                    FpSpread2_Sheet1.Cells(iRow, COL_Hyoka).Value = cKanten.Hyoka
                    FpSpread2_Sheet1.Cells(iRow, COL_TotatsuClass2).Value = gfncEmptyCnvInt(cKanten.TotatuRitu)

                    ' Rating A is shown red, B green and anything else black; MakeExcelFile
                    ' colours the exported rating the same way.
                    Select Case cKanten.Hyoka
                        Case "A"
                            FpSpread2_Sheet1.Cells(iRow, COL_Hyoka).ForeColor = System.Drawing.Color.Red
                        Case "B"
                            FpSpread2_Sheet1.Cells(iRow, COL_Hyoka).ForeColor = System.Drawing.Color.Green
                        Case Else
                            FpSpread2_Sheet1.Cells(iRow, COL_Hyoka).ForeColor = System.Drawing.Color.Black
                    End Select

                    '▲学年
                    cKanten = C_ZN.L_ZN_CLASS_KANTEN.GetHyoka(cmbNendo.SelectedValue, cmbNen.SelectedValue, "\学年\", _
                                                                    cGaki.Gaki, G_SubjectCd, rc2.KantenCd)
                    ' Grade-wide rate for the same viewpoint, fetched with the \学年\ key.
                    FpSpread2_Sheet1.Cells(iRow, COL_TotatsuGakunen2).Value = gfncEmptyCnvInt(cKanten.TotatuRitu)

                    iRow += 2
                Next

            Next
        Next


    End Sub
    ''' <summary>
    ''' Appends one display block and returns its first row. Before every block except the first it
    ''' inserts a spacer row of height 42. It then re-applies the year-dependent column layout,
    ''' inserts ten rows, formats them and clears their values. Example: on the first call RowCount
    ''' is 3, so the block is rows 3-12 and 3 is returned. On the next call RowCount is 13, so row
    ''' 13 becomes the spacer, rows 14-23 the block, and 14 is returned.
    ''' </summary>
    Private Function SpreadSet() As Integer
        SpreadSet = FpSpread2_Sheet1.RowCount

        '学年が変わる場合には一行空ける
        If SpreadSet > 3 Then
            FpSpread2_Sheet1.Rows.Add(SpreadSet, 1)
            FpSpread2_Sheet1.Rows(SpreadSet).Height = 42
            FpSpread2_Sheet1.Cells(SpreadSet, 0, SpreadSet, FpSpread2_Sheet1.ColumnCount - 1).BackColor = System.Drawing.Color.Transparent
            FpSpread2_Sheet1.Cells(SpreadSet, 0, SpreadSet, FpSpread2_Sheet1.ColumnCount - 1).Border = New FarPoint.Win.LineBorder(Color.FromArgb(&HFA, &HFA, &HF0), 1, True, False, True, False)
            ' The spacer cannot take focus, so keyboard navigation passes over it.
            FpSpread2_Sheet1.Cells(SpreadSet, 0, SpreadSet, FpSpread2_Sheet1.ColumnCount - 1).CanFocus = False
            SpreadSet += 1
        End If

        '2020
        If cmbNendo.SelectedValue >= 2020 Then
            FpSpread2_Sheet1.Columns(6).Visible = False
            FpSpread2_Sheet1.Columns(2).Width = 237
            FpSpread2_Sheet1.Columns(5).Width = 265
            FpSpread2_Sheet1.Columns(7).Width = 132
            Label39.Visible = False
            lineClass.Visible = False
            Label38.Visible = False
            lineNen.Visible = False
            lblAvg.Visible = False
        Else
            FpSpread2_Sheet1.Columns(6).Visible = True
            FpSpread2_Sheet1.Columns(2).Width = 195
            FpSpread2_Sheet1.Columns(5).Width = 200
            FpSpread2_Sheet1.Columns(7).Width = 67
            Label39.Visible = True
            lineClass.Visible = True
            Label38.Visible = True
            lineNen.Visible = True
            lblAvg.Visible = True
        End If

        '学科の行を追加
        FpSpread2_Sheet1.Rows.Add(SpreadSet, COL_TotatsuGakunen2)

        '行の高さ設定
        For i As Integer = SpreadSet To SpreadSet + 9
            FpSpread2_Sheet1.Rows(i).Height = 21
        Next

        '罫線
        FpSpread2.CustomCellSetLineOnly(SpreadSet, COL_Class, SpreadSet + 9, COL_TotatsuGakunen2, _
                                           Color.FromKnownColor(KnownColor.WindowFrame), 1, True, True, True, True)
        FpSpread2.CustomCellSetText(SpreadSet, COL_Class, SpreadSet + 9, COL_Class, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, _
                                           FarPoint.Win.TextOrientation.Horizontal, False, True, _
                                           "ＭＳ ゴシック", 10, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, _
                                           False)
        ' The class-name cell spans all ten rows of the block.
        FpSpread2_Sheet1.Cells(SpreadSet, COL_Class).RowSpan = COL_TotatsuGakunen2
        ' Unit names use rows 0-7 and the term-average label uses row 8, matching where ProcSearch
        ' writes them.
        FpSpread2.CustomCellSetText(SpreadSet, COL_Tangen, SpreadSet + 7, COL_Tangen, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, _
                                           FarPoint.Win.TextOrientation.Horizontal, False, True, _
                                           "ＭＳ ゴシック", 9, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, _
                                           False)
        FpSpread2.CustomCellSetText(SpreadSet + 8, COL_Tangen, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, _
                                           FarPoint.Win.TextOrientation.Horizontal, False, True, _
                                           "ＭＳ ゴシック", 9, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, _
                                           False)

        FpSpread2.CustomCellSetText(SpreadSet, COL_TotatsuClass1, SpreadSet + 9, COL_TotatsuGakunen1, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, _
                                           FarPoint.Win.TextOrientation.Horizontal, False, True, _
                                           "ＭＳ ゴシック", 9, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, _
                                           False)
        ' Prepares the bar cells of COL_TotatsuTangen, which ProcSearch fills with the class rate.
        FpSpread2.CustomCellSetGraph(SpreadSet, COL_TotatsuTangen, SpreadSet + 9, COL_TotatsuTangen)

        'チャート
        Dim cellType As FarPoint.Win.Spread.CellType.ImageCellType = New FarPoint.Win.Spread.CellType.ImageCellType
        ' Image cell that receives the chart bitmap from ProcSearch; it is locked, kept out of the
        ' tab order and spans the block.
        FpSpread2_Sheet1.Cells(SpreadSet, COL_Chart).CellType = cellType

        FpSpread2_Sheet1.Cells(SpreadSet, COL_Chart).Locked = True
        FpSpread2_Sheet1.Cells(SpreadSet, COL_Chart).TabStop = False
        FpSpread2_Sheet1.Cells(SpreadSet, COL_Chart).RowSpan = COL_TotatsuGakunen2

        ' Five passes, at offsets 0, 2, 4, 6 and 8, each build one viewpoint slot whose name,
        ' rating and two rate cells span two rows.
        For i As Integer = SpreadSet To SpreadSet + 9 Step 2

            FpSpread2.CustomCellSetText(i, COL_Kanten, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, _
                                               FarPoint.Win.TextOrientation.Horizontal, False, True, _
                                               "ＭＳ ゴシック", 9, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, _
                                               False)
            FpSpread2_Sheet1.Cells(i, COL_Kanten).RowSpan = 2

            FpSpread2.CustomCellSetText(i, COL_Hyoka, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, _
                                               FarPoint.Win.TextOrientation.Horizontal, False, True, _
                                               "ＭＳ ゴシック", 9, FontStyle.Bold, System.Windows.Forms.ImeMode.Disable, True, _
                                               False)
            FpSpread2_Sheet1.Cells(i, COL_Hyoka).RowSpan = 2

            FpSpread2.CustomCellSetText(i, COL_TotatsuClass2, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, _
                                               FarPoint.Win.TextOrientation.Horizontal, False, True, _
                                               "ＭＳ ゴシック", 9, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, _
                                               False)
            FpSpread2_Sheet1.Cells(i, COL_TotatsuClass2).RowSpan = 2


            FpSpread2.CustomCellSetText(i, COL_TotatsuGakunen2, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, _
                                               FarPoint.Win.TextOrientation.Horizontal, False, True, _
                                               "ＭＳ ゴシック", 9, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, _
                                               False)
            FpSpread2_Sheet1.Cells(i, COL_TotatsuGakunen2).RowSpan = 2
        Next

        ' On row 8 the unit-side columns span two rows, so the term average fills the last two
        ' rows of the block.
        For i = COL_Tangen To COL_TotatsuTangen
            FpSpread2_Sheet1.Cells(SpreadSet + 8, i).RowSpan = 2
        Next

        '行の値をクリア
        FpSpread2_Sheet1.Cells(SpreadSet, COL_Class, SpreadSet + 9, FpSpread2_Sheet1.ColumnCount - 1).Value = String.Empty

        Return SpreadSet
    End Function


    ''' <summary>
    ''' Builds the print data and, if there is any, shows it in a modal ComViewer. The selected year
    ''' picks the 2020-onward report or the older one. Both reports receive the same school master,
    ''' class viewpoint list, year, grade, term, subject and DataTable.
    ''' </summary>
    Private Sub ProcPrint()

        '帳票データセット取得
        Using dt As DataTable = GetPrintDataSet()

            'データが無い場合は終了
            If dt.Rows.Count = 0 Then
                ' Nothing is shown when no class has units for the selected term and subject.
                Exit Sub
            End If

            Dim cSyGaki As SY_GAKI = cmbGaki.SelectedItem
            If cmbNendo.SelectedValue >= 2020 Then
                Using rp As New R_ClassGakuryoku2020
                    '学校マスタ設定
                    rp.C_SY = DBGlobal.G_SY
                    rp.L_ZN_CLASS_KANTEN = C_ZN.L_ZN_CLASS_KANTEN
                    rp.Nendo = cmbNendo.SelectedValue
                    rp.Nen = cmbNen.SelectedValue
                    rp.Gaki = cSyGaki.Gaki
                    rp.SubjectCd = G_SubjectCd
                    rp.DataSource = dt

                    Using prv As New ComViewer
                        prv.Title = Me.Title & Me.SubTitle
                        prv.Report = rp
                        prv.ShowDialog()
                    End Using
                End Using
                ' Returns so that the older report below is not shown as well.
                Return

            End If

            '学校マスタ設定
            Using rp As New R_ClassGakuryoku
                rp.C_SY = DBGlobal.G_SY
                rp.L_ZN_CLASS_KANTEN = C_ZN.L_ZN_CLASS_KANTEN
                rp.Nendo = cmbNendo.SelectedValue
                rp.Nen = cmbNen.SelectedValue
                rp.Gaki = cSyGaki.Gaki
                rp.SubjectCd = G_SubjectCd
                rp.DataSource = dt

                Using prv As New ComViewer
                    prv.Title = Me.Title & Me.SubTitle
                    prv.Report = rp
                    prv.ShowDialog()
                End Using
            End Using

            Return

        End Using
    End Sub

    '-----------------------------------------------------------------
    ' データセット取得
    '-----------------------------------------------------------------
    Private Function GetPrintDataSet() As DataTable

        ' Builds one DataRow per class and eight-unit group. Each row has columns for up to eight
        ' units, the overall figures, and one column set per viewpoint, mirroring a grid block in
        ' ProcSearch.
        Dim LstTangen As List(Of ZN_CLASS_TANGEN)
        Dim cTangen As ZN_CLASS_TANGEN

        '2020年以降は小と中のみ
        Dim LstKantenCd As List(Of SY_KANTEN)
        If cmbNendo.SelectedValue >= 2020 Then
            LstKantenCd = DBGlobal.G_SY.L_SY_KANTEN.GetKantenList(G_SubjectCd, True, True, False)
        Else
            LstKantenCd = DBGlobal.G_SY.L_SY_KANTEN.FindOldKanten(G_SubjectCd)
        End If

        '総合の追加 2011/10/10
        Dim LstKantenCdC As New List(Of Integer)
        ' Code 99 is always the first viewpoint and is named 総合 below. The remaining codes follow
        ' in list order after the same skips as ProcSearch.
        LstKantenCdC.Add(99)
        For Each rc2 In LstKantenCd
            If rc2.PKantenCd = 0 AndAlso rc2.CKantenCd = 0 Then
                Continue For
            End If
            '２０付 外国語：観点情報に[評価][実施状況]を加える
            If G_SubjectCd.ToString = clsCst.教科コード.外国語.ToID() _
               AndAlso (rc2.CKantenCd = 5 OrElse rc2.CKantenCd = 6) Then
                Continue For
            End If
            LstKantenCdC.Add(rc2.KantenCd)
        Next


        ' All columns are strings; unit columns past the end of a short group are never assigned.
        Dim dt As New DataTable

        'カラムの作成
        '1行キー情報
        dt.Columns.Add("strTitle", Type.GetType("System.String"))
        dt.Columns.Add("strSubject", Type.GetType("System.String"))
        dt.Columns.Add("strKumi", Type.GetType("System.String"))
        dt.Columns.Add("Kumi", Type.GetType("System.String"))
        '全体 クラス、 学年
        dt.Columns.Add("intTangen", Type.GetType("System.String"))
        dt.Columns.Add("intGakunenTangen", Type.GetType("System.String"))
        '単元設定
        For i = 1 To 8
            dt.Columns.Add("strTangen" & i.ToString, Type.GetType("System.String"))
            dt.Columns.Add("intTangen" & i.ToString, Type.GetType("System.String"))
            dt.Columns.Add("intGakunenTangen" & i.ToString, Type.GetType("System.String"))
        Next
        '観点設定
        Dim inti As Integer = 1
        ' Viewpoint columns are numbered from 1 in LstKantenCdC order, so strKanten1 always holds
        ' the overall entry.
        For Each si In LstKantenCdC
            dt.Columns.Add("strKanten" & inti.ToString, Type.GetType("System.String"))
            dt.Columns.Add("strKantenH" & inti.ToString, Type.GetType("System.String"))
            dt.Columns.Add("intKanten" & inti.ToString, Type.GetType("System.String"))
            dt.Columns.Add("intGakunenKanten" & inti.ToString, Type.GetType("System.String"))
            inti += 1
        Next

        '学期
        Dim cgsSGaki As SY_GAKI = cmbGaki.SelectedItem
        '学年・教科
        Dim syhSubject As SY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(G_SubjectCd)

        ' Classes and groups are walked exactly as in ProcSearch, so each DataRow corresponds to
        ' one grid block.
        For Each rec As ZN_CLASS In C_ZN.L_ZN_CLASS.FindList(cmbNendo.SelectedValue, cmbNen.SelectedValue)

            LstTangen = C_ZN.L_ZN_CLASS_TANGEN.FindList(cmbNendo.SelectedValue, cmbNen.SelectedValue, rec.Kumi, cgsSGaki.Gaki, G_SubjectCd)

            If LstTangen.Count = 0 Then Continue For

            For A = 0 To LstTangen.Count - 1 Step 8

                Dim rw As DataRow = dt.NewRow

                'テーマ行
                For i = 1 To 8
                    Dim ti As Integer
                    ti = (A + i) - 1
                    If ti > LstTangen.Count - 1 Then
                        Exit For
                    Else
                        ' Header fields are rewritten for each unit. A group always has at least
                        ' one unit, so they are always set.
                        rw!strTitle = cmbNendo.Text & "　" & cmbNen.Text & "　" & cgsSGaki.NmGaki
                        rw("strSubject") = "【" & syhSubject.SubjectNm & "】"
                        rw("strKumi") = rec.Kumi & "組"
                        rw("Kumi") = rec.Kumi

                        'クラス
                        rw("strTangen" & i.ToString) = LstTangen(ti).TangenNm
                        rw("intTangen" & i.ToString) = gfncEmptyCnvInt(ToRoundDown(Convert.ToDouble(LstTangen(ti).Totatsu), 0))
                        '学年
                        cTangen = C_ZN.L_ZN_CLASS_TANGEN.FindData(cmbNendo.SelectedValue, cmbNen.SelectedValue, "\学年\", cgsSGaki.Gaki, G_SubjectCd, LstTangen(ti).TangenCd)
                        rw("intGakunenTangen" & i.ToString) = gfncEmptyCnvInt(ToRoundDown(Convert.ToDouble(cTangen.Totatsu), 0))

                    End If
                Next
                '全体
                cTangen = C_ZN.L_ZN_CLASS_TANGEN.FindData(cmbNendo.SelectedValue, cmbNen.SelectedValue, rec.Kumi, cgsSGaki.Gaki, G_SubjectCd, "9999999999")
                ' Term average (unit code 9999999999), first for the class and then for the whole
                ' grade.
                rw("intTangen") = gfncEmptyCnvInt(ToRoundDown(Convert.ToDouble(cTangen.Totatsu), 0))

                '学年
                cTangen = C_ZN.L_ZN_CLASS_TANGEN.FindData(cmbNendo.SelectedValue, cmbNen.SelectedValue, "\学年\", cgsSGaki.Gaki, G_SubjectCd, "9999999999")
                rw!intGakunenTangen = gfncEmptyCnvInt(ToRoundDown(Convert.ToDouble(cTangen.Totatsu), 0))

                '観点
                Dim cKanten As ComClass.JD_RESULT
                Dim R As SY_KANTEN
                Dim bcnt As Integer = 1
                For Each si As Integer In LstKantenCdC
                    '観点(名称)
                    If si = 99 Then
                        rw("strKanten" & bcnt.ToString) = "総合"
                    Else
                        R = DBGlobal.G_SY.L_SY_KANTEN.FindData(G_SubjectCd, si)
                        rw("strKanten" & bcnt.ToString) = R.KantenNm
                    End If

                    '▲当該クラス
                    '観点(到達率のみ)
                    cKanten = C_ZN.L_ZN_CLASS_KANTEN.GetHyoka(cmbNendo.SelectedValue, cmbNen.SelectedValue, rec.Kumi, _
                                                          cgsSGaki.Gaki, G_SubjectCd, si)

                    ' Rating letter; MakeExcelFile colours the exported cell from this value.
                    rw("strKantenH" & bcnt.ToString) = cKanten.Hyoka

                    rw("intKanten" & bcnt.ToString) = gfncEmptyCnvInt(cKanten.TotatuRitu)

                    '▲学年
                    '観点(到達率のみ)
                    cKanten = C_ZN.L_ZN_CLASS_KANTEN.GetHyoka(cmbNendo.SelectedValue, cmbNen.SelectedValue, "\学年\", _
                                                          cgsSGaki.Gaki, G_SubjectCd, si)
                    rw("intGakunenKanten" & bcnt.ToString) = gfncEmptyCnvInt(cKanten.TotatuRitu)
                    ' bcnt keeps the column numbering in step with the column-creation loop above.
                    bcnt += 1
                Next
                dt.Rows.Add(rw)

            Next
        Next

        Return dt

    End Function

    ''' <summary>
    ''' Asks for a save path using a template chosen by year and a name built from the year, grade
    ''' and term texts. When a path is returned, it fills the workbook and shows a completion
    ''' message. An empty path, or no data, writes nothing.
    ''' </summary>
    Private Sub ProcExcel()

        'Excelファイル作成
        Using dt As DataTable = GetPrintDataSet()

            'データが無い場合は終了
            If dt.Rows.Count = 0 Then
                Exit Sub
            End If

            Dim ExcelSaveFile As String

            'テンプレートから保存先を選択する
            Dim ExcelTmpFile As String = EXL_TMP_FILE1
            If cmbNendo.SelectedValue >= 2020 Then
                ExcelTmpFile = EXL_TMP_FILE2
            End If
            ExcelSaveFile = ClsUtil.ExcelSaveFileDialog(Me, ExcelTmpFile, _
                                                        String.Format(EXL_SAVE_FILE, cmbNendo.Text, cmbNen.Text, cmbGaki.Text))

            If String.IsNullOrEmpty(ExcelSaveFile) = False Then

                MakeExcelFile(ExcelSaveFile, dt)

                clsMsg.ShowMessage(Me, _
                                    MS.clsMsg.メッセージID.出力完了)
            End If
        End Using

    End Sub

    '-----------------------------------------------------------------
    ' エクセル作成
    '-----------------------------------------------------------------
    Private Sub MakeExcelFile(ByVal strExcelName As String, ByVal dt As DataTable)
        ' Fills the saved workbook with one 28-row sheet block per DataRow, starting at row 5.
        ' Within a block, each unit takes three rows, each viewpoint takes six rows starting at
        ' column K_Col, and the overall figures go on offset 29 (absolute row 29 for the first
        ' block).
        Dim i As Integer   'ループカウント
        Dim j As Integer   'ループカウント

        'RowBaseNo
        Dim RowBaseNo As Integer
        RowBaseNo = 0

        Dim LstKanten As List(Of SY_KANTEN)
        '2020年度以降は基本的に小と中のみ
        If cmbNendo.SelectedValue >= 2020 Then
            LstKanten = DBGlobal.G_SY.L_SY_KANTEN.GetKantenList(G_SubjectCd, True, True, False)
        Else
            LstKanten = DBGlobal.G_SY.L_SY_KANTEN.FindOldKanten(G_SubjectCd)
        End If
        Dim wkSyKanten As New SY_KANTEN
        ' A blank entry is put at the front, mirroring the overall entry added in ProcSearch and
        ' GetPrintDataSet, before the skip rules below run.
        LstKanten.Insert(0, wkSyKanten)

        Dim strOutputDate As String
        Dim wkSyGaki As SY_GAKI
        wkSyGaki = cmbGaki.SelectedItem
        ' Output date text, placed in a different cell for the pre-2020 and the 2020-onward
        ' templates.
        strOutputDate = "出力日:" & Now.ToString("yyyy/MM/dd")
        RowBaseNo = 0

        ' DeleteChart is attached for the duration of this export and detached at the end, so it
        ' post-processes only this workbook.
        AddHandler XlsCreator1.UpdateWorkbook, AddressOf DeleteChart
        With XlsCreator1
            'ブックを開く
            .OpenBook(strExcelName)

            'データ行分繰り返し
            If cmbNendo.SelectedValue < 2020 Then
                If G_SubjectCd.ToString = clsCst.教科コード.外国語.ToID() Then
                    .DeleteSheet(1, 2)
                Else
                    .DeleteSheet(2, 1)
                    .DeleteSheet(0, 1)
                End If
            End If
            ' RowBaseNo counts the DataRows written and sets each one's 28-row offset.
            For Each drwCurrentRow As DataRow In dt.Rows

                'タイトル設定
                .Cell("C1").Value = drwCurrentRow("strSubject")
                .Cell("1DA").Value = drwCurrentRow("strTitle")
                If cmbNendo.SelectedValue < 2020 Then
                    .Cell("1DE").Value = strOutputDate
                Else
                    .Cell("1DD").Value = strOutputDate
                End If

                '組
                .Cell(ClsUtil.ExlR1C1ToA1((RowBaseNo * 28) + 5, 1)).Value = drwCurrentRow("strKumi")

                'クラス
                For j = 1 To 8

                    Dim RowDataNo As Integer

                    ' Units are three sheet rows apart. Example: the second DataRow (RowBaseNo 1)
                    ' and its third unit (j 3) start at 28 + 6 + 5 = 39.
                    RowDataNo = (RowBaseNo * 28) + ((j - 1) * 3) + 5
                    .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, 2)).Value = drwCurrentRow("strTangen" & j.ToString)

                    '単元平均・最小・最高
                    If String.IsNullOrEmpty(drwCurrentRow("intTangen" & j.ToString).ToString) = False Then
                        .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, 3)).Value = CInt(drwCurrentRow("intTangen" & j.ToString))
                    Else
                        .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, 3)).Value = String.Empty
                    End If

                    If String.IsNullOrEmpty(drwCurrentRow("intGakunenTangen" & j.ToString).ToString) = False Then
                        .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, 4)).Value = CInt(drwCurrentRow("intGakunenTangen" & j.ToString))
                    Else
                        .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, 4)).Value = String.Empty
                    End If

                    '単元平均▼のマーク
                    If String.IsNullOrEmpty(drwCurrentRow("intGakunenTangen" & j.ToString).ToString) = False Then
                        Dim xgcol As Integer

                        ' The grade marker goes in column rate + 4, one column per percentage
                        ' point; a grade rate of 75 puts ▼ in column 79.
                        xgcol = Val(drwCurrentRow("intGakunenTangen" & j.ToString)) + 4


                        ' Shrinks the marker row and the separator row below the bar to height 6.
                        .Cell(CStr(RowDataNo)).RowHeight = 6
                        .Cell(CStr(RowDataNo + 2)).RowHeight = 6

                        .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, xgcol)).Value = "▼"
                        .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, xgcol)).Attr.FontColor = JalvoRia.ExcelCreator.xlColor.Red
                        .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, xgcol)).Attr.FontPoint = 5
                    End If

                    '単元平均ampグラフ
                    If String.IsNullOrEmpty(drwCurrentRow("intTangen" & j.ToString).ToString) = False Then
                        Dim xcol As Integer

                        ' Class bar: columns 5 through rate + 4 on the middle row are filled blue;
                        ' for example, a rate of 60 colours columns 5-64.
                        xcol = Val(drwCurrentRow("intTangen" & j.ToString)) + 4
                        .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo + 1, 5, RowDataNo + 1, xcol)).Attr.BackColor = JalvoRia.ExcelCreator.xlColor.Blue
                    End If
                    ' Thin silver line under each unit's third row. It ends at column 105 before
                    ' 2020 and 104 from 2020, one column left of K_Col.
                    If cmbNendo.SelectedValue < 2020 Then
                        .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo + 2, 5, RowDataNo + 2, 105)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, _
                                                                                                       ComShare.clsUtil.ExlColorChg(Color.Silver))
                    Else
                        .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo + 2, 5, RowDataNo + 2, 104)).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, _
                                                                                                       ComShare.clsUtil.ExlColorChg(Color.Silver))
                    End If

                Next

                Dim K_Col As Integer
                If cmbNendo.SelectedValue < 2020 Then
                    K_Col = 106
                Else
                    K_Col = 105
                End If

                Dim iKanten As Integer
                iKanten = 1
                ' iKanten advances only for viewpoints that pass the skip rules, and it selects
                ' both the numbered DataTable columns and the six-row viewpoint slot. For example,
                ' iKanten 2 in the first block starts at row 11.
                For j = 1 To LstKanten.Count
                    If LstKanten(j - 1).PKantenCd = 0 _
                       AndAlso LstKanten(j - 1).CKantenCd = 0 Then
                        Continue For
                    End If

                    '２０付 外国語：観点情報に[評価][実施状況]を加える
                    If G_SubjectCd.ToString = clsCst.教科コード.外国語.ToID() _
                       AndAlso (LstKanten(j - 1).CKantenCd = 5 OrElse LstKanten(j - 1).CKantenCd = 6) Then
                        Continue For
                    End If
                    Dim RowDataNo As Integer
                    RowDataNo = (RowBaseNo * 28) + ((iKanten - 1) * 6) + 5

                    ' Name, rating, class rate and grade rate go in four adjacent columns starting
                    ' at K_Col.
                    .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, K_Col)).Value = drwCurrentRow("strKanten" & iKanten.ToString)
                    .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, K_Col + 1)).Value = drwCurrentRow("strKantenH" & iKanten.ToString)
                    '2014 C# Upd Start
                    Dim selkaCol As Object
                    selkaCol = .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, K_Col + 1)).Value

                    ' Colours the rating read back from the cell: A red, B green, anything else
                    ' black.
                    Select Case selkaCol
                        Case "A"
                            .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, K_Col + 1)).Attr.FontColor = ComShare.clsUtil.ExlColorChg(System.Drawing.Color.Red)
                        Case "B"
                            .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, K_Col + 1)).Attr.FontColor = ComShare.clsUtil.ExlColorChg(System.Drawing.Color.Green)
                        Case Else
                            .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, K_Col + 1)).Attr.FontColor = ComShare.clsUtil.ExlColorChg(System.Drawing.Color.Black)
                    End Select
                    '2014 C# Upd End

                    If String.IsNullOrEmpty(drwCurrentRow("intKanten" & iKanten.ToString)) = False Then
                        ' Blank rates are written as empty cells; others are converted to
                        ' integers.
                        .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, K_Col + 2)).Value = CInt(drwCurrentRow("intKanten" & iKanten.ToString))
                    Else
                        .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, K_Col + 2)).Value = String.Empty
                    End If

                    If String.IsNullOrEmpty(drwCurrentRow("intGakunenKanten" & iKanten.ToString)) = False Then
                        .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, K_Col + 3)).Value = CInt(drwCurrentRow("intGakunenKanten" & iKanten.ToString))
                    Else
                        .Cell(ClsUtil.ExlR1C1ToA1(RowDataNo, K_Col + 3)).Value = String.Empty
                    End If

                    iKanten += 1
                Next


                '全体
                Dim RowDataNoM As Integer
                ' Overall class and grade figures go on offset 29 of the block, after the eight
                ' three-row unit slots that occupy offsets 5 to 28.
                RowDataNoM = (RowBaseNo * 28) + 29

                .Cell(ClsUtil.ExlR1C1ToA1(RowDataNoM, 3)).Value = drwCurrentRow("intTangen")
                .Cell(ClsUtil.ExlR1C1ToA1(RowDataNoM, 4)).Value = drwCurrentRow("intGakunenTangen")

                RowBaseNo += 1
            Next

        End With

        With XlsCreator1
            ' The number of blocks written is passed to DeleteChart through AppParams.
            .AppParams = {RowBaseNo}

            'シート名を編集
            .SheetName = "クラス成績分析シート"

            'ブックを閉じる
            .CloseBook(True)
        End With
        RemoveHandler XlsCreator1.UpdateWorkbook, AddressOf DeleteChart
    End Sub


    ''' <summary>
    ''' Post-processes the first worksheet: unprotects it, removes surplus charts before 2020,
    ''' deletes unused rows below the last written block, selects A1 and saves, then releases the
    ''' sheet COM object.
    ''' </summary>
    Private Sub DeleteChart(ByVal xlsBook As Microsoft.Office.Interop.Excel.Workbook, ByVal AppParams() As Object)
        Dim RowBaseNo As Integer
        Dim xlsSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing

        RowBaseNo = AppParams(0)

        xlsSheet = xlsBook.Worksheets(1)
        xlsSheet.Activate()

        '保護解除
        xlsSheet.Unprotect()
        'チャートオブジェクトの削除
        '2880から28行ごとにグラフが作成されているため、グラフを削除する。
        If cmbNendo.SelectedValue < 2020 Then
            ' Deletes the last chart 12 - RowBaseNo times, since the loop runs from 12 down to
            ' RowBaseNo + 1. With three blocks written, nine charts go and the first three remain;
            ' with 12 or more blocks, none are deleted.
            For i = 12 To RowBaseNo + 1 Step -1
                xlsSheet.ChartObjects(xlsSheet.ChartObjects.Count).Delete()
            Next
        End If

        '行の削除
        Dim intRow As Integer
        ' Computes the first row after the last block's overall row. With three blocks this is (2
        ' × 28) + 30 = 86, just past row 85, which holds the third block's totals, so rows 86 to
        ' 338 are deleted.
        intRow = ((RowBaseNo - 1) * 28) + 30
        xlsSheet.Range(intRow.ToString + ":338").Delete()

        xlsSheet.Range("A1").Select()

        xlsBook.Save()

        ' Only the worksheet reference is released here; the workbook arrives as a parameter and
        ' is not released.
        If Runtime.InteropServices.Marshal.IsComObject(xlsSheet) Then Runtime.InteropServices.Marshal.ReleaseComObject(xlsSheet)
    End Sub


End Class
