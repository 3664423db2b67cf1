' Builds a class-by-class score sheet for one teaching unit in a spreadsheet control, with one
' fixed block of 12 columns per class, and can print it through one of two report layouts or write
' it into an Excel template. Every rebuild goes through ProcSearch, which must call
' SpreadInitailize, ColumnVisible and JidoSet in that order. The sheet is cleared first, then each
' block's visible columns get their viewpoint in the column Tag, and JidoSet reads those Tags to
' fill headings, averages and pupil rows. JidoSet leaves CountOfClass and Ninzu behind. ProcPrint
' and ProcExcel then work from these, from column visibility and from cell text, and do not query
' scores again. The sort, viewpoint and attitude options are restored from per-form print defaults
' at start-up and written back in one transaction when the form closes.
Option Explicit On

Imports ComControl
Imports ComTeacher
Imports ComSys
Imports ComClass
Imports ComDB
Imports ComDB.DBGlobal
Imports ComShare
Imports ComShare.clsUtil
Imports ComShare.CS
Imports ComShare.CS.clsCst
Imports ComShare.CS.InputCharTypeExtend
Imports ComShare.GL.clsGlobal
Imports ComShare.MS.clsMsg
Imports ComSpread.ComSpread
Imports ComReport

''' <summary>
''' Inherits ComHimaFormC, whose overridable hooks (ModuleInitialize, ProcSearch, the button
''' handlers and the subject and 学期 change handlers) are what drive this form.
''' </summary>
Public Class F_TOKUTENCLASS
    Inherits ComHimaFormC

    ''' <summary>
    ''' Unit currently shown. Nothing means no unit is selected; in that case ColumnVisible gives no
    ''' column a viewpoint and JidoSet writes only 組, number and name.
    ''' </summary>
    Private _TC_TANGEN As TC_TANGEN = Nothing
    ''' <summary>
    ''' Read only by ProcExcel, where Nothing puts the output date in column 31 instead of 32.
    ''' </summary>
    Private _TC_HOJOBO As TC_TANGEN_HOJO = Nothing
    ''' <summary>
    ''' Mirror rdbKanten1 and rdbTaido1: 観点 when the first radio of each pair is checked, 選択
    ''' otherwise. ColumnVisible reads the radios themselves.
    ''' </summary>
    Private _集計単位1 As Enum集計単位 = Enum集計単位.観点
    Private _集計単位2 As Enum集計単位 = Enum集計単位.観点
    ''' <summary>
    ''' Number of class blocks JidoSet filled (0 to CLASS_COUNT). ProcPrint and ProcExcel loop over
    ''' this many blocks.
    ''' </summary>
    Private CountOfClass As Integer = 0
    ''' <summary>
    ''' Pupil count per class block, indexed like the blocks. JidoSet re-dimensions it to
    ''' CLASS_COUNT entries on every rebuild but fills entries only when a unit is selected, so
    ''' without a unit every entry stays 0 and print and Excel write no pupil rows.
    ''' </summary>
    Private Ninzu() As Integer = Nothing

    ''' <summary>
    ''' Sheet geometry: room for 8 class blocks of 12 columns (96 columns), and 4 header rows plus
    ''' 45 pupil rows (49 rows). JidoSet writes pupils from row FIXED_ROWS on, so the layout holds
    ''' at most CLASS_COUNT classes of at most JIDO_COUNT pupils.
    ''' </summary>
    Private ReadOnly CLASS_COUNT As Integer = 8
    Private ReadOnly JIDO_COUNT As Integer = 45
    Private ReadOnly COLS_IN_CLASS As Integer = 12
    Private ReadOnly FIXED_ROWS As Integer = 4
    ''' <summary>
    ''' Shown instead of a score when a result record has Ketsu equal to 1.
    ''' </summary>
    Private ReadOnly TEXT_KESSEKI As String = "欠"
    '固定列
    Private ReadOnly COL_KUMI As Integer = 0
    ''' <summary>
    ''' Offsets inside one 12-column class block: 0 is 組, 1 is 出席番号 and 2 is the pupil name.
    ''' </summary>
    Private ReadOnly COL_MEIBO As Integer = 1
    Private ReadOnly COL_JIDO As Integer = 2
    '可変列の開始位置
    Private ReadOnly COL_KANTEN As Integer = 3
    Private ReadOnly COL_GOKEI As Integer = 8
    Private ReadOnly COL_TAIDO As Integer = 9
    '見出し色
    Private ReadOnly CLR_GOKEI_TITLE As Color = Color.Red
    '合計データ列の色
    Private ReadOnly CLR_GOKEI_VALUE As Color = Color.Blue
    Private ReadOnly CLR_SUM As Color = Color.Blue
    ''' <summary>
    ''' Background of row 3 (class averages), from the name column to the last attitude column.
    ''' </summary>
    Private ReadOnly CLR_CLS_AVE As Color = Color.FromArgb(255, 255, 192)

    ''' <summary>
    ''' Template name passed to the save dialog, and the default save name whose {0} takes the unit
    ''' name. ProcExcel puts the grade in front, as in 3年_ followed by the pattern.
    ''' </summary>
    Private ReadOnly EXL_TMP_FILE As String = "クラス別得点集計表【単元】.xlsx"
    Private ReadOnly EXL_SAVE_FILE As String = "クラス別得点集計表【単元別】（{0}）.xlsx"
    ''' <summary>
    ''' Sheet title patterns: the first takes the grade and the subject name, the second the unit
    ''' name.
    ''' </summary>
    Private ReadOnly EU_Title As String = "クラス別得点集計表　{0}年【{1}】"
    Private ReadOnly EU_Tangen As String = "単元名：{0}"
    Private ReadOnly EU_Row_Title As Integer = 1
    Private ReadOnly EU_Col_Title As Integer = 1
    Private ReadOnly EU_Col_Class As Integer = 12
    Private ReadOnly EU_Col_Sort As Integer = 27
    Private ReadOnly EU_Col_Data As Integer = 3
    Private ReadOnly EU_Col_Date_Min As Integer = 34

    Private ReadOnly EU_Color_Red = 3
    Private ReadOnly EU_Color_Green = 50
    ''' <summary>
    ''' Sort record for one pupil. It is a Structure, so each read from the list in SortJido is a
    ''' copy, and every swap writes both entries back.
    ''' </summary>
    Private Structure JIDO_SORT
        Public JidoId As String
        Public MeiboNo As Integer
        Public Kumi As String
        Public Tokuten As Integer
    End Structure

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' After a subject change the unit list is reloaded and the previous unit is forgotten. Nothing
    ''' here rebuilds the sheet.
    ''' </summary>
    Protected Overrides Sub OnPostSubjectChanged()
        'コンボボックス再設定
        SetTangenComboBox()
        '単元選択をリセット
        _TC_TANGEN = Nothing
    End Sub

    ''' <summary>
    ''' Same as OnPostSubjectChanged, for a change of G_Gaki.
    ''' </summary>
    Protected Overrides Sub OnPostGakiChanged()
        'コンボボックス再設定
        SetTangenComboBox()
        '単元選択をリセット
        _TC_TANGEN = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds in the new order; SortJido checks rdbSort1.Checked during the rebuild. Both sort
    ''' radios have handlers, so switching between them runs a rebuild from each CheckedChanged.
    ''' </summary>
    Private Sub rdbSort1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles rdbSort1.CheckedChanged
        ' While _LoadFlag is set, option changes cause no rebuild.
        If Me._LoadFlag Then Exit Sub
        Me.ProcSearch(ComHimaFormB.画面表示理由.選択変更)
    End Sub

    Private Sub rdbSort2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles rdbSort2.CheckedChanged
        If Me._LoadFlag Then Exit Sub
        Me.ProcSearch(ComHimaFormB.画面表示理由.選択変更)
    End Sub

    ''' <summary>
    ''' Only rdbKanten1 has a handler. CheckedChanged also fires when it becomes unchecked, so
    ''' choosing rdbKanten2 comes here too and sets 選択.
    ''' </summary>
    Private Sub rdbKanten1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles rdbKanten1.CheckedChanged
        If Me._LoadFlag Then Exit Sub
        If rdbKanten1.Checked Then
            _集計単位1 = Enum集計単位.観点
        Else
            _集計単位1 = Enum集計単位.選択
        End If
        Me.ProcSearch(ComHimaFormB.画面表示理由.選択変更)
    End Sub

    ''' <summary>
    ''' Same pattern as rdbKanten1_CheckedChanged: choosing rdbTaido2 unchecks rdbTaido1 and lands
    ''' here, setting 選択.
    ''' </summary>
    Private Sub rdbTaido1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles rdbTaido1.CheckedChanged
        If Me._LoadFlag Then Exit Sub
        If rdbTaido1.Checked Then
            _集計単位2 = Enum集計単位.観点
        Else
            _集計単位2 = Enum集計単位.選択
        End If
        Me.ProcSearch(ComHimaFormB.画面表示理由.選択変更)
    End Sub

    ''' <summary>
    ''' The attitude radios are enabled or disabled to follow the box before the _LoadFlag guard, so
    ''' they match it even during loading. The rebuild uses reason 更新, so ProcSearch also moves the
    ''' active cell.
    ''' </summary>
    Private Sub chkKanitai_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles chkKanitai.CheckedChanged
        If chkKanitai.Checked Then
            rdbTaido1.Enabled = True
            rdbTaido2.Enabled = True
        Else
            rdbTaido1.Enabled = False
            rdbTaido2.Enabled = False
        End If
        If Me._LoadFlag Then Exit Sub
        Me.ProcSearch(ComHimaFormB.画面表示理由.更新)
    End Sub

    Private Sub cmbTangen_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cmbTangen.SelectedIndexChanged
        If Me._LoadFlag Then Exit Sub

        Dim L_TC_KANTEN As List(Of TC_KANTEN)
        Dim tc As TC_TANGEN = cmbTangen.SelectedItem
        ' SelectedItem is compared by reference with the current unit, so picking the same object
        ' again does nothing.
        If tc Is _TC_TANGEN Then Exit Sub

        L_TC_KANTEN = C_TCN.L_TC_KANTEN.PickupKanten( _
                      G_Gaki, _
                      G_SubjectCd, _
                      tc.TangenCd)
        ' Walks backwards so that RemoveAt does not shift entries not yet checked.
        For i As Integer = L_TC_KANTEN.Count - 1 To 0 Step -1
            If L_TC_KANTEN(i).KantenCd = 5 OrElse L_TC_KANTEN(i).KantenCd = 6 Then
                L_TC_KANTEN.RemoveAt(i)
            End If
        Next

        ' Must be set before ProcSearch, because ColumnVisible and JidoSet both read _TC_TANGEN.
        _TC_TANGEN = tc
        ProcSearch(ComHimaFormB.画面表示理由.選択変更)

    End Sub

    ''' <summary>
    ''' Printing needs a selected unit; ProcPrint checks this again itself.
    ''' </summary>
    Protected Overrides Sub OnPrintButton()
        Dim itm As TC_TANGEN
        itm = CType(cmbTangen.SelectedItem, TC_TANGEN)
        If itm Is Nothing Then Exit Sub

        ProcPrint()
    End Sub

    ''' <summary>
    ''' Same guard as for printing; ProcExcel repeats it.
    ''' </summary>
    Protected Overrides Sub OnExcelButton()
        Dim itm As TC_TANGEN
        itm = CType(cmbTangen.SelectedItem, TC_TANGEN)
        If itm Is Nothing Then Exit Sub

        ProcExcel()
    End Sub

    ''' <summary>
    ''' Closing saves the current options. ProcExecute returns True after the commit and lets a
    ''' database exception propagate after the rollback.
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean
        Return ProcExecute()
    End Function

    ''' <summary>
    ''' Restores the option controls from the print-default row stored under this form's Name. S01
    ''' is the sort, S02 the viewpoint display, S03 the attitude box and S04 the attitude display.
    ''' For S01 and S02 an unmatched value leaves the designer state, while any S04 other than "1"
    ''' selects rdbTaido2.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        Dim PrintDefault As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        Select Case PrintDefault.S01
            Case "1"
                rdbSort1.Checked = True
            Case "2"
                rdbSort2.Checked = True
        End Select
        Select Case PrintDefault.S02
            Case "1"
                rdbKanten1.Checked = True
                _集計単位1 = Enum集計単位.観点
            Case "2"
                rdbKanten2.Checked = True
                _集計単位1 = Enum集計単位.選択
        End Select
        If PrintDefault.S03 = "1" Then
            chkKanitai.Checked = True
        Else
            chkKanitai.Checked = False
        End If
        Select Case PrintDefault.S04
            Case "1"
                rdbTaido1.Checked = True
                _集計単位2 = Enum集計単位.観点
            Case Else
                rdbTaido2.Checked = True
                _集計単位2 = Enum集計単位.選択
        End Select
        ' Repeated here because CheckedChanged is raised only when the value actually changes. If
        ' chkKanitai already held the stored value, its handler would not set the radios.
        If chkKanitai.Checked Then
            rdbTaido1.Enabled = True
            rdbTaido2.Enabled = True
        Else
            rdbTaido1.Enabled = False
            rdbTaido2.Enabled = False
        End If

        ' Fills the unit combo without choosing an item.
        SetTangenComboBox()
        FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(1)
    End Sub

    ''' <summary>
    ''' Full rebuild for every reason. The three calls must stay in this order: ColumnVisible works
    ''' on the cleared sheet, and JidoSet reads the Tags that ColumnVisible sets. Only when Reason
    ''' is not 選択変更 is the active cell moved to the first pupil row, column 3.
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)

        SpreadInitailize()
        ColumnVisible()
        JidoSet()

        If Reason <> ComHimaFormB.画面表示理由.選択変更 Then
            FpSpread1.CustomSetActiveCell(FpSpread1_Sheet1.FrozenRowCount, 3)
        End If

        ' rdbKanten2 gets a subject-specific label and is shown only for 国語 and 外国語. This runs
        ' after the sheet is built, and ColumnVisible reads only rdbKanten2.Checked, not its
        ' label.
        Select Case cmbSubject.Text
            Case "国語"
                rdbKanten2.Text = "「知技(漢/言)/話聞/書/読」表示"
                rdbKanten2.Visible = True
                Exit Select
            Case "外国語"
                rdbKanten2.Text = "「聞/話/読/書」表示"
                rdbKanten2.Visible = True
                Exit Select
            Case Else
                rdbKanten2.Text = ""
                rdbKanten2.Visible = False
                Exit Select
        End Select

        FpSpread1.Focus()
    End Sub

    ''' <summary>
    ''' Writes the option state as this form's print defaults inside one transaction. The commit
    ''' happens only after both SetData and updateM_PRINT_DEFAULT succeed. Any exception rolls back
    ''' and is rethrown, and the Finally disconnects in either case.
    ''' </summary>
    Private Function ProcExecute() As Boolean
        Try
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()

                'フォーム単位のデフォルトデータを設定してコミット！
                Dim dfPrint As TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()
                G_TC.L_TC_PRINT_DEFAULT.SetData(dfPrint)
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                G_DB.Commit()
                Return True

            Catch ex As Exception
                G_DB.RollBack()
                '例外の再スロー
                Throw
            End Try

        Finally
            G_DB.DisConnect(True)
        End Try
    End Function

    ''' <summary>
    ''' Exchange sort in place: each position i is compared with every later j, and the two are
    ''' swapped when out of order. With rdbSort1 the order is Kumi (compared as strings) then
    ''' MeiboNo, both ascending. Otherwise it is Tokuten descending, with ties broken by Kumi then
    ''' MeiboNo. Example: 70 (組1 no 5), 85 (組2 no 3) and 70 (組1 no 2) end as 85, then 70 no 2, then
    ''' 70 no 5. Lists of zero or one entry are left unchanged because the outer loop does not run.
    ''' </summary>
    Private Sub SortJido(ByVal SortList As List(Of JIDO_SORT))

        Dim jidoI As JIDO_SORT
        Dim jidoJ As JIDO_SORT

        If rdbSort1.Checked Then
            For i As Integer = 0 To SortList.Count - 2
                For j As Integer = i + 1 To SortList.Count - 1
                    jidoI = SortList(i)
                    jidoJ = SortList(j)
                    If jidoI.Kumi > jidoJ.Kumi Then
                        SortList(i) = jidoJ
                        SortList(j) = jidoI
                    ElseIf jidoI.Kumi = jidoJ.Kumi Then
                        If jidoI.MeiboNo > jidoJ.MeiboNo Then
                            SortList(i) = jidoJ
                            SortList(j) = jidoI
                        End If
                    End If
                Next
            Next
        Else
            For i As Integer = 0 To SortList.Count - 2
                For j As Integer = i + 1 To SortList.Count - 1
                    jidoI = SortList(i)
                    jidoJ = SortList(j)
                    If jidoI.Tokuten < jidoJ.Tokuten Then
                        SortList(i) = jidoJ
                        SortList(j) = jidoI
                    ElseIf jidoI.Tokuten = jidoJ.Tokuten Then
                        If jidoI.Kumi > jidoJ.Kumi Then
                            SortList(i) = jidoJ
                            SortList(j) = jidoI
                        ElseIf jidoI.Kumi = jidoJ.Kumi Then
                            If jidoI.MeiboNo > jidoJ.MeiboNo Then
                                SortList(i) = jidoJ
                                SortList(j) = jidoI
                            End If
                        End If
                    End If
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Fills headings, averages and pupil rows, giving each kept class the next free block. With a
    ''' unit selected it writes viewpoint names, points and class averages into rows 1 to 3 and one
    ''' row per pupil from row 4. Each column's viewpoint is read from the Tag that ColumnVisible
    ''' set. Without a unit only 組, number and name are written. On exit CountOfClass holds the
    ''' number of blocks used.
    ''' </summary>
    Private Sub JidoSet()

        '児童の人数を格納
        ReDim Ninzu(CLASS_COUNT - 1)
        Dim intClassPos As Integer = 0
        Dim blnHaiten As Boolean
        Dim colPos As Integer
        Dim rowPos As Integer
        Dim JD As JD_RESULT
        Dim strTitle As String
        Dim L_JIDO_SORT As List(Of JIDO_SORT)
        Dim i As Integer
        Dim j As Integer
        Dim C_SY_KANTEN As SY_KANTEN
        Dim HOKAN As Integer
        Dim C_JD_BASE As JD_BASE

        For Each C_TC_CLASS As TC_CLASS In DBGlobal.G_TC.L_TC_CLASS.FindList(DBGlobal.G_TC.D_TC_INFO.TeacherKbn, G_ClassKbn, G_Nen)
            ' Classes with no pupils get no block. For 教科担任, only classes of the current subject
            ' are used, so block positions count only the classes kept.
            If C_TC_CLASS.Ninzu <= 0 Then Continue For
            If G_ClassKbn.ToString = ToID(クラス区分.教科担任) AndAlso C_TC_CLASS.SubjectCd <> G_SubjectCd Then
                Continue For
            End If
            'クラスごとの先頭位置を求める
            colPos = intClassPos * COLS_IN_CLASS
            'タイトル表示
            strTitle = String.Format("{0}組 {1}名", _
                            C_TC_CLASS.Kumi, _
                            C_TC_CLASS.Ninzu.ToString)

            ' colPos is intClassPos * 12, so the third kept class starts at column 24. A title
            ' such as "2組 31名" goes in row 0, which SpreadInitailize spans across the whole block.
            FpSpread1_Sheet1.Cells(0, colPos).Value = strTitle
            '---- 配点の表示 ---------------------------------

            Dim cntHyoKmk As Integer = 0
            blnHaiten = False
            If Not _TC_TANGEN Is Nothing Then
                ' Visits data columns 3 to 11 of the block, skipping hidden ones and the total
                ' column. Padding columns shown by ColumnVisible have no Tag and are skipped as
                ' well.
                For i = COL_KANTEN To COL_TAIDO + 2
                    If Not FpSpread1_Sheet1.Columns(colPos + i).Visible Then
                        Continue For
                    End If
                    If i <> COL_GOKEI Then
                        C_SY_KANTEN = CType(FpSpread1_Sheet1.Columns(colPos + i).Tag, SY_KANTEN)
                        If C_SY_KANTEN Is Nothing Then
                            Continue For
                        End If
                        FpSpread1_Sheet1.Cells(1, colPos + i).Value = C_SY_KANTEN.KantenNm
                        ' Attitude viewpoints have no points, so row 2 is left empty for them.
                        If Not C_SY_KANTEN.Is態度 Then
                            HOKAN = C_TCN.L_TC_KANTEN.HaitenTotalEx(_TC_TANGEN, C_SY_KANTEN.KantenCd)
                            SetCellValue(2, colPos + i, HOKAN)
                        Else
                            SetCellValue(2, colPos + i, String.Empty)
                        End If

                        ' The class average for each viewpoint goes to row 3. A TokutenAvg of -1
                        ' is still written but is left out of cntHyoKmk.
                        JD = C_CL.L_JD_TANGEN_KANTEN.単元観点学級平均(C_CL, _
                                                             C_TC_CLASS.ClassId, _
                                                             G_Gaki, _
                                                             G_SubjectCd, _
                                                             _TC_TANGEN.TangenCd, _
                                                             C_SY_KANTEN.KantenCd)

                        SetCellValue(3, colPos + i, JD.TokutenAvg)
                        If JD.TokutenAvg <> -1 Then
                            cntHyoKmk += JD.TokutenAvg
                            blnHaiten = True
                        End If
                    End If
                Next

                ' Total column: row 2 gets the unit's BaseHaitenGoukei, and row 3 gets the class
                ' average returned for viewpoint code 99.
                SetCellValue(2, colPos + COL_GOKEI, _TC_TANGEN.BaseHaitenGoukei)
                JD = C_CL.L_JD_TANGEN_KANTEN.単元観点学級平均(C_CL, _
                                                             C_TC_CLASS.ClassId, _
                                                             G_Gaki, _
                                                             G_SubjectCd, _
                                                             _TC_TANGEN.TangenCd, _
                                                             99)
                SetCellValue(3, colPos + COL_GOKEI, JD.TokutenAvg)

                '---- 配点の表示 ---------------------------------

                '各児童ごとの処理
                L_JIDO_SORT = New List(Of JIDO_SORT)
                ' Collects one sort record per pupil of the class. Tokuten comes from the unit
                ' result; it is the sort key under rdbSort2 and also the value shown later in the
                ' total column.
                For Each C_JD_BASE In C_CL.L_JD_BASE.FindList(C_TC_CLASS.ClassId)
                    '児童マスタを取り出し
                    Dim C_TC_CLASS2 As TC_CLASS = DBGlobal.G_TC.L_TC_CLASS.FindData(G_TeacherId, C_JD_BASE.ClassId)
                    JD = C_CL.L_JD_TANGEN_KANTEN.GetTangenInfo(C_CL, _
                                                               C_JD_BASE.JidoId, _
                                                               G_Gaki, _
                                                               G_SubjectCd, _
                                                               _TC_TANGEN.TangenCd)
                    Dim data As JIDO_SORT
                    data.JidoId = C_JD_BASE.JidoId
                    data.MeiboNo = C_JD_BASE.HonsekiMeiboNo
                    data.Tokuten = JD.Tokuten
                    ' 組 comes from the class record looked up with G_TeacherId and the pupil's own
                    ' ClassId.
                    data.Kumi = C_TC_CLASS2.Kumi

                    L_JIDO_SORT.Add(data)

                Next
                ' Ninzu is stored after sorting so that print and Excel know how many pupil rows
                ' this block has.
                SortJido(L_JIDO_SORT)
                '人数を保存
                Ninzu(intClassPos) = L_JIDO_SORT.Count
                rowPos = FIXED_ROWS

                ' Writes pupils in sorted order from row 4, fetching each pupil's JD_BASE record
                ' again by JidoId.
                For i = 0 To L_JIDO_SORT.Count - 1
                    '児童マスタを取り出し
                    C_JD_BASE = CType(C_CL.L_JD_BASE.FindData(L_JIDO_SORT(i).JidoId), JD_BASE)
                    FpSpread1_Sheet1.Cells(rowPos, colPos + COL_KUMI).Value = L_JIDO_SORT(i).Kumi
                    FpSpread1_Sheet1.Cells(rowPos, colPos + COL_MEIBO).Value = C_JD_BASE.HonsekiMeiboNo
                    FpSpread1_Sheet1.Cells(rowPos, colPos + COL_JIDO).Value = C_JD_BASE.Name

                    For j = COL_KANTEN To COL_TAIDO + 2
                        If j <> COL_GOKEI Then
                            If Not FpSpread1_Sheet1.Columns(colPos + j).Visible Then
                                Continue For
                            End If
                            '観点に該当しないなら処理ナシ
                            C_SY_KANTEN = CType(FpSpread1_Sheet1.Columns(colPos + j).Tag, SY_KANTEN)
                            If C_SY_KANTEN Is Nothing Then Continue For

                            ' Attitude columns show the Hyoka value, which SetCellValue colours as
                            ' A, B or other. Other viewpoints show TokutenEx, or 欠 when Ketsu is
                            ' 1.
                            If C_SY_KANTEN.Is態度 Then
                                JD = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(G_Gaki, _
                                                                 C_JD_BASE.JidoId, _
                                                                 G_SubjectCd, _
                                                                 _TC_TANGEN.TangenCd, _
                                                                 C_SY_KANTEN.KantenCd)
                                SetCellValue(rowPos, colPos + j, JD.Hyoka)
                            Else

                                JD = C_CL.L_JD_TANGEN_KANTEN.GetKantenInfo(C_CL, _
                                                                 C_JD_BASE.JidoId, _
                                                                 G_Gaki, _
                                                                 G_SubjectCd, _
                                                                 _TC_TANGEN.TangenCd, _
                                                                 C_SY_KANTEN.KantenCd)

                                If JD.Ketsu <> 1 Then
                                    SetCellValue(rowPos, colPos + j, JD.TokutenEx)
                                Else
                                    SetCellValue(rowPos, colPos + j, TEXT_KESSEKI)
                                End If

                            End If

                        End If

                    Next
                    ' The unit result is fetched again only for Ketsu. The total shown is the
                    ' Tokuten kept in the sort record.
                    JD = C_CL.L_JD_TANGEN_KANTEN.GetTangenInfo(C_CL, _
                                                               C_JD_BASE.JidoId, _
                                                               G_Gaki, _
                                                               G_SubjectCd, _
                                                               _TC_TANGEN.TangenCd)
                    If JD.Ketsu <> 1 Then
                        SetCellValue(rowPos, colPos + COL_GOKEI, L_JIDO_SORT(i).Tokuten)
                    Else
                        SetCellValue(rowPos, colPos + COL_GOKEI, TEXT_KESSEKI)
                    End If
                    rowPos += 1
                Next
            Else

                ' No unit selected: pupils are listed in the chosen order with Tokuten fixed at
                ' -1, so under rdbSort2 every tie falls through to Kumi and MeiboNo. Ninzu is not
                ' set here and stays 0 from the ReDim.
                L_JIDO_SORT = New List(Of JIDO_SORT)
                For Each C_JD_BASE In C_CL.L_JD_BASE.FindList(C_TC_CLASS.ClassId)
                    '児童マスタを取り出し
                    Dim C_TC_CLASS2 As TC_CLASS = DBGlobal.G_TC.L_TC_CLASS.FindData(G_TeacherId, C_JD_BASE.ClassId)

                    Dim data As JIDO_SORT
                    data.JidoId = C_JD_BASE.JidoId
                    data.MeiboNo = C_JD_BASE.HonsekiMeiboNo
                    data.Tokuten = -1
                    data.Kumi = C_TC_CLASS2.Kumi

                    L_JIDO_SORT.Add(data)
                Next
                SortJido(L_JIDO_SORT)

                rowPos = FIXED_ROWS
                For i = 0 To L_JIDO_SORT.Count - 1
                    '児童マスタを取り出し
                    C_JD_BASE = CType(C_CL.L_JD_BASE.FindData(L_JIDO_SORT(i).JidoId), JD_BASE)
                    FpSpread1_Sheet1.Cells(rowPos, colPos + COL_KUMI).Value = L_JIDO_SORT(i).Kumi
                    FpSpread1_Sheet1.Cells(rowPos, colPos + COL_MEIBO).Value = C_JD_BASE.HonsekiMeiboNo
                    FpSpread1_Sheet1.Cells(rowPos, colPos + COL_JIDO).Value = C_JD_BASE.Name

                    rowPos += 1
                Next
            End If
            ' The block counter advances for every kept class in both branches.
            intClassPos += 1
        Next
        '単元に該当するクラス数をセット
        CountOfClass = intClassPos
    End Sub

    ''' <summary>
    ''' Refills the unit combo from PickupTangen for the current G_Gaki and subject. It only lists
    ''' the items and selects none.
    ''' </summary>
    Private Sub SetTangenComboBox()

        Dim L_TC_TANGEN As List(Of TC_TANGEN)

        L_TC_TANGEN = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, _
                                                        G_Gaki, _
                                                        G_SubjectCd)

        cmbTangen.Items.Clear()

        For Each C_TC_TANGEN As TC_TANGEN In L_TC_TANGEN
            cmbTangen.Items.Add(C_TC_TANGEN)
        Next

    End Sub

    ''' <summary>
    ''' Resets the whole sheet to its empty layout: 49 rows, 96 columns, four frozen header rows and
    ''' all values cleared. Each of the eight class blocks then gets widths, heading texts,
    ''' alignment and colours. The alignment set here is read back by the Copy...ToExcel methods to
    ''' choose between numeric and text writes and to set the Excel alignment.
    ''' </summary>
    Private Sub SpreadInitailize()
        Dim i As Integer
        Dim offset As Integer
        Dim row As Integer
        Dim col As Integer
        With FpSpread1_Sheet1
            .RowHeaderVisible = False
            .ColumnHeaderVisible = False

            .RowCount = FIXED_ROWS + JIDO_COUNT
            .ColumnCount = CLASS_COUNT * COLS_IN_CLASS


            .FrozenRowCount = FIXED_ROWS

            .Cells(0, 0, .RowCount - 1, .ColumnCount - 1).Value = String.Empty

            For row = 0 To .RowCount - 1
                .Rows(row).Height = 21.0F
            Next row
            ' Row 1 is taller because viewpoint names and the 出席番号 heading are drawn top-down.
            .Rows(1).Height = 68.0F

            For i = 0 To CLASS_COUNT - 1
                '1クラス内の相対offset
                offset = i * COLS_IN_CLASS


                '********************************************************************
                '全クラスのコンテンツサイズ設定
                '********************************************************************
                .Columns(offset + COL_KUMI).Width = 26.0F
                ' Row 0 of each block is merged across its 12 columns for the class title.
                .Cells(0, offset + COL_KUMI).ColumnSpan = COLS_IN_CLASS
                FpSpread1.CustomCellSetText(0, offset + COL_KUMI, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.0F, FontStyle.Regular, ImeMode.Disable, True, False)
                .Cells(1, offset + COL_KUMI).Value = "組"
                ' The 組 and 出席番号 headings span rows 1 to 3.
                .Cells(1, offset + COL_KUMI).RowSpan = 3
                FpSpread1.CustomCellSetText(1, offset + COL_KUMI, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Bottom, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.0F, FontStyle.Regular, ImeMode.Disable, True, False)
                FpSpread1.CustomCellSetText(FIXED_ROWS, offset + COL_KUMI, FpSpread1_Sheet1.RowCount - 1, offset + COL_KUMI, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.0F, FontStyle.Regular, ImeMode.Disable, True, False)

                .Columns(offset + COL_MEIBO).Width = 26.0F
                .Cells(1, offset + COL_MEIBO).Value = "出席番号"
                .Cells(1, offset + COL_MEIBO).RowSpan = 3
                FpSpread1.CustomCellSetText(1, offset + COL_MEIBO, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Bottom, FarPoint.Win.TextOrientation.TextTopDown, False, False, "ＭＳ ゴシック", 9.0F, FontStyle.Regular, ImeMode.Disable, True, False)
                ' 出席番号 pupil cells are right-aligned, so CopyJidoToExcel writes them through
                ' IntValue.
                FpSpread1.CustomCellSetText(FIXED_ROWS, offset + COL_MEIBO, FpSpread1_Sheet1.RowCount - 1, offset + COL_MEIBO, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.0F, FontStyle.Regular, ImeMode.Disable, True, False)

                .Columns(offset + COL_JIDO).Width = 92.0F
                .Cells(1, offset + COL_JIDO).Value = "観点  "
                FpSpread1.CustomCellSetText(1, offset + COL_JIDO, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.0F, FontStyle.Regular, ImeMode.Disable, True, False)
                .Cells(2, offset + COL_JIDO).Value = "配点  "
                FpSpread1.CustomCellSetText(2, offset + COL_JIDO, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.0F, FontStyle.Regular, ImeMode.Disable, True, False)
                .Cells(3, offset + COL_JIDO).Value = "平均  "
                FpSpread1.CustomCellSetText(3, offset + COL_JIDO, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.0F, FontStyle.Regular, ImeMode.Disable, True, False)
                FpSpread1.CustomCellSetText(FIXED_ROWS, offset + COL_JIDO, FpSpread1_Sheet1.RowCount - 1, offset + COL_JIDO, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.0F, FontStyle.Regular, ImeMode.Disable, True, False)

                ' All data columns 3 to 11 share width 30.
                For col = COL_JIDO + 1 To COLS_IN_CLASS - 1
                    .Columns(offset + col).Width = 30.0F
                Next col

                .Cells(1, offset + COL_GOKEI).Value = "合計"
                ' Row 1 of columns 3 to 11 holds top-down text, and rows 2 and 3 hold
                ' right-aligned values.
                FpSpread1.CustomCellSetText(1, offset + COL_JIDO + 1, 1, offset + COLS_IN_CLASS - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextTopDown, False, False, "ＭＳ ゴシック", 9.0F, FontStyle.Regular, ImeMode.Disable, True, False)
                FpSpread1.CustomCellSetText(2, offset + COL_JIDO + 1, 3, offset + COLS_IN_CLASS - 1, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.0F, FontStyle.Regular, ImeMode.Disable, True, False)
                ' Pupil cells of columns 3 to 8 are right-aligned and columns 9 to 11 are centred.
                ' As a result, scores reach Excel through IntValue and attitude marks reach it as
                ' plain values.
                FpSpread1.CustomCellSetText(FIXED_ROWS, offset + COL_JIDO + 1, FpSpread1_Sheet1.RowCount - 1, offset + COL_GOKEI, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.0F, FontStyle.Regular, ImeMode.Disable, True, False)

                FpSpread1.CustomCellSetText(FIXED_ROWS, offset + COL_TAIDO, FpSpread1_Sheet1.RowCount - 1, offset + COL_TAIDO + 2, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.0F, FontStyle.Regular, ImeMode.Disable, True, False)

                ' The total heading is red and the total values are blue.
                .Cells(1, offset + COL_GOKEI).ForeColor = CLR_GOKEI_TITLE
                For row = FIXED_ROWS To .RowCount - 1
                    .Cells(row, offset + COL_GOKEI).ForeColor = CLR_GOKEI_VALUE
                Next row
                ' Colours header rows 0 to 3.
                For col = 0 To FIXED_ROWS - 1
                    .Rows(col).BackColor = Color_ヘッダ
                Next col
                '合計列にも色を付ける 20130124
                For col = COL_JIDO To COL_TAIDO + 2
                    .Cells(3, offset + col).BackColor = CLR_CLS_AVE
                Next col

                .AlternatingRows(1).BackColor = Color_Alternate
            Next i

        End With
    End Sub

    ''' <summary>
    ''' Writes a value and, for strings, also sets a colour. "A" gets Color_評価A, "B" gets Color_評価B,
    ''' and every other string, including 欠 and empty text, gets Color_評価C. Non-string values go
    ''' through gfncEmptyCnvInt, and the cell's colour is left as it was.
    ''' </summary>
    Private Sub SetCellValue(ByVal intRow As Integer, ByVal intCol As Integer, ByVal Value As Object)

        If TypeOf (Value) Is String Then
            FpSpread1_Sheet1.Cells(intRow, intCol).Value = Value
            Select Case CStr(Value)
                Case "A"
                    FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = Color_評価A
                Case "B"
                    FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = Color_評価B
                Case Else
                    FpSpread1_Sheet1.Cells(intRow, intCol).ForeColor = Color_評価C
            End Select
        Else
            FpSpread1_Sheet1.Cells(intRow, intCol).Value = gfncEmptyCnvInt(Value)
        End If


    End Sub

    ''' <summary>
    ''' Decides which data columns each class block shows and which viewpoint each column carries in
    ''' its Tag. Viewpoints come from GetKantenList for the subject and the current radio and box
    ''' state. Attitude viewpoints are kept only if helper data exists for the unit; other
    ''' viewpoints only if the unit has matching TC_KANTEN rows. For 国語 with rdbKanten2 checked,
    ''' CKantenCd 11 is dropped when the unit's Gengo is 1; otherwise 14 and 15 are dropped.
    ''' </summary>
    Private Sub ColumnVisible()

        Dim L_SYKO As List(Of SY_KANTEN) = Nothing
        If Not _TC_TANGEN Is Nothing Then
            L_SYKO = DBGlobal.G_SY.L_SY_KANTEN.GetKantenList(G_SubjectCd, rdbKanten1.Checked, rdbTaido1.Checked, chkKanitai.Checked)
        Else
            L_SYKO = New List(Of SY_KANTEN)
        End If

        Dim L_SYKO_KANTEN As New List(Of SY_KANTEN)
        Dim L_SYKO_TAIDO As New List(Of SY_KANTEN)
        If Not _TC_TANGEN Is Nothing Then
            For Each syko As SY_KANTEN In L_SYKO

                If syko.Is態度 Then
                    If C_CL.L_JD_TOKUTEN_HOJO.CheckDataExist( _
                                              G_Gaki, _
                                              G_SubjectCd, _
                                              _TC_TANGEN.TangenCd, _
                                              syko.KantenCd) Then

                        L_SYKO_TAIDO.Add(syko)
                    End If
                Else
                    If G_SubjectCd.ToString = ToID(教科コード.国語) AndAlso rdbKanten2.Checked Then
                        If _TC_TANGEN.Gengo = 1 Then
                            If syko.CKantenCd = 11 Then
                                Continue For
                            End If
                        Else
                            If syko.CKantenCd = 14 OrElse syko.CKantenCd = 15 Then
                                Continue For
                            End If
                        End If
                    End If
                    Dim L_TC_KANTEN As List(Of TC_KANTEN)
                    L_TC_KANTEN = C_TCN.L_TC_KANTEN.FindList( _
                               G_Gaki, _
                               G_SubjectCd, _
                               _TC_TANGEN.TangenCd).FindAll(Function(k) k.KantenCd = syko.KantenCd OrElse GetPKanten(k.KantenCd) = syko.KantenCd)

                    ' A viewpoint gets a column only if the unit has at least one TC_KANTEN row
                    ' for it (for a top viewpoint, also a row of one of its areas, e.g. 111 for 11).
                    If L_TC_KANTEN.Count > 0 Then
                        L_SYKO_KANTEN.Add(syko)
                    End If
                End If

            Next
        End If

        For classPos As Integer = 0 To CLASS_COUNT - 1
            '表示中以外の列はすべてしまう
            Dim relativePos As Integer = classPos * COLS_IN_CLASS

            ' First hides and untags the viewpoint and attitude columns of every block. The total
            ' column is never hidden here.
            For kmkPos As Integer = COL_KANTEN To COL_GOKEI - 1
                FpSpread1_Sheet1.Columns(relativePos + kmkPos).Visible = False
                FpSpread1_Sheet1.Columns(relativePos + kmkPos).Tag = Nothing
            Next
            For taidoPos As Integer = COL_TAIDO To COL_TAIDO + 2
                FpSpread1_Sheet1.Columns(relativePos + taidoPos).Visible = False
                FpSpread1_Sheet1.Columns(relativePos + taidoPos).Tag = Nothing
            Next

            '観点
            For i As Integer = 0 To L_SYKO_KANTEN.Count - 1
                ' Kept viewpoints fill slots from column 3 and attitude viewpoints from column 9,
                ' in list order, identically in all eight blocks.
                FpSpread1_Sheet1.Columns(relativePos + COL_KANTEN + i).Visible = True
                FpSpread1_Sheet1.Columns(relativePos + COL_KANTEN + i).Tag = L_SYKO_KANTEN(i)
            Next

            For i As Integer = 0 To L_SYKO_TAIDO.Count - 1
                FpSpread1_Sheet1.Columns(relativePos + COL_TAIDO + i).Visible = True
                FpSpread1_Sheet1.Columns(relativePos + COL_TAIDO + i).Tag = L_SYKO_TAIDO(i)
            Next
            ' Pads narrow layouts with untagged columns, which JidoSet leaves blank. Example: one
            ' viewpoint and no attitude shows columns 3, 4 and 5 plus the total, four columns in
            ' all.
            If L_SYKO_KANTEN.Count + L_SYKO_TAIDO.Count < 4 Then
                If L_SYKO_TAIDO.Count = 0 Then
                    FpSpread1_Sheet1.Columns(relativePos + COL_KANTEN + 1).Visible = True
                    FpSpread1_Sheet1.Columns(relativePos + COL_KANTEN + 2).Visible = True
                Else
                    FpSpread1_Sheet1.Columns(relativePos + COL_KANTEN + 1).Visible = True
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Builds report input from what the sheet shows. For each class block it makes a header list
    ''' from columns 3 to 11 and a DataTable of pupil rows, then opens a preview. The header count
    ''' of class 0 picks the layout: up to four columns uses R_TokutenClass with the visible columns
    ''' packed together, and five or more uses R_TokutenClass9 with all nine columns at fixed
    ''' positions.
    ''' </summary>
    Private Sub ProcPrint()
        Dim itm As TC_TANGEN
        Dim intRow As Integer
        Dim intPlus As Integer
        Dim intNinzu As Integer
        Dim intHeadCol As Integer
        Dim dt As System.Data.DataTable
        Dim dr As System.Data.DataRow

        itm = CType(cmbTangen.SelectedItem, TC_TANGEN)
        If itm Is Nothing Then Exit Sub

        Dim DataPrintInfo As New List(Of List(Of PrintHeaderInfo))
        For Cp As Integer = 0 To CountOfClass - 1
            Dim prnHead As New List(Of PrintHeaderInfo)
            For Ch As Integer = Cp * COLS_IN_CLASS + COL_KANTEN To Cp * COLS_IN_CLASS + COL_TAIDO + 2
                If FpSpread1_Sheet1.Columns(Ch).Visible Then
                    Dim Ph As New PrintHeaderInfo
                    ' Column 8 of a block is the total, columns 9 and above are attitude, and the
                    ' rest are viewpoints. All three kinds read rows 1 to 3 the same way.
                    If Ch = COL_GOKEI + Cp * COLS_IN_CLASS Then
                        Ph.DataType = PrintHeaderInfo.Enumデータ種別.合計
                        Ph.KantenNm = FpSpread1_Sheet1.Cells(1, Ch).Text
                        Ph.Haiten = FpSpread1_Sheet1.Cells(2, Ch).Text
                        Ph.Average = FpSpread1_Sheet1.Cells(3, Ch).Text
                    ElseIf Ch >= COL_TAIDO + Cp * COLS_IN_CLASS Then
                        Ph.DataType = PrintHeaderInfo.Enumデータ種別.態度
                        Ph.KantenNm = FpSpread1_Sheet1.Cells(1, Ch).Text
                        Ph.Haiten = FpSpread1_Sheet1.Cells(2, Ch).Text
                        Ph.Average = FpSpread1_Sheet1.Cells(3, Ch).Text
                    Else
                        Ph.DataType = PrintHeaderInfo.Enumデータ種別.観点
                        Ph.KantenNm = FpSpread1_Sheet1.Cells(1, Ch).Text
                        Ph.Haiten = FpSpread1_Sheet1.Cells(2, Ch).Text
                        Ph.Average = FpSpread1_Sheet1.Cells(3, Ch).Text
                    End If
                    prnHead.Add(Ph)
                End If
            Next Ch
            ' Five or more visible columns switch to the nine-column form: the list is rebuilt
            ' from every column 3 to 11, hidden ones included, so the header index matches the
            ' column position. Example: three viewpoints, the total and one attitude make five,
            ' and so nine entries.
            If prnHead.Count >= 5 Then
                prnHead.Clear()
                For Ch As Integer = COL_KANTEN + Cp * COLS_IN_CLASS To COL_TAIDO + 2 + Cp * COLS_IN_CLASS
                    Dim Ph As New PrintHeaderInfo
                    If Ch = COL_GOKEI + Cp * COLS_IN_CLASS Then
                        Ph.DataType = PrintHeaderInfo.Enumデータ種別.合計
                        Ph.KantenNm = FpSpread1_Sheet1.Cells(1, Ch).Text
                        Ph.Haiten = FpSpread1_Sheet1.Cells(2, Ch).Text
                        Ph.Average = FpSpread1_Sheet1.Cells(3, Ch).Text
                    ElseIf Ch >= COL_TAIDO + Cp * COLS_IN_CLASS Then
                        Ph.DataType = PrintHeaderInfo.Enumデータ種別.態度
                        Ph.KantenNm = FpSpread1_Sheet1.Cells(1, Ch).Text
                        Ph.Haiten = FpSpread1_Sheet1.Cells(2, Ch).Text
                        Ph.Average = FpSpread1_Sheet1.Cells(3, Ch).Text
                    Else
                        Ph.DataType = PrintHeaderInfo.Enumデータ種別.観点
                        Ph.KantenNm = FpSpread1_Sheet1.Cells(1, Ch).Text
                        Ph.Haiten = FpSpread1_Sheet1.Cells(2, Ch).Text
                        Ph.Average = FpSpread1_Sheet1.Cells(3, Ch).Text
                    End If
                    prnHead.Add(Ph)
                Next Ch
            End If
            DataPrintInfo.Add(prnHead)
        Next Cp

        Dim prnData As New List(Of System.Data.DataTable)
        For Cp As Integer = 0 To CountOfClass - 1
            intPlus = Cp * COLS_IN_CLASS

            ' One table per class, all string columns. The heading texts are repeated in every
            ' pupil row.
            dt = New System.Data.DataTable
            With dt.Columns
                .Add("Title", System.Type.GetType("System.String"))
                .Add("SyusekiNo", System.Type.GetType("System.String"))
                .Add("Gokei", System.Type.GetType("System.String"))
                .Add("Kanten1", System.Type.GetType("System.String"))
                .Add("Kanten2", System.Type.GetType("System.String"))
                .Add("Kanten3", System.Type.GetType("System.String"))
                .Add("Haiten1", System.Type.GetType("System.String"))
                .Add("Haiten2", System.Type.GetType("System.String"))
                .Add("Haiten3", System.Type.GetType("System.String"))
                .Add("Haiten4", System.Type.GetType("System.String"))
                .Add("Heikin1", System.Type.GetType("System.String"))
                .Add("Heikin2", System.Type.GetType("System.String"))
                .Add("Heikin3", System.Type.GetType("System.String"))
                .Add("Heikin4", System.Type.GetType("System.String"))
                .Add("Kumi", System.Type.GetType("System.String"))
                .Add("Meibo", System.Type.GetType("System.String"))
                .Add("Name", System.Type.GetType("System.String"))
                .Add("Tokuten1", System.Type.GetType("System.String"))
                .Add("Tokuten2", System.Type.GetType("System.String"))
                .Add("Tokuten3", System.Type.GetType("System.String"))
                .Add("Tokuten4", System.Type.GetType("System.String"))
                .Add("Tokuten5", System.Type.GetType("System.String"))
                .Add("Tokuten6", System.Type.GetType("System.String"))
                .Add("Tokuten7", System.Type.GetType("System.String"))
                .Add("Tokuten8", System.Type.GetType("System.String"))
                .Add("Tokuten9", System.Type.GetType("System.String"))
            End With
            ' Rows FIXED_ROWS through FIXED_ROWS + Ninzu(Cp) - 1 are this class's pupils; when
            ' Ninzu is 0 the table stays empty.
            For intRow = FIXED_ROWS To FIXED_ROWS + Ninzu(Cp) - 1
                dr = dt.NewRow
                'タイトル
                dr("Title") = FpSpread1_Sheet1.Cells(0, intPlus + COL_KUMI).Text
                ' Headings are made top-down by ConvertTateGaki. Kanten1 to 3, Haiten1 to 4 and
                ' Heikin1 to 4 read fixed columns from 3 on, whether those columns are visible or
                ' not.
                dr("SyusekiNo") = ConvertTateGaki(FpSpread1_Sheet1.Cells(1, intPlus + COL_MEIBO).Text)
                dr("Gokei") = ConvertTateGaki(FpSpread1_Sheet1.Cells(1, intPlus + COL_GOKEI).Text)
                For j As Integer = 0 To 2
                    dr("Kanten" & (j + 1).ToString) = ConvertTateGaki(FpSpread1_Sheet1.Cells(1, intPlus + COL_KANTEN + j).Text)
                Next
                For j As Integer = 0 To 3
                    dr("Haiten" & (j + 1).ToString) = FpSpread1_Sheet1.Cells(2, intPlus + COL_KANTEN + j).Text
                Next
                For j As Integer = 0 To 3
                    dr("Heikin" & (j + 1).ToString) = FpSpread1_Sheet1.Cells(3, intPlus + COL_KANTEN + j).Text
                Next
                dr("Kumi") = FpSpread1_Sheet1.Cells(intRow, intPlus + COL_KUMI).Text
                dr("Meibo") = FpSpread1_Sheet1.Cells(intRow, intPlus + COL_MEIBO).Text
                '氏名
                dr("Name") = FpSpread1_Sheet1.Cells(intRow, intPlus + COL_JIDO).Text
                ' intNinzu here counts Tokuten slots. In the four-column form it advances only on
                ' visible columns, so visible columns 3, 4 and 8 land in Tokuten1 to 3. In the
                ' nine-column form it advances on every column, so column 8 is always Tokuten6 and
                ' hidden columns leave their slot unset.
                intNinzu = 1
                For intHeadCol = COL_KANTEN To COL_TAIDO + 2
                    If DataPrintInfo(0).Count <= 4 Then
                        If FpSpread1_Sheet1.Columns(intPlus + intHeadCol).Visible Then
                            dr("Tokuten" & intNinzu.ToString) = FpSpread1_Sheet1.Cells(intRow, intPlus + intHeadCol).Text
                            intNinzu = intNinzu + 1
                        End If
                    Else
                        If FpSpread1_Sheet1.Columns(intPlus + intHeadCol).Visible Then
                            dr("Tokuten" & intNinzu.ToString) = FpSpread1_Sheet1.Cells(intRow, intPlus + intHeadCol).Text
                        End If
                        intNinzu = intNinzu + 1
                    End If
                Next intHeadCol

                dt.Rows.Add(dr)
            Next
            prnData.Add(dt)
        Next Cp

        ' No class blocks means there is nothing to print.
        If DataPrintInfo.Count = 0 Then Exit Sub
        If DataPrintInfo(0).Count <= 4 Then

            ' The two branches differ only in the report class. The report receives the headers,
            ' counts and per-class tables plus a one-row DataSource, and the tables are disposed
            ' after the preview dialog closes.
            Using R_Class As New R_TokutenClass
                R_Class.PrintInfo = DataPrintInfo
                R_Class.C_SY = DBGlobal.G_SY
                R_Class.TangenNm = itm.TangenNm
                R_Class.CountOfClass = CountOfClass
                R_Class.Ninzu = Ninzu
                R_Class.DataList = prnData

                Using dt2 As New System.Data.DataTable
                    '何らかの明細があった場合
                    dr = dt2.NewRow
                    dt2.Rows.Add(dr)
                    R_Class.DataSource = dt2

                    Using frm_report_preview As New ComViewer
                        frm_report_preview.Title = Me.Title & Me.SubTitle
                        frm_report_preview.Report = R_Class
                        frm_report_preview.ShowDialog()
                    End Using

                    For i As Integer = 0 To prnData.Count - 1
                        prnData(i).Dispose()
                    Next
                End Using
            End Using
        Else
            Using R_Class As New R_TokutenClass9
                R_Class.PrintInfo = DataPrintInfo
                R_Class.C_SY = DBGlobal.G_SY
                R_Class.TangenNm = itm.TangenNm
                R_Class.CountOfClass = CountOfClass
                R_Class.Ninzu = Ninzu
                R_Class.DataList = prnData

                Using dt2 As New System.Data.DataTable
                    '何らかの明細があった場合
                    dr = dt2.NewRow
                    dt2.Rows.Add(dr)
                    R_Class.DataSource = dt2

                    Using frm_report_preview As New ComViewer
                        frm_report_preview.Title = Me.Title & Me.SubTitle
                        frm_report_preview.Report = R_Class
                        frm_report_preview.ShowDialog()
                    End Using

                    For i As Integer = 0 To prnData.Count - 1
                        prnData(i).Dispose()
                    Next
                End Using

            End Using
        End If

    End Sub

    ''' <summary>
    ''' Puts a CRLF between characters so that a heading reads top to bottom. For example, "合計"
    ''' becomes 合, CRLF, 計, and an empty string stays empty.
    ''' </summary>
    Private Function ConvertTateGaki(ByVal strText As String) As String
        Dim strTmp As String = ""
        For i As Integer = 0 To strText.Length - 1
            If Not String.IsNullOrEmpty(strTmp) Then
                strTmp += vbCrLf
            End If
            strTmp += strText.Substring(i, 1)
        Next
        Return strTmp
    End Function

    ''' <summary>
    ''' Asks for a save path using the template name and a default name built from the grade, the
    ''' save pattern and the unit name; an empty path ends without output. The book is then filled
    ''' with up to three class blocks side by side per band, each copied cell by cell from the
    ''' sheet. Hidden columns are then removed, and the book is closed with CloseBook(True).
    ''' </summary>
    Private Sub ProcExcel()
        Dim itm As TC_TANGEN
        Dim ExlTmpFil As String
        Dim ExlOutFil As String
        Dim path As String
        Dim SY_SUBJECT As SY_SUBJECT
        Dim intRow As Integer
        Dim intCol As Integer
        Dim intPosRow As Integer
        Dim intPosClass As Integer
        Dim intNinzu As Integer
        Dim MaxNinzu As Integer
        Dim MaxRow As Integer
        Dim CopyPos As Integer

        itm = CType(cmbTangen.SelectedItem, TC_TANGEN)
        If itm Is Nothing Then Exit Sub

        ExlTmpFil = EXL_TMP_FILE
        ExlOutFil = String.Empty

        Dim Nen As String = G_Nen & "年_"
        ExlOutFil = Nen & String.Format(EXL_SAVE_FILE, itm.TangenNm)

        path = ComShare.clsUtil.ExcelSaveFileDialog(Me, ExlTmpFil, ExlOutFil)
        If Not String.IsNullOrEmpty(path) Then
            With Me.XlsCreator1
                .OpenBook(path, String.Empty)
                SY_SUBJECT = DBGlobal.G_SY.L_SY_SUBJECT.FindData(G_SubjectCd)
                'タイトル行
                .Cell(ExlR1C1ToA1(1, 1)).Value = String.Format(EU_Title, G_Nen.ToString, SY_SUBJECT.SubjectNm)
                .Cell(ExlR1C1ToA1(2, 1)).Value = String.Format(EU_Tangen, itm.TangenNm)

                ' The output date goes to column 32 when _TC_HOJOBO is set and to column 31
                ' otherwise, right-aligned in both cases.
                If _TC_HOJOBO IsNot Nothing Then
                    .Cell(ExlR1C1ToA1(1, 32)).Value = "出力日:" & System.DateTime.Now.ToString("yyyy/MM/dd")
                    .Cell(ExlR1C1ToA1(1, 32)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                Else
                    .Cell(ExlR1C1ToA1(1, 31)).Value = "出力日:" & System.DateTime.Now.ToString("yyyy/MM/dd")
                    .Cell(ExlR1C1ToA1(1, 31)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                End If

                Dim intClassColCnt(CLASS_COUNT - 1) As Integer

                For i As Integer = 0 To CountOfClass - 1
                    intClassColCnt(i) = 8
                Next

                MaxNinzu = 0
                For i As Integer = 0 To Math.Min(CountOfClass - 1, 2)
                    If MaxNinzu < Ninzu(i) Then MaxNinzu = Ninzu(i)
                Next
                For col As Integer = 3 To 5
                    intClassColCnt(col) = MaxNinzu + 13
                Next

                MaxNinzu = 0
                For i As Integer = 3 To Math.Min(CountOfClass - 1, 5)
                    If MaxNinzu < Ninzu(i) Then MaxNinzu = Ninzu(i)
                Next
                For col As Integer = 6 To 7
                    intClassColCnt(col) = MaxNinzu + 21
                Next

                '観点の最終列を取得
                Dim LastKantenCol As Integer = -1
                ' LastKantenCol is the last visible data column of class block 0. ColumnVisible
                ' gives every block the same layout, so this value serves all blocks, and it is at
                ' least 8 because the total column stays visible.
                For k As Integer = COL_KANTEN To COL_TAIDO + 2
                    If FpSpread1_Sheet1.Columns(k).Visible Then
                        LastKantenCol = k
                    End If
                Next k
                ' Excel start column of each block: three per band at columns 1, 14 and 27, 13
                ' apart so that 12 columns and a gap fit. The first band starts at row 10.
                Dim ClassOffset() As Integer = {1, 14, 27, 1, 14, 27, 1, 14}
                intPosRow = 10
                MaxRow = 0

                For intPosClass = 0 To CountOfClass - 1

                    CopyPos = FIXED_ROWS
                    intRow = intPosRow + 4

                    ' At the start of each band (blocks 0, 3 and 6), template rows 3 to 6 are
                    ' copied to the row before the band start and to the band's first three rows.
                    Select Case intPosClass
                        Case 0, 3, 6

                            .RowCopy(3, intPosRow - 1)
                            .RowCopy(4, intPosRow)
                            .RowCopy(5, intPosRow + 1)
                            .RowCopy(6, intPosRow + 2)

                    End Select
                    ' The header block R4C1:R7C12 is pasted at the block's start, and its first
                    ' cell gets the class title from sheet row 0. Kanten names, points and
                    ' averages then go to the next three rows, starting three columns in, matching
                    ' data column 3 of the sheet.
                    .Cell(ExlR1C1ToA1(4, 1, 7, 12)).Copy()
                    .Cell(ExlR1C1ToA1(intPosRow, ClassOffset(intPosClass))).Paste()
                    .Cell(ExlR1C1ToA1(intPosRow, ClassOffset(intPosClass))).Value = FpSpread1_Sheet1.Cells(0, intPosClass * COLS_IN_CLASS).Value

                    '配点マスク
                    CopyHaitenToExcel(intPosClass, 2, intPosRow + 2, ClassOffset(intPosClass) + 3)
                    '平均マスク
                    CopyHaitenToExcel(intPosClass, 3, intPosRow + 3, ClassOffset(intPosClass) + 3)
                    '観点マスク
                    CopyKantenToExcel(intPosClass, 1, intPosRow + 1, ClassOffset(intPosClass) + 3)
                    ' One Excel row per pupil, starting at intPosRow + 4. The row style is pasted
                    ' from R8C39:R8C48, then all 12 block cells are copied in. The first pupil row
                    ' also gets a hairline top border.
                    For intNinzu = 0 To Ninzu(intPosClass) - 1
                        .Cell(ExlR1C1ToA1(8, 39, 8, 48)).Copy()
                        .Cell(ExlR1C1ToA1(intRow, ClassOffset(intPosClass))).Paste()

                        CopyJidoToExcel(intPosClass, CopyPos, intRow, ClassOffset(intPosClass))

                        If intNinzu = 0 Then
                            .Cell(ExlR1C1ToA1(intRow, ClassOffset(intPosClass), intRow, ClassOffset(intPosClass) + COL_TAIDO + 2)).Attr.LineTop( _
                                        JalvoRia.ExcelCreator.BorderStyle.Hair, _
                                        JalvoRia.ExcelCreator.xlColor.Black)
                        End If

                        CopyPos = CopyPos + 1
                        intRow = intRow + 1
                    Next
                    ' Closing borders: a hairline below the last row written (the averages row
                    ' when the class has no pupils), and a hairline right of LastKantenCol from
                    ' the names row down.
                    .Cell(ExlR1C1ToA1(intRow - 1, ClassOffset(intPosClass), intRow - 1, ClassOffset(intPosClass) + COL_TAIDO + 2)).Attr.LineBottom( _
                                JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)
                    .Cell(ExlR1C1ToA1(intPosRow + 1, ClassOffset(intPosClass) + LastKantenCol, intRow - 1, ClassOffset(intPosClass) + LastKantenCol)).Attr.LineRight( _
                                           JalvoRia.ExcelCreator.BorderStyle.Hair, JalvoRia.ExcelCreator.xlColor.Black)

                    ' MaxRow holds the row after the longest class in the band; after blocks 2 and
                    ' 5, the next band starts one row below it. Example: a band starting at row 10
                    ' whose largest class has 32 pupils ends at row 46, so the next band begins at
                    ' row 47.
                    If MaxRow < intRow Then
                        MaxRow = intRow
                    End If

                    If intPosClass = 2 OrElse intPosClass = 5 Then
                        intPosRow = MaxRow + 1
                        MaxRow = 0
                    End If

                Next intPosClass

                ' Hidden columns were copied too, so they are deleted now. Deletion runs right to
                ' left and from the rightmost block (offset 27) to the leftmost, so each deletion
                ' leaves the positions still to be deleted unchanged. Visibility is read from
                ' block 0, and deleting whole columns in the first band's three blocks covers
                ' every band because the bands share columns.
                For intCol = COL_TAIDO + 2 To COL_KANTEN Step -1
                    If Not FpSpread1_Sheet1.Columns(intCol).Visible Then
                        .ColumnDelete(ClassOffset(2) + intCol - 1)
                    End If
                Next intCol
                For intCol = COL_TAIDO + 2 To COL_KANTEN Step -1
                    If Not FpSpread1_Sheet1.Columns(intCol).Visible Then
                        .ColumnDelete(ClassOffset(1) + intCol - 1)
                    End If
                Next intCol
                For intCol = COL_TAIDO + 2 To COL_KANTEN Step -1
                    If Not FpSpread1_Sheet1.Columns(intCol).Visible Then
                        .ColumnDelete(ClassOffset(0) + intCol - 1)
                    End If
                Next intCol

                ' Row deletion comes last because the RowCopy calls and header copies above read
                ' from the top rows.
                .RowDelete(3, 5)

                ' Excel sheet names may not contain ?, so it is removed from the unit name.
                .SheetName = itm.TangenNm.Replace("?", "")

                .CloseBook(True)
            End With

            ShowMessage(Me, MS.clsMsg.メッセージID.印刷完了)
        End If
    End Sub
    ''' <summary>
    ''' Copies all 12 cells of one sheet row of a class block into consecutive Excel cells from
    ''' intExCol, hidden columns included. Right-aligned cells go through IntValue and all others
    ''' are written as plain values. Font colour and horizontal alignment are carried over.
    ''' </summary>
    Private Sub CopyJidoToExcel(ByVal intClass As Integer, ByVal intSpRow As Integer, ByVal intExRow As Integer, ByVal intExCol As Integer)
        Dim intStartPos As Integer
        intStartPos = intClass * COLS_IN_CLASS
        For intKumi As Integer = intStartPos To intClass * COLS_IN_CLASS + COLS_IN_CLASS - 1
            If FpSpread1_Sheet1.Cells(intSpRow, intKumi).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right Then
                XlsCreator1.IntValue(ExlR1C1ToA1(intExRow, intExCol)) = FpSpread1_Sheet1.Cells(intSpRow, intKumi).Value
            Else
                XlsCreator1.Cell(ExlR1C1ToA1(intExRow, intExCol)).Value = FpSpread1_Sheet1.Cells(intSpRow, intKumi).Value
            End If
            XlsCreator1.Cell(ExlR1C1ToA1(intExRow, intExCol)).Attr.FontColor = clsUtil.ExlColorChg(FpSpread1_Sheet1.Cells(intSpRow, intKumi).ForeColor)

            Select Case FpSpread1_Sheet1.Cells(intSpRow, intKumi).HorizontalAlignment
                Case FarPoint.Win.Spread.CellHorizontalAlignment.Left
                    XlsCreator1.Cell(ExlR1C1ToA1(intExRow, intExCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                Case FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    XlsCreator1.Cell(ExlR1C1ToA1(intExRow, intExCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                Case FarPoint.Win.Spread.CellHorizontalAlignment.Right
                    XlsCreator1.Cell(ExlR1C1ToA1(intExRow, intExCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
            End Select


            intExCol = intExCol + 1
        Next
    End Sub
    ''' <summary>
    ''' Same copying for a header row, but limited to columns 3 to 8 (viewpoints and total) and
    ''' without font colour, so attitude columns get no points or averages here.
    ''' </summary>
    Private Sub CopyHaitenToExcel(ByVal intClass As Integer, ByVal intSpRow As Integer, ByVal intExRow As Integer, ByVal intExCol As Integer)
        Dim intStartPos As Integer
        intStartPos = intClass * COLS_IN_CLASS + COL_KANTEN
        For intKumi As Integer = intStartPos To intClass * COLS_IN_CLASS + COL_GOKEI
            If FpSpread1_Sheet1.Cells(intSpRow, intKumi).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right Then
                XlsCreator1.IntValue(ExlR1C1ToA1(intExRow, intExCol)) = FpSpread1_Sheet1.Cells(intSpRow, intKumi).Value
            Else
                XlsCreator1.Cell(ExlR1C1ToA1(intExRow, intExCol)).Value = FpSpread1_Sheet1.Cells(intSpRow, intKumi).Value
            End If


            Select Case FpSpread1_Sheet1.Cells(intSpRow, intKumi).HorizontalAlignment
                Case FarPoint.Win.Spread.CellHorizontalAlignment.Left
                    XlsCreator1.Cell(ExlR1C1ToA1(intExRow, intExCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                Case FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    XlsCreator1.Cell(ExlR1C1ToA1(intExRow, intExCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                Case FarPoint.Win.Spread.CellHorizontalAlignment.Right
                    XlsCreator1.Cell(ExlR1C1ToA1(intExRow, intExCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
            End Select


            intExCol = intExCol + 1
        Next
    End Sub
    ''' <summary>
    ''' Copies the row 1 headings of columns 3 to 11 as text with vertical orientation.
    ''' </summary>
    Private Sub CopyKantenToExcel(ByVal intClass As Integer, ByVal intSpRow As Integer, ByVal intExRow As Integer, ByVal intExCol As Integer)
        Dim intStartPos As Integer
        Dim str As String
        intStartPos = intClass * COLS_IN_CLASS + COL_KANTEN
        For intKumi As Integer = intStartPos To intClass * COLS_IN_CLASS + COL_TAIDO + 2
            str = FpSpread1_Sheet1.Cells(intSpRow, intKumi).Text
            XlsCreator1.Cell(ExlR1C1ToA1(intExRow, intExCol)).Value = str
            XlsCreator1.Cell(ExlR1C1ToA1(intExRow, intExCol)).Attr.Orientation = JalvoRia.ExcelCreator.Orientation.Vertical

            Select Case FpSpread1_Sheet1.Cells(intSpRow, intKumi).HorizontalAlignment
                Case FarPoint.Win.Spread.CellHorizontalAlignment.Left
                    XlsCreator1.Cell(ExlR1C1ToA1(intExRow, intExCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                Case FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    XlsCreator1.Cell(ExlR1C1ToA1(intExRow, intExCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Center
                Case FarPoint.Win.Spread.CellHorizontalAlignment.Right
                    XlsCreator1.Cell(ExlR1C1ToA1(intExRow, intExCol)).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
            End Select


            intExCol = intExCol + 1
        Next
    End Sub
    ''' <summary>
    ''' Sets the colour index of the single character at intPos in the given range through Excel
    ''' Interop and turns off shrink-to-fit. It then releases the three COM objects it obtained,
    ''' innermost first.
    ''' </summary>
    Private Sub ChangeCharacterColor(ByVal xlSheet As Microsoft.Office.Interop.Excel.Worksheet, _
                                     ByVal strRange As String, _
                                     ByVal intColor As Integer, _
                                     ByVal intPos As Integer)

        Dim xlRange As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim xlChar As Microsoft.Office.Interop.Excel.Characters = Nothing
        Dim xlFont As Microsoft.Office.Interop.Excel.Font = Nothing

        xlRange = xlSheet.Range(strRange)
        xlChar = xlRange.Characters(intPos, 1)
        xlFont = xlChar.Font
        xlFont.ColorIndex = intColor
        xlRange.ShrinkToFit = False
        System.Runtime.InteropServices.Marshal.ReleaseComObject(xlFont)
        System.Runtime.InteropServices.Marshal.ReleaseComObject(xlChar)
        System.Runtime.InteropServices.Marshal.ReleaseComObject(xlRange)
    End Sub

    ''' <summary>
    ''' Takes the stored default row for this form, stamps it with the teacher and form name, and
    ''' writes the control state into it. S01 is the sort, S02 the viewpoint display, S03 "1" or "0"
    ''' for the attitude box, and S04 the attitude display. Select Case True picks the first checked
    ''' radio; if neither radio of a pair is checked, the field keeps its loaded value.
    ''' </summary>
    Private Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT
        Dim dt As TC_PRINT_DEFAULT

        dt = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        dt.TeacherId = G_TeacherId
        dt.Title = Me.Name

        Select Case True
            Case rdbSort1.Checked
                dt.S01 = "1"
            Case rdbSort2.Checked
                dt.S01 = "2"
        End Select
        Select Case True
            Case rdbKanten1.Checked
                dt.S02 = "1"
            Case rdbKanten2.Checked
                dt.S02 = "2"
        End Select
        If chkKanitai.Checked Then
            dt.S03 = "1"
        Else
            dt.S03 = "0"
        End If
        Select Case True
            Case rdbTaido1.Checked
                dt.S04 = "1"
            Case rdbTaido2.Checked
                dt.S04 = "2"
        End Select
        Return dt
    End Function

    ''' <summary>
    ''' Heading data for one report column: its kind and the texts from sheet rows 1 to 3 (name,
    ''' points, average).
    ''' </summary>
    Public Class PrintHeaderInfo
        Public Enum Enumデータ種別
            観点
            合計
            態度
            なし
        End Enum
        Public Property DataType() As Enumデータ種別
        Public Property KantenNm() As String
        Public Property Haiten() As String
        Public Property Average() As String
    End Class

End Class
