' Writes a score-entry sheet through SetValue and the indexed style, lock and border properties it
' calls on itself. OutputTokuten fills one sheet row per JidoList entry. OutputTangen and
' OutputKanten write the heading and summary rows: the first merges TangenNm over each column
' group, the second merges KantenNm. All three walk the same ordered List(Of ColInfo), and ColType
' decides what each column receives. Their formula offsets assume that a group's score columns are
' followed first by its 印字 column and then by its 到達率 column. The summary formulas cover
' header.JidoRow through header.LastRow, so rows written by OutputTokuten must fall inside that
' span to be counted.
Imports ComClass
Imports ComDB
Imports ComShare
Imports ComLib

Public Class 得点入力持出Excel
    Inherits 持出Excel

    ''' <summary>
    ''' Fills each row of JidoList with one cell per column in col, choosing the content by ColType.
    ''' For every cell it unlocks, it records a ValidationInfo in dic under intSheetNo. intHaitenRow
    ''' must be the row that holds each column's Haiten, because the 到達率 formula divides by that
    ''' row. Column types not named in the Select write nothing.
    ''' </summary>
    Public Sub OutputTokuten(ByVal header As TokutenHeaderInfo, _
        ByVal intSheetNo As Integer, ByVal blnTangen As Boolean, _
        ByVal TEST As LIST_JD_TEST, ByVal HOJO As LIST_JD_TOKUTEN_HOJO, _
        ByVal col As List(Of ColInfo), _
        ByVal prmGaki As Integer, ByVal prmSubjectCd As Integer, _
        ByVal intHaitenRow As Integer, _
        ByVal dic As ValidationDic)

        Const BLANK_HEIGHT As Single = 1
        ' The height of header.JidoRow is read once, before any row is touched. It is then written
        ' back to every row at the end of that row's pass, so all rows end up as tall as the
        ' first. BLANK_HEIGHT is passed as the second argument both when reading and when writing.
        Dim blankHeight As Single = Height(header.JidoRow, BLANK_HEIGHT)

        ' Jido.Row is the sheet row that receives the cells. Jido.DAT supplies the JidoId used in
        ' lookups and the TenFlg that decides whether cells are unlocked.
        For Each Jido As JidoInfo In JidoList
            '点数欄
            For Each c As ColInfo In col
                Select Case c.ColType
                    ' The record is found by prmGaki, JidoId, prmSubjectCd and the column's
                    ' TangenCd, Status, Nyujun and KantenCd. Ketsu = 1 takes priority over any
                    ' score and writes 欠. A Tokuten of -1 writes nothing, so the cell keeps
                    ' whatever it already held. Any other Tokuten is written as a number.
                    ' Alignment is applied in every case.
                    Case ColInfo.Enum列種類.点数
                        '点数表示
                        Dim TEST_DAT As JD_TEST = TEST.FindData(prmGaki, Jido.DAT.JidoId, prmSubjectCd, c.TC_TANGEN.TangenCd, c.TC_TANGEN.Status, c.TC_KANTEN.Nyujun, c.TC_KANTEN.KantenCd)
                        '欠
                        If TEST_DAT.Ketsu = 1 Then
                            SetValue(Jido.Row, c.ColIndex, "欠")
                            'DBNull以外（入力されていれば）、得点表示
                        ElseIf TEST_DAT.Tokuten <> -1 Then
                            SetValue(Jido.Row, c.ColIndex, TEST_DAT.Tokuten)
                        End If
                        HorizontalAlignment(Jido.Row, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        VerticalAlignment(Jido.Row, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                        ' A cell is unlocked and given a 得点 input rule only when TenFlg is not 1
                        ' and the column's Status is not 1. The rule's upper bound is the column's
                        ' Haiten. Every other cell keeps the lock state it already had.
                        If Jido.DAT.TenFlg <> 1 AndAlso c.TC_TANGEN.Status <> 1 Then
                            Locked(Jido.Row, c.ColIndex) = False
                            '入力規則設定
                            dic.Add(intSheetNo, New ValidationInfo(ValidationInfo.EnumValidationType.得点, Jido.Row, c.ColIndex, c.TC_KANTEN.Haiten))
                        End If
                        ' Status 1 columns get the same fill color constant that the blnTangen
                        ' branch of the 印字 case applies.
                        If c.TC_TANGEN.Status = 1 Then
                            BackColor(Jido.Row, c.ColIndex) = CType(1879048214, JalvoRia.ExcelCreator.xlColor)
                        End If
                    ' The record lookup uses TC_HOJOBO.RenNo in place of the Status, Nyujun and
                    ' KantenCd keys. When NyuryokuKbn is not 1, Hyoka is written left-aligned.
                    ' When it is 1, Tokuten is written right-aligned, or skipped when it is -1.
                    ' The unlock step below tests NyuryokuKbn the same way, so the rule kind
                    ' always matches the kind of value shown.
                    Case ColInfo.Enum列種類.補助簿
                        '補助簿表示
                        Dim HOJO_DAT As JD_TOKUTEN_HOJO = HOJO.FindData(prmGaki, Jido.DAT.JidoId, prmSubjectCd, c.TC_TANGEN.TangenCd, c.TC_HOJOBO.RenNo)
                        '評価モードは数値扱い
                        If header.NyuryokuKbn <> 1 Then
                            SetValue(Jido.Row, c.ColIndex, HOJO_DAT.Hyoka)
                            HorizontalAlignment(Jido.Row, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                        Else
                            'DBNull以外（入力されていれば）、得点表示
                            If HOJO_DAT.Tokuten <> -1 Then
                                SetValue(Jido.Row, c.ColIndex, HOJO_DAT.Tokuten)
                            End If
                            HorizontalAlignment(Jido.Row, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        End If
                        VerticalAlignment(Jido.Row, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                        ' Unlocking here depends only on TenFlg; unlike score columns, Status is
                        ' not checked. The 評価 rule has a fixed limit of 3. The 補助簿数値 rule is
                        ' bounded by header.Manten.
                        If Jido.DAT.TenFlg <> 1 Then
                            Locked(Jido.Row, c.ColIndex) = False
                            '入力規則設定
                            If header.NyuryokuKbn <> 1 Then
                                dic.Add(intSheetNo, New ValidationInfo(ValidationInfo.EnumValidationType.評価, Jido.Row, c.ColIndex, 3))
                            Else
                                dic.Add(intSheetNo, New ValidationInfo(ValidationInfo.EnumValidationType.補助簿数値, Jido.Row, c.ColIndex, header.Manten))
                            End If
                        End If
                    Case ColInfo.Enum列種類.印字
                        ' The range runs from the group's first column, StartIndex, to the column
                        ' just left of this one, on the same row. For example, StartIndex 5 and
                        ' ColIndex 9 give columns 5 to 8.
                        Dim col_r1c1_left As String = clsUtil.ExlR1C1ToA1(Jido.Row, c.StartIndex, Jido.Row, c.ColIndex - 1)
                        Dim FORMULA As String = String.Empty
                        ' When blnTangen is set, any 欠 in the range makes the total 欠. Otherwise
                        ' the total is SUM if at least one cell holds a number of 0 or more, and
                        ' blank if none does. For example, 7, 8 and 欠 show 欠, while 7, 8 and an
                        ' empty cell show 15.
                        If blnTangen Then
                            If c.TC_TANGEN.Status = 1 Then
                                BackColor(Jido.Row, c.ColIndex) = CType(1879048214, JalvoRia.ExcelCreator.xlColor)
                            End If
                            FORMULA = "=IF(COUNTIF({0},""=欠"")>0,""欠"",IF(COUNTIF({0},"">=0"")>0,SUM({0}),""""))"
                        Else
                            ' intCount is the number of cells in the range; 9 - 5 gives 4 for
                            ' columns 5 to 8. The total is blank only when all 4 show 欠. Otherwise
                            ' it is SUM over any non-empty cells. Because SUM skips text, 欠, 欠, 7
                            ' and 8 give 15.
                            Dim intCount As Integer = c.ColIndex - c.StartIndex
                            FORMULA = "=IF(COUNTIF({0},""=欠"")={1},"""",IF(COUNTIF({0},""<>"")>0,SUM({0}),""""))"
                            ' These templates use {0} and {1} filled by String.Replace, not the
                            ' {V0} style used with StringBuilderEx.Format. {1} is replaced before
                            ' {0}.
                            FORMULA = FORMULA.Replace("{1}", intCount.ToString)
                        End If
                        FORMULA = FORMULA.Replace("{0}", col_r1c1_left)
                        SetValue(Jido.Row, c.ColIndex, FORMULA)
                        HorizontalAlignment(Jido.Row, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        VerticalAlignment(Jido.Row, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                        ' The same font color constant marks the 合計 label that OutputTangen and
                        ' OutputKanten write above this column.
                        FontColor(Jido.Row, c.ColIndex) = CType(1879048202, JalvoRia.ExcelCreator.xlColor)
                    Case ColInfo.Enum列種類.到達率
                        ' The range stops at ColIndex - 2 and skips the 印字 column at ColIndex - 1,
                        ' so this column must sit directly after the group's 印字 column.
                        ' col_r1c1_haiten covers the same columns on intHaitenRow.
                        Dim col_r1c1_left As String = clsUtil.ExlR1C1ToA1(Jido.Row, c.StartIndex, Jido.Row, c.ColIndex - 2)
                        Dim col_r1c1_haiten As String = clsUtil.ExlR1C1ToA1(intHaitenRow, c.StartIndex, intHaitenRow, c.ColIndex - 2)
                        ' Any 欠 blanks the rate. Otherwise the score sum is divided by the Haiten
                        ' of only those columns that hold a number of 0 or more, then multiplied
                        ' by 100 and truncated. For example, scores 8 and blank under Haiten 10
                        ' and 20 give 8/10*100 = 80, because the empty column's 20 is excluded. A
                        ' row with no numbers stays blank.
                        Dim FORMULA As String = "=IF(COUNTIF({V0},""=欠"")>0,"""",IF(COUNTIF({V0},"">=0"")>0,ROUNDDOWN(SUMIF({V0},"">=0"",{V0})/SUMIF({V0},"">=0"",{V1})*100,0),""""))"
                        FORMULA = StringBuilderEx.Format(FORMULA, col_r1c1_left, col_r1c1_haiten)
                        SetValue(Jido.Row, c.ColIndex, FORMULA)
                        HorizontalAlignment(Jido.Row, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        VerticalAlignment(Jido.Row, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                End Select
            Next
            Height(Jido.Row, BLANK_HEIGHT) = blankHeight
        Next

    End Sub

    ''' <summary>
    ''' Writes the heading and summary rows for the layout grouped by TangenNm. Each group gets a
    ''' merged TangenNm cell with a merged BaseHaitenGoukei cell below it. Each column gets a
    ''' rotated label, its Haiten and summary formulas. The function returns the ColIndex of the
    ''' last entry in col, which receives the closing right border. This relies on col being ordered
    ''' left to right.
    ''' </summary>
    Public Function OutputTangen(ByVal header As TokutenHeaderInfo, _
                                 ByVal col As List(Of ColInfo), _
                                 ByVal intTangenRow As Integer, _
                                 ByVal intTangenHaitenRow As Integer, _
                                 ByVal intKantenRow As Integer, _
                                 ByVal intHaitenRow As Integer, _
                                 ByVal intAvgRow As Integer, _
                                 ByVal intSumTokutenRow As Integer, _
                                 ByVal intNinzuRow As Integer, _
                                 ByVal intSumHaitenRow As Integer, _
                                 ByVal intKetuRow As Integer) As Integer
        '設定教科列を一旦除いた最終列が合計列
        Dim intSumColIdx As Integer = col(col.Count - 1).ColIndex
        '標準列幅を設定
        Dim sngWidth As Single = Width(1, col(0).ColIndex)
        ' sngWidth is the width of the first column in col, read before the loop. It is written
        ' back to every column handled below, after TokutenDataInfo.Write for the columns that
        ' call it, so all columns end with that width.
        For Each c As ColInfo In col
            Select Case c.ColType
                Case ColInfo.Enum列種類.点数
                    ' Group headings are written once, at the column where ColIndex equals
                    ' StartIndex, and merged across ColSpan columns. The other columns of the
                    ' group only add their own labels and formulas.
                    If c.ColIndex = c.StartIndex Then
                        '単元名
                        CellMergeEx(intTangenRow, c.ColIndex, 1, c.ColSpan)
                        SetValue(intTangenRow, c.ColIndex, c.TC_TANGEN.TangenNm)
                        HorizontalAlignment(intTangenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                        VerticalAlignment(intTangenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                        WrapText(intTangenRow, c.ColIndex) = True
                        '各単元配点合計
                        CellMergeEx(intTangenHaitenRow, c.ColIndex, 1, c.ColSpan)
                        SetValue(intTangenHaitenRow, c.ColIndex, c.TC_TANGEN.BaseHaitenGoukei)
                        HorizontalAlignment(intTangenHaitenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                        VerticalAlignment(intTangenHaitenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                    End If
                    'データ設定
                    Dim dat As New TokutenDataInfo(c.TC_TANGEN, c.TC_KANTEN)
                    ' TokutenDataInfo.Write is given this sheet and the column index. Only score
                    ' and 補助簿 columns call it. The column label that follows comes from
                    ' DBGlobal.G_SY.L_SY_KANTEN, keyed by the unit's SubjectCd and the column's
                    ' KantenCd.
                    dat.Write(Me, c.ColIndex)
                    '列幅再設定
                    Width(1, c.ColIndex) = sngWidth
                    '観点名
                    SetValue(intKantenRow, c.ColIndex, DBGlobal.G_SY.L_SY_KANTEN.FindData(c.TC_TANGEN.SubjectCd, c.TC_KANTEN.KantenCd).KantenNm)
                    Orientation(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.Orientation.RotateClockwise
                    HorizontalAlignment(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                    VerticalAlignment(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.t
                    SetValue(intHaitenRow, c.ColIndex, c.TC_KANTEN.Haiten)
                    HorizontalAlignment(intHaitenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    VerticalAlignment(intHaitenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                    '平均得点
                    SetValue(intAvgRow, c.ColIndex, ClassAverage(header, intSumTokutenRow, intNinzuRow, c.ColIndex))
                    HorizontalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    VerticalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                    ' Each summary formula covers header.JidoRow to header.LastRow in this column.
                    ' COUNTIF ">=0" counts numeric cells only, so 欠 and empty cells are left out.
                    ' For example, 28 numeric cells, 2 cells of 欠 and Haiten 10 give a count of
                    ' 28, a Haiten product of 280 and an absence count of 2.
                    Dim col_r1c1 As String = clsUtil.ExlR1C1ToA1(header.JidoRow, c.ColIndex, header.LastRow, c.ColIndex)
                    '合計点
                    SetValue(intSumTokutenRow, c.ColIndex, StringBuilderEx.Format("=SUM({V0})", col_r1c1))
                    '生徒人数
                    SetValue(intNinzuRow, c.ColIndex, StringBuilderEx.Format("=COUNTIF({V0},"">=0"")", col_r1c1))
                    '授業配点
                    SetValue(intSumHaitenRow, c.ColIndex, StringBuilderEx.Format("={V0}*{V1}", clsUtil.ExlR1C1ToA1(intNinzuRow, c.ColIndex), clsUtil.ExlR1C1ToA1(intHaitenRow, c.ColIndex)))
                    '欠席
                    SetValue(intKetuRow, c.ColIndex, StringBuilderEx.Format("=COUNTIF({V0},""=欠"")", col_r1c1))
                ' Each summary row of the 印字 column sums the same row from StartIndex to ColIndex
                ' - 1. The Haiten row therefore holds the group's total marks. The average row
                ' shows the sum of the per-column averages, or blank when none of them is numeric.
                Case ColInfo.Enum列種類.印字
                    Width(1, c.ColIndex) = sngWidth
                    '観点
                    SetValue(intKantenRow, c.ColIndex, "合計")
                    Orientation(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.Orientation.RotateClockwise
                    HorizontalAlignment(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                    VerticalAlignment(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.t
                    FontColor(intKantenRow, c.ColIndex) = CType(1879048202, JalvoRia.ExcelCreator.xlColor)
                    Dim col_r1c1_haiten As String = clsUtil.ExlR1C1ToA1(intHaitenRow, c.StartIndex, intHaitenRow, c.ColIndex - 1)
                    SetValue(intHaitenRow, c.ColIndex, StringBuilderEx.Format("=SUM({V0})", col_r1c1_haiten))
                    HorizontalAlignment(intHaitenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    VerticalAlignment(intHaitenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                    Dim col_r1c1_avg As String = clsUtil.ExlR1C1ToA1(intAvgRow, c.StartIndex, intAvgRow, c.ColIndex - 1)
                    SetValue(intAvgRow, c.ColIndex, StringBuilderEx.Format("=IF(COUNTIF({V0},"">=0"")>0,SUM({V0}),"""")", col_r1c1_avg))
                    HorizontalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    VerticalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                    '合計点
                    SetValue(intSumTokutenRow, c.ColIndex, "=SUM(" & clsUtil.ExlR1C1ToA1(intSumTokutenRow, c.StartIndex, intSumTokutenRow, c.ColIndex - 1) & ")")
                    '生徒人数
                    SetValue(intNinzuRow, c.ColIndex, "=SUM(" & clsUtil.ExlR1C1ToA1(intNinzuRow, c.StartIndex, intNinzuRow, c.ColIndex - 1) & ")")
                    '授業配点
                    SetValue(intSumHaitenRow, c.ColIndex, "=SUM(" & clsUtil.ExlR1C1ToA1(intSumHaitenRow, c.StartIndex, intSumHaitenRow, c.ColIndex - 1) & ")")
                    '欠席
                    SetValue(intKetuRow, c.ColIndex, "=SUM(" & clsUtil.ExlR1C1ToA1(intKetuRow, c.StartIndex, intKetuRow, c.ColIndex - 1) & ")")
                Case ColInfo.Enum列種類.到達率
                    Width(1, c.ColIndex) = sngWidth
                    '名称
                    SetValue(intKantenRow, c.ColIndex, "到達率")
                    Orientation(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.Orientation.RotateClockwise
                    HorizontalAlignment(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                    VerticalAlignment(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.t
                    ' All three references point at the 印字 column just left of this one. The rate
                    ' is blank if that column's absence total is above 0, and also when its Haiten
                    ' product is 0. Otherwise it is the summed score over the summed Haiten
                    ' product, truncated: 224/280*100 gives 80. The result goes in the average
                    ' row.
                    Dim col_r1c1_tokuten As String = clsUtil.ExlR1C1ToA1(intSumTokutenRow, c.ColIndex - 1)
                    Dim col_r1c1_haiten As String = clsUtil.ExlR1C1ToA1(intSumHaitenRow, c.ColIndex - 1)
                    Dim col_r1c1_ketu As String = clsUtil.ExlR1C1ToA1(intKetuRow, c.ColIndex - 1)
                    Dim FORMULA As String = "=IF({V2}>0,"""",IF({V1}>0,ROUNDDOWN({V0}/{V1}*100,0),""""))"
                    FORMULA = StringBuilderEx.Format(FORMULA, col_r1c1_tokuten, col_r1c1_haiten, col_r1c1_ketu)
                    SetValue(intAvgRow, c.ColIndex, FORMULA)
                    HorizontalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    VerticalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                ' Every 補助簿 column is labelled 態度. Only when NyuryokuKbn is 1 does it get
                ' header.Manten as its Haiten, an average and the sum, count and product formulas.
                ' Its absence cell is then the constant 0, not a COUNTIF. In any other mode those
                ' rows are left unwritten for the column.
                Case ColInfo.Enum列種類.補助簿
                    '単元毎データ設定
                    Dim dat As New TokutenDataInfo(c.TC_TANGEN, c.TC_HOJOBO.RenNo)
                    dat.Write(Me, c.ColIndex)
                    '列幅再設定
                    Width(1, c.ColIndex) = sngWidth
                    '観点
                    SetValue(intKantenRow, c.ColIndex, "態度")
                    Orientation(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.Orientation.RotateClockwise
                    HorizontalAlignment(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                    VerticalAlignment(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.t
                    If header.NyuryokuKbn = 1 Then
                        SetValue(intHaitenRow, c.ColIndex, header.Manten)
                        HorizontalAlignment(intHaitenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        VerticalAlignment(intHaitenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                        '平均得点
                        SetValue(intAvgRow, c.ColIndex, ClassAverage(header, intSumTokutenRow, intNinzuRow, c.ColIndex))
                        HorizontalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        VerticalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                        Dim col_jido As String = clsUtil.ExlR1C1ToA1(header.JidoRow, c.ColIndex, header.LastRow, c.ColIndex)
                        '合計点
                        SetValue(intSumTokutenRow, c.ColIndex, StringBuilderEx.Format("=SUM({V0})", col_jido))
                        '生徒人数
                        SetValue(intNinzuRow, c.ColIndex, StringBuilderEx.Format("=COUNTIF({V0},"">=0"")", col_jido))
                        '授業配点
                        SetValue(intSumHaitenRow, c.ColIndex, StringBuilderEx.Format("={V0}*{V1}", clsUtil.ExlR1C1ToA1(intNinzuRow, c.ColIndex), clsUtil.ExlR1C1ToA1(intHaitenRow, c.ColIndex)))
                        SetValue(intKetuRow, c.ColIndex, 0)
                    End If
            End Select
            ' Break columns get a medium dashed left edge that starts at intTangenRow, so it also
            ' divides the merged group headings. Other columns get a thin line that starts at
            ' intKantenRow, below the merged heading row, so it does not split a merged cell.
            If c.Break Then
                Left(intTangenRow, c.ColIndex, header.LastRow, c.ColIndex) = JalvoRia.ExcelCreator.BorderStyle.medium_dashed
            Else
                Left(intKantenRow, c.ColIndex, header.LastRow, c.ColIndex) = JalvoRia.ExcelCreator.BorderStyle.thin_solid
            End If
        Next
        ' The right edge of the last column in col closes the block with the same dashed style.
        Right(intTangenRow, intSumColIdx, header.LastRow, intSumColIdx) = JalvoRia.ExcelCreator.BorderStyle.medium_dashed
        Return intSumColIdx
    End Function

    ''' <summary>
    ''' Writes the same summary rows as OutputTangen, but for the layout grouped by KantenNm. Each
    ''' group is headed by a merged c.SY_KANTEN.KantenNm cell, and each column carries a rotated,
    ''' wrapped TangenNm. No per-group Haiten total row is written. The closing right border goes on
    ''' header.LastCol, which is also the value returned.
    ''' </summary>
    Public Function OutputKanten(ByVal header As TokutenHeaderInfo, _
                                 ByVal col As List(Of ColInfo), _
                                 ByVal intKantenRow As Integer, _
                                 ByVal intTangenRow As Integer, _
                                 ByVal intHaitenRow As Integer, _
                                 ByVal intAvgRow As Integer, _
                                 ByVal intSumTokutenRow As Integer, _
                                 ByVal intNinzuRow As Integer, _
                                 ByVal intSumHaitenRow As Integer, _
                                 ByVal intKetuRow As Integer) As Integer
        '標準列幅を設定
        Dim sngWidth As Single = Width(1, col(0).ColIndex)
        For Each c As ColInfo In col
            Select Case c.ColType
                Case ColInfo.Enum列種類.点数
                    ' The merged heading reads c.SY_KANTEN, while the per-column Haiten and data
                    ' come from TC_KANTEN.
                    If c.ColIndex = c.StartIndex Then
                        '観点名
                        CellMergeEx(intKantenRow, c.ColIndex, 1, c.ColSpan)
                        SetValue(intKantenRow, c.ColIndex, c.SY_KANTEN.KantenNm)
                        HorizontalAlignment(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                        VerticalAlignment(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                    End If
                    'データ設定
                    Dim dat As New TokutenDataInfo(c.TC_TANGEN, c.TC_KANTEN)
                    dat.Write(Me, c.ColIndex)
                    '列幅再設定
                    Width(1, c.ColIndex) = sngWidth
                    '単元
                    SetValue(intTangenRow, c.ColIndex, c.TC_TANGEN.TangenNm)
                    Orientation(intTangenRow, c.ColIndex) = JalvoRia.ExcelCreator.Orientation.RotateClockwise
                    HorizontalAlignment(intTangenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                    VerticalAlignment(intTangenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.t
                    WrapText(intTangenRow, c.ColIndex) = True
                    '配点
                    SetValue(intHaitenRow, c.ColIndex, c.TC_KANTEN.Haiten)
                    HorizontalAlignment(intHaitenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    VerticalAlignment(intHaitenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                    '平均得点
                    SetValue(intAvgRow, c.ColIndex, ClassAverage(header, intSumTokutenRow, intNinzuRow, c.ColIndex))
                    HorizontalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    VerticalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                    ' These are the same formulas as in OutputTangen. Sum, count of numeric cells
                    ' and 欠 count cover header.JidoRow to header.LastRow, and the Haiten product
                    ' is count × Haiten. For example, 28 × 10 gives 280.
                    Dim col_r1c1 As String = clsUtil.ExlR1C1ToA1(header.JidoRow, c.ColIndex, header.LastRow, c.ColIndex)
                    '合計点
                    SetValue(intSumTokutenRow, c.ColIndex, StringBuilderEx.Format("=SUM({V0})", col_r1c1))
                    '生徒人数
                    SetValue(intNinzuRow, c.ColIndex, StringBuilderEx.Format("=COUNTIF({V0},"">=0"")", col_r1c1))
                    '授業配点
                    SetValue(intSumHaitenRow, c.ColIndex, StringBuilderEx.Format("={V0}*{V1}", clsUtil.ExlR1C1ToA1(intNinzuRow, c.ColIndex), clsUtil.ExlR1C1ToA1(intHaitenRow, c.ColIndex)))
                    '欠席数
                    SetValue(intKetuRow, c.ColIndex, StringBuilderEx.Format("=COUNTIF({V0},""=欠"")", col_r1c1))
                ' In this layout the 合計 and 到達率 labels go in the intTangenRow row. Their formulas
                ' match OutputTangen's: row sums over StartIndex to ColIndex - 1, and a rate read
                ' from the column at ColIndex - 1.
                Case ColInfo.Enum列種類.印字
                    Width(1, c.ColIndex) = sngWidth
                    '単元
                    SetValue(intTangenRow, c.ColIndex, "合計")
                    Orientation(intTangenRow, c.ColIndex) = JalvoRia.ExcelCreator.Orientation.RotateClockwise
                    HorizontalAlignment(intTangenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                    VerticalAlignment(intTangenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.t
                    FontColor(intTangenRow, c.ColIndex) = CType(1879048202, JalvoRia.ExcelCreator.xlColor)
                    Dim col_r1c1_haiten As String = clsUtil.ExlR1C1ToA1(intHaitenRow, c.StartIndex, intHaitenRow, c.ColIndex - 1)
                    SetValue(intHaitenRow, c.ColIndex, StringBuilderEx.Format("=SUM({V0})", col_r1c1_haiten))
                    HorizontalAlignment(intHaitenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    VerticalAlignment(intHaitenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                    Dim col_r1c1_avg As String = clsUtil.ExlR1C1ToA1(intAvgRow, c.StartIndex, intAvgRow, c.ColIndex - 1)
                    SetValue(intAvgRow, c.ColIndex, StringBuilderEx.Format("=IF(COUNTIF({V0},"">=0"")>0,SUM({V0}),"""")", col_r1c1_avg))
                    HorizontalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    VerticalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                    '合計点
                    SetValue(intSumTokutenRow, c.ColIndex, "=SUM(" & clsUtil.ExlR1C1ToA1(intSumTokutenRow, c.StartIndex, intSumTokutenRow, c.ColIndex - 1) & ")")
                    '生徒人数
                    SetValue(intNinzuRow, c.ColIndex, "=SUM(" & clsUtil.ExlR1C1ToA1(intNinzuRow, c.StartIndex, intNinzuRow, c.ColIndex - 1) & ")")
                    '授業配点
                    SetValue(intSumHaitenRow, c.ColIndex, "=SUM(" & clsUtil.ExlR1C1ToA1(intSumHaitenRow, c.StartIndex, intSumHaitenRow, c.ColIndex - 1) & ")")
                    '欠席
                    SetValue(intKetuRow, c.ColIndex, "=SUM(" & clsUtil.ExlR1C1ToA1(intKetuRow, c.StartIndex, intKetuRow, c.ColIndex - 1) & ")")
                Case ColInfo.Enum列種類.到達率
                    Width(1, c.ColIndex) = sngWidth
                    '名称
                    SetValue(intTangenRow, c.ColIndex, "到達率")
                    Orientation(intTangenRow, c.ColIndex) = JalvoRia.ExcelCreator.Orientation.RotateClockwise
                    HorizontalAlignment(intTangenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                    VerticalAlignment(intTangenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.t
                    Dim col_r1c1_tokuten As String = clsUtil.ExlR1C1ToA1(intSumTokutenRow, c.ColIndex - 1)
                    Dim col_r1c1_haiten As String = clsUtil.ExlR1C1ToA1(intSumHaitenRow, c.ColIndex - 1)
                    Dim col_r1c1_ketu As String = clsUtil.ExlR1C1ToA1(intKetuRow, c.ColIndex - 1)
                    Dim FORMULA As String = "=IF({V2}>0,"""",IF({V1}>0,ROUNDDOWN({V0}/{V1}*100,0),""""))"
                    FORMULA = StringBuilderEx.Format(FORMULA, col_r1c1_tokuten, col_r1c1_haiten, col_r1c1_ketu)
                    SetValue(intAvgRow, c.ColIndex, FORMULA)
                    HorizontalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                    VerticalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                ' Unlike OutputTangen, 補助簿 columns here get their own 態度 heading, merged over the
                ' group at its first column. Each column also gets a rotated TangenNm. Summary
                ' rows are written only when NyuryokuKbn is 1, with the absence cell fixed at 0.
                Case ColInfo.Enum列種類.補助簿
                    '単元毎データ設定
                    Dim dat As New TokutenDataInfo(c.TC_TANGEN, c.TC_HOJOBO.RenNo)
                    dat.Write(Me, c.ColIndex)
                    '列幅再設定
                    Width(1, c.ColIndex) = sngWidth
                    '観点名
                    If c.ColIndex = c.StartIndex Then
                        CellMergeEx(intKantenRow, c.ColIndex, 1, c.ColSpan)
                        SetValue(intKantenRow, c.ColIndex, "態度")
                        HorizontalAlignment(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                        VerticalAlignment(intKantenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                    End If
                    SetValue(intTangenRow, c.ColIndex, c.TC_TANGEN.TangenNm)
                    Orientation(intTangenRow, c.ColIndex) = JalvoRia.ExcelCreator.Orientation.RotateClockwise
                    WrapText(intTangenRow, c.ColIndex) = True
                    HorizontalAlignment(intTangenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Left
                    VerticalAlignment(intTangenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.t
                    If header.NyuryokuKbn = 1 Then
                        SetValue(intHaitenRow, c.ColIndex, header.Manten)
                        HorizontalAlignment(intHaitenRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        VerticalAlignment(intHaitenRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                        '平均得点
                        SetValue(intAvgRow, c.ColIndex, ClassAverage(header, intSumTokutenRow, intNinzuRow, c.ColIndex))
                        HorizontalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        VerticalAlignment(intAvgRow, c.ColIndex) = JalvoRia.ExcelCreator.VerticalAlignment.c
                        Dim col_jido As String = clsUtil.ExlR1C1ToA1(header.JidoRow, c.ColIndex, header.LastRow, c.ColIndex)
                        '合計点
                        SetValue(intSumTokutenRow, c.ColIndex, StringBuilderEx.Format("=SUM({V0})", col_jido))
                        '生徒人数
                        SetValue(intNinzuRow, c.ColIndex, StringBuilderEx.Format("=COUNTIF({V0},"">=0"")", col_jido))
                        '授業配点
                        SetValue(intSumHaitenRow, c.ColIndex, StringBuilderEx.Format("={V0}*{V1}", clsUtil.ExlR1C1ToA1(intNinzuRow, c.ColIndex), clsUtil.ExlR1C1ToA1(intHaitenRow, c.ColIndex)))
                        SetValue(intKetuRow, c.ColIndex, 0)
                    End If
            End Select
            ' The border start rows are swapped relative to OutputTangen. Break lines start at
            ' intKantenRow, the merged heading row here. Thin lines start at intTangenRow, below
            ' it.
            If c.Break Then
                Left(intKantenRow, c.ColIndex, header.LastRow, c.ColIndex) = JalvoRia.ExcelCreator.BorderStyle.medium_dashed
            Else
                Left(intTangenRow, c.ColIndex, header.LastRow, c.ColIndex) = JalvoRia.ExcelCreator.BorderStyle.thin_solid
            End If
        Next
        Right(intKantenRow, header.LastCol, header.LastRow, header.LastCol) = JalvoRia.ExcelCreator.BorderStyle.medium_dashed
        Return header.LastCol
    End Function

    ''' <summary>
    ''' Builds the average formula for one column: the sum-row cell divided by the count-row cell,
    ''' rounded to a whole number. It is blank when the count is 0, which avoids a division by zero.
    ''' For example, a sum of 225 over a count of 30 gives 7.5, which ROUND turns into 8. Both
    ''' heading writers place it in the average row of score columns, and of 補助簿 columns when
    ''' NyuryokuKbn is 1.
    ''' </summary>
    Private Function ClassAverage(ByVal header As TokutenHeaderInfo, _
                                  ByVal intSumTokutenRow As Integer, _
                                  ByVal intNinzuRow As Integer, _
                                  ByVal intCol As Integer) As String

        Dim col_r1c1 As String = clsUtil.ExlR1C1ToA1(header.JidoRow, intCol, header.LastRow, intCol)
        Dim FORMULA As String = "=IF({V0}>0,ROUND({V1}/{V0},0),"""")"
        FORMULA = StringBuilderEx.Format(FORMULA, _
         clsUtil.ExlR1C1ToA1(intNinzuRow, intCol), _
         clsUtil.ExlR1C1ToA1(intSumTokutenRow, intCol))
        Return FORMULA

    End Function

End Class
