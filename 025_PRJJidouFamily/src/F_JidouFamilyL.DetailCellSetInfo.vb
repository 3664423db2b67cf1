Imports FarPoint.Win.Spread

Partial Public Class F_JidouFamilyL

    ''' <summary>
    ''' 名前欄・入力欄のセル設定：見出し 2 行の下に児童 1 人 1 行（出席番号・名前は入力不可）
    ''' </summary>
    Private Sub DetailCellSetInfo()
        With Me.FpSpread1
            ' The row count is set before the empty check, so with no pupils the sheet shrinks to
            ' the heading rows alone and old body rows are dropped.
            Me.FpSpread1_Sheet1.RowCount = SPR_ROW_BODYTOP + JIDO_LIST.Count
            ' With no pupils intLast would sit above the first body row, so the range setups are
            ' skipped.
            If JIDO_LIST.Count = 0 Then Exit Sub
            Dim intLast As Integer = Me.FpSpread1_Sheet1.RowCount - 1

            '出席番号・名前
            .CustomCellSetText(SPR_ROW_BODYTOP, SPR_COL_SYUSEKI, intLast, SPR_COL_SYUSEKI, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Disable, True, False)
            .CustomCellSetText(SPR_ROW_BODYTOP, SPR_COL_SEITONM, intLast, SPR_COL_SEITONM, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Disable, True, False)

            '入力欄（最大長：保護者名はバイト数、他は全角の文字数×2）
            Dim intMaxLength() As Integer = {0, 0, 4, 2, 2, 16, 200, 40, 40, 40, 20, 40, 40, 40, 200}
            ' Column numbers index intMaxLength directly, so the array must keep one entry per
            ' column from zero through SPR_COL_MEMO, in sheet order.
            For intCol As Integer = SPR_COL_BIRTHDAYY To SPR_COL_MEMO
                ' This relies on every column from the birthday through the postcode being
                ' numeric: those are centred with the IME off.
                Dim blnNumber As Boolean = intCol <= SPR_COL_POST
                ' Phone, FAX and both emergency numbers are left-aligned like text but still keep
                ' the IME off; other text columns start in hiragana.
                .CustomCellSetText(SPR_ROW_BODYTOP, intCol, intLast, intCol,
                                   If(blnNumber, CellHorizontalAlignment.Center, CellHorizontalAlignment.Left), CellVerticalAlignment.Center,
                                   FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 11.25, FontStyle.Regular,
                                   If(blnNumber OrElse intCol = SPR_COL_TEL OrElse intCol = SPR_COL_FAX OrElse intCol = SPR_COL_KINKYUTEL1 OrElse intCol = SPR_COL_KINKYUTEL2, ImeMode.Disable, ImeMode.Hiragana),
                                   False, True, intMaxLength(intCol))
            Next
        End With
    End Sub

End Class
