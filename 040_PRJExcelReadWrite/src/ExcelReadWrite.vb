' Exports class data (test scores by unit or by viewpoint, auxiliary records, report cards,
' guidance records and their school-affairs variants) to Excel workbooks, and reads edited
' workbooks back into CL and the database. Every export asks for a save path, fills the sheets
' through a type-specific writer while collecting validation rules in one ValidationDic, saves and
' closes the book, then reopens it with 入力規則Excel to apply the rules, lock cells and protect it
' with ExcelPassword. SelectExcelFile checks that a chosen book's header carries the expected data
' ID before a reader runs. Each reader checks the header against prmGaki, parses only the selected
' sheets and collects problems in lstError, and applies data only when that list stays empty. The
' score and auxiliary readers, and the guidance and school-affairs readers, then save in one
' transaction and reload, while 通知表読込 only applies the data to CL.
Imports ComClass
Imports ComTeacher
Imports ComSys
Imports ComDB.DBGlobal
Imports ComShare
Imports ComShare.CS
Imports ComShare.CS.clsCst
Imports ComShare.GL.clsGlobal
Imports XlBorderStyle = JalvoRia.ExcelCreator.BorderStyle
Imports XlHorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment

Public Class ExcelReadWrite

    ''' <summary>
    ''' Shared by every export: each passes it to both Locked and Protect on the reopened workbook,
    ''' so one change alters the protection of every exported file.
    ''' </summary>
    Public Const ExcelPassword As String = "<EXCEL_PROTECT_PASSWORD>"

    ''' <summary>
    ''' Switches the book to sheet 0 and puts strDataId in cell (1,1); the sheet selection is left
    ''' at 0, so a caller that writes afterwards must set SheetNo again.
    ''' </summary>
    Private Shared Sub WriteDataId(xls As ComControl.ComExcel, strDataId As String)

        With xls
            .SheetNo = 0

            .SetValue(1, 1, strDataId)


        End With

    End Sub

    ''' <summary>
    ''' Builds one sheet per code in lstSubjectCd, laid out by unit: each sheet is copied from
    ''' template sheet 0 and filled with header info, unit and viewpoint headings, student rows and
    ''' previous scores, and the template is removed at the end. Validation rules from all sheets
    ''' accumulate in one ValidationDic and are applied after the book is saved. Returns False only
    ''' when the save dialog yields no path; otherwise it shows I_00016 and returns True, and
    ''' failures in the Excel or data calls surface as exceptions.
    ''' </summary>
    Public Shared Function 得点入力集計表_単元別(f As Form, TCN As TCN, CL As CL, TEST As LIST_JD_TEST,
                           HOJO As LIST_JD_TOKUTEN_HOJO,
                           blnNyujun As Boolean,
                           prmGaki As Integer, blnSingle As Boolean, lstSubjectCd As List(Of Integer),
                           blnMask As Boolean) As Boolean


        Dim strFileName As String = String.Empty
        Dim strInitFile As String = String.Empty
        Dim strSaveFile As String = String.Empty
        Dim strTitleSubject As String = String.Empty
        Dim head, headSub As Integer

        ' With blnSingle the file name carries the name of the first subject in lstSubjectCd, so
        ' the list must hold at least one code then; with several subjects the name has no subject
        ' part.
        If blnSingle Then
            Dim sub1 As SY_SUBJECT
            sub1 = G_SY.L_SY_SUBJECT.FindData(lstSubjectCd(0))
            strTitleSubject = "（" & sub1.SubjectNm & "）"
        End If
        ' Example: Nen 3, Kumi 2, one subject named X and a NmGaki of Y give
        ' 3年2組_テスト得点表・集計表【単元別】（X）【Y】.xlsx as the suggested name.
        strInitFile = CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組_テスト得点表・集計表【単元別】" & strTitleSubject & "【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, prmGaki).NmGaki & "】.xlsx"
        strSaveFile = clsUtil.ExcelSaveFileDialog(f, "RWテスト得点表・集計表【単元別】.xlsx", strInitFile)

        ' A null or empty path ends the export with False before any workbook is opened.
        If String.IsNullOrEmpty(strSaveFile) Then Return False

        ' Only the owner form's cursor changes, so f must have an Owner when this runs.
        f.Owner.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' head_info carries the layout (JidoRow, LastRow, DataCol, LastCol) and the per-subject
        ' test data; one instance is reused for all subjects, so every field the loop sets is
        ' overwritten for each sheet before WriteHeader stores it.
        Dim head_info As New TokutenHeaderInfo(CL, prmGaki)
        Dim xls As New 得点入力持出Excel

        With xls


            ' Sheet 0 of this book is the template every subject sheet is copied from; it is
            ' deleted after the loop.
            .OpenBook(strSaveFile, String.Empty)

            'ヘッダー部座標
            headSub = 3
            ' Header rows used below: 3 and 4 for the sheet headings, 5–7 for the unit headings,
            ' 8–11 for the viewpoint detail rows, so student rows begin at 12.
            head = 4

            '単元ヘッダー
            Dim headTanGal As Integer    '元号
            Dim headTan As Integer    '単元
            Dim headTanHojo As Integer
            headTanGal = 5
            headTan = 6
            headTanHojo = 7

            '単元内観点
            Dim headKanKomoku As Integer
            Dim headKanNyuryoku As Integer
            Dim headKanHaiten As Integer
            Dim headKanBunpu As Integer
            headKanKomoku = 8
            headKanNyuryoku = 9
            headKanHaiten = 10
            headKanBunpu = 11

            head_info.JidoRow = 12
            ' One row per entry in CL.L_JD_BASE.LIST: with 30 entries the students fill rows 12
            ' through 41 (30 + 12 − 1).
            head_info.LastRow = CL.L_JD_BASE.LIST.Count + head_info.JidoRow - 1

            ' Data columns start at 4; MakeupTangenInfo numbers ColIndex from this value, and
            ' LastCol falls back to DataCol − 1 = 3 when a subject has no columns.
            head_info.DataCol = 4

            '入力規則

            Dim dicValidate As New ValidationDic
            ' Starts at 1 because CopySheet appends at SheetCount and the template holds index 0;
            ' with only the template in the book, subjects A and B land at 1 and 2 and SheetNo
            ' follows them. The same number is handed to OutputTokuten together with the shared
            ' dicValidate.
            Dim SheetNo As Integer = 1
            For Each SubCd As Integer In lstSubjectCd

                Dim lstTan As New List(Of TangenInfoEx)

                'まず[単元・観点]情報をセットアップ
                Dim lstCol As New List(Of ColInfo)
                ' Fills lstTan and lstCol for this subject from TCN; lstCol is new on each pass
                ' because ColIndex values are counted from its current length plus DataCol.
                MakeupTangenInfo(TCN, head_info.DataCol, prmGaki, SubCd, blnNyujun, lstTan, lstCol)

                '最終列座標(観点が一つもない場合は簿冊区分まで)
                If lstCol.Count <> 0 Then
                    ' Example: columns at 4–11 give LastCol 11; with none, LastCol is 3, so the
                    ' borders drawn later stop before the data area.
                    head_info.LastCol = lstCol(lstCol.Count - 1).ColIndex
                Else
                    head_info.LastCol = head_info.DataCol - 1
                End If

                ' The subject name found here names the copy that CopySheet appends after all
                ' existing sheets; setting SheetNo right after makes every following write target
                ' that copy.
                Dim SC As SY_SUBJECT = G_SY.L_SY_SUBJECT.FindData(SubCd)

                'シートコピー
                .CopySheet(0, .SheetCount, SC.SubjectNm)
                .SheetNo = SheetNo
                ' TC supplies TestCd, NyuryokuKbn and Manten for the header; 得点入力集計表読込 later
                ' compares the header's NyuryokuKbn and Manten with the stored values when
                ' auxiliary columns are present.
                Dim TC As TC_SAIYO = TCN.L_TC_SAIYO.FindData(prmGaki, SubCd)


                ' All four fields must be set before WriteHeader stores head_info on the sheet;
                ' the reader rebuilds a TokutenHeaderInfo from the sheet through ReadHeader.
                head_info.SubjectCd = SubCd
                head_info.TestCd = TC.TestCd
                head_info.NyuryokuKbn = TC.NyuryokuKbn
                head_info.Manten = TC.Manten

                '前回のデータ追加の時にセットされたExcel情報をXLSにセット
                xls.WriteHeader(head_info.GetHeaderInfo)

                ' Collapses position (1,1) to zero height and width; the four viewpoint detail
                ' rows 8–11 are collapsed the same way on the next lines.
                .Height(1, 1) = 0
                .Width(1, 1) = 0
                .Height(headKanKomoku, 1) = 0  ''漢字・言葉対応のため、一時的に非表示にする。
                .Height(headKanNyuryoku, 1) = 0  ''漢字・言葉対応のため、一時的に非表示にする。
                .Height(headKanHaiten, 1) = 0  ''漢字・言葉対応のため、一時的に非表示にする。
                .Height(headKanBunpu, 1) = 0  ''漢字・言葉対応のため、一時的に非表示にする。

                '教科タイトル
                .OutputTitle("【{S}】　{C}　{G}", SC, CL, prmGaki, String.Empty, 7)

                '順テキスト

                If blnNyujun Then
                    ' Cell (2,28) labels the viewpoint order: the same blnNyujun picks
                    ' KantenSortNyujun or KantenSortKantenCd inside MakeupTangenInfo.
                    .SetValue(2, 28, "テスト順")

                Else
                    .SetValue(2, 28, "要録順")

                End If
                '単元・観点・配点
                If lstCol.Count > 0 Then
                    ' Skipped when the subject has no viewpoint columns, since OutputTangen works
                    ' from lstCol.
                    .OutputTangen(head_info, lstCol, headSub, head, headTanGal, headTan, headTanHojo, headKanKomoku, headKanNyuryoku, headKanHaiten, headKanBunpu)

                End If

                '児童情報
                .OutputJido(CL, head_info, blnMask)

                '前回の得点データをセット
                .OutputTokuten(head_info, SheetNo, True, TEST, HOJO, lstCol, prmGaki, SubCd, headTan, dicValidate)

                ' Borders across columns 2 to LastCol: thin above row 3, hairlines above rows 4
                ' and 5, thin above 6, a hairline above 7 and thin below 7, framing header rows
                ' 3–7.
                .Over(3, 2, 3, head_info.LastCol, XlBorderStyle.Thin)
                .Over(4, 2, 4, head_info.LastCol, XlBorderStyle.Hair)
                .Over(5, 2, 5, head_info.LastCol, XlBorderStyle.Hair)
                .Over(6, 2, 6, head_info.LastCol, XlBorderStyle.Thin)
                .Over(7, 2, 7, head_info.LastCol, XlBorderStyle.Hair)
                .Under(7, 2, 7, head_info.LastCol, XlBorderStyle.Thin)

                ' The same 35 and right alignment are used by the viewpoint layout; 補助簿出力 passes
                ' 11 and left alignment instead.
                .OutputPrintDate(head_info, 35, XlHorizontalAlignment.Right)

                '背景色
                .SetHeaderBackColor(head_info, headSub, headTanHojo)

                ' Advances once per CopySheet so the next subject's index matches where its copy
                ' is appended.
                SheetNo += 1

            Next

            ' Removes the template; every subject sheet then moves down one index, so the first
            ' subject ends up as sheet 0.
            .DeleteSheet(0, 1)
            ' The book must be saved and closed here, because 入力規則Excel reopens the same path
            ' next.
            .CloseBook(True)

            ' Second pass over the saved file: the rules gathered from all sheets in dicValidate
            ' are applied, cells are locked, the book is protected with ExcelPassword and saved
            ' over the same path.
            Dim xlsValidate As New 入力規則Excel

            xlsValidate.Open(strSaveFile)
            xlsValidate.SetValidation(dicValidate)
            xlsValidate.Locked(ExcelPassword)
            xlsValidate.Protect(ExcelPassword, True, False)
            xlsValidate.Save(strSaveFile)
            xlsValidate.Close()


        End With

        ' Shown only after the protected file has been saved; an exception before this point skips
        ' it.
        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.I_00016)

        Return True


    End Function


    ''' <summary>
    ''' Viewpoint-layout counterpart of 得点入力集計表_単元別 with the same save, copy-template,
    ''' validate-and-protect sequence. Columns come from MakeupKantenInfo grouped by parent
    ''' viewpoint, blnKanjiKotoba filters the 国語 knowledge viewpoints, header rows end at 10 so
    ''' students start at row 11, no order label is written, and OutputTokuten gets False and
    ''' headSub where the unit layout passes True and headTan. Returns False only when no save path
    ''' is chosen.
    ''' </summary>
    Public Shared Function 得点入力集計表_観点別(f As Form, TCN As TCN, CL As CL, TEST As LIST_JD_TEST,
                           HOJO As LIST_JD_TOKUTEN_HOJO,
                           blnKanjiKotoba As Boolean,
                           prmGaki As Integer, blnSingle As Boolean, lstSubjectCd As List(Of Integer),
                           blnMask As Boolean) As Boolean


        Dim strFileName As String = String.Empty
        Dim strInitFile As String = String.Empty
        Dim strSaveFile As String = String.Empty
        Dim strTitleSubject As String = String.Empty
        Dim head As Integer

        If blnSingle Then
            Dim sub1 As SY_SUBJECT
            sub1 = G_SY.L_SY_SUBJECT.FindData(lstSubjectCd(0))
            strTitleSubject = "（" & sub1.SubjectNm & "）"
        End If
        strInitFile = CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組_テスト得点表・集計表【観点別】" & strTitleSubject & "【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, prmGaki).NmGaki & "】.xlsx"
        strSaveFile = clsUtil.ExcelSaveFileDialog(f, "RWテスト得点表・集計表【観点別】.xlsx", strInitFile)

        If String.IsNullOrEmpty(strSaveFile) Then Return False

        f.Owner.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim head_info As New TokutenHeaderInfo(CL, prmGaki)
        Dim xls As New 得点入力持出Excel

        With xls


            .OpenBook(strSaveFile, String.Empty)

            'ヘッダー部座標
            head = 3

            '観点ヘッダー
            Dim headTitle As Integer
            Dim headSub As Integer
            Dim headKan As Integer
            Dim headKanKomoku As Integer
            Dim headKanNyuryoku As Integer
            Dim headKanHaiten As Integer
            Dim headKanBunpu As Integer
            ' Header rows: 3 for the top heading, 4–6 for title, subject and viewpoint headings,
            ' 7–10 for the detail rows collapsed to zero height below.
            headTitle = 4
            headSub = 5
            headKan = 6
            headKanKomoku = 7
            headKanNyuryoku = 8
            headKanHaiten = 9
            headKanBunpu = 10

            head_info.JidoRow = 11
            ' With 30 entries the students fill rows 11 to 40 (30 + 11 − 1).
            head_info.LastRow = CL.L_JD_BASE.LIST.Count + head_info.JidoRow - 1

            head_info.DataCol = 4

            '入力規則

            Dim dicValidate As New ValidationDic
            Dim SheetNo As Integer = 1
            For Each SubCd As Integer In lstSubjectCd

                Dim lstKan As New List(Of KantenInfoEx)

                'まず[単元・観点]情報をセットアップ
                Dim lstCol As New List(Of ColInfo)
                ' The literal 4 equals head_info.DataCol; both must change together or the
                ' ColIndex values and LastCol would disagree with the data start.
                MakeupKantenInfo(TCN, 4, prmGaki, SubCd, blnKanjiKotoba, lstKan, lstCol)

                '最終列座標(観点が一つもない場合は児童情報の後)
                If lstCol.Count <> 0 Then
                    head_info.LastCol = lstCol(lstCol.Count - 1).ColIndex

                Else
                    head_info.LastCol = head_info.DataCol - 1
                End If

                Dim SC As SY_SUBJECT = G_SY.L_SY_SUBJECT.FindData(SubCd)

                'シートコピー
                .CopySheet(0, .SheetCount, SC.SubjectNm)
                .SheetNo = SheetNo
                Dim TC As TC_SAIYO = TCN.L_TC_SAIYO.FindData(prmGaki, SubCd)


                head_info.SubjectCd = SubCd
                head_info.TestCd = TC.TestCd
                head_info.NyuryokuKbn = TC.NyuryokuKbn
                head_info.Manten = TC.Manten

                '前回のデータ追加の時にセットされたExcel情報をXLSにセット
                xls.WriteHeader(head_info.GetHeaderInfo)

                .Height(1, 1) = 0
                .Width(1, 1) = 0
                .Height(headKanKomoku, 1) = 0  ''漢字・言葉対応のため、一時的に非表示にする。
                .Height(headKanNyuryoku, 1) = 0  ''漢字・言葉対応のため、一時的に非表示にする。
                .Height(headKanHaiten, 1) = 0  ''漢字・言葉対応のため、一時的に非表示にする。
                .Height(headKanBunpu, 1) = 0  ''漢字・言葉対応のため、一時的に非表示にする。

                '教科タイトル
                .OutputTitle("【{S}】　{C}　{G}", SC, CL, prmGaki, String.Empty, 7)


                '単元・観点・配点
                If lstCol.Count > 0 Then
                    ' Writes the grouped column headings; skipped when MakeupKantenInfo produced
                    ' no columns.
                    .OutputKanten(head_info, lstCol, head, headTitle, headSub, headKan, headKanKomoku, headKanNyuryoku, headKanHaiten, headKanBunpu)

                End If

                '児童情報
                .OutputJido(CL, head_info, blnMask)


                '前回の得点データをセット
                .OutputTokuten(head_info, SheetNo, False, TEST, HOJO, lstCol, prmGaki, SubCd, headSub, dicValidate)

                ' Header frame for rows 3–6 across columns 2 to LastCol: a hairline only above row
                ' 4, thin lines above rows 3, 5 and 6 and below row 6.
                .Over(3, 2, 3, head_info.LastCol, XlBorderStyle.Thin)
                .Over(4, 2, 4, head_info.LastCol, XlBorderStyle.Hair)
                .Over(5, 2, 5, head_info.LastCol, XlBorderStyle.Thin)
                .Over(6, 2, 6, head_info.LastCol, XlBorderStyle.Thin)
                .Under(6, 2, 6, head_info.LastCol, XlBorderStyle.Thin)

                .OutputPrintDate(head_info, 35, XlHorizontalAlignment.Right)
                '背景色
                .SetHeaderBackColor(head_info, head, headKan)

                SheetNo += 1

            Next

            ' Same template removal and save as the unit layout; the validation pass below needs
            ' the saved file.
            .DeleteSheet(0, 1)
            .CloseBook(True)

            Dim xlsValidate As New 入力規則Excel

            xlsValidate.Open(strSaveFile)
            xlsValidate.SetValidation(dicValidate)
            xlsValidate.Locked(ExcelPassword)
            xlsValidate.Protect(ExcelPassword, True, False)
            xlsValidate.Save(strSaveFile)
            xlsValidate.Close()


        End With

        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.I_00016)


        Return True


    End Function

    ''' <summary>
    ''' 単元・観点情報をセットアップする
    ''' </summary>
    ''' <param name="TCN"></param>
    ''' <param name="intCol"></param>
    ''' <param name="prmGaki"></param>
    ''' <param name="prmSubject"></param>
    ''' <param name="tan"></param>
    ''' <param name="col"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function MakeupTangenInfo(TCN As TCN, intCol As Integer, prmGaki As Integer, prmSubject As Integer, blnNyujun As Boolean,
                                            tan As List(Of TangenInfoEx), col As List(Of ColInfo)) As Boolean
        ' Fills tan with one TangenInfoEx per unit that has viewpoints and col with the column
        ' layout, in PickupTangen order. Each unit contributes its viewpoint columns, one total
        ' column, and an attitude column when the unit has an auxiliary record from FindUseTest.
        ' Returns False when no unit qualifies, in which case col gains nothing.
        Dim TC As TC_SAIYO

        TC = TCN.L_TC_SAIYO.FindData(prmGaki, prmSubject)
        ' tan is cleared but col is not; ColIndex is col.Count + intCol, so col must arrive empty
        ' for the indices to start at intCol.
        tan.Clear()

        For Each t1 As TC_TANGEN In TCN.L_TC_TANGEN.PickupTangen(TCN, prmGaki, prmSubject)

            ' A unit without viewpoints produces no entry, no total and no attitude column.
            If TCN.L_TC_KANTEN.FindList(prmGaki, prmSubject, t1.TangenCd).Count = 0 Then
                Continue For
            End If
            ' hojo may be Nothing; the attitude column below is added only when the unit entry's
            ' TC_HOJOBO is not Nothing.
            Dim hojo As TC_TANGEN_HOJO = TCN.L_TC_TANGEN_HOJO.FindUseTest(prmSubject, t1.TangenCd)

            Dim tan1 As New TangenInfoEx(t1, hojo)
            tan.Add(tan1)

            Dim k3 As New List(Of TC_KANTEN)

            For Each k1 As TC_KANTEN In TCN.L_TC_KANTEN.FindList(prmGaki, prmSubject, t1.TangenCd)

                ' For 国語 each unit keeps one of two knowledge-viewpoint forms: units with Gengo 1
                ' drop C_知技知技 and keep C_知技漢字 and C_知技言葉, other units drop those two and keep
                ' C_知技知技.
                If prmSubject.ToString = 教科コード.国語.ToID Then
                    If t1.Gengo = 1 Then
                        If k1.KantenCd = C_知技知技 Then
                            Continue For
                        End If
                    Else
                        If k1.KantenCd = C_知技漢字 OrElse k1.KantenCd = C_知技言葉 Then
                            Continue For
                        End If
                    End If
                End If
                k3.Add(k1)
            Next

            ' Sorting happens per unit after filtering, so the order never crosses unit
            ' boundaries.
            If blnNyujun Then
                k3.Sort(AddressOf KantenSortNyujun)
            Else
                k3.Sort(AddressOf KantenSortKantenCd)
            End If

            For Each k4 As TC_KANTEN In k3
                tan1.TC_KANTEN.Add(k4)
            Next
        Next

        If tan.Count = 0 Then
            Return False
        End If

        'ColInfoを単元列の並び順にセット
        For Each t1 As TangenInfoEx In tan
            ' Break is True only for the first viewpoint column of each unit.
            Dim blnBreak As Boolean = True
            Dim intOrg As Integer

            ' intOrg is the unit's first column and the StartIndex of all its columns. Example
            ' with intCol 4 and an empty col: a unit with three viewpoints and an auxiliary record
            ' takes 4–6, its total 7 and its attitude column 8; the next unit starts at 9.
            intOrg = col.Count + intCol

            For Each k1 As TC_KANTEN In t1.TC_KANTEN
                Dim colsub As New ColInfo
                'col
                colsub.TC_TANGEN = t1.TC_TANGEN
                colsub.TC_KANTEN = k1
                colsub.SY_KANTEN = G_SY.L_SY_KANTEN.FindData(prmSubject, colsub.TC_KANTEN.KantenCd)

                colsub.ColType = ColInfo.Enum列種類.単元観点
                colsub.Break = blnBreak
                ' ColSpan comes from the unit entry's ColCount, not from a count in this loop.
                colsub.ColSpan = t1.ColCount
                colsub.ColIndex = col.Count + intCol
                colsub.StartIndex = intOrg
                col.Add(colsub)

                blnBreak = False

            Next

            Dim total As New ColInfo
            total.TC_TANGEN = t1.TC_TANGEN
            total.ColType = ColInfo.Enum列種類.合計
            total.ColSpan = t1.ColCount
            total.ColIndex = col.Count + intCol
            total.StartIndex = intOrg
            col.Add(total)

            ' The right edge line goes on the unit's last column: the attitude column when
            ' present, otherwise the total.
            If t1.TC_HOJOBO IsNot Nothing Then
                Dim tai As New ColInfo
                tai.TC_TANGEN = t1.TC_TANGEN
                tai.TC_HOJOBO = t1.TC_HOJOBO
                tai.ColType = ColInfo.Enum列種類.態度
                tai.ColSpan = t1.ColCount
                tai.ColIndex = col.Count + intCol
                tai.StartIndex = intOrg
                tai.RightLine = True
                col.Add(tai)
            Else
                total.RightLine = True
            End If


        Next

        Return True


    End Function

    ''' <summary>
    ''' 観点情報をセットアップする
    ''' </summary>
    ''' <param name="TCN"></param>
    ''' <param name="intCol"></param>
    ''' <param name="prmGaki"></param>
    ''' <param name="prmSubject"></param>
    ''' <param name="kan"></param>
    ''' <param name="col"></param>
    ''' <remarks></remarks>
    Private Shared Sub MakeupKantenInfo(TCN As TCN, intCol As Integer, prmGaki As Integer, prmSubject As Integer, blnKanjiKotoba As Boolean,
                                          kan As List(Of KantenInfoEx), col As List(Of ColInfo))
        ' Builds col grouped by viewpoint in the order of G_SY.L_SY_KANTEN.FindList. Entries with
        ' PKantenCd 11 or 12 get one column per kept unit viewpoint across all units plus a
        ' trailing total; an entry with CKantenCd 51 gets one attitude column per unit that has an
        ' auxiliary record in test use. Entries with a zero PKantenCd or CKantenCd, and any other
        ' codes, add no columns.
        Dim TC As TC_SAIYO

        TC = TCN.L_TC_SAIYO.FindData(prmGaki, prmSubject)


        For Each k1 As SY_KANTEN In G_SY.L_SY_KANTEN.FindList(prmSubject)
            If k1.PKantenCd = 0 OrElse k1.CKantenCd = 0 Then
                Continue For
            End If
            If k1.PKantenCd = 11 OrElse k1.PKantenCd = 12 Then
                ' Units are picked for this viewpoint code only; a viewpoint that no unit uses
                ' adds nothing.
                Dim TangenList As List(Of TC_TANGEN) = TCN.L_TC_TANGEN.PickupTangen(TCN, prmGaki, prmSubject, k1.KantenCd)
                If TangenList.Count = 0 Then
                    Continue For
                End If
                Dim blnTotal As Boolean = True

                ' intCol2 is the group's first column and the StartIndex of every column in it,
                ' the total included.
                Dim intCol2 As Integer = col.Count + intCol
                Dim intCount As Integer = 0
                ' The first pass only counts, so ColSpan is known before any column is created.
                ' Example: two units keeping 2 and 1 viewpoints give intCount 3, then 4 with the
                ' total; the columns run from intCol2 to intCol2 + 2 and the total sits at intCol2
                ' + 3.
                For Each TangenBase In TangenList

                    For Each t1 As TC_KANTEN In TCN.L_TC_KANTEN.FindList(prmGaki, prmSubject, TangenBase.TangenCd, k1.KantenCd)

                        ' Unlike MakeupTangenInfo, the 国語 filter uses the single blnKanjiKotoba
                        ' flag for every unit: True keeps 漢字 and 言葉 and drops 知技知技, False does the
                        ' reverse.
                        If prmSubject.ToString = 教科コード.国語.ToID Then

                            If blnKanjiKotoba Then
                                If t1.KantenCd = C_知技知技 Then
                                    Continue For
                                End If
                            Else
                                If t1.KantenCd = C_知技漢字 OrElse t1.KantenCd = C_知技言葉 Then
                                    Continue For
                                End If
                            End If
                        End If
                        intCount += 1
                    Next
                Next
                ' The extra one is the total column appended after the group.
                intCount += 1

                For Each TangenBase In TangenList

                    ' This second pass must apply exactly the same filter as the counting pass, or
                    ' ColSpan would no longer equal the group's real width.
                    For Each t1 As TC_KANTEN In TCN.L_TC_KANTEN.FindList(prmGaki, prmSubject, TangenBase.TangenCd, k1.KantenCd)

                        If prmSubject.ToString = 教科コード.国語.ToID Then

                            If blnKanjiKotoba Then
                                If t1.KantenCd = C_知技知技 Then
                                    Continue For
                                End If
                            Else
                                If t1.KantenCd = C_知技漢字 OrElse t1.KantenCd = C_知技言葉 Then
                                    Continue For
                                End If
                            End If
                        End If

                        Dim colsub As New ColInfo
                        'col
                        colsub.SY_KANTEN = k1
                        colsub.TC_KANTEN = t1
                        colsub.TC_TANGEN = TangenBase
                        colsub.ColType = ColInfo.Enum列種類.単元観点
                        colsub.Break = blnTotal
                        colsub.ColSpan = intCount
                        colsub.ColIndex = col.Count + intCol
                        colsub.StartIndex = intCol2
                        col.Add(colsub)

                        blnTotal = False

                    Next

                Next


                ' blnTotal is still True only when every viewpoint was filtered out; then no total
                ' column is added, although intCount would be 1.
                If blnTotal = False Then

                    Dim colsub As New ColInfo
                    'col
                    colsub.SY_KANTEN = k1
                    colsub.ColIndex = col.Count + intCol
                    colsub.StartIndex = intCol2
                    colsub.ColSpan = intCount
                    colsub.Break = False

                    colsub.ColType = ColInfo.Enum列種類.合計
                    col.Add(colsub)

                End If
            ElseIf k1.CKantenCd = 51 Then

                '態度
                Dim lstTan As New List(Of TC_TANGEN)
                Dim lstHojo As New List(Of TC_TANGEN_HOJO)
                ' Attitude columns take every unit from FindList rather than PickupTangen and keep
                ' those with an auxiliary record in test use; lstTan and lstHojo are filled
                ' together so they stay index-aligned.
                For Each Tan1 As TC_TANGEN In TCN.L_TC_TANGEN.FindList(prmGaki, prmSubject)

                    Dim Hojo1 As TC_TANGEN_HOJO = TCN.L_TC_TANGEN_HOJO.FindUseTest(prmSubject, Tan1.TangenCd)
                    If Hojo1 Is Nothing Then
                        Continue For
                    End If
                    lstTan.Add(Tan1)
                    lstHojo.Add(Hojo1)
                Next
                If lstTan.Count = 0 Then
                    Continue For
                End If

                Dim blnTotal As Boolean = True

                Dim intColOrg As Integer = col.Count + intCol
                ' No total column follows: ColSpan equals the number of attitude columns. Example:
                ' three qualifying units starting at column 10 give columns 10–12, each with span
                ' 3.
                For i As Integer = 0 To lstTan.Count - 1

                    Dim colsub As New ColInfo
                    colsub.SY_KANTEN = k1
                    colsub.TC_TANGEN = lstTan(i)
                    colsub.TC_HOJOBO = lstHojo(i)
                    colsub.ColType = ColInfo.Enum列種類.態度
                    colsub.Break = blnTotal
                    colsub.ColSpan = lstTan.Count
                    colsub.ColIndex = col.Count + intCol
                    colsub.StartIndex = intColOrg
                    col.Add(colsub)

                    blnTotal = False

                Next

            End If
        Next


    End Sub

    ''' <summary>
    ''' 入力順用（テスト順にSortする)
    ''' </summary>
    ''' <param name="a"></param>
    ''' <param name="b"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function KantenSortNyujun(a As TC_KANTEN, b As TC_KANTEN) As Integer
        ' Ascending by Nyujun. List.Sort is not stable, so viewpoints with equal Nyujun may come
        ' out in any order.
        If a.Nyujun < b.Nyujun Then
            Return -1
        ElseIf a.Nyujun > b.Nyujun Then
            Return 1
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' 観点コード順（同じ観点はテスト順）にSortする
    ''' </summary>
    ''' <param name="a"></param>
    ''' <param name="b"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function KantenSortKantenCd(a As TC_KANTEN, b As TC_KANTEN) As Integer
        ' KantenCd first, then Nyujun. Example: (code 2, Nyujun 1), (1, 3), (1, 2) sort to (1, 2),
        ' (1, 3), (2, 1).
        If a.KantenCd < b.KantenCd Then
            Return -1
        ElseIf a.KantenCd > b.KantenCd Then
            Return 1
        Else
            If a.Nyujun < b.Nyujun Then
                Return -1
            ElseIf a.Nyujun > b.Nyujun Then
                Return 1
            End If
            Return 0
        End If
    End Function

    ''' <summary>
    ''' 児童の得点（中項目・下位項目）Excel出力
    ''' </summary>
    ''' <param name="prmGaki"></param>
    ''' <param name="blnSingle"></param>
    ''' <param name="lstSubjectCd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function 補助簿出力(f As Form, TCN As TCN, CL As CL, prmGaki As Integer, blnSingle As Boolean, lstSubjectCd As List(Of Integer),
                             blnMask As Boolean) As Boolean

        ' Creates one sheet for each unit whose TangenKbn is 導入 or 総合, subject by subject. Each
        ' sheet copies template sheet 0, trims surplus template columns, and gets the title,
        ' viewpoint names, students and evaluations while validation rules are collected; then the
        ' template is dropped and the book is reopened for validation and protection. Returns
        ' False only when no save path is chosen.
        Dim strInitFile As String = String.Empty
        Dim strTitleSubject As String = String.Empty
        Dim strSaveFile As String
        Dim head, jidoRow As Integer

        If blnSingle Then
            Dim subj1 As SY_SUBJECT
            subj1 = G_SY.L_SY_SUBJECT.FindData(lstSubjectCd(0))
            strTitleSubject = "（" & subj1.SubjectNm & "）"
        End If

        strInitFile = CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組_補助簿" & strTitleSubject & "【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, prmGaki).NmGaki & "】.xlsx"
        strSaveFile = clsUtil.ExcelSaveFileDialog(f, "RW補助簿の入力.xlsx", strInitFile)

        If String.IsNullOrEmpty(strSaveFile) Then Return False

        f.Owner.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim head_info As New HojoboHeaderInfo(CL, prmGaki)
        Dim xls As New 補助簿持出Excel

        ' Rows 3 and 4 bound the viewpoint heading block passed to OutputHojoboKanten, and
        ' students start at 6; with 30 entries LastRow is 6 + 30 − 1 = 35.
        head = 3 '1行目はシート名
        jidoRow = 4

        '評価区分ヘッダー

        head_info.JidoRow = 6
        head_info.LastRow = head_info.JidoRow + CL.L_JD_BASE.LIST.Count - 1
        head_info.DataCol = 4

        '入力規則

        Dim dicValidate As New ValidationDic
        Dim SheetNo As Integer = 1
        With xls
            .OpenBook(strSaveFile, String.Empty)

            For Each SubCd As Integer In lstSubjectCd

                ' Subject fields are set here, but TangenCd and LastCol are set per unit sheet
                ' below, so WriteHeader must come after both.
                Dim TC As TC_SAIYO = TCN.L_TC_SAIYO.FindData(prmGaki, SubCd)
                head_info.SubjectCd = SubCd
                head_info.TestCd = TC.TestCd
                head_info.NyuryokuKbn = TC.NyuryokuKbn
                head_info.KanA = TC.KanA
                head_info.KanB = TC.KanB
                head_info.KanC = TC.KanC
                head_info.Manten = TC.Manten
                ' Counts unit names within one subject so sheet names stay distinct: the second
                ' unit named X becomes X_2, the third X_3.
                Dim dicTitle As New Dictionary(Of String, Integer)


                Dim SC As SY_SUBJECT = G_SY.L_SY_SUBJECT.FindData(SubCd)

                For Each Tan1 As TC_TANGEN In TCN.L_TC_TANGEN.PickupTangen(TCN, prmGaki, SubCd)

                    ' Only units whose TangenKbn is 導入 or 総合 get a sheet; all others are skipped.
                    If Tan1.TangenKbn.ToString <> 単元区分.導入.ToID AndAlso Tan1.TangenKbn.ToString <> 単元区分.総合.ToID Then
                        Continue For
                    End If

                    Dim strTitle As String = Tan1.TangenNm
                    If dicTitle.ContainsKey(strTitle) Then
                        Dim cnt As Integer = dicTitle(strTitle)
                        cnt += 1
                        dicTitle(strTitle) = cnt

                        strTitle &= "_" & cnt.ToString
                    Else
                        dicTitle.Add(strTitle, 1)
                    End If
                    ' lst holds the unit's auxiliary columns plus the trailing entry
                    ' MakeupHojoboInfo appends; its last ColIndex becomes LastCol below.
                    Dim lst As List(Of HojoboInfoEx) = MakeupHojoboInfo(TCN, Tan1, head_info.DataCol, prmGaki, SubCd)
                    If lst.Count = 0 Then
                        Continue For
                    End If

                    ' ConvertSheetName is applied to the combined subject and unit name before it
                    ' names the copy appended at SheetCount.
                    .CopySheet(0, .SheetCount, clsUtil.ConvertSheetName(SC.SubjectNm & "(" & strTitle & "）"))
                    .SheetNo = SheetNo

                    head_info.TangenCd = Tan1.TangenCd
                    head_info.LastCol = lst(lst.Count - 1).ColIndex

                    '前回のデータ追加の時にセットされたExcel情報をXLSにセット
                    xls.WriteHeader(head_info.GetHeaderInfo)
                    ' Deletes surplus template columns after the used ones. Example: lst.Count 5
                    ' with DataCol 4 starts at column 5 + 4 − 2 = 7 and removes 30 − 4 = 26
                    ' columns.
                    .ColumnDelete(lst.Count + head_info.DataCol - 2, (30 - (lst.Count - 1)))

                    .Height(1, 1) = 0
                    .Width(1, 1) = 0

                    '教科タイトル
                    .OutputTitle("【{S}】　{C}　{G}　{1}", SC, CL, prmGaki, Tan1.TangenNm, 4)

                    '観点名
                    .OutputHojoboKanten(lst, head, jidoRow)

                    '児童
                    .OutputJido(CL, head_info, blnMask)


                    ' Looked up with the same keys as TC at the top of the subject loop.
                    Dim TC2 As TC_SAIYO = TCN.L_TC_SAIYO.FindData(prmGaki, SubCd)

                    .OutputHojoboHyoka(CL, head_info, SheetNo, lst, TC2, head, dicValidate)

                    ' Thin lines on the left of column 2 and the right of column 3, from the
                    ' header row to the last student row.
                    .Left(head, 2, head_info.LastRow, 2, XlBorderStyle.Thin)
                    .Right(head, 3, head_info.LastRow, 3, XlBorderStyle.Thin)

                    .OutputPrintDate(head_info, 11, XlHorizontalAlignment.Left)

                    ' The background covers rows head to jidoRow + 1, that is 3 to 5.
                    .SetHeaderBackColor(head_info, head, jidoRow + 1)

                    ' One increment per created sheet, across all subjects, matching where
                    ' CopySheet appends the next copy.
                    SheetNo += 1

                Next


            Next

            .DeleteSheet(0, 1)
            .CloseBook(True)

            Dim xlsValidate As New 入力規則Excel

            xlsValidate.Open(strSaveFile)
            xlsValidate.SetValidation(dicValidate)
            xlsValidate.Locked(ExcelPassword)
            xlsValidate.Protect(ExcelPassword, True, False)
            xlsValidate.Save(strSaveFile)
            xlsValidate.Close()


        End With

        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.I_00016)

        Return True
    End Function

    ''' <summary>
    ''' 補助簿シートのデータをセットアップする
    ''' </summary>
    ''' <param name="TAN"></param>
    ''' <param name="intCol"></param>
    ''' <param name="prmGaki"></param>
    ''' <param name="prmSubjectCd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function MakeupHojoboInfo(TCN As TCN, TAN As TC_TANGEN, intCol As Integer, prmGaki As Integer, prmSubjectCd As Integer) As List(Of HojoboInfoEx)

        ' Turns the unit's auxiliary rows into consecutive columns from intCol: rows with DelFlg 1
        ' are dropped, as is RenNo 1 when UseTest is 0. A final entry built from TAN and the next
        ' column index is always appended. Example with intCol 4 and three kept rows: columns 4, 5
        ' and 6, then the final entry at 7.
        Dim lstTangenHojo As New List(Of HojoboInfoEx)
        Dim lst As List(Of TC_TANGEN_HOJO)
        '補助簿教科データを拾う
        lst = TCN.L_TC_TANGEN_HOJO.FindList(prmSubjectCd, TAN.TangenCd)
        For Each t1 As TC_TANGEN_HOJO In lst
            If t1.DelFlg = 1 Then
                Continue For
            End If
            If t1.RenNo = 1 AndAlso t1.UseTest = 0 Then
                Continue For
            End If
            lstTangenHojo.Add(New HojoboInfoEx(TAN, t1, intCol))
            intCol += 1
        Next

        lstTangenHojo.Add(New HojoboInfoEx(TAN, intCol))

        Return lstTangenHojo

    End Function

    Public Shared Function 通知表出力(f As Form, TCN As TCN, CL As CL, prmGaki As Integer, blnMask As Boolean,
                          blnHyoteiAuto As Boolean) As Boolean

        ' Fills the template book's sheets at fixed indices. Sheet 0 is always written; the rest
        ' only when G_TeacherKbn is 担任, otherwise every sheet after 0 is deleted. Each writer
        ' receives its sheet index explicitly, so the attendance deletions must happen before the
        ' later indices are used.
        Dim strInitFile As String = String.Empty
        Dim strSaveFile As String

        strInitFile = CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組_通知表【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, prmGaki).NmGaki & "】.xlsx"
        strSaveFile = clsUtil.ExcelSaveFileDialog(f, "RW通知表.xlsx", strInitFile)

        If String.IsNullOrEmpty(strSaveFile) Then Return False

        f.Owner.Cursor = System.Windows.Forms.Cursors.WaitCursor

        '学期ごとにシートを分ける（７個）　　
        Dim xls As New 通知表持出Excel

        With xls

            .OpenBook(strSaveFile, String.Empty)

            '入力規則
            Dim dicValidate As New ValidationDic

            'シート①　　学習のようす
            .学習のようす(TCN, CL, prmGaki, blnMask, blnHyoteiAuto, 0, dicValidate)

            ' Non-担任 teachers skip every writer below and keep only sheet 0.
            If G_TeacherKbn.ToString = 先生区分.担任.ToID Then
                'シート②　　生活のようす
                .生活のようす(TCN, CL, prmGaki, blnMask, 1, dicValidate)

                'シート③　　特別活動の記録
                .特別活動の記録(TCN, CL, prmGaki, blnMask, 2, dicValidate)

                'シート④    出欠の記録
                Dim intSheetCnt As Integer = 2
                ' Syuseki picks the attendance form: 3 deletes both attendance sheets (indices 3
                ' and 4); 0 deletes index 3 so the sheet from index 4 moves there and is filled
                ' per term; any other value deletes index 4 and fills the monthly sheet at 3.
                Dim syuseki As Integer = G_TC.L_TC_FNC.FindData(G_TeacherId, G_Nen).Syuseki
                If syuseki = 3 Then
                    .DeleteSheet(3, 2)
                Else
                    If syuseki = 0 Then
                        .DeleteSheet(3, 1)
                        .出欠の記録_学期別(TCN, CL, prmGaki, blnMask, 3, dicValidate)
                    Else
                        .DeleteSheet(4, 1)
                        .出欠の記録_月別(TCN, CL, prmGaki, blnMask, 3, dicValidate)
                    End If
                    ' Example: Syuseki 1 gives intSheetCnt 3, so 総合的な学習の時間の記録 goes to sheet 4 and
                    ' 学習所見 to 12; with Syuseki 3 intSheetCnt stays 2 and they go to 3 and 11.
                    intSheetCnt = 3
                End If


                'シート⑤　　総合的な学習の時間の記録
                .総合的な学習の時間の記録(CL, prmGaki, blnMask, intSheetCnt + 1)


                'シート⑥　　外国語活動の記録
                .外国語活動の記録(CL, prmGaki, blnMask, intSheetCnt + 2)


                'シート⑦　　道徳
                .道徳(CL, prmGaki, blnMask, intSheetCnt + 3)


                'シート⑧　　総合所見
                .総合所見(CL, prmGaki, blnMask, intSheetCnt + 4)


                'シート⑨　　教科別所見
                .教科別所見(TCN, CL, prmGaki, blnMask, intSheetCnt + 5)

                'シート⑩　　交流学級担任からの所見
                .交流学級担任からの所見(CL, prmGaki, blnMask, intSheetCnt + 6)


                'シート　　予備項目（小）
                .予備項目小(TCN, CL, prmGaki, blnMask, intSheetCnt + 7, dicValidate)

                'シート　　予備項目(記述)
                .予備項目記(CL, prmGaki, blnMask, intSheetCnt + 8)


                'シート　　学習所見
                .学習所見(CL, prmGaki, blnMask, intSheetCnt + 9)
            Else
                ' DeleteSheet removes SheetCount − 1 sheets starting at index 1, leaving only
                ' sheet 0.
                .DeleteSheet(1, .SheetCount - 1)

            End If


            ' Saving must finish before 入力規則Excel reopens the file.
            .CloseBook(True)

            Dim xlsValidate As New 入力規則Excel

            xlsValidate.Open(strSaveFile)
            xlsValidate.SetValidation(dicValidate)
            xlsValidate.Locked(ExcelPassword)
            xlsValidate.Protect(ExcelPassword, True, False)
            xlsValidate.Save(strSaveFile)
            xlsValidate.Close()

        End With

        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.I_00016)

        Return True

    End Function

    Public Shared Function 指導要録出力(f As Form, TCN As TCN, CL As CL, prmGaki As Integer, blnMask As Boolean,
                              blnHyoteiAuto As Boolean, bln1Waku As Boolean) As Boolean

        ' Fills the guidance-record template at fixed indices. prmGaki 9 gives a file name marked
        ' 年間 instead of the NmGaki lookup. Sheet 0 (評価評定 with data ID S01) is always written; the
        ' rest only for 担任 teachers, with one of two 教科別所見 sheets and one or both attendance
        ' sheets deleted depending on bln1Waku and Syuseki.
        Dim strInitFile As String = String.Empty
        Dim strSaveFile As String

        If prmGaki = 9 Then
            strInitFile = CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組_指導要録【年間】.xlsx"
        Else
            strInitFile = CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組_指導要録【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, prmGaki).NmGaki & "】.xlsx"
        End If


        strSaveFile = clsUtil.ExcelSaveFileDialog(f, "RW指導要録.xlsx", strInitFile)

        If String.IsNullOrEmpty(strSaveFile) Then Return False

        f.Owner.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim xls As New 指導要録持出Excel


        With xls

            .OpenBook(strSaveFile, String.Empty)

            '入力規則
            Dim dicValidate As New ValidationDic

            'シート①評価評定
            .評価評定("S01", TCN, CL, prmGaki, blnMask, True, blnHyoteiAuto, 0, dicValidate)

            If G_TeacherKbn.ToString = 先生区分.担任.ToID Then
                'シート②　総合的な学習の時間の記録
                .総合的な学習の時間の記録(CL, prmGaki, blnMask, 1)

                'シート③　　外国語活動の記録
                .外国語活動の記録(CL, prmGaki, blnMask, 2)

                'シート④　　道徳
                .道徳(CL, prmGaki, blnMask, 3)

                'シート⑤　　　行動の記録
                .行動の記録(CL, prmGaki, blnMask, 4, dicValidate)

                'シート　　総合所見
                .総合所見(CL, prmGaki, blnMask, 5)

                'シート　　教科別所見(行動分離)
                If bln1Waku Then
                    ' The writer runs before the unused form is deleted: with bln1Waku it fills 6
                    ' and sheet 7 is deleted; otherwise it fills 7 and deleting 6 shifts it down
                    ' to 6. Either way 特別活動の記録 ends up at 7.
                    .教科別所見(CL, blnMask, bln1Waku, 6)
                Else
                    .教科別所見(CL, blnMask, bln1Waku, 7)
                End If

                If bln1Waku Then
                    .DeleteSheet(7, 1)

                Else
                    .DeleteSheet(6, 1)

                End If

                'シート　　特別活動の記録
                .特別活動の記録(TCN, CL, prmGaki, blnMask, 7, dicValidate)

                'シート　　出欠の記録
                Dim syuseki As Integer = G_TC.L_TC_FNC.FindData(G_TeacherId, G_Nen).Syuseki
                ' Syuseki 3 removes both attendance sheets at 8 and 9. Otherwise prmGaki 9 or
                ' Syuseki 0 keep the per-term sheet, moved from 9 down to 8, and other values keep
                ' the monthly sheet at 8.
                If syuseki = 3 Then
                    .DeleteSheet(8, 2)
                Else
                    If prmGaki = 9 OrElse syuseki = 0 Then
                        .DeleteSheet(8, 1)
                        .出欠の記録_学期別(TCN, CL, prmGaki, blnMask, 8, dicValidate)

                    Else
                        .DeleteSheet(9, 1)
                        .出欠の記録_月別(TCN, CL, prmGaki, blnMask, 8, dicValidate)

                    End If
                End If
            Else
                ' Same reduction to sheet 0 as in 通知表出力 for teachers who are not 担任.
                .DeleteSheet(1, .SheetCount - 1)
            End If
            .CloseBook(True)

            Dim xlsValidate As New 入力規則Excel

            xlsValidate.Open(strSaveFile)
            xlsValidate.SetValidation(dicValidate)
            xlsValidate.Locked(ExcelPassword)
            xlsValidate.Protect(ExcelPassword, True, False)
            xlsValidate.Save(strSaveFile)
            xlsValidate.Close()

        End With

        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.I_00016)

        Return True

    End Function

    Public Shared Function 校務支援通知表出力(f As Form, TCN As TCN, CL As CL, prmGaki As Integer, blnMask As Boolean,
                          blnHyoteiAuto As Boolean) As Boolean

        ' School-affairs report card; unlike 通知表出力, which sheets are written does not depend on
        ' G_TeacherKbn.
        Dim strInitFile As String = String.Empty
        Dim strSaveFile As String

        If prmGaki = 9 Then
            strInitFile = CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組_通知表【年間】.xlsx"
        Else
            strInitFile = CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組_通知表【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, prmGaki).NmGaki & "】.xlsx"
        End If

        strSaveFile = clsUtil.ExcelSaveFileDialog(f, "RW校務支援通知表.xlsx", strInitFile)

        If String.IsNullOrEmpty(strSaveFile) Then Return False

        f.Owner.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim xls As New 校務支援通知表持出Excel

        With xls

            .OpenBook(strSaveFile, String.Empty)

            '入力規則
            Dim dicValidate As New ValidationDic

            'シート①　　学習のようす
            .学習のようす(TCN, CL, prmGaki, blnMask, blnHyoteiAuto, 0, dicValidate)

            ' For prmGaki other than 9, sheets 1–5 are filled in the order below; for 9 those five
            ' sheets are deleted and only sheet 0 remains.
            If prmGaki <> 9 Then
                'シート　　総合所見
                .総合所見(CL, prmGaki, blnMask, 1)

                'シート　　総合的な学習の時間の記録
                .総合的な学習の時間の記録(CL, prmGaki, blnMask, 2)


                'シート　　外国語活動の記録
                .外国語活動の記録(CL, prmGaki, blnMask, 3)


                'シート　　道徳
                .道徳(CL, prmGaki, blnMask, 4)

                'シート　　特別活動の記録
                .特別活動の記録(TCN, CL, prmGaki, blnMask, 5, dicValidate)
            Else
                .DeleteSheet(1, 5)
            End If

            .CloseBook(True)

            Dim xlsValidate As New 入力規則Excel

            xlsValidate.Open(strSaveFile)
            xlsValidate.SetValidation(dicValidate)
            xlsValidate.Locked(ExcelPassword)
            xlsValidate.Protect(ExcelPassword, True, False)
            xlsValidate.Save(strSaveFile)
            xlsValidate.Close()

        End With

        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.I_00016)

        Return True

    End Function

    Public Shared Function 校務支援指導要録出力(f As Form, TCN As TCN, CL As CL, prmGaki As Integer, blnMask As Boolean,
                               blnHyoteiAuto As Boolean) As Boolean

        ' Writes all seven sheets (0–6) whatever the teacher kind or prmGaki; prmGaki 9 only
        ' changes the file name.
        Dim strInitFile As String = String.Empty
        Dim strSaveFile As String

        If prmGaki = 9 Then
            strInitFile = CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組_指導要録【年間】.xlsx"
        Else
            strInitFile = CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組_指導要録【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, prmGaki).NmGaki & "】.xlsx"
        End If

        strSaveFile = clsUtil.ExcelSaveFileDialog(f, "RW校務支援指導要録.xlsx", strInitFile)

        If String.IsNullOrEmpty(strSaveFile) Then Return False

        f.Owner.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim xls As New 校務支援指導要録持出Excel

        With xls

            .OpenBook(strSaveFile, String.Empty)

            '入力規則
            Dim dicValidate As New ValidationDic

            ' Data ID K02 is what SelectExcelFile expects for this kind, and the display flag
            ' comes from 校務支援指導要録評定の表示() instead of the fixed True used in 指導要録出力.
            .評価評定("K02", TCN, CL, prmGaki, blnMask, G_TC.L_TC_PRINT_DEFAULT.校務支援指導要録評定の表示(), blnHyoteiAuto, 0, dicValidate)

            'シート　　総合所見
            .総合所見(CL, prmGaki, blnMask, 1)


            'シート　総合的な学習の時間の記録
            .総合的な学習の時間の記録(CL, prmGaki, blnMask, 2)

            'シート　　外国語活動の記録
            .外国語活動の記録(CL, prmGaki, blnMask, 3)

            'シート　　道徳
            .道徳(CL, prmGaki, blnMask, 4)


            'シート　　特別活動の記録
            .特別活動の記録(TCN, CL, prmGaki, blnMask, 5, dicValidate)

            'シート　　行動の記録
            .行動の記録(CL, prmGaki, blnMask, 6, dicValidate)

            .CloseBook(True)

            Dim xlsValidate As New 入力規則Excel

            xlsValidate.Open(strSaveFile)
            xlsValidate.SetValidation(dicValidate)
            xlsValidate.Locked(ExcelPassword)
            xlsValidate.Protect(ExcelPassword, True, False)
            xlsValidate.Save(strSaveFile)
            xlsValidate.Close()


        End With

        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.I_00016)

        Return True


    End Function

    Public Shared Function SelectExcelFile(f As Form, prmMode As F_ReadWriteSelect.Enumデータ区分, CL As CL, prmGaki As Integer) As String

        ' Lets the user pick an exported workbook and checks that its header fits the chosen data
        ' kind, CL and prmGaki. Returns the path, or an empty string on cancel or a failed check;
        ' the book is closed without saving before every return after it is opened.
        Dim ofn As New OpenFileDialog()
        ofn.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        ofn.Filter = "すべてのExcelファイル(*.xlsx)|*.xlsx"
        ofn.FilterIndex = 1
        ofn.CheckFileExists = True
        ofn.RestoreDirectory = True
        ofn.Title = "持ち出したEXCELの選択"

        If ofn.ShowDialog(f) = DialogResult.Cancel Then
            Return String.Empty
        End If

        Dim xls As New ComControl.ComExcelEx
        xls.OpenBook(ofn.FileName, String.Empty)

        ' Each data kind maps to a data ID and a display name for CheckDataHeader; S01 and K02
        ' match the IDs 評価評定 receives in the guidance-record exports. A mode with no Case here
        ' skips the check and its path is returned.
        Select Case prmMode
            Case F_ReadWriteSelect.Enumデータ区分.得点入力集計表
                If HeaderBaseInfo.CheckDataHeader(f, xls, CL, prmGaki, "D01", "得点入力集計表") = False Then xls.CloseBook(False) : Return String.Empty
            Case F_ReadWriteSelect.Enumデータ区分.補助簿
                If HeaderBaseInfo.CheckDataHeader(f, xls, CL, prmGaki, "D02", "補助簿") = False Then xls.CloseBook(False) : Return String.Empty
            Case F_ReadWriteSelect.Enumデータ区分.通知表
                If HeaderBaseInfo.CheckDataHeader(f, xls, CL, prmGaki, "T01", "通知表") = False Then xls.CloseBook(False) : Return String.Empty
            Case F_ReadWriteSelect.Enumデータ区分.指導要録
                If HeaderBaseInfo.CheckDataHeader(f, xls, CL, prmGaki, "S01", "指導要録") = False Then xls.CloseBook(False) : Return String.Empty
            Case F_ReadWriteSelect.Enumデータ区分.校務支援システム連携_通知表
                If HeaderBaseInfo.CheckDataHeader(f, xls, CL, prmGaki, "K01", "校務支援システム連携　得点通知表") = False Then xls.CloseBook(False) : Return String.Empty
            Case F_ReadWriteSelect.Enumデータ区分.校務支援システム連携_指導要録
                If HeaderBaseInfo.CheckDataHeader(f, xls, CL, prmGaki, "K02", "校務支援システム連携　指導要録") = False Then xls.CloseBook(False) : Return String.Empty
        End Select

        ' Reached when the check passed or the mode had no Case; only the path is returned, so
        ' each reader opens the book again itself.
        xls.CloseBook(False)

        Return ofn.FileName

    End Function

    Public Shared Function 得点入力集計表読込(f As Form, strFileName As String, TCN As TCN, CL As CL,
                                  prmGaki As Integer,
                                  lstSheetNo As List(Of Integer),
                                  lstError As List(Of Object())) As Boolean


        ' After the grade and test-code checks, each selected sheet's header, students and data
        ' columns feed one TokutenTangenDic, with problems collected in lstError. Only when
        ' lstError stays empty are absences checked and scores set on CL; then units, kanji/word
        ' viewpoints, test scores and auxiliary scores are written in one transaction, followed by
        ' reloading TCN and the two score lists. Returns False on a failed check or any error,
        ' True after I_00073.
        Dim xls As New 得点入力読込Excel


        Dim SIyo As New List(Of TC_SAIYO)

        Dim blnKanjiKotoba As Boolean = False
        ' Takes each sheet header's Gaki in turn, so the transaction below uses the value from the
        ' last sheet read.
        Dim Gaki As Integer = 0

        'EXCELデータを読込
        With xls

            ' The book is only read and is closed with False on every path; this method has no
            ' Finally, so each early return closes it explicitly.
            .OpenBook(strFileName, String.Empty)

            '年度、組のチェックは必ず行う

            'EXCELの年度、組のチェック（クラスに一致するか）
            If HeaderBaseInfo.CheckGaki(f, xls, prmGaki) = False Then
                xls.CloseBook(False)
                Return False
            End If

            ' CheckTestCode receives the selected sheet numbers, so sheets that were not selected
            ' are not checked.
            If xls.CheckTestCode(f, TCN, lstSheetNo) = False Then
                xls.CloseBook(False)
                Return False
            End If
            Dim TangenDic As New TokutenTangenDic

            For Each sheetNo As Integer In lstSheetNo

                .SheetNo = sheetNo

                Dim head As New TokutenHeaderInfo
                head.ReadHeader(xls)
                Gaki = head.Gaki

                ' Pre-scan: finds whether any readable column is an auxiliary column whose unit
                ' has an auxiliary record in test use; only then are NyuryokuKbn and Manten
                ' compared with TCN.
                Dim blnHojobo As Boolean = False
                For colCount As Integer = head.DataCol To head.LastCol
                    Dim data As New TokutenDataInfo
                    If data.Read(xls, colCount) = False Then
                        Continue For
                    End If
                    Dim hojo As TC_TANGEN_HOJO = TCN.L_TC_TANGEN_HOJO.FindUseTest(head.SubjectCd, data.TangenCd)
                    If hojo IsNot Nothing AndAlso data.Hojobo = True Then
                        blnHojobo = True
                        Exit For
                    End If
                Next

                If blnHojobo = True Then

                    Dim saiyo1 As TC_SAIYO = TCN.L_TC_SAIYO.FindData(prmGaki, head.SubjectCd)
                    ' A different NyuryokuKbn aborts the whole import with E_00654; a different
                    ' Manten under NyuryokuKbn 1 is not an error but is replaced. Example: header
                    ' Manten 50 and stored 100 make head.Manten 100 before the students are read.
                    If head.NyuryokuKbn <> saiyo1.NyuryokuKbn Then
                        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.E_00654)
                        xls.CloseBook(False)
                        Return False
                    End If

                    If head.NyuryokuKbn = 1 AndAlso head.Manten <> saiyo1.Manten Then
                        head.Manten = saiyo1.Manten
                    End If


                End If

                ' An empty student list ends the import with False and the book closed, without
                ' adding to lstError.
                Dim lst As List(Of JidoInfo) = .ReadJido(f, xls, CL, head)

                If lst.Count = 0 Then
                    xls.CloseBook(False)
                    Return False
                End If

                For colCount As Integer = head.DataCol To head.LastCol
                    Dim data As New TokutenDataInfo
                    If data.Read(xls, colCount) = False Then
                        Continue For
                    End If
                    data.SheetName = .SheetName

                    Dim tan1 As TC_TANGEN = TCN.L_TC_TANGEN.FindData(head.Gaki, head.SubjectCd, data.TangenCd)

                    ' Columns whose unit is missing, has no TeacherId or has Status 1 are ignored
                    ' rather than reported.
                    If tan1 Is Nothing OrElse String.IsNullOrEmpty(tan1.TeacherId) Then
                        Continue For
                    End If

                    If tan1.Status = 1 Then
                        Continue For
                    End If


                    Dim kan1 As TC_KANTEN = TCN.L_TC_KANTEN.FindData(head.Gaki, head.SubjectCd, data.TangenCd, data.Nyujun)
                    ' The sheet's Haiten is replaced by the stored one when they differ, so point
                    ' values edited in the file do not reach TangenDic.
                    If kan1 IsNot Nothing AndAlso data.Haiten <> kan1.Haiten Then
                        data.Haiten = kan1.Haiten
                    End If

                    ' For 国語 score columns the sheet's Gengo is copied onto the unit;
                    ' blnKanjiKotoba turns True once any such unit has Gengo 1 and a viewpoint
                    ' whose GetPKanten value is 11, and nothing sets it back to False.
                    If head.SubjectCd.ToString = 教科コード.国語.ToID Then
                        If data.Hojobo = False Then
                            Dim lstKanten As List(Of TC_KANTEN) = TCN.L_TC_KANTEN.FindList(head.Gaki, head.SubjectCd, data.TangenCd)
                            Dim blnChigi As Boolean = False
                            For Each k1 As TC_KANTEN In lstKanten

                                If clsUtil.GetPKanten(k1.KantenCd) = 11 Then
                                    blnChigi = True
                                    Exit For
                                End If
                            Next

                            tan1.Gengo = data.Gengo
                            If tan1.Gengo = 1 AndAlso blnChigi Then
                                blnKanjiKotoba = True
                            End If
                        End If

                    End If

                    ' Problems for this column are appended to lstError instead of stopping the
                    ' loop, so one import reports errors from every selected sheet.
                    TangenDic.AddData(xls, TCN, head, data, tan1, lst, lstError)

                Next

            Next

            ' Check欠席 and 得点設定 run only on error-free input; lstError is checked again after the
            ' book is closed, so nothing reaches the database while it holds entries.
            If lstError.Count = 0 Then
                TangenDic.Check欠席()

                TangenDic.得点設定(CL)

            End If


            xls.CloseBook(False)

            If lstError.Count > 0 Then
                Return False
            End If
            ' All writes share one transaction: any exception rolls back and is rethrown, and the
            ' connection is closed in every case. ProcNew and the list reloads run after Commit
            ' inside the same Try.
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()
                TCN.L_TC_TANGEN.updateM_TANGEN()

                ' blnKanjiKotoba chooses KanjiKotobaToChigi or DeleteKanjiKotoba, both for the
                ' Gaki read from the last sheet.
                If blnKanjiKotoba Then
                    CL.KanjiKotobaToChigi(TCN, Gaki, 0)
                Else
                    CL.DeleteKanjiKotoba(TCN, Gaki, 0)
                End If
                For Each sIyo1 As TC_SAIYO In SIyo
                    sIyo1.updateM_SAIYO(G_DB)
                Next

                CL.L_JD_TEST.updateD_TOKUTEN()
                CL.L_JD_TOKUTEN_HOJO.updateD_TOKUTEN_HOJO()
                G_DB.Commit()

                TCN.ProcNew(メニューNO.評価入力, G_DB, G_SY, G_TC, G_TeacherId, G_Nen, False, False)


                ' Both score lists are rebuilt from the database after commit so CL holds the
                ' stored state.
                CL.L_JD_TEST = New LIST_JD_TEST(G_DB, CL, CL.D_CL_INFO.ClassId)
                CL.L_JD_TOKUTEN_HOJO = New LIST_JD_TOKUTEN_HOJO(G_DB, CL, CL.D_CL_INFO.ClassId)

            Catch ex As Exception
                G_DB.RollBack()
                Throw
            Finally
                G_DB.DisConnect(True)
            End Try
        End With

        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.I_00073) 'EXCELの読込が成功しました。        
        Return True

    End Function
    Public Shared Function 補助簿読込(f As Form, strFileName As String, TCN As TCN, CL As CL,
                               prmGaki As Integer,
                               lstSheetNo As List(Of Integer),
           lstError As List(Of Object())) As Boolean


        ' Uses the same grade and test-code checks and student matching as the score import,
        ' feeding a HojoboTangenDic and skipping columns whose unit is missing or has no
        ' TeacherId. When no errors occur, auxiliary scores and memos are written in one
        ' transaction and both lists are reloaded. Returns False on a failed check or any error.
        Dim xls As New 補助簿読込Excel

        Dim lstSaiyo As New List(Of TC_SAIYO)

        Dim lstSubject As New List(Of Integer)

        'EXCELデータを読込
        With xls

            .OpenBook(strFileName, String.Empty)

            '年度、組のチェックは必ず行う

            'EXCELの年度、組のチェック（クラスに一致するか）
            If HeaderBaseInfo.CheckGaki(f, xls, prmGaki) = False Then
                xls.CloseBook(False)
                Return False
            End If

            If xls.CheckTestCode(f, TCN, lstSheetNo) = False Then
                xls.CloseBook(False)
                Return False
            End If


            Dim TangenDic As New HojoboTangenDic

            For Each sheetNo As Integer In lstSheetNo

                .SheetNo = sheetNo

                Dim head As New HojoboHeaderInfo
                head.ReadHeader(xls)

                Dim saiyo1 As TC_SAIYO = TCN.L_TC_SAIYO.FindData(prmGaki, head.SubjectCd)
                ' Each subject is checked once, on its first selected sheet: a NyuryokuKbn
                ' mismatch aborts with E_00655 naming the subject, and a Manten difference under
                ' NyuryokuKbn 1 is replaced on that sheet's header.
                If lstSubject.Contains(head.SubjectCd) = False Then
                    If head.NyuryokuKbn <> saiyo1.NyuryokuKbn Then
                        Dim sub1 As SY_SUBJECT = G_SY.L_SY_SUBJECT.FindData(head.SubjectCd)

                        MS.clsMsg.ShowMessageEx(f, MS.clsMsg.メッセージID.E_00655, sub1.SubjectNm)
                        xls.CloseBook(False)
                        Return False
                    End If

                    If head.NyuryokuKbn = 1 AndAlso head.Manten <> saiyo1.Manten Then
                        head.Manten = saiyo1.Manten
                    End If
                    lstSubject.Add(head.SubjectCd)
                End If

                Dim lst As List(Of JidoInfo) = .ReadJido(f, xls, CL, head)

                If lst.Count = 0 Then
                    xls.CloseBook(False)
                    Return False
                End If

                For colCount As Integer = head.DataCol To head.LastCol
                    Dim data As New HojoboDataInfo
                    If data.Read(xls, colCount) = False Then
                        Continue For
                    End If
                    data.SheetName = .SheetName

                    Dim tan1 As TC_TANGEN = TCN.L_TC_TANGEN.FindData(head.Gaki, head.SubjectCd, data.TangenCd)

                    If tan1 Is Nothing OrElse String.IsNullOrEmpty(tan1.TeacherId) Then
                        Continue For
                    End If

                    TangenDic.AddData(xls, data, saiyo1, tan1, lst, lstError)
                Next

            Next

            ' 得点設定 runs only without errors, and lstError is checked again after the book is
            ' closed.
            If lstError.Count = 0 Then
                TangenDic.得点設定(TCN, CL)
            End If

            xls.CloseBook(False)


            If lstError.Count > 0 Then
                Return False
            End If
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()

                For Each sIyo1 As TC_SAIYO In lstSaiyo
                    sIyo1.updateM_SAIYO(G_DB)
                Next

                CL.L_JD_TOKUTEN_HOJO.updateD_TOKUTEN_HOJO()
                CL.L_JD_HOJO_MEMO.updateD_HOJO_MEMO()
                G_DB.Commit()


                ' Both lists are rebuilt from the database after commit.
                CL.L_JD_TOKUTEN_HOJO = New LIST_JD_TOKUTEN_HOJO(G_DB, CL, CL.D_CL_INFO.ClassId)
                CL.L_JD_HOJO_MEMO = New LIST_JD_HOJO_MEMO(G_DB, CL.D_CL_INFO.ClassId)

            Catch ex As Exception
                G_DB.RollBack()
                Throw
            Finally
                G_DB.DisConnect(True)
            End Try
        End With

        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.I_00073) 'EXCELの読込が成功しました。        
        Return True

    End Function

    Public Shared Function 通知表読込(f As Form, strFileName As String, TCN As TCN, CL As CL,
                              prmGaki As Integer, blnHyoteiAuto As Boolean,
                              lstSheetNo As List(Of Integer),
                              lstError As List(Of Object())) As Boolean


        ' Reads the selected sheets into lstData and applies them to CL; this method writes
        ' nothing to the database. Evaluations and grades are applied first, then automatic grades
        ' are computed when blnHyoteiAuto is set, then all other data, so the automatic step sees
        ' the imported evaluations but not yet the rest.
        Dim xls As New 通知表読込Excel

        Dim lstData As New List(Of DataInfo)

        Dim Head As New GakusyuHeaderInfo

        Dim t04 As Boolean = False
        Dim t05 As Boolean = False

        'EXCELデータを読込
        With xls

            .OpenBook(strFileName, String.Empty)
            ' The Finally closes the book without saving on every exit from the reading phase,
            ' including each early Return.
            Try

            '年度、組のチェックは必ず行う

            'EXCELの年度、組のチェック（クラスに一致するか）
            If HeaderBaseInfo.CheckGaki(f, xls, prmGaki) = False Then
                Return False
            End If

            Dim dicSheet As Dictionary(Of Integer, String) = HeaderBaseInfo.GetSheetInfo(xls)

            ' Sheets are visited in dictionary order and only when their index is in lstSheetNo; a
            ' data ID with no Case is passed over without error.
            For Each sheetNo As Integer In dicSheet.Keys

                If lstSheetNo.Contains(sheetNo) = False Then
                    Continue For
                End If

                .SheetNo = sheetNo

                Dim datId As String = dicSheet(sheetNo)

                Select Case datId

                    Case "T01"  '学習のようす
                        ' Head keeps the values of the T01 sheet's header; when no T01 sheet is
                        ' selected it stays a fresh GakusyuHeaderInfo.
                        Head.ReadHeader(xls)

                        If .学習のようす(f, TCN, CL, lstData, lstError) = False Then
                            Return False
                        End If
                    Case "T02"  '生活のようす
                        If .生活のようす(f, CL, lstData, lstError) = False Then
                            Return False
                        End If
                    Case "T03"  '特別活動の記録
                        If .特別活動の記録(f, CL, lstData, lstError) = False Then
                            Return False
                        End If
                    Case "T04"  '出欠の記録（月別）
                        If .出欠の記録_月別(f, CL, lstData, lstError) = False Then
                            Return False
                        End If
                        t04 = True

                    Case "T05"  '出欠の記録（学期別）
                        If .出欠の記録_学期別(f, CL, lstData, lstError) = False Then
                            Return False
                        End If
                        t05 = True

                    Case "T06"  '総合的な学習の時間の記録
                        If .総合的な学習の時間の記録(f, CL, lstData) = False Then
                            Return False
                        End If
                    Case "T07"  '外国語活動の記録
                        If .外国語活動の記録(f, CL, lstData) = False Then
                            Return False
                        End If
                    Case "T08"  '道徳
                        If .道徳(f, CL, lstData) = False Then
                            Return False
                        End If
                    Case "T09"  '総合所見
                        If .総合所見(f, CL, lstData) = False Then
                            Return False
                        End If
                    Case "T10"  '教科別所見(行動分離)
                        If .教科別所見(f, CL, lstData) = False Then
                            Return False
                        End If
                    Case "T11" '交流学級担任からの所見
                        If .交流学級担任からの所見(f, CL, lstData) = False Then
                            Return False
                        End If

                    Case "T12"  '予備項目小
                        If .予備項目小(f, CL, lstData, lstError) = False Then
                            Return False
                        End If

                    Case "T13"  '予備項目記
                        If .予備項目記(f, CL, lstData, lstError) = False Then
                            Return False
                        End If
                    Case "T14"  '学習所見
                        If .学習所見(f, CL, lstData) = False Then
                            Return False
                        End If
                End Select

            Next

            Finally
                .CloseBook(False)
            End Try
        End With

        If lstError.Count > 0 Then
            Return False
        End If

        Dim lstSubject As New List(Of Integer)
        Dim lstJidoId As New List(Of String)

        ' First pass over 評価 and 評定 items only, cast to TutiInfo: collects distinct subject codes
        ' and student IDs while applying each item.
        For Each data1 As DataInfo In lstData
            If data1.DataType <> DataInfo.Enumデータ種別.評価 AndAlso data1.DataType <> DataInfo.Enumデータ種別.評定 Then
                Continue For
            End If
            Dim TTD As TutiInfo = DirectCast(data1, TutiInfo)
            If lstSubject.Contains(TTD.SubjectCd) = False Then
                lstSubject.Add(TTD.SubjectCd)
            End If

            If lstJidoId.Contains(TTD.Jido.DAT.JidoId) = False Then
                lstJidoId.Add(TTD.Jido.DAT.JidoId)
            End If

            TTD.データ設定(CL)

        Next

        ' Runs once per collected student and subject, e.g. 30 students and 4 subjects give 120
        ' calls; a header Nenkan of 1 forces the grade argument to 1.
        If blnHyoteiAuto Then
            Dim head_Gaki As Integer = Head.Gaki
            If Head.Nenkan = 1 Then
                head_Gaki = 1
            End If

            For Each JidoId As String In lstJidoId
                For Each Subject As Integer In lstSubject
                    CL.L_JD_AYUMI_HYOKA.SetHyoteiAutoValue(TCN, CL, JidoId, head_Gaki, prmGaki, Subject, Head.HyoteiDankai)
                Next
            Next
        End If

        ' Second pass applies everything else, after automatic grading.
        For Each data1 As DataInfo In lstData
            If data1.DataType = DataInfo.Enumデータ種別.評価 OrElse data1.DataType = DataInfo.Enumデータ種別.評定 Then
                Continue For
            End If

            data1.データ設定(CL)
        Next

        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.I_00073) 'EXCELの読込が成功しました。        

        Return True

    End Function

    Public Shared Function 指導要録読込(f As Form, strFileName As String, TCN As TCN, CL As CL, prmGaki As Integer, blnHyoteiAuto As Boolean,
                              lstSheetNo As List(Of Integer),
                              lstError As List(Of Object())) As Boolean

        ' Reads guidance-record sheets, applies them to CL (評価 and 評定 first, then optional
        ' automatic grades, then the rest), saves only the tables whose sheets were read in one
        ' transaction, and reloads CL. s1 marks S01, shido_01 marks S07, t04 and t05 the two
        ' attendance forms, and s2 every sheet that changes student info.
        Dim xls As New 指導要録読込Excel

        Dim s1 As Boolean = False
        Dim shido_01 As Boolean = False
        Dim s2 As Boolean = False
        Dim t04 As Boolean = False
        Dim t05 As Boolean = False


        Dim lstData As New List(Of DataInfo)

        'EXCELデータを読込
        With xls

            .OpenBook(strFileName, String.Empty)
            Try

            ' CheckGaki is skipped only when sheet 6 alone is selected. Any other selection
            ' goes through it.
            If (lstSheetNo.Count > 1 OrElse lstSheetNo.Count = 1 AndAlso lstSheetNo(0) <> 6) AndAlso HeaderBaseInfo.CheckGaki(f, xls, prmGaki) = False Then
                Return False
            End If

            ' The attendance sheets carry the T04 and T05 IDs also used by the report card, so
            ' they are handled by the same kind of reader here.
            Dim dicSheet As Dictionary(Of Integer, String) = HeaderBaseInfo.GetSheetInfo(xls)

            For Each sheetNo As Integer In dicSheet.Keys

                If lstSheetNo.Contains(sheetNo) = False Then
                    Continue For
                End If

                .SheetNo = sheetNo

                Dim datId As String = dicSheet(sheetNo)

                Select Case datId
                    Case "S01"  '評価評定
                        If .評価評定(f, CL, lstData, lstError) = False Then
                            Return False
                        End If
                        s1 = True
                    Case "S02"  '総合的な学習の時間の記録
                        If .総合的な学習の時間の記録(f, CL, lstData) = False Then
                            Return False
                        End If
                        s2 = True
                    Case "S03"  '外国語活動の記録
                        If .外国語活動の記録(f, CL, lstData) = False Then
                            Return False
                        End If
                        s2 = True
                    Case "S04"  '道徳
                        If .道徳(f, CL, lstData) = False Then
                            Return False
                        End If
                        s2 = True
                    Case "S05"  '行動の記録
                        If .行動の記録(f, CL, lstData, lstError) = False Then
                            Return False
                        End If
                        s2 = True
                    Case "S06"  '総合所見
                        If .総合所見(f, CL, lstData) = False Then
                            Return False
                        End If
                        s2 = True
                    Case "S07"  '教科別所見(行動分離)
                        If .教科別所見(f, CL, lstData) = False Then
                            Return False
                        End If
                        shido_01 = True

                    Case "S08"  '特別活動の記録
                        If .特別活動の記録(f, CL, lstData, lstError) = False Then
                            Return False
                        End If
                        s2 = True

                    Case "T04"  '出欠の記録（月別）
                        If .出欠の記録_月別(f, CL, lstData, lstError) = False Then
                            Return False
                        End If
                        t04 = True
                        s2 = True
                    Case "T05"  '出欠の記録（学期別）
                        If .出欠の記録_学期別(f, CL, lstData, lstError) = False Then
                            Return False
                        End If
                        t05 = True
                        s2 = True
                End Select

            Next

            Finally
                .CloseBook(False)
            End Try
        End With

        If lstError.Count > 0 Then
            Return False
        End If

        Dim lstSubject As New List(Of Integer)
        Dim lstJidoId As New List(Of String)

        For Each data1 As DataInfo In lstData
            If data1.DataType <> DataInfo.Enumデータ種別.評価 AndAlso data1.DataType <> DataInfo.Enumデータ種別.評定 Then
                Continue For
            End If
            Dim S01 As SidoInfo = DirectCast(data1, SidoInfo)
            If lstSubject.Contains(S01.SubjectCd) = False Then
                lstSubject.Add(S01.SubjectCd)
            End If

            If lstJidoId.Contains(S01.Jido.DAT.JidoId) = False Then
                lstJidoId.Add(S01.Jido.DAT.JidoId)
            End If

            S01.データ設定(CL)

        Next

        If blnHyoteiAuto Then
            For Each JidoId As String In lstJidoId
                For Each Subject As Integer In lstSubject
                    ' Unlike 通知表読込, only prmGaki is passed, with no header values.
                    CL.L_JD_SIDO_HYOKA.SetHyoteiAutoValue(TCN, CL, JidoId, prmGaki, Subject)
                Next
            Next
        End If

        For Each data1 As DataInfo In lstData
            If data1.DataType = DataInfo.Enumデータ種別.評価 OrElse data1.DataType = DataInfo.Enumデータ種別.評定 Then
                Continue For
            End If

            data1.データ設定(CL)
        Next

        ' Only flagged tables are saved: s1 evaluations and grades, s2 student info, shido_01 the
        ' 教科別所見 data, t04 and t05 monthly and per-term attendance; a rollback undoes all of them
        ' together.
        G_DB.Connect()
        Try
            G_DB.BeginTransaction()
            If s1 Then
                CL.L_JD_SIDO_HYOKA.updateD_SIDO_HYOKA()
                CL.L_JD_SIDO_HYOTEI.updateD_SIDO_HYOTEI()
            End If

            If s2 Then
                CL.L_JD_INFO.updateD_JIDO_INFO()
            End If

            If shido_01 Then
                CL.L_JD_SIDO_TOKUGAKU.updateD_SIDO_TOKUGAKU()
            End If

            If t04 Then
                CL.L_JD_SYUSSEKI_M.updateD_SYUSSEKI_M()
            End If

            ' Per-term attendance is saved only when prmGaki is not 9, even after a T05 sheet was
            ' read.
            If t05 AndAlso prmGaki <> 9 Then
                CL.L_JD_SYUSSEKI_S.updateD_SYUSSEKI_S()
            End If

            G_DB.Commit()


            ' CL is reloaded after commit so it reflects the committed rows.
            CL.LoadData(G_TeacherId, CL.D_CL_INFO.ClassId, 32)

        Catch ex As Exception
            G_DB.RollBack()
            Throw
        Finally
            G_DB.DisConnect(True)
        End Try

        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.I_00073) 'EXCELの読込が成功しました。        

        Return True

    End Function

    Public Shared Function 校務支援通知表読込(f As Form, strFileName As String, TCN As TCN, CL As CL,
                                  prmGaki As Integer,
                                  lstSheetNo As List(Of Integer),
                                  lstError As List(Of Object())) As Boolean


        ' Reads K01 for learning data and T03 and T06–T09 for the other records. Whether grades
        ' are filled automatically is decided by TCN.校務支援通知表評定自動設定フラグ for Head.Gaki, not by a
        ' parameter. Flags select the tables saved in one transaction before CL is reloaded.
        Dim xls As New 通知表読込Excel

        Dim lstData As New List(Of DataInfo)

        Dim Head As New GakusyuHeaderInfo

        Dim blnTangen As Boolean = False
        Dim blnTokubetsu As Boolean = False
        Dim blnTokkatsu As Boolean = False

        'EXCELデータを読込
        With xls

            .OpenBook(strFileName, String.Empty)
            Try

            '年度、組のチェックは必ず行う

            'EXCELの年度、組のチェック（クラスに一致するか）
            If HeaderBaseInfo.CheckGaki(f, xls, prmGaki) = False Then
                Return False
            End If

            Dim dicSheet As Dictionary(Of Integer, String) = HeaderBaseInfo.GetSheetInfo(xls)

            For Each sheetNo As Integer In dicSheet.Keys


                If lstSheetNo.Contains(sheetNo) = False Then
                    Continue For
                End If

                .SheetNo = sheetNo
                Dim datId As String = dicSheet(sheetNo)

                Select Case datId

                    Case "K01"  '学習のようす
                        Head.ReadHeader(xls)

                        If .学習のようす(f, TCN, CL, lstData, lstError) = False Then
                            Return False
                        End If
                        blnTangen = True
                    Case "T03"  '特別活動の記録
                        If .特別活動の記録(f, CL, lstData, lstError) = False Then
                            Return False
                        End If
                        blnTokkatsu = True
                    Case "T06"  '総合的な学習の時間の記録
                        If .総合的な学習の時間の記録(f, CL, lstData) = False Then
                            Return False
                        End If
                        blnTokubetsu = True
                    Case "T07"  '外国語活動の記録
                        If .外国語活動の記録(f, CL, lstData) = False Then
                            Return False
                        End If
                        blnTokubetsu = True
                    Case "T08"  '道徳
                        If .道徳(f, CL, lstData) = False Then
                            Return False
                        End If
                        blnTokubetsu = True
                    Case "T09"  '総合所見
                        If .総合所見(f, CL, lstData) = False Then
                            Return False
                        End If
                        blnTokubetsu = True
                End Select

            Next

            Finally
                .CloseBook(False)
            End Try
        End With

        If lstError.Count > 0 Then
            Return False
        End If

        Dim lstSubject As New List(Of Integer)
        Dim lstJidoId As New List(Of String)

        For Each data1 As DataInfo In lstData
            ' The cast happens before the type check, so every item in lstData must be a TutiInfo.
            Dim TTD As TutiInfo = DirectCast(data1, TutiInfo)
            If data1.DataType <> DataInfo.Enumデータ種別.評価 AndAlso data1.DataType <> DataInfo.Enumデータ種別.評定 Then
                Continue For
            End If
            If lstSubject.Contains(TTD.SubjectCd) = False Then
                lstSubject.Add(TTD.SubjectCd)
            End If

            If lstJidoId.Contains(TTD.Jido.DAT.JidoId) = False Then
                lstJidoId.Add(TTD.Jido.DAT.JidoId)
            End If

            TTD.データ設定(CL)

        Next

        ' Head.Gaki comes from the K01 header read above and is also passed to
        ' SetHyoteiAutoValueKoumu.
        Dim blnAuto As Boolean = TCN.校務支援通知表評定自動設定フラグ(Head.Gaki)
        If blnAuto Then
            For Each JidoId As String In lstJidoId
                For Each Subject As Integer In lstSubject
                    CL.L_JD_AYUMI_HYOKA.SetHyoteiAutoValueKoumu(TCN, CL, JidoId, Head.Gaki, Subject, Head.HyoteiDankai)
                Next
            Next
        End If

        For Each data1 As TutiInfo In lstData
            If data1.DataType = DataInfo.Enumデータ種別.評価 OrElse data1.DataType = DataInfo.Enumデータ種別.評定 Then
                Continue For
            End If
            data1.データ設定(CL)
        Next

        G_DB.Connect()
        Try
            G_DB.BeginTransaction()
            ' blnTangen saves evaluations and grades, blnTokubetsu the records from T06–T09, and
            ' blnTokkatsu student info from T03.
            If blnTangen Then
                CL.L_JD_AYUMI_HYOKA.updateD_AYUMI_HYOKA()
                CL.L_JD_AYUMI_HYOTEI.updateD_AYUMI_HYOTEI()
            End If

            If blnTokubetsu Then
                CL.L_JD_AYUMI_JIDO.updateD_AYUMI_JIDO()
            End If

            If blnTokkatsu Then
                CL.L_JD_INFO.updateD_JIDO_INFO()
            End If


            G_DB.Commit()


            CL.LoadData(G_TeacherId, CL.D_CL_INFO.ClassId, 65)

        Catch ex As Exception
            G_DB.RollBack()
            Throw
        Finally
            G_DB.DisConnect(True)
        End Try

        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.I_00073) 'EXCELの読込が成功しました。        

        Return True

    End Function

    Public Shared Function 校務支援指導要録読込(f As Form, strFileName As String, TCN As TCN, CL As CL, prmGaki As Integer, blnHyoteiAuto As Boolean,
                              lstSheetNo As List(Of Integer),
                              lstError As List(Of Object())) As Boolean

        ' Reads K02 for evaluations and grades and S02–S06 and S08 for the other records, all of
        ' which set blnTokubetsu and save student info. Processing order and transaction match
        ' 指導要録読込, with automatic grading controlled by blnHyoteiAuto.
        Dim xls As New 指導要録読込Excel

        Dim blnTangen As Boolean = False
        Dim blnTokubetsu As Boolean = False


        Dim lstData As New List(Of DataInfo)

        'EXCELデータを読込
        With xls

            .OpenBook(strFileName, String.Empty)
            Try

            ' AndAlso binds tighter than OrElse, so the grade check runs when several sheets are
            ' selected or the single one is not index 6; an empty lstSheetNo skips it as well.
            If (lstSheetNo.Count > 1 OrElse lstSheetNo.Count = 1 AndAlso lstSheetNo(0) <> 6) AndAlso HeaderBaseInfo.CheckGaki(f, xls, prmGaki) = False Then
                Return False
            End If

            Dim dicSheet As Dictionary(Of Integer, String) = HeaderBaseInfo.GetSheetInfo(xls)

            For Each sheetNo As Integer In dicSheet.Keys
                If lstSheetNo.Contains(sheetNo) = False Then
                    Continue For
                End If

                .SheetNo = sheetNo

                Dim datId As String = dicSheet(sheetNo)

                Select Case datId
                    Case "K02"  '評価評定(校務支援)
                        If .評価評定(f, CL, lstData, lstError) = False Then
                            Return False
                        End If
                        blnTangen = True
                    Case "S02"  '総合的な学習の時間の記録
                        If .総合的な学習の時間の記録(f, CL, lstData) = False Then
                            Return False
                        End If
                        blnTokubetsu = True
                    Case "S03"  '外国語活動の記録
                        If .外国語活動の記録(f, CL, lstData) = False Then
                            Return False
                        End If
                        blnTokubetsu = True
                    Case "S04"  '道徳
                        If .道徳(f, CL, lstData) = False Then
                            Return False
                        End If
                        blnTokubetsu = True
                    Case "S05"  '行動の記録
                        If .行動の記録(f, CL, lstData, lstError) = False Then
                            Return False
                        End If
                        blnTokubetsu = True
                    Case "S06"  '総合所見
                        If .総合所見(f, CL, lstData) = False Then
                            Return False
                        End If
                        blnTokubetsu = True
                    Case "S08"  '特別活動の記録
                        If .特別活動の記録(f, CL, lstData, lstError) = False Then
                            Return False
                        End If
                        blnTokubetsu = True
                End Select

            Next

            Finally
                .CloseBook(False)
            End Try
        End With

        If lstError.Count > 0 Then
            Return False
        End If

        Dim lstSubject As New List(Of Integer)
        Dim lstJidoId As New List(Of String)

        ' The loop variable casts each item to SidoInfo, so lstData must contain only SidoInfo
        ' items.
        For Each data1 As SidoInfo In lstData
            Dim S01 As SidoInfo = DirectCast(data1, SidoInfo)
            If data1.DataType <> DataInfo.Enumデータ種別.評価 AndAlso data1.DataType <> DataInfo.Enumデータ種別.評定 Then
                Continue For
            End If
            If lstSubject.Contains(S01.SubjectCd) = False Then
                lstSubject.Add(S01.SubjectCd)
            End If

            If lstJidoId.Contains(S01.Jido.DAT.JidoId) = False Then
                lstJidoId.Add(S01.Jido.DAT.JidoId)
            End If

            S01.データ設定(CL)

        Next

        If blnHyoteiAuto Then
            For Each JidoId As String In lstJidoId
                For Each Subject As Integer In lstSubject
                    CL.L_JD_SIDO_HYOKA.SetHyoteiAutoValue(TCN, CL, JidoId, prmGaki, Subject)
                Next
            Next
        End If

        For Each data1 As SidoInfo In lstData
            If data1.DataType = DataInfo.Enumデータ種別.評価 OrElse data1.DataType = DataInfo.Enumデータ種別.評定 Then
                Continue For
            End If
            data1.データ設定(CL)
        Next

        ' Evaluations and grades are saved only when a K02 sheet was read, student info only when
        ' another record sheet was.
        G_DB.Connect()
        Try
            G_DB.BeginTransaction()
            If blnTangen Then
                CL.L_JD_SIDO_HYOKA.updateD_SIDO_HYOKA()
                CL.L_JD_SIDO_HYOTEI.updateD_SIDO_HYOTEI()
            End If

            If blnTokubetsu Then
                CL.L_JD_INFO.updateD_JIDO_INFO()
            End If


            G_DB.Commit()


            ' Same reload call and argument 65 as 校務支援通知表読込, after commit.
            CL.LoadData(G_TeacherId, CL.D_CL_INFO.ClassId, 65)

        Catch ex As Exception
            G_DB.RollBack()
            Throw
        Finally
            G_DB.DisConnect(True)
        End Try

        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.I_00073) 'EXCELの読込が成功しました。        

        Return True


    End Function
End Class
