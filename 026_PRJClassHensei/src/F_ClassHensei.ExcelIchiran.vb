' Builds the grade-list workbook from the grade spread grid FpSpreadGak. ProcExcelU asks for a
' save path, opens the book at that path and writes a title and the selected grade, class, term
' and sex into the header. It then draws borders, merges each run of adjacent columns sharing a
' subject code, and copies rank, name, year, class, score, footer-slot and subtotal text cell by
' cell. Grid indexes are passed to ExlR1C1ToA1 shifted by one, and title rows by two. The final
' six grid rows and columns fall outside the student and subject ranges; footer rows and columns
' are reached through GetFooterGakRow and GetFooterGakCol, gated by _FooterHyoteiCount.
Partial Public Class F_ClassHensei
   Inherits ComControl.ComHimaFormC

   '--- 一覧成績テンプレート用変数 ---'

   Private Sub ProcExcelU()
      ' 初期値設定
      Dim strOpenFileName As String = String.Empty
      Dim strSaveFileName As String = String.Empty

      ' The template constant goes only to the save dialog; the book opened below is the path the
      ' dialog returns.
      strOpenFileName = EXL_TMP_FILE_U

      '--- 個別保存ダイアログボックス表示 ---'
      If ComShare.GL.clsGlobal.G_Gaki = 9 Then
         ' When G_Gaki equals 9, the fixed 年間 label replaces cmbGaki's text; the same test chooses
         ' the header text below.
         strSaveFileName = "【" & DirectCast(cmbNen, ComControl.ComHimaCombobox).Text & "・" & DirectCast(cmbKumi, ComControl.ComHimaCombobox).Text & "・年間】成績一覧表.xlsx"
      Else
         strSaveFileName = "【" & DirectCast(cmbNen, ComControl.ComHimaCombobox).Text & "・" & DirectCast(cmbKumi, ComControl.ComHimaCombobox).Text & "・" & DirectCast(cmbGaki, ComControl.ComHimaCombobox).Text & "】成績一覧表.xlsx"
      End If
      Dim savefilename As String = ComShare.clsUtil.ExcelSaveFileDialog(Me, strOpenFileName, strSaveFileName)
      ' An empty path from the dialog ends the method before any book is opened, so nothing is
      ' written and no message is shown.
      If String.IsNullOrEmpty(savefilename) Then
         Return
      End If

      '--- 読み込み ---'
      XlsCreator1.OpenBook(savefilename, String.Empty)

      ' The sheet is renamed to the grade text followed by the class text, with no separator.
      XlsCreator1.SheetName = DirectCast(cmbNen, ComControl.ComHimaCombobox).Text & DirectCast(cmbKumi, ComControl.ComHimaCombobox).Text

      XlsCreator1.Cell("A1").Value = "成績一覧表"
      If ComShare.GL.clsGlobal.G_Gaki = 9 Then
         XlsCreator1.Cell("O1").Value = DirectCast(cmbNen, ComControl.ComHimaCombobox).Text & DirectCast(cmbKumi, ComControl.ComHimaCombobox).Text & "　　" & "年　間　" & DirectCast(cmbSex, ComControl.ComHimaCombobox).Text
      Else
         XlsCreator1.Cell("O1").Value = DirectCast(cmbNen, ComControl.ComHimaCombobox).Text & DirectCast(cmbKumi, ComControl.ComHimaCombobox).Text & "　" & " " & DirectCast(cmbGaki, ComControl.ComHimaCombobox).Text & "　" & DirectCast(cmbSex, ComControl.ComHimaCombobox).Text
      End If

      '--- 罫線描画 ---'
      Dim intPrevKamokuColStart As Integer = -1       '直前科目開始列
      Dim intPrevKamokuColEnd As Integer = -1         '直前科目終了列
      Dim intPrevKamokuCd As Integer = -1             '直前科目コード
      Dim intSubjectCd As Integer                     '科目コード

      XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Juni + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + 1, COL_Juni + 1)).Attr.LineLeft(CType(&H1000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
      XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Juni + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + 1, COL_Juni + 1)).Attr.LineRight(CType(&H7000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
      XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Name + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + 1, COL_Name + 1)).Attr.LineRight(CType(&H7000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
      XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Nen + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + 1, COL_Nen + 1)).Attr.LineRight(CType(&H7000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
      XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Kumi + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + 1, COL_Kumi + 1)).Attr.LineRight(CType(&H1000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))

      '--- 科目名の罫線 ---'
      XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Juni + 1, ROW_Title1 + 2, FpSpreadGak.ActiveSheet.ColumnCount - 6 + 1)).Attr.LineTop(CType(&H1000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
      ' The subject-name header row gets a top and a bottom border from the rank column to the
      ' last subject column, and the row below gets a bottom border.
      XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Juni + 1, ROW_Title1 + 2, FpSpreadGak.ActiveSheet.ColumnCount - 6 + 1)).Attr.LineBottom(CType(&H7000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))

      XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title2 + 2, COL_Juni + 1, ROW_Title2 + 2, FpSpreadGak.ActiveSheet.ColumnCount - 6 + 1)).Attr.LineBottom(CType(&H1000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))

      '--- 小計の罫線 ---'
      '   縦の罫線
      XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 1, COL_Juni + 1, GetFooterGakRow(ROW_D_1) + _FooterHyoteiCount - 1 + 1, COL_Juni + 1)).Attr.LineLeft(CType(&H1000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
      ' The footer subtotal rows, from GetFooterGakRow(ROW_D_1) through _FooterHyoteiCount rows,
      ' get a left border on the rank column and a right border on the class column.
      XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 1, COL_Kumi + 1, GetFooterGakRow(ROW_D_1) + _FooterHyoteiCount - 1 + 1, COL_Kumi + 1)).Attr.LineRight(CType(&H1000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))

      '   横の罫線
      XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(COL_R_1) + 1, ROW_Title1 + 2, GetFooterGakCol(COL_R_1) + _FooterHyoteiCount - 1 + 1)).Attr.LineTop(CType(&H1000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
      ' The footer column headers get the same top and bottom borders as the subject headers,
      ' spanning _FooterHyoteiCount columns from GetFooterGakCol(COL_R_1).
      XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title2 + 2, GetFooterGakCol(COL_R_1) + 1, ROW_Title2 + 2, GetFooterGakCol(COL_R_1) + _FooterHyoteiCount - 1 + 1)).Attr.LineBottom(CType(&H1000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))

      '--- 科目名、評価名称設定 ---'
      For intCol As Integer = COL_Kumi + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
         ' Each subject column is read from ROW_Title1 through GetSubjectCd; a change of code from
         ' the previous column closes the previous subject's run.
         intSubjectCd = GetSubjectCd(ROW_Title1, intCol)
         If intPrevKamokuCd <> intSubjectCd Then
            ' The -1 start value means no run is open, so the first column only starts a run and
            ' merges nothing.
            If intPrevKamokuCd <> -1 Then
               '直前科目をマージする
               XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intPrevKamokuColStart + 1, ROW_Title1 + 2, intPrevKamokuColEnd + 1)).Attr.MergeCells = True
               XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intPrevKamokuColEnd + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + _FooterHyoteiCount + 1, intPrevKamokuColEnd + 1)).Attr.LineRight(CType(&H1000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
            End If
            ' Example: codes 10, 10, 20 in columns c, c+1, c+2 start a run at c; at c+2, columns c
            ' to c+1 are merged and c+2 starts a new run.
            intPrevKamokuColStart = intCol
         End If
         '科目名設定
         XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intCol + 1)).Value = GetPrintSubjectNm(ROW_Title1, intCol)
         XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intCol + 1)).Attr.HorizontalAlignment = CType(22, JalvoRia.ExcelCreator.HorizontalAlignment)
         XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intCol + 1)).Attr.VerticalAlignment = CType(2, JalvoRia.ExcelCreator.VerticalAlignment)
         '評価名称設定
         XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title2 + 2, intCol + 1)).Value = FpSpreadGak.ActiveSheet.Cells(ROW_Title3, intCol).Text
         intPrevKamokuColEnd = intCol
         ' Every subject column first gets an inner right border down to the last footer row;
         ' subject boundaries are overwritten later with the other style.
         XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intCol + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + _FooterHyoteiCount + 1, intCol + 1)).Attr.LineRight(CType(&H7000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
         intPrevKamokuCd = intSubjectCd
      Next

      '最後の科目をマージする
      If intPrevKamokuCd <> -1 Then
         ' The loop only merges a run when the next code differs, so the final run is closed here;
         ' if the loop never ran, the code is still -1 and nothing is merged.
         XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intPrevKamokuColStart + 1, ROW_Title1 + 2, intPrevKamokuColEnd + 1)).Attr.MergeCells = True
         XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intPrevKamokuColEnd + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + _FooterHyoteiCount + 1, intPrevKamokuColEnd + 1)).Attr.LineRight(CType(&H1000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
      End If

      '--- 平均順位設定 ---'
      For intCol As Integer = COL_R_1 To COL_R_5
         ' A footer slot is output only when its index plus one does not exceed
         ' _FooterHyoteiCount; for example, with a count of 3, indexes 0 to 2 pass.
         If intCol + 1 <= _FooterHyoteiCount Then
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intCol) + 1)).Value = FpSpreadGak.ActiveSheet.Cells(ROW_Title1, GetFooterGakCol(intCol)).Text
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intCol) + 1, ROW_Title2 + 2, GetFooterGakCol(intCol) + 1)).Attr.MergeCells = True
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intCol) + 1)).Attr.HorizontalAlignment = CType(22, JalvoRia.ExcelCreator.HorizontalAlignment)
            ' Each output footer column is set to width 2.4, and its header is merged across both
            ' title rows.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intCol) + 1)).ColWidth = 2.4
            ' Only the last output slot, where index plus one equals the count (index 2 when the
            ' count is 3), gets the other border style on its right edge, closing the block.
            If intCol + 1 < _FooterHyoteiCount Then
               XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intCol) + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + _FooterHyoteiCount + 1, GetFooterGakCol(intCol) + 1)).Attr.LineRight(CType(&H7000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
            Else
               XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intCol) + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + _FooterHyoteiCount + 1, GetFooterGakCol(intCol) + 1)).Attr.LineRight(CType(&H1000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
            End If
         End If
      Next

      '--- 生徒名、成績設定 ---'
      Dim intPrevStartRow As Integer = -1          'Rowの生徒名スタート位置
      Dim intPrevEndRow As Integer = -1           'Rowの生徒名エンド位置
      Dim strprevName As String = String.Empty

      For intRow As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
         ' The name cell's Tag is compared with the previous row's Tag; a change records the start
         ' row of a new group, and the Tag is stored at the end of each pass.
         If FpSpreadGak.ActiveSheet.Cells(intRow, COL_Name).Tag.ToString <> strprevName Then
            intPrevStartRow = intRow
         End If
         ' Rank, name, year and class are copied as display text, so formatting seen in the grid
         ' is kept.
         XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + 1, COL_Juni + 1)).Value = FpSpreadGak.ActiveSheet.Cells(intRow, COL_Juni).Text     '順位

         XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + 1, COL_Name + 1)).Value = FpSpreadGak.ActiveSheet.Cells(intRow, COL_Name).Text     '生徒名

         XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + 1, COL_Nen + 1)).Value = FpSpreadGak.ActiveSheet.Cells(intRow, COL_Nen).Text     '年

         XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + 1, COL_Kumi + 1)).Value = FpSpreadGak.ActiveSheet.Cells(intRow, COL_Kumi).Text     '組

         intPrevEndRow = intRow

         ' Rows whose offset from ROW_Title3 is a multiple of five get one border style and other
         ' rows the other; for example, ROW_Title3+5 and ROW_Title3+10 take the first style.
         If (intRow - ROW_Title3) Mod 5 = 0 Then
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + 1, COL_Juni + 1, intRow + 1, FpSpreadGak.ActiveSheet.ColumnCount - 6 + _FooterHyoteiCount + 1)).Attr.LineBottom(CType(&H1000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
         Else
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + 1, COL_Juni + 1, intRow + 1, FpSpreadGak.ActiveSheet.ColumnCount - 6 + _FooterHyoteiCount + 1)).Attr.LineBottom(CType(&H7000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
         End If

         strprevName = FpSpreadGak.ActiveSheet.Cells(intRow, COL_Name).Tag.ToString

      Next

      '--- 小計（科目評定） ---'
      For intRow As Integer = ROW_D_1 To ROW_D_5
         ' The same index-plus-one test gates each footer row; the rank-column text is merged
         ' across the rank to class columns.
         If intRow + 1 <= _FooterHyoteiCount Then
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(intRow) + 1, COL_Juni + 1)).Value = FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intRow), COL_Juni).Text
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(intRow) + 1, COL_Juni + 1, GetFooterGakRow(intRow) + 1, COL_Kumi + 1)).Attr.MergeCells = True
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(intRow) + 1, COL_Juni + 1)).Attr.HorizontalAlignment = CType(22, JalvoRia.ExcelCreator.HorizontalAlignment)

            ' The final footer row gets the other bottom border style, closing the table above the
            ' output-date row.
            If intRow + 1 < _FooterHyoteiCount Then
               XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(intRow) + 1, COL_Juni + 1, GetFooterGakRow(intRow) + 1, FpSpreadGak.ActiveSheet.ColumnCount - 6 + _FooterHyoteiCount + 1)).Attr.LineBottom(CType(&H7000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
            Else
               XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(intRow) + 1, COL_Juni + 1, GetFooterGakRow(intRow) + 1, FpSpreadGak.ActiveSheet.ColumnCount - 6 + _FooterHyoteiCount + 1)).Attr.LineBottom(CType(&H1000000, JalvoRia.ExcelCreator.BorderStyle), CType(&H70000008, JalvoRia.ExcelCreator.xlColor))
            End If
         End If
      Next

      '--- 成績設定 ---'
      Dim intHyotei As Integer               '評定
      For intRow As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
         For intCol As Integer = COL_Kumi + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
            ' GetHyokaHyotei gives the kind of each score cell; only HYOKA_KBN and HYOTEI_KBN
            ' cells copy their text.
            intHyotei = GetHyokaHyotei(intRow, intCol)

            Select Case intHyotei
               Case HYOKA_KBN
                  XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + 1, intCol + 1)).Value = FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Text
               Case HYOTEI_KBN
                  XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + 1, intCol + 1)).Value = FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Text
            End Select
            ' Alignment and the font colour from GetHyokaColor, converted by ExlColorChg, are
            ' applied to every subject cell, including cells whose text was not copied.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + 1, intCol + 1)).Attr.HorizontalAlignment = CType(22, JalvoRia.ExcelCreator.HorizontalAlignment)
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + 1, intCol + 1)).Attr.FontColor = ComShare.clsUtil.ExlColorChg(GetHyokaColor(intRow, intCol))
         Next
      Next

      '--- 平均順位成績設定 ---'
      For intCol As Integer = COL_R_1 To COL_R_5
         ' Each enabled footer column receives every student row's text from the matching grid
         ' column.
         If intCol + 1 <= _FooterHyoteiCount Then
            For intRow As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
               XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + 1, GetFooterGakCol(intCol) + 1)).Value = FpSpreadGak.ActiveSheet.Cells(intRow, GetFooterGakCol(intCol)).Text
               XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + 1, GetFooterGakCol(intCol) + 1)).Attr.HorizontalAlignment = CType(22, JalvoRia.ExcelCreator.HorizontalAlignment)
            Next
         End If
      Next

      '--- 小計（評価）を設定 ---'
      For intRow As Integer = ROW_D_1 To ROW_D_5

         If intRow + 1 <= _FooterHyoteiCount Then

            ' Each enabled footer row receives every subject column's subtotal text from the grid
            ' row that GetFooterGakRow returns.
            For intCol As Integer = COL_Kumi + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
               XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(intRow) + 1, intCol + 1)).Value = FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intRow), intCol).Text
               XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(intRow) + 1, intCol + 1)).Attr.HorizontalAlignment = CType(22, JalvoRia.ExcelCreator.HorizontalAlignment)
            Next
         End If
      Next

      '--- 小計（平均順位）を設定 ---'
      For intRow As Integer = ROW_D_1 To ROW_D_5
         If intRow + 1 <= _FooterHyoteiCount Then
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(intRow) + 1, GetFooterGakCol(COL_R_1) + 1)).Value = FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intRow), GetFooterGakCol(COL_R_1)).Text
            ' The subtotal in each footer row is merged across all _FooterHyoteiCount footer
            ' columns, giving one cell per row.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(intRow) + 1, GetFooterGakCol(COL_R_1) + 1, GetFooterGakRow(intRow) + 1, GetFooterGakCol(COL_R_1) + _FooterHyoteiCount - 1 + 1)).Attr.MergeCells = True
         End If
      Next

      ' The row two below the first footer row plus the footer count holds the output date; its
      ' name-column cell is set to an empty string.
      XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2 + _FooterHyoteiCount - 1 + 1, COL_Name + 1)).Value = ""
      Dim Col As Integer = 0
      ' The date column is never less than 45; when the footer columns end beyond it, the date
      ' goes in the last footer column instead.
      If GetFooterGakCol(COL_R_1) + _FooterHyoteiCount - 1 + 1 < 45 Then
         Col = 45
      Else
         Col = GetFooterGakCol(COL_R_1) + _FooterHyoteiCount - 1 + 1
      End If

      ' The date is built from Now as year/month/day with no zero padding of month or day.
      XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2 + _FooterHyoteiCount - 1 + 1, Col)).Value = "出力日：" & String.Format("{0}/{1}/{2}", Now.Year, Now.Month, Now.Day)
      XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2 + _FooterHyoteiCount - 1 + 1, Col)).Attr.HorizontalAlignment = CType(23, JalvoRia.ExcelCreator.HorizontalAlignment)

      '--- ブックを閉じる ---'
      XlsCreator1.CloseBook(True)
      ' The completion message is shown only after the book has been closed; the cancel path above
      ' skips it.
      ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.数_件を出力しました)
   End Sub

End Class
