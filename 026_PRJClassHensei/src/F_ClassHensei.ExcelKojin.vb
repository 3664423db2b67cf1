' Fills an Excel workbook with one personal card per student for the given year and sex filter,
' placing three cards side by side on each sheet. The user picks the output path in a save dialog
' based on the EXL_TMP_FILE_K template, and CreateKojinCardData supplies one DataTable row per
' card. Sheet 0 of the opened book serves as the card template: each group of three rows gets its
' own copy, and the template is deleted once all copies exist. The book is saved only if every
' step succeeds; on any exception it is closed without saving and the error is passed on, so the
' completion message is not shown.
Option Explicit On
Partial Public Class F_ClassHensei
    Inherits ComControl.ComHimaFormC

#Region "Form Constant"

#End Region

#Region " EXCEL出力 "

    ''' <summary>
    ''' EXCEL印刷処理（個人カード出力）
    ''' </summary>
    ''' <param name="intNen"></param>
    ''' <param name="intSex"></param>
    ''' <remarks></remarks>
    Private Sub ProcExcelKojin(intNen As Integer, intSex As Integer)
        Dim strFileName As String
        ' The sex filter picks the suggested file name: 0 means everyone, 1 means boys only, and
        ' any other value means girls only.
        Select Case intSex
            Case 0
                strFileName = "【" & intNen.ToString & "年・全員】個人カード.xlsx"
            Case 1
                strFileName = "【" & intNen.ToString & "年・男子のみ】個人カード.xlsx"
            Case Else
                strFileName = "【" & intNen.ToString & "年・女子のみ】個人カード.xlsx"
        End Select
        '出力ファイル
        Dim strFile As String
        '④ファイル名を指定して保存ダイアログボックスを表示
        strFile = ComShare.clsUtil.ExcelSaveFileDialog(Me, EXL_TMP_FILE_K, strFileName)
        ' An empty result means the user cancelled the dialog, so nothing is opened or written.
        If String.IsNullOrEmpty(strFile) Then Exit Sub

        'シート番号
        Dim intSheet As Integer
        'カウント
        Dim intCnt As Integer
        '開始ID、終了ID
        Dim intID1 As Integer, intID2 As Integer

        ' The table is disposed when the Using block ends, even when the Catch rethrows.
        Using dt = CreateKojinCardData(intNen, intSex)

            'EXCELオープン
            XlsCreator1.OpenBook(strFile, String.Empty)
            ' Everything after OpenBook sits inside the Try, so a failure while copying or writing
            ' cells still closes the book.
            Try

            ' intCnt is the 1-based position of the current row and drives both sheet creation and
            ' card placement.
            intCnt = 1          'カウント
            intID1 = 0          '開始ID

            With XlsCreator1
                '出力データ(DataTable)のはじめからおわりまで
                For Each dr As DataRow In dt.Rows
                    'カウントが１の時に3名分にシートをコピーする
                    If intCnt Mod 3 = 1 Then
                        ' The sheet name covers the three students it will hold. For example,
                        ' intCnt = 4 gives an end ID of 6, so the sheet is named "4～6".
                        intID1 = intCnt + 2                     '終了ID
                        ' The last sheet may hold fewer than three cards. With 5 rows, the group
                        ' starting at 4 is clamped to "4～5".
                        If intID1 > dt.Rows.Count Then intID1 = dt.Rows.Count
                        ' Sheet 0 is always the source of the copy, so every card sheet starts
                        ' from the untouched template and is appended after the existing sheets.
                        .CopySheet(0, .SheetCount, intCnt.ToString & "～" & intID1.ToString)        '新しいシートを追加
                        ' All cell writes below go to the active sheet, so it must be switched
                        ' before the first card of the group is filled.
                        .SheetNo = .SheetCount - 1         '作成したシートへ切り替え
                    End If

                    intSheet = 0 '配置位置
                    ' The remainder of the row position picks one of three card slots, with
                    ' offsets of 0, 75 and 150. Remainder 1 is the first card on the sheet, 2 is
                    ' the second and 0 is the third; for example, row 6 lands at offset 150.
                    Select Case intCnt Mod 3
                        Case 1
                            intSheet = 0
                        Case 2
                            intSheet = 75
                        Case 0
                            intSheet = 150
                    End Select

                    '性別がある場合（性別がない場合は性別欄を隠す）
                    If intSex <> 0 Then
                        '性別
                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(5, intSheet + 2)).Value = dr.Item("Sex").ToString

                        ' Boys' values are aligned left and all others right within the same cell.
                        If dr.Item("Sex").ToString = "男子" Then
                            .Cell(ComShare.clsUtil.ExlR1C1ToA1(5, intSheet + 2)).Attr.HorizontalAlignment = _
                                        JalvoRia.ExcelCreator.HorizontalAlignment.Left
                        Else
                            .Cell(ComShare.clsUtil.ExlR1C1ToA1(5, intSheet + 2)).Attr.HorizontalAlignment = _
                                        JalvoRia.ExcelCreator.HorizontalAlignment.Right
                        End If
                    End If

                    '順位
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(7, intSheet + 2)).Value = dr.Item("Juni").ToString
                    '氏名
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(7, intSheet + 23)).Value = dr.Item("Name").ToString
                    'フリガナ
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(5, intSheet + 23)).Value = dr.Item("Furigana").ToString

                    '評価１
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(15, intSheet + 16)).Value = dr.Item("Hyoka1").ToString
                    '評定１
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(15, intSheet + 27)).Value = dr.Item("Hyotei1").ToString

                    '評価２
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(18, intSheet + 16)).Value = dr.Item("Hyoka2").ToString
                    '評定２
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(18, intSheet + 27)).Value = dr.Item("Hyotei2").ToString

                    '評価３
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(21, intSheet + 16)).Value = dr.Item("Hyoka3").ToString
                    '評定３
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(21, intSheet + 27)).Value = dr.Item("Hyotei3").ToString

                    '評価４
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(24, intSheet + 16)).Value = dr.Item("Hyoka4").ToString
                    '評定４
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(24, intSheet + 27)).Value = dr.Item("Hyotei4").ToString

                    '評価合計
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(27, intSheet + 16)).Value = dr.Item("HyokaGokei").ToString
                    '評定合計
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(27, intSheet + 27)).Value = dr.Item("HyoteiGokei").ToString


                    '科目名５
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(15, intSheet + 38)).Value = dr.Item("SubjectNm5").ToString
                    '評価５
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(15, intSheet + 52)).Value = dr.Item("Hyoka5").ToString
                    '評定５
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(15, intSheet + 63)).Value = dr.Item("Hyotei5").ToString

                    '評価６
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(18, intSheet + 52)).Value = dr.Item("Hyoka6").ToString
                    '評定６
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(18, intSheet + 63)).Value = dr.Item("Hyotei6").ToString

                    '評価７
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(21, intSheet + 52)).Value = dr.Item("Hyoka7").ToString
                    '評定７
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(21, intSheet + 63)).Value = dr.Item("Hyotei7").ToString

                    '評価８
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(24, intSheet + 52)).Value = dr.Item("Hyoka8").ToString
                    '評定８
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(24, intSheet + 63)).Value = dr.Item("Hyotei8").ToString

                    '評価９
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(27, intSheet + 52)).Value = dr.Item("Hyoka9").ToString
                    '評定９
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(27, intSheet + 63)).Value = dr.Item("Hyotei9").ToString

                    'クラス
                    .Cell(ComShare.clsUtil.ExlR1C1ToA1(52, intSheet + 25)).Value = dr.Item("Class").ToString

                    ' The counter advances only here, once per row, so sheet creation and slot
                    ' choice stay in step with the row order.
                    intCnt += 1
                Next

                '3で割った余りが1なら、最後の列以降を消去
                If dt.Rows.Count Mod 3 = 1 Then
                    ' The active sheet is still the last one created, so only its unused card
                    ' areas are removed. With 7 rows, the remainder is 1, and only the first card
                    ' on sheet "7～7" is filled. A remainder of 0 means the last sheet is full and
                    ' nothing is deleted.
                    .ColumnDelete(75, 152)
                ElseIf dt.Rows.Count Mod 3 = 2 Then
                    '3で割った余りが2なら、最後の列以降を消去
                    .ColumnDelete(150, 76)
                End If

                ' The template is removed only after all copies exist. With no rows, no card sheet
                ' is added, so the template is kept.
                If dt.Rows.Count > 0 Then .DeleteSheet(0, 1)
                ' The book is saved only after every card has been written.
                .CloseBook(True)

            End With
            Catch
                ' The book is closed without saving before the exception is rethrown.
                XlsCreator1.CloseBook(False)
                Throw
            End Try
        End Using

        'メッセージ(０１４)を表示する(I4=(0))
        ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.M014_PrintPrevew)

    End Sub

#End Region

End Class
