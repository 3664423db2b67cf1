' Lays out and fills a grade-entry screen made of three linked FarPoint Spread grids. FpSpreadGak
' has one row per student and one column per viewpoint, FpSpreadD has up to five count rows below
' it, and FpSpreadR has up to five count columns beside it. FpSpreadGak also keeps its own last
' five rows and last five columns as a mirror of those footers, reached through GetFooterGakRow
' and GetFooterGakCol, so the counts also appear on that one sheet. Cell Tags act as shared state:
' SetSubjectKantenU stores subject, grade-kind and viewpoint codes in the three title rows, and
' FooterCellSetInfoGak stores the grade letters and digits that SetFooterInfoU matches against
' cell text. FooterCellSetInfoGak must therefore run before SetFooterInfoU, whose Tag.ToString
' calls need those Tags to be set.
Imports ComDB

Partial Public Class F_ClassHensei
    Inherits ComControl.ComHimaFormC

#Region "■項目定数定義"

    '評価・評定区分'
    'Spread項目タイトル行列番号（grid_Gak)'

#End Region

#Region "別ライブラリ"

#Region "項目設定"

    ''' <summary>
    ''' <para>機能  : フッタ行データ設定</para>
    ''' <para>機能説明 :  Spreadのフッタに行データを設定する</para>
    ''' <para>備考  : ※Spreadの基本設定を行なう(F3モード追加)</para>
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub DetailCellSetInfoGak()
        ' Gives three regions the same centred, 9-point, IME-disabled text format. Data rows stop
        ' at RowCount - 6 and data columns at ColumnCount - 6, so the last five rows and columns
        ' of FpSpreadGak are left for the mirrored-footer loops below.
        Dim intRow As Integer
        Dim intCol As Integer
        '学力
        For intRow = Me.ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
            For intCol = Me.COL_Kumi + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                '成績
                Me.FpSpreadGak.CustomCellSetText(intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False, 1)
            Next intCol
        Next intRow

        'フッタ数'
        For intRow = Me.ROW_D_1 To Me.ROW_D_5
            ' The column range comes from FpSpreadD but is also used on FpSpreadGak, so both grids
            ' must share column positions. Footer row n is written to FpSpreadD row n and to
            ' FpSpreadGak row GetFooterGakRow(n); with 40 rows, n = 2 gives row 37.
            For intCol = Me.COL_Kumi + 1 To FpSpreadD.ActiveSheet.ColumnCount - 1
                '人数表示
                Me.FpSpreadD.CustomCellSetText(intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)
                '学力
                Me.FpSpreadGak.CustomCellSetText(GetFooterGakRow(intRow), intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)
                ' Only the mirrored footer rows in FpSpreadGak get the CLR_Cha background here.
                ' FpSpreadD keeps its colour unless SetSubjectKantenU paints a column.
                Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intRow), intCol).BackColor = Me.CLR_Cha
            Next intCol
        Next intRow

        ' The row range comes from FpSpreadR and is applied unchanged to FpSpreadGak, so student
        ' rows must sit at the same indexes in both grids. Each side column is mirrored into
        ' FpSpreadGak column GetFooterGakCol(col).
        For intRow = Me.ROW_Title3 + 1 To FpSpreadR.ActiveSheet.RowCount - 1
            For intCol = Me.COL_R_1 To Me.COL_R_5
                'フッタ数'
                Me.FpSpreadR.CustomCellSetText(intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)
                '学力
                Me.FpSpreadGak.CustomCellSetText(intRow, GetFooterGakCol(intCol), FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)
            Next intCol
        Next intRow
    End Sub

    ''' <summary>
    ''' <para>機能  : フッタ行データ設定</para>
    ''' <para>機能説明 :  Spreadのフッタに行データを設定する</para>
    ''' <para>備考  : ※Spreadの基本設定を行なう(F3モード追加)</para>
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub FooterCellSetInfoGak()
        ' Builds the labels for the five footer slots: evaluation letters from A down and rating
        ' digits from the maximum down, with unused slots left empty. Both maxima are fixed at 3
        ' below, so the slots become A/3, B/2 and C/1, and slots four and five stay empty.
        Dim intFooterRowHyoka As Integer = 0
        Dim strHyoka1 As String
        Dim strHyoka2 As String
        Dim strHyoka3 As String
        Dim strHyoka4 As String
        Dim strHyoka5 As String
        Dim intFooterRowHyotei As Integer = 0
        Dim strHyotei1 As String
        Dim strHyotei2 As String
        Dim strHyotei3 As String
        Dim strHyotei4 As String
        Dim strHyotei5 As String

        Dim row As Integer
        Dim col As Integer

        '入力できる最大の評価・評定を取得する
        intFooterRowHyoka = 3
        intFooterRowHyotei = 3

        '初期化
        strHyoka1 = String.Empty
        strHyoka2 = String.Empty
        strHyoka3 = String.Empty
        strHyoka4 = String.Empty
        strHyoka5 = String.Empty
        strHyotei1 = String.Empty
        strHyotei2 = String.Empty
        strHyotei3 = String.Empty
        strHyotei4 = String.Empty
        strHyotei5 = String.Empty

        '評価区域①設定'
        Select Case intFooterRowHyoka
            Case 5
                strHyoka1 = "A"
                strHyoka2 = "B"
                strHyoka3 = "C"
                strHyoka4 = "D"
                strHyoka5 = "E"
            Case 4
                strHyoka1 = "A"
                strHyoka2 = "B"
                strHyoka3 = "C"
                strHyoka4 = "D"
                strHyoka5 = ""
            Case Else
                strHyoka1 = "A"
                strHyoka2 = "B"
                strHyoka3 = "C"
                strHyoka4 = ""
                strHyoka5 = ""
        End Select

        '評定区域①設定'
        Select Case intFooterRowHyotei
            Case 5
                strHyotei1 = "5"
                strHyotei2 = "4"
                strHyotei3 = "3"
                strHyotei4 = "2"
                strHyotei5 = "1"
            Case 4
                strHyotei1 = "4"
                strHyotei2 = "3"
                strHyotei3 = "2"
                strHyotei4 = "1"
                strHyotei5 = ""
            Case 3
                strHyotei1 = "3"
                strHyotei2 = "2"
                strHyotei3 = "1"
                strHyotei4 = ""
                strHyotei5 = ""
            Case Else
                strHyotei1 = "2"
                strHyotei2 = "1"
                strHyotei3 = ""
                strHyotei4 = ""
                strHyotei5 = ""
        End Select

        'フッタータイトルセット'
        For row = Me.ROW_D_1 To Me.ROW_D_5
            Select Case row
                '１行目'
                Case Me.ROW_D_1
                    FpSpreadD.ActiveSheet.Cells(row, 0).Value = GetFooterTitle(strHyoka1, strHyotei1)
                    FpSpreadD.ActiveSheet.Cells(row, 0).Tag = strHyoka1
                    FpSpreadD.ActiveSheet.Cells(row, 1).Tag = strHyotei1
                    FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(row), 0).Value = GetFooterTitle(strHyoka1, strHyotei1)
                    '２行目'
                Case Me.ROW_D_2
                    FpSpreadD.ActiveSheet.Cells(row, 0).Value = GetFooterTitle(strHyoka2, strHyotei2)
                    FpSpreadD.ActiveSheet.Cells(row, 0).Tag = strHyoka2
                    FpSpreadD.ActiveSheet.Cells(row, 1).Tag = strHyotei2
                    FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(row), 0).Value = GetFooterTitle(strHyoka2, strHyotei2)
                    '３行目'
                Case Me.ROW_D_3
                    FpSpreadD.ActiveSheet.Cells(row, 0).Value = GetFooterTitle(strHyoka3, strHyotei3)
                    FpSpreadD.ActiveSheet.Cells(row, 0).Tag = strHyoka3
                    FpSpreadD.ActiveSheet.Cells(row, 1).Tag = strHyotei3
                    FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(row), 0).Value = GetFooterTitle(strHyoka3, strHyotei3)
                    '４行目'
                Case Me.ROW_D_4
                    FpSpreadD.ActiveSheet.Cells(row, 0).Value = GetFooterTitle(strHyoka4, strHyotei4)
                    FpSpreadD.ActiveSheet.Cells(row, 0).Tag = strHyoka4
                    FpSpreadD.ActiveSheet.Cells(row, 1).Tag = strHyotei4
                    FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(row), 0).Value = GetFooterTitle(strHyoka4, strHyotei4)
                    '５行目'
                Case Me.ROW_D_5
                    FpSpreadD.ActiveSheet.Cells(row, 0).Value = GetFooterTitle(strHyoka5, strHyotei5)
                    FpSpreadD.ActiveSheet.Cells(row, 0).Tag = strHyoka5
                    FpSpreadD.ActiveSheet.Cells(row, 1).Tag = strHyotei5
                    FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(row), 0).Value = GetFooterTitle(strHyoka5, strHyotei5)
            End Select
        Next row
        '=====================================================================================
        'フッタータイトルセット'
        For col = Me.COL_R_1 To Me.COL_R_5
            Select Case col
                '１列目'
                Case Me.COL_R_1
                    FpSpreadR.ActiveSheet.Cells(Me.ROW_Title1, col).Value = strHyoka1
                    FpSpreadR.ActiveSheet.Cells(Me.ROW_Title1, col).Tag = strHyoka1
                    FpSpreadGak.ActiveSheet.Cells(Me.ROW_Title1, GetFooterGakCol(col)).Value = strHyoka1
                    '２列目'
                Case Me.COL_R_2
                    FpSpreadR.ActiveSheet.Cells(Me.ROW_Title1, col).Value = strHyoka2
                    FpSpreadR.ActiveSheet.Cells(Me.ROW_Title1, col).Tag = strHyoka2
                    FpSpreadGak.ActiveSheet.Cells(Me.ROW_Title1, GetFooterGakCol(col)).Value = strHyoka2
                    '３列目'
                Case Me.COL_R_3
                    FpSpreadR.ActiveSheet.Cells(Me.ROW_Title1, col).Value = strHyoka3
                    FpSpreadR.ActiveSheet.Cells(Me.ROW_Title1, col).Tag = strHyoka3
                    FpSpreadGak.ActiveSheet.Cells(Me.ROW_Title1, GetFooterGakCol(col)).Value = strHyoka3
                    '４列目'
                Case Me.COL_R_4
                    FpSpreadR.ActiveSheet.Cells(Me.ROW_Title1, col).Value = strHyoka4
                    FpSpreadR.ActiveSheet.Cells(Me.ROW_Title1, col).Tag = strHyoka4
                    FpSpreadGak.ActiveSheet.Cells(Me.ROW_Title1, GetFooterGakCol(col)).Value = strHyoka4
                    '５列目'
                Case Me.COL_R_5
                    FpSpreadR.ActiveSheet.Cells(Me.ROW_Title1, col).Value = strHyoka5
                    FpSpreadR.ActiveSheet.Cells(Me.ROW_Title1, col).Tag = strHyoka5
                    FpSpreadGak.ActiveSheet.Cells(Me.ROW_Title1, GetFooterGakCol(col)).Value = strHyoka5
            End Select
        Next col

    End Sub

    ''' <summary>
    ''' Spread反映用評価評定名の組み立て
    ''' </summary>
    ''' <param name="Hyoka"></param>
    ''' <param name="Hyotei"></param>
    Private Function GetFooterTitle(ByVal Hyoka As String, ByVal Hyotei As String) As String
        ' Formats a slot label as the letter followed by the rating in brackets, with "-" standing
        ' in for an empty part. ("B","2") gives "B(2)", ("A","") gives "A(-)", ("","2") gives
        ' "-(2)" and ("","") gives "(-)". strStop stays empty, so nothing separates the two parts.
        Dim RtnString As String = String.Empty
        Dim strStop As String

        strStop = String.Empty

        If String.IsNullOrEmpty(Hyotei) Then
            RtnString = Hyoka & strStop & "(-)"
        Else
            If String.IsNullOrEmpty(Hyoka) Then
                RtnString = "-" & strStop & "(" & Hyotei.ToString() & ")"
            Else
                RtnString = Hyoka & strStop & "(" & Hyotei.ToString() & ")"
            End If
        End If

        Return RtnString

    End Function

    ''' <summary>
    ''' 教科データ設定(上下方向)
    ''' </summary>
    ''' <param name="intCol">設定対象列</param>
    ''' <param name="SubjectCd">教科コード</param>
    ''' <param name="HyokaHyoteiKbn">評価評定区分</param>
    ''' <param name="KantenCd">観点コード</param>
    ''' <param name="KantenNm">観点名称</param>
    ''' <param name="SubjectStaCol">教科名開始列</param>
    ''' <remarks>上下方向用の教科データを設定する</remarks>
    Private Sub SetSubjectKantenU(ByVal intCol As Integer, ByVal SubjectCd As Integer, ByVal HyokaHyoteiKbn As Integer, ByVal KantenCd As Integer, ByVal KantenNm As String, ByVal SubjectStaCol As Integer)
        '教科'
        FpSpreadGak.ActiveSheet.Cells(ROW_Title1, intCol).Tag = ComShare.clsUtil.gfncEmptyCnvInt(SubjectCd)
        '評価評定区分'
        FpSpreadGak.CustomCellSetText(ROW_Title2, intCol, _
                                        FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                        FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                        "ＭＳ ゴシック", 9, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)
        ' The grade kind stored here is read back by GetHyokaHyotei to decide whether
        ' SetFooterInfoU counts a column toward evaluation or rating totals.
        FpSpreadGak.ActiveSheet.Cells(ROW_Title2, intCol).Tag = HyokaHyoteiKbn
        '観点名'
        FpSpreadGak.CustomCellSetText(ROW_Title3, intCol, _
                                        FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Top, _
                                        FarPoint.Win.TextOrientation.TextTopDownRTL, True, True, _
                                        "ＭＳ ゴシック", 9, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)
        ' The viewpoint name is drawn top-down from the top of the cell. Its code goes into the
        ' Tag, where GetKantenCd reads it.
        FpSpreadGak.ActiveSheet.Cells(ROW_Title3, intCol).Value = KantenNm
        FpSpreadGak.ActiveSheet.Cells(ROW_Title3, intCol).Tag = ComShare.clsUtil.gfncEmptyCnvInt(KantenCd)

        '背景色設定'
        FpSpreadGak.ActiveSheet.Cells(ROW_Title1, intCol, ROW_Title3, intCol).BackColor = CLR_Cha
        ' The same column index is coloured across FpSpreadD's five footer rows, which relies on
        ' both grids sharing column positions.
        FpSpreadD.ActiveSheet.Cells(ROW_D_1, intCol, ROW_D_5, intCol).BackColor = CLR_Cha

        '評定の列に罫線を引き、教科名を結合する'
        If HyokaHyoteiKbn = HYOTEI_KBN Then
            ' A rating column is treated as the last column of its subject. It gets a black
            ' one-pixel line down its data and footer rows, and the subject name cell at
            ' SubjectStaCol is spanned through it; for example, start 4 and rating column 7 give a
            ' span of 4.
            FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, intCol, FpSpreadGak.ActiveSheet.RowCount - 1, intCol, System.Drawing.Color.Black, 1, False, False, True, False)
            FpSpreadD.CustomCellSetLineOnly(ROW_D_1, intCol, ROW_D_5, intCol, System.Drawing.Color.Black, 1, False, False, True, False)
            FpSpreadGak.ActiveSheet.Cells(Me.ROW_Title1, SubjectStaCol).ColumnSpan = intCol - SubjectStaCol + 1
        End If


    End Sub

    ''' <summary>
    ''' 教科名の表示編集処理
    ''' </summary>
    ''' <param name="intRow"></param>
    ''' <remarks></remarks>
    Private Sub EditSubjectNm(ByVal intRow As Integer, ByVal SubjectStaRow As Integer)
        ' Replaces the caption of the check-box cell on the subject's first row with an image of
        ' the same text, sized to cover rows SubjectStaRow through intRow. The cast requires that
        ' cell to already have a CheckBoxCellType.
        Dim pic As FarPoint.Win.Picture
        Dim _cell As FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim _str As String
        Dim _ptFrom As Point, _rect As Rectangle

        _cell = CType(FpSpreadGak.ActiveSheet.Cells(SubjectStaRow, COL_Juni).CellType, FarPoint.Win.Spread.CellType.CheckBoxCellType)
        _str = _cell.Caption
        ' A caption without a CR LF is first passed through SetCrLfString; a caption that already
        ' contains one is drawn as it is.
        If _str.IndexOf(vbCrLf) < 0 Then
            _str = ComShare.clsUtil.SetCrLfString(_str)
        End If

        ' Only Width and Height of this rectangle are used, giving a bitmap 20 pixels wide and 20
        ' per row plus one tall; three rows give 20 by 61. The text is drawn at (1, 20), so the
        ' top 20 pixels stay blank.
        _rect = New Rectangle(1, 20, 20, 20 * (intRow - SubjectStaRow + 1) + 1)

        '矩形のサイズにピクセルマップを作成'
        Using _bmp As New Bitmap(_rect.Width, _rect.Height)
            'ピクセルマップに関連付けられたImageオブジェクトを作成'
            Using _g As Graphics = Graphics.FromImage(_bmp)
                '文字列を描画する座標の指定'
                _ptFrom = New Point(1, 20)
                'ピクセルマップに文字列を描画する'
                Using _font As New Font("ＭＳ ゴシック", 9)
                    _g.DrawString(_str, _font, Brushes.Black, _ptFrom)
                End Using
                ' A clone is handed to the Picture because the original bitmap is disposed when
                ' the outer Using block ends.
                pic = New FarPoint.Win.Picture(CType(_bmp.Clone(), Image), FarPoint.Win.RenderStyle.Normal)
                _cell.BackgroundImage = pic
                ' The caption is cleared so the text shows only once, in the background image. A
                ' second call on the same cell would therefore draw an empty string.
                _cell.Caption = String.Empty
            End Using
        End Using
    End Sub

    '学力'
    ''' <summary>
    ''' 印刷時教科名を取得する
    ''' </summary>
    ''' <param name="intRow">行インデックス</param>
    ''' <param name="intCol">列インデックス</param>
    ''' <returns>該当セルの教科名</returns>
    ''' <remarks></remarks>
    Private Function GetPrintSubjectNm(ByVal intRow As Integer, ByVal intCol As Integer) As String
        ' Looks up the subject by the code stored in the column's ROW_Title1 Tag; the row argument
        ' has no effect on the result.
        Dim SubjectCd As Integer
        Dim sySubject As ComSys.SY_SUBJECT
        Dim hd As Integer = 1

        SubjectCd = GetSubjectCd(intRow, intCol)

        '教科情報取得'
        sySubject = DBGlobal.G_SY.L_SY_SUBJECT.FindData(SubjectCd)

        ' The FindData result is dereferenced directly, so the code must exist in L_SY_SUBJECT.
        Return sySubject.SubjectNm

    End Function

    ''' <summary>
    ''' フッタ設定する項目以外にNULLをいれる
    ''' </summary>
    ''' <param name="Row"></param>
    ''' <param name="Col"></param>
    Private Sub SetFooterInfoU(ByVal Row As Integer, ByVal Col As Integer)

        ' Recomputes the grade counts. Col = -1 refreshes every footer column, otherwise only
        ' column Col; Row = -1 refreshes every student row of the side grid, otherwise only row
        ' Row. Label totals are always summed over all columns, whatever Col is.
        Dim intHyHt As Integer  'Hyotei Hyoka
        Dim intDRow As Integer
        Dim strGetHyHt As String
        Dim Cnt As Integer
        Dim CntAll As Integer

        Dim lblHy_Ht As Label

        Dim intRet As Integer
        Dim intRetAll As Integer

        Dim intColR As Integer
        Dim intRowR As Integer
        Dim strKantenNm As String
        Dim intRetR As Integer
        Dim intRetRAll As Integer
        Dim intCol As Integer

        ' The outer loop walks grade kinds from HYOKA_KBN to HYOTEI_KBN, so evaluation is handled
        ' before rating. The combined summary text built below depends on that order.
        For intHyHt = Me.HYOKA_KBN To Me.HYOTEI_KBN

            For intDRow = Me.ROW_D_1 To Me.ROW_D_5

                'フッタ項目数初期化'
                Cnt = 0
                CntAll = 0
                '取得用の変数定義'
                strGetHyHt = String.Empty

                Select Case intHyHt
                    '評価 '
                    Case Me.HYOKA_KBN

                        ' The letter or digit comes from the Tag set by FooterCellSetInfoGak. An
                        ' empty Tag marks an unused slot, and no counting is done for it.
                        strGetHyHt = FpSpreadD.ActiveSheet.Cells(intDRow, 0).Tag.ToString()

                        '評定 '
                    Case Me.HYOTEI_KBN

                        strGetHyHt = FpSpreadD.ActiveSheet.Cells(intDRow, 1).Tag.ToString()

                End Select

                If Not String.IsNullOrEmpty(strGetHyHt) Then
                    For intColR = Me.COL_Kumi + 1 To FpSpreadD.ActiveSheet.ColumnCount - 1

                        '評価と評定が一致'
                        If GetHyokaHyotei(Me.ROW_Title2, intColR) = intHyHt Then

                            intRet = 0
                            intRetAll = 0

                            ' Rows stop at RowCount - 6 to leave out the mirrored footer rows. A
                            ' cell counts only when its displayed text equals the slot value
                            ' exactly; three "A" entries in a column give intRet = 3 for slot A.
                            For intRowR = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6

                                If FpSpreadGak.ActiveSheet.Cells(intRowR, intColR).Text = strGetHyHt Then

                                    intRet += 1
                                    ' Cnt keeps adding across every matching column and feeds the
                                    ' label total, while intRet is reset for each column.
                                    Cnt += 1

                                End If

                                If Not String.IsNullOrEmpty(FpSpreadGak.ActiveSheet.Cells(intRowR, intColR).Text) Then

                                    intRetAll += 1
                                    CntAll += 1

                                End If

                            Next intRowR

                            ' Counting runs for every column so that Cnt stays a full total, but
                            ' the per-column cells are written only for the selected column.
                            If Col = -1 OrElse intColR = Col Then
                                '件数(評定)表示'
                                FpSpreadD.ActiveSheet.Cells(intDRow, intColR).Value = intRet

                                '学力計値(評定)'
                                FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intDRow), intColR).Value = intRet

                            End If

                        End If

                    Next intColR
                End If
                '評価・評定のカウント'
                lblHy_Ht = Nothing
                '名前を取り出す　＃指定されたフォームのコントロールコレクションの中に含まれている、指定した条件に一致するコントロールの配列を返します'
                Select Case intHyHt
                    Case Me.HYOKA_KBN
                        ' Labels are found by name across all nested controls, numbered from
                        ' footer index + 1, so index 0 finds lblHyoka1. The first match is used,
                        ' and a missing label makes the (0) index fail.
                        lblHy_Ht = CType(Me.Controls.Find("lblHyoka" & (intDRow + 1).ToString(), True)(0), Label)
                    Case Me.HYOTEI_KBN
                        lblHy_Ht = CType(Me.Controls.Find("lblHyotei" & (intDRow + 1).ToString(), True)(0), Label)
                End Select

                ' For an unused slot the label is cleared and five spaces fill its part of the
                ' summary cell, keeping the evaluation and rating parts aligned.
                If String.IsNullOrEmpty(strGetHyHt) Then
                    lblHy_Ht.Text = String.Empty

                    If intHyHt = Me.HYOKA_KBN Then
                        FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intDRow), GetFooterGakCol(Me.COL_R_1)).Value = Space(5)
                    ElseIf intHyHt = Me.HYOTEI_KBN Then
                        FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intDRow), GetFooterGakCol(Me.COL_R_1)).Value &= " " & Space(5)
                    End If

                Else
                    ' Label text is the slot value, "=", and the total padded to three characters;
                    ' "A" with 12 hits gives "A= 12".
                    lblHy_Ht.Text = strGetHyHt & "="c & Cnt.ToString.PadLeft(3, CChar(" "))

                    ' The summary cell is where the mirrored footer rows meet the first mirrored
                    ' footer column. Evaluation overwrites it and rating appends a space plus its
                    ' own text, so a full refresh yields text like "A= 12 3=  4".
                    If (intHyHt = Me.HYOKA_KBN) Then
                        If Not String.IsNullOrEmpty(lblHy_Ht.Text) Then

                            '学力用(先生'
                            FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intDRow), GetFooterGakCol(Me.COL_R_1)).Value = lblHy_Ht.Text
                        Else

                            '学力用(先生'
                            FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intDRow), GetFooterGakCol(Me.COL_R_1)).Value = Space(5)

                        End If
                    ElseIf intHyHt = Me.HYOTEI_KBN Then

                        If Not String.IsNullOrEmpty(lblHy_Ht.Text) Then
                            '学力用(先生'
                            FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intDRow), GetFooterGakCol(Me.COL_R_1)).Value &= " " & lblHy_Ht.Text
                        Else

                            '学力用(先生'
                            FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intDRow), GetFooterGakCol(Me.COL_R_1)).Value &= " " & Space(5)

                        End If

                    End If

                    '========================================================================================================================================='
                End If
            Next intDRow

        Next intHyHt

        '教科の評価数'
        For intColR = Me.COL_R_1 To Me.COL_R_5

            ' The second pass fills the side columns. Each column's letter Tag from FpSpreadR's
            ' title row is counted for each student, across evaluation columns only.
            strKantenNm = FpSpreadR.ActiveSheet.Cells(Me.ROW_Title1, intColR).Tag.ToString()
            If Not String.IsNullOrEmpty(strKantenNm) Then

                For intRowR = ROW_Title3 + 1 To FpSpreadR.ActiveSheet.RowCount - 1

                    If Row = -1 OrElse intRowR = Row Then

                        intRetR = 0
                        intRetRAll = 0

                        ' Columns stop at ColumnCount - 6 to skip the mirrored footer columns. A
                        ' student with A, B, A in three evaluation columns gets 2 under A and 1
                        ' under B.
                        For intCol = Me.COL_Kumi + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6

                            If GetHyokaHyotei(Me.ROW_Title2, intCol) = Me.HYOKA_KBN Then

                                '評価　'
                                If FpSpreadGak.ActiveSheet.Cells(intRowR, intCol).Text = strKantenNm Then
                                    intRetR += 1
                                End If

                                If Not String.IsNullOrEmpty(FpSpreadGak.ActiveSheet.Cells(intRowR, intCol).Text) Then
                                    intRetRAll += 1
                                End If

                            End If
                        Next intCol

                        ' The count goes both to FpSpreadR and to the matching mirrored column of
                        ' FpSpreadGak.
                        FpSpreadR.ActiveSheet.Cells(intRowR, intColR).Value = intRetR
                        '学力'
                        FpSpreadGak.ActiveSheet.Cells(intRowR, GetFooterGakCol(intColR)).Value = intRetR

                    End If
                Next intRowR
            End If
        Next intColR
    End Sub

    '学力'
    ''' <summary>
    ''' Footer行に設定する 
    ''' </summary>
    ''' <param name="intRow"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFooterGakRow(ByVal intRow As Integer) As Integer

        ' Maps footer index n to one of the last five rows: with 40 rows, index 0 gives row 35 and
        ' index 4 gives row 39. The result stays inside the sheet only for n from 0 to 4.
        Return FpSpreadGak.ActiveSheet.RowCount - 5 + intRow

    End Function
    ''' <summary>
    ''' Footer列に設定する 
    ''' </summary>
    ''' <param name="intCol"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFooterGakCol(ByVal intCol As Integer) As Integer

        ' The same mapping for columns: with 30 columns, index 2 gives column 27.
        Return FpSpreadGak.ActiveSheet.ColumnCount - 5 + intCol

    End Function

    ''' <summary>
    ''' フッター設定
    ''' </summary>
    ''' <param name="Visible"></param>
    ''' <remarks></remarks>
    Private Sub SetFooterGakDisp(ByVal Visible As Boolean)
        ' Hiding always applies to all five mirrored rows and columns. Showing applies only to
        ' those whose index + 1 is within _FooterHyoteiCount; with 3, indexes 0 to 2 become
        ' visible and 3 and 4 keep their current state. The rating count limits both rows and
        ' columns.
        Dim row As Integer
        Dim col As Integer

        '評価'
        For row = Me.ROW_D_1 To Me.ROW_D_5

            If Not Visible OrElse row + 1 <= Me._FooterHyoteiCount Then
                FpSpreadGak.ActiveSheet.Rows(GetFooterGakRow(row)).Visible = Visible
            End If

        Next row
        '評定'
        For col = Me.COL_R_1 To Me.COL_R_5

            If Not Visible OrElse col + 1 <= Me._FooterHyoteiCount Then
                FpSpreadGak.ActiveSheet.Columns(GetFooterGakCol(col)).Visible = Visible
            End If

        Next col
    End Sub

#End Region

#Region "情報取得"

    ''' <summary>
    ''' 児童IDを返す
    ''' </summary>
    ''' <param name="intRow">行インデックス</param>
    ''' <param name="intCol">列インデックス</param>
    ''' <returns>該当行の児童ID</returns>
    ''' <remarks></remarks>
    Private Function GetJidoId(ByVal intRow As Integer, ByVal intCol As Integer) As String
        ' The student id is the Tag of the name column in the given row; the column argument is
        ' not used.
        Dim RtnStr As String = String.Empty

        RtnStr = FpSpreadGak.ActiveSheet.Cells(intRow, Me.COL_Name).Tag.ToString

        Return RtnStr
    End Function

    ''' <summary>
    ''' 教科コードを返す
    ''' </summary>
    ''' <param name="intRow">行インデックス</param>
    ''' <param name="intCol">列インデックス</param>
    ''' <returns>該当セルの教科コード</returns>
    ''' <remarks></remarks>
    Private Function GetSubjectCd(ByVal intRow As Integer, ByVal intCol As Integer) As Integer
        Dim intRet As Integer = -1

        ' Converts the ROW_Title1 Tag stored by SetSubjectKantenU with CInt, so a non-numeric Tag
        ' raises an exception. The row argument is not used.
        intRet = CInt(FpSpreadGak.ActiveSheet.Cells(Me.ROW_Title1, intCol).Tag.ToString)

        Return intRet
    End Function

    ''' <summary>
    ''' 観点コードを返す
    ''' </summary>
    ''' <param name="intRow">行インデックス</param>
    ''' <param name="intCol">列インデックス</param>
    ''' <returns>該当セルの観点コード</returns>
    ''' <remarks></remarks>
    Private Function GetKantenCd(ByVal intRow As Integer, ByVal intCol As Integer) As Integer
        Dim intRet As Integer = -1

        ' Returns -1 when the viewpoint Tag is an empty string, otherwise its integer value.
        If Not String.IsNullOrEmpty(FpSpreadGak.ActiveSheet.Cells(Me.ROW_Title3, intCol).Tag.ToString) Then
            intRet = CInt(FpSpreadGak.ActiveSheet.Cells(Me.ROW_Title3, intCol).Tag.ToString)
        End If

        Return intRet
    End Function

    '学力'

    ''' <summary>
    ''' 現在の列が評価か評定か判定する
    ''' </summary>
    ''' <param name="intRow">行インデックス</param>
    ''' <param name="intCol">列インデックス</param>
    ''' <returns>評価:HYOKA_KBN
    '''          評定:HYOTEI_KBN</returns>
    ''' <remarks></remarks>
    Public Function GetHyokaHyotei(ByVal intRow As Integer, ByVal intCol As Integer) As Integer
        Dim intRet As Integer = -1

        ' Always reads ROW_Title2, whatever row is passed, so the result describes the column.
        ' Callers compare it with HYOKA_KBN and HYOTEI_KBN.
        intRet = CInt(FpSpreadGak.ActiveSheet.Cells(Me.ROW_Title2, intCol).Tag.ToString)

        Return intRet
    End Function

    ''' <summary>
    ''' 評価に応じた色を返す
    ''' </summary>
    ''' <param name="intRow">行インデックス</param>
    ''' <param name="intCol">列インデックス</param>
    ''' <returns>該当セルの表示色</returns>
    ''' <remarks></remarks>
    Private Function GetHyokaColor(ByVal intRow As Integer, ByVal intCol As Integer) As System.Drawing.Color
        ' Compares the cell's displayed text with a reference value in its Tag, using string
        ' comparison. Text ordered before the Tag gives red, text after it gives blue, and equal
        ' text gives black; text "A" with Tag "B" is red. Black is also returned when either value
        ' is empty.
        Dim strTargetHyoka As String
        Dim strTargetHyokaZyun As String

        strTargetHyoka = FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Text
        strTargetHyokaZyun = FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Tag.ToString

        If Not String.IsNullOrEmpty(strTargetHyoka) AndAlso Not String.IsNullOrEmpty(strTargetHyokaZyun) Then

            If strTargetHyoka < strTargetHyokaZyun Then
                Return Color.Red
            ElseIf strTargetHyoka > strTargetHyokaZyun Then
                Return Color.Blue
                '正規の時の点数'
            Else

                Return Color.Black

            End If

        End If

        Return Color.Black

    End Function

#End Region

#End Region

    ''' <summary>
    ''' 画面サイズ制御(学力)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlGaki()

        '学力'
        'フッタ表示件数の取得'
        _FooterCount = 3
        ' Both footer counts are fixed at 3. The layout below hands the 20 pixels of each of the 5
        ' - 3 = 2 unused slots to the main grid.
        _FooterHyoteiCount = 3

        'サイズの基本設定'
        Me.pnlFill.Width = 876
        ' These fixed panel sizes are replaced further down by sizes derived from pnlBase.
        Me.pnlFill.Height = 560

        '領域を変える(学力)'
        Me.FpSpreadGak.Width = 750 + (5 - _FooterCount) * 20
        ' With a count of 3 the offset is 40, so FpSpreadGak becomes 790 by 473.
        Me.FpSpreadGak.Height = 433 + (5 - _FooterCount) * 20

        ' FpSpreadD moves down by the same 40 to top 475 and shrinks to height 79, so its bottom
        ' edge stays at 554.
        Me.FpSpreadD.Top = 435 + (5 - _FooterCount) * 20
        Me.FpSpreadD.Width = 750 + (5 - _FooterCount) * 20
        Me.FpSpreadD.Height = 119 - (5 - _FooterCount) * 20

        ' FpSpreadR and pnlSum move right to 792 and narrow to 79, so their right edge stays at
        ' 871 and their heights match the grids beside them.
        Me.FpSpreadR.Left = 752 + (5 - _FooterCount) * 20
        Me.FpSpreadR.Width = 119 - (5 - _FooterCount) * 20
        Me.FpSpreadR.Height = 433 + (5 - _FooterCount) * 20

        Me.pnlSum.Left = 752 + (5 - _FooterCount) * 20
        Me.pnlSum.Top = 435 + (5 - _FooterCount) * 20
        Me.pnlSum.Width = 119 - (5 - _FooterCount) * 20
        Me.pnlSum.Height = 119 - (5 - _FooterCount) * 20

        'パネルのリサイズ'
        Me.pnlFill.Width = Me.pnlBase.Width - 26
        ' pnlFill ends up 26 pixels narrower and 60 pixels shorter than pnlBase.
        Me.pnlFill.Height = Me.pnlBase.Height - 60

        '学力'
        'フッタ画面の制御'
        For intRow As Integer = Me.ROW_D_1 To Me.FpSpreadD.ActiveSheet.RowCount - 1
            ' Footer rows and side columns stay visible only while index + 1 is within
            ' _FooterHyoteiCount, so with 3 the first three remain. FpSpreadD rows follow the
            ' rating count here, not _FooterCount.
            Me.FpSpreadD.ActiveSheet.Rows(intRow).Visible = (intRow + 1 <= _FooterHyoteiCount)
        Next
        For intCol As Integer = Me.COL_R_1 To Me.FpSpreadR.ActiveSheet.ColumnCount - 1
            Me.FpSpreadR.ActiveSheet.Columns(intCol).Visible = (intCol + 1 <= _FooterHyoteiCount)
        Next


    End Sub

End Class
