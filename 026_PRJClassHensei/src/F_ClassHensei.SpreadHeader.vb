' Builds the layout of the grid FpSpreadGak and of its two companion grids, FpSpreadD and
' FpSpreadR, as part of F_ClassHensei. ResetSpreadGak gives all three grids the same behaviour
' settings and the base title rows and fixed columns. It copies row heights to FpSpreadR and
' column widths to FpSpreadD so the grids line up. HeaderCellSetInfoGak then counts evaluation
' columns from the subjects and their kanten for the grade chosen in cmbNen, and sizes the sheets.
' It writes the fixed headings, a run of kanten columns plus one 評定 column per subject, and one
' row per entry of _L_JD_SORT. Last it styles the ROW_D_1 to ROW_D_5 rows and the COL_R_1 to
' COL_R_5 columns, which reach FpSpreadGak through GetFooterGakRow and GetFooterGakCol.
Imports ComClass.CO
Imports GrapeCity.Win.Editors
Imports ComDB
Imports ComShare.CS
Imports ComShare.clsUtil
Imports FarPoint.Win.Spread
Imports ComReport
Imports FarPoint.Win
Imports CM = ComShare.CS.clsCst
Imports CG = ComShare.GL.clsGlobal


Partial Public Class F_ClassHensei
    Inherits ComControl.ComHimaFormC

    ' 純増JD用ソート

    ''' <summary>
    ''' Spreadコントロールを初期化します(学習履歴)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetSpreadGak()
        ' Spreadコントロールを初期化する
        ' 横線を引くため、FocusRendererを変更する
        FpSpreadGak.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        ' グリッドライン表示をoffにする
        FpSpreadGak.InterfaceRenderer = Nothing
        ' セル間のボーダーを変更できるようにする
        FpSpreadGak.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        ' Split boxes are forced on in both directions. The same five behaviour settings are
        ' repeated below for FpSpreadD and FpSpreadR so all three grids act alike.
        FpSpreadGak.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        FpSpreadGak.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always

        ' 1クリックで編集可能とする
        FpSpreadGak.EditModePermanent = True

        FpSpreadD.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        FpSpreadD.InterfaceRenderer = Nothing
        FpSpreadD.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        FpSpreadD.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        FpSpreadD.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        FpSpreadD.EditModePermanent = True

        FpSpreadR.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        FpSpreadR.InterfaceRenderer = Nothing
        FpSpreadR.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        FpSpreadR.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        FpSpreadR.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        FpSpreadR.EditModePermanent = True


        ' 行数設定
        FpSpreadGak.ActiveSheet.RowCount = ROW_Title3 + 1
        ' FpSpreadR only gets the title rows at this point; its list rows are added in
        ' HeaderCellSetInfoGak once _L_JD_SORT is known.
        FpSpreadR.ActiveSheet.RowCount = ROW_Title3 + 1
        ' Both column counts cover only the fixed columns up to COL_Kumi; the evaluation columns
        ' are appended later from the subject count.
        FpSpreadGak.ActiveSheet.ColumnCount = COL_Kumi + 1
        FpSpreadD.ActiveSheet.ColumnCount = COL_Kumi + 1

        ' 行の高さを設定
        Me.FpSpreadGak.ActiveSheet.Rows(ROW_Title1).Height = 20
        ' A height of 0 hides the middle title row but keeps it in place, so headings that span
        ' three rows still run from ROW_Title1 to ROW_Title3.
        Me.FpSpreadGak.ActiveSheet.Rows(ROW_Title2).Height = 0
        Me.FpSpreadGak.ActiveSheet.Rows(ROW_Title3).Height = 170

        ' 列の幅を設定
        Me.FpSpreadGak.ActiveSheet.Columns(COL_Juni).Width = 31
        Me.FpSpreadGak.ActiveSheet.Columns(COL_Name).Width = 93
        Me.FpSpreadGak.ActiveSheet.Columns(COL_Nen).Width = 29
        Me.FpSpreadGak.ActiveSheet.Columns(COL_Kumi).Width = 29
        ' FpSpreadR takes its title-row heights from FpSpreadGak instead of its own numbers, so
        ' changing a height above keeps both header bands aligned.
        Me.FpSpreadR.ActiveSheet.Rows(ROW_Title1).Height = Me.FpSpreadGak.ActiveSheet.Rows(ROW_Title1).Height
        Me.FpSpreadR.ActiveSheet.Rows(ROW_Title2).Height = Me.FpSpreadGak.ActiveSheet.Rows(ROW_Title2).Height
        Me.FpSpreadR.ActiveSheet.Rows(ROW_Title3).Height = Me.FpSpreadGak.ActiveSheet.Rows(ROW_Title3).Height

        ' 列の幅を設定
        Me.FpSpreadD.ActiveSheet.Columns(COL_Juni).Width = Me.FpSpreadGak.ActiveSheet.Columns(COL_Juni).Width
        ' FpSpreadD likewise takes its fixed-column widths from FpSpreadGak, so the fixed columns
        ' of the two grids keep equal widths.
        Me.FpSpreadD.ActiveSheet.Columns(COL_Name).Width = Me.FpSpreadGak.ActiveSheet.Columns(COL_Name).Width
        Me.FpSpreadD.ActiveSheet.Columns(COL_Nen).Width = Me.FpSpreadGak.ActiveSheet.Columns(COL_Nen).Width
        Me.FpSpreadD.ActiveSheet.Columns(COL_Kumi).Width = Me.FpSpreadGak.ActiveSheet.Columns(COL_Kumi).Width
    End Sub

    ''' <summary>
    ''' ヘッダーセルの設定を行います(学習履歴)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HeaderCellSetInfoGak()
        '教科毎の観点数を設定します

        Dim i, j, k As Integer
        ' ColJido counts the evaluation columns to append: one per subject plus one per kanten of
        ' that subject. For example, two subjects with 3 and 4 kanten give (1+3)+(1+4) = 9.
        Dim ColJido As Integer = 0
        Dim ColNo As Integer = -1
        ' lstSubjectCd records each counted subject so that the heading loop below writes only
        ' these subjects and stays within the counted columns.
        Dim lstSubjectCd As New List(Of Integer)

        For Each wSubject As ComSys.SY_SUBJECT In G_SY.L_SY_SUBJECT.GetTestSubject(False, Me.cmbNen.SelectedValue)
            ' A subject is counted when CG.G_TeacherKbn is not 一般教科担任, or when TC_SENKA has a
            ' non-empty TeacherId for CG.G_Nen and this subject. Because OrElse short-circuits,
            ' the lookup runs only for 一般教科担任.
            If Not CG.G_TeacherKbn = CM.先生区分.一般教科担任.ToID() OrElse
                Not String.IsNullOrEmpty(G_TC.L_TC_SENKA.FindData(CG.G_Nen, wSubject.SubjectCd).TeacherId) Then

                ' This extra one reserves the subject's 評定 column, which the heading loop places
                ' after the subject's kanten columns.
                ColJido += 1
                lstSubjectCd.Add(wSubject.SubjectCd)

                ' The kanten come from GetKantenList with the same arguments as in the heading
                ' loop, so the count and the headings agree.
                For Each wKanten As ComSys.SY_KANTEN In G_SY.L_SY_KANTEN.GetKantenList(wSubject.SubjectCd, True, True, True)
                    ColJido += 1
                Next
            End If

        Next

#Region "学習履歴セット"
        '■■Spread見出し作成■■

        For j = ROW_Title1 To ROW_Title3
            ' Every title cell of the fixed columns first gets the common centred text style;
            ' individual headings and spans are set afterwards.
            For i = COL_Juni To COL_Kumi
                Me.FpSpreadGak.CustomCellSetText(j, i, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                                 FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                                 FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                                 "ＭＳ ゴシック", 9.0F, System.Drawing.FontStyle.Regular, _
                                                 System.Windows.Forms.ImeMode.Disable, True, False)
            Next
        Next

#Region " ヘッダーカラム作成 "
        ' FpSpreadGak gets five more columns than the fixed and evaluation area. The COL_R_1 to
        ' COL_R_5 cells are styled later in FpSpreadGak at the columns given by GetFooterGakCol.
        Me.FpSpreadGak.ActiveSheet.ColumnCount = COL_Kumi + 1 + ColJido + 5

        ' 1列目固定表示
        Me.FpSpreadGak.ActiveSheet.FrozenColumnCount = COL_Kumi + 1

        ' FpSpreadD has only the fixed and evaluation columns, five fewer than FpSpreadGak. A
        ' later rule uses FpSpreadD's column count to stop at the last 評定 column.
        Me.FpSpreadD.ActiveSheet.ColumnCount = COL_Kumi + 1 + ColJido
        ' 1列目固定表示
        Me.FpSpreadD.ActiveSheet.FrozenColumnCount = COL_Kumi + 1
#End Region

#Region " ヘッダーカラム罫線作成 "
        ' 行数設定
        Me.FpSpreadGak.ActiveSheet.RowCount = ROW_Title3 + 1 + _L_JD_SORT.Count + 5
        ' FpSpreadR gets only title and list rows, while FpSpreadGak has five more rows after the
        ' list. Rules that end at FpSpreadR's last row index therefore stop at the last list row.
        Me.FpSpreadR.ActiveSheet.RowCount = ROW_Title3 + 1 + _L_JD_SORT.Count

        ' ヘッダーカラム罫線作成
        Me.FpSpreadGak.CustomCellSetLineOnly(ROW_Title1, 0, _
                                             ROW_Title3, Me.FpSpreadGak.ActiveSheet.ColumnCount - 1, _
                                             Color.Black, FarPoint.Win.LineStyle.Thin, True, True, True, True)

        ' 固定列の縦罫線
        Me.FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, COL_Juni, _
                                             Me.FpSpreadGak.ActiveSheet.RowCount - 1, COL_Juni, _
                                             Color.Black, FarPoint.Win.LineStyle.Thin, False, False, True, False)

        Me.FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, COL_Name, _
                                             Me.FpSpreadGak.ActiveSheet.RowCount - 1, COL_Name, _
                                             Color.Black, FarPoint.Win.LineStyle.Thin, False, False, True, False)

        Me.FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, COL_Nen, _
                                    Me.FpSpreadGak.ActiveSheet.RowCount - 1, COL_Nen, _
                                    Color.Black, FarPoint.Win.LineStyle.Thin, False, False, True, False)

        Me.FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, COL_Kumi, _
                             Me.FpSpreadGak.ActiveSheet.RowCount - 1, COL_Kumi, _
                             Color.Black, FarPoint.Win.LineStyle.Thin, False, False, True, False)
#End Region

#Region " ヘッダーカラム作成 "
        '順位
        Me.FpSpreadGak.CustomCellSetText(ROW_Title1, COL_Juni, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                         FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                         FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                         "ＭＳ ゴシック", 9.0F, System.Drawing.FontStyle.Regular, _
                                         System.Windows.Forms.ImeMode.Disable, True, False)
        ' The heading is stacked vertically by putting line breaks and a full-width space between
        ' the two characters. The three-row span then merges ROW_Title1 to ROW_Title3 for this
        ' column.
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Juni).Value = "順" & ControlChars.NewLine & "　" & ControlChars.NewLine & "位"
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Juni).RowSpan = 3
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Juni).ColumnSpan = 1
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Juni).BackColor = CLR_Cha
        '名前
        Me.FpSpreadGak.CustomCellSetText(ROW_Title1, COL_Name, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                         FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                         FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                         "ＭＳ ゴシック", 9.0F, System.Drawing.FontStyle.Regular, _
                                         System.Windows.Forms.ImeMode.Disable, True, False)
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Name).Value = "名" & ControlChars.NewLine & "　" & ControlChars.NewLine & "前"
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Name).RowSpan = 3
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Name).ColumnSpan = 1
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Name).BackColor = CLR_Cha
        '学年
        Me.FpSpreadGak.CustomCellSetText(ROW_Title1, COL_Nen, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                         FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                         FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                         "ＭＳ ゴシック", 9.0F, System.Drawing.FontStyle.Regular, _
                                         System.Windows.Forms.ImeMode.Disable, True, False)
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Nen).Value = "学" & ControlChars.NewLine & "　" & ControlChars.NewLine & "年"
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Nen).RowSpan = 3
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Nen).ColumnSpan = 1
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Nen).BackColor = CLR_Cha
        '組
        Me.FpSpreadGak.CustomCellSetText(ROW_Title1, COL_Kumi, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                         FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                         FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                         "ＭＳ ゴシック", 9.0F, System.Drawing.FontStyle.Regular, _
                                         System.Windows.Forms.ImeMode.Disable, True, False)
        ' 組 is a single character, so it is written without stacking.
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Kumi).Value = "組"
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Kumi).RowSpan = 3
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Kumi).ColumnSpan = 1
        Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Kumi).BackColor = CLR_Cha

        'ヘッダーセット(学習履歴)
        k = COL_Kumi + 1

        ' subid holds the first column of the current subject, and hyokaid holds the code of the
        ' last subject that produced kanten columns; -1 means none has been written yet.
        Dim subid As Integer = -1
        Dim hyokaid As Integer = -1
        Dim newid As Integer
        ' The loop walks the full L_SY_SUBJECT.LIST and filters it down to the subjects counted
        ' above. For each of those subjects that has kanten, k advances by its kanten count plus
        ' one 評定 column, which matches that subject's share of ColJido.
        For Each wSubjectInfo As ComSys.SY_SUBJECT In G_SY.L_SY_SUBJECT.LIST
            newid = wSubjectInfo.SubjectCd
            ' The code is compared as a string with the ID of 総合的な学習の時間, so that subject gets no
            ' columns here.
            If newid.ToString() = CM.教科コード.総合的な学習の時間.ToID() Then
                Continue For
            End If
            If Not CheckUseSubject(Me.cmbNen.SelectedValue, wSubjectInfo.SubjectCd) Then Continue For
            ' 列数を数えた教科だけ（ほかの教科の見出しを右の評価の数の列に書かない）
            If Not lstSubjectCd.Contains(wSubjectInfo.SubjectCd) Then Continue For
            ' A subject's 評定 column is written only when the next subject starts, or after the
            ' loop, once all of its kanten columns are placed. Trace with start column k0: subject
            ' A with 3 kanten fills k0 to k0+2, this branch puts A's 評定 at k0+3, and the next
            ' subject starts at k0+4.
            If Not hyokaid = -1 Then
                Me.FpSpreadGak.ActiveSheet.Columns(k).Width = 18
                Me.FpSpreadD.ActiveSheet.Columns(k).Width = 18
                ' This 評定 column belongs to the previous subject; hyokaid and subid still hold
                ' that subject's code and its first column.
                SetSubjectKantenU(k, hyokaid, HYOTEI_KBN, -1, "評定", subid)
                k = k + 1
            End If

            ' subid stays at the subject's first column and is passed to SetSubjectKantenU for
            ' each of the subject's kanten columns and for its 評定 column.
            subid = k
            Me.FpSpreadGak.CustomCellSetText(ROW_Title1, k, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                             FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                             FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                             "ＭＳ ゴシック", 9.0F, System.Drawing.FontStyle.Regular, _
                                             System.Windows.Forms.ImeMode.Disable, True, False)
            Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, k).Value = wSubjectInfo.SubjectNm

            For Each wKantenInfo As ComSys.SY_KANTEN In
                G_SY.L_SY_KANTEN.GetKantenList(wSubjectInfo.SubjectCd, True, True, True)
                ' Each evaluation column is 18 wide in both FpSpreadGak and FpSpreadD so the two
                ' grids' columns keep equal widths.
                Me.FpSpreadGak.ActiveSheet.Columns(k).Width = 18
                Me.FpSpreadD.ActiveSheet.Columns(k).Width = 18
                SetSubjectKantenU(k, wSubjectInfo.SubjectCd, HYOKA_KBN, wKantenInfo.KantenCd, wKantenInfo.KantenSeiNm, subid)
                hyokaid = wSubjectInfo.SubjectCd
                k += 1
            Next
        Next

        ' Closes the last subject; without this, the final subject would have kanten columns but
        ' no 評定 column.
        If Not hyokaid = -1 Then
            Me.FpSpreadGak.ActiveSheet.Columns(k).Width = 18
            Me.FpSpreadD.ActiveSheet.Columns(k).Width = 18
            SetSubjectKantenU(k, hyokaid, HYOTEI_KBN, -1, "評定", subid)
            k += 1
        End If


        ' i_dat is the 1-based position of the entry in _L_JD_SORT. It drives the striping and the
        ' rule after every fifth row.
        Dim i_dat As Integer = 1

        j = ROW_Title3 + 1
        For Each vJIdoInfo As JIdoInfo In _L_JD_SORT
            ' Each row is 20 high in both FpSpreadGak and FpSpreadR so an entry's cells line up
            ' across the two grids.
            Me.FpSpreadGak.ActiveSheet.Rows(j).Height = 20
            Me.FpSpreadR.ActiveSheet.Rows(j).Height = 20
            ' 順位
            Me.FpSpreadGak.CustomCellSetText(j, COL_Juni, FarPoint.Win.Spread.CellHorizontalAlignment.Right, _
                                             FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                             FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                             "ＭＳ ゴシック", 9.0F, System.Drawing.FontStyle.Regular, _
                                             System.Windows.Forms.ImeMode.Disable, True, False)
            Me.FpSpreadGak.ActiveSheet.Cells(j, COL_Juni).Value = vJIdoInfo.P_Juni

            ' 名前
            Me.FpSpreadGak.CustomCellSetText(j, COL_Name, FarPoint.Win.Spread.CellHorizontalAlignment.Left, _
                                             FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                             FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                             "ＭＳ ゴシック", 9.0F, System.Drawing.FontStyle.Regular, _
                                             System.Windows.Forms.ImeMode.Disable, True, False)
            Me.FpSpreadGak.ActiveSheet.Cells(j, COL_Name).Value = vJIdoInfo.P_JD_BASE.Name
            ' The Tag keeps the entry's JidoId on the name cell, so the row maps back to its
            ' record without relying on the displayed name.
            Me.FpSpreadGak.ActiveSheet.Cells(j, COL_Name).Tag = vJIdoInfo.P_JD_BASE.JidoId

            ' 学年
            Me.FpSpreadGak.CustomCellSetText(j, COL_Nen, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                             FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                             FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                             "ＭＳ ゴシック", 9.0F, System.Drawing.FontStyle.Regular, _
                                             System.Windows.Forms.ImeMode.Disable, True, False)
            ' Every row shows the grade chosen in cmbNen, not a value taken from the entry.
            Me.FpSpreadGak.ActiveSheet.Cells(j, COL_Nen).Value = Me.cmbNen.SelectedValue

            ' 組
            Me.FpSpreadGak.CustomCellSetText(j, COL_Kumi, FarPoint.Win.Spread.CellHorizontalAlignment.Left, _
                                             FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                             FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                                             "ＭＳ ゴシック", 9.0F, System.Drawing.FontStyle.Regular, _
                                             System.Windows.Forms.ImeMode.Disable, True, False)
            Me.FpSpreadGak.ActiveSheet.Cells(j, COL_Kumi).Value = vJIdoInfo.P_JD_BASE.Kumi

            ' 縞々の色替え
            If i_dat Mod 2 = 0 Then
                ' Even positions (2nd, 4th, and so on) are tinted across every FpSpreadGak column
                ' and across COL_R_1 to COL_R_5 in FpSpreadR, giving alternating bands.
                Me.FpSpreadGak.ActiveSheet.Cells(j, 0, j, Me.FpSpreadGak.ActiveSheet.ColumnCount - 1).BackColor = CLR_AlternatingRows
                Me.FpSpreadR.ActiveSheet.Cells(j, COL_R_1, j, COL_R_5).BackColor = CLR_AlternatingRows
            End If

            ' 罫線（5行ごとの線）
            If i_dat Mod 5 = 0 OrElse _
               i_dat = _L_JD_SORT.Count Then
                ' A rule follows positions 5, 10, 15 and so on, and also the last entry. With 12
                ' entries that is positions 5, 10 and 12.
                Me.FpSpreadGak.CustomCellSetLineOnly(j, 0, _
                     j, Me.FpSpreadGak_Sheet1.ColumnCount - 1, _
                     Color.Black, FarPoint.Win.LineStyle.Thin, False, False, False, True)
            End If

            j = j + 1
            i_dat = i_dat + 1
        Next

        ' Runs only when at least one list row was written. It redraws the closing rule on the
        ' last list row in FpSpreadGak and draws it in FpSpreadR, whose rows get no rule inside
        ' the loop.
        If j > ROW_Title3 + 1 Then
            Me.FpSpreadGak.CustomCellSetLineOnly(j - 1, 0, _
                   j - 1, Me.FpSpreadGak.ActiveSheet.ColumnCount - 1, _
                   Color.Black, FarPoint.Win.LineStyle.Thin, False, False, False, True)
            Me.FpSpreadR.CustomCellSetLineOnly(j - 1, COL_R_1, _
                   j - 1, COL_R_5, _
                   Color.Black, FarPoint.Win.LineStyle.Thin, False, False, False, True)
        End If

#End Region

#End Region

#Region "フッダーセット（実施計画）"
        '■■■フッダー追加（実施計画）■■■
        For i = COL_Juni To COL_Kumi
            ' For each D row j, GetFooterGakRow(j) gives the matching FpSpreadGak row. The same
            ' style is applied to both grids' cells, and span and background are set on both
            ' grids' cells.
            For j = ROW_D_1 To ROW_D_5

                Me.FpSpreadD.CustomCellSetText(j, i, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                               FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                               FarPoint.Win.TextOrientation.TextHorizontal, True, False, _
                                               "ＭＳ ゴシック", 9.0F, System.Drawing.FontStyle.Regular, _
                                               System.Windows.Forms.ImeMode.Disable, True, False)
                Me.FpSpreadGak.CustomCellSetText(GetFooterGakRow(j), i, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                                 FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                                 FarPoint.Win.TextOrientation.TextHorizontal, True, False, _
                                                 "ＭＳ ゴシック", 9.0F, System.Drawing.FontStyle.Regular, _
                                                 System.Windows.Forms.ImeMode.Disable, True, False)
                Me.FpSpreadGak.ActiveSheet.Rows(GetFooterGakRow(j)).Height = 20
                If i = COL_Juni Then
                    ' A four-column span starting at COL_Juni merges the label cell of each D row
                    ' in both grids.
                    Me.FpSpreadD.ActiveSheet.Cells(j, i).ColumnSpan = 4
                    Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(j), i).ColumnSpan = 4
                End If
                Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(j), i).BackColor = CLR_Cha

                ' On the D row whose index is one less than _FooterCount, a rule runs across the
                ' whole row in FpSpreadD and across the matching FpSpreadGak row. Because this
                ' check sits inside the column loop, the rule is redrawn once per fixed column.
                If j + 1 = _FooterCount Then
                    Me.FpSpreadD.CustomCellSetLineOnly(j, 0, _
                                    j, Me.FpSpreadD.ActiveSheet.ColumnCount - 1, _
                                    Color.Black, FarPoint.Win.LineStyle.Thin, False, False, False, True)
                    Me.FpSpreadGak.CustomCellSetLineOnly(GetFooterGakRow(j), 0, _
                                    GetFooterGakRow(j), Me.FpSpreadGak.ActiveSheet.ColumnCount - 1, _
                                    Color.Black, FarPoint.Win.LineStyle.Thin, False, False, False, True)
                End If

                ' The end column comes from FpSpreadD, which has five fewer columns than
                ' FpSpreadGak. The rule therefore covers COL_Kumi+1 through the last 評定 column and
                ' leaves out the five extra FpSpreadGak columns.
                If j + 1 = _FooterHyoteiCount Then
                    Me.FpSpreadGak.CustomCellSetLineOnly(GetFooterGakRow(j), COL_Kumi + 1, _
                                                      GetFooterGakRow(j), Me.FpSpreadD.ActiveSheet.ColumnCount - 1, _
                                                      Color.Black, FarPoint.Win.LineStyle.Thin, False, False, False, True)
                End If

            Next
        Next

        ' 縦罫線（ROW_D_1～ROW_D_5の範囲内）
        Me.FpSpreadGak.CustomCellSetLineOnly(GetFooterGakRow(ROW_D_1), 0, _
                           GetFooterGakRow(ROW_D_5), COL_Kumi, _
                           Color.Black, FarPoint.Win.LineStyle.Thin, True, True, True, True)

        ' 備考と評価の日付
        For j = ROW_Title1 To ROW_Title3
            ' Each FpSpreadR header cell from COL_R_1 to COL_R_5 has a counterpart in FpSpreadGak
            ' at GetFooterGakCol(i). That counterpart gets width 20, a three-row span from
            ' ROW_Title1 and the header background.
            For i = COL_R_1 To COL_R_5
                'スプレッド
                Me.FpSpreadR.CustomCellSetText(j, i, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                               FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                               FarPoint.Win.TextOrientation.TextHorizontal, True, False, _
                                               "ＭＳ ゴシック", 9.0F, System.Drawing.FontStyle.Regular, _
                                               System.Windows.Forms.ImeMode.Disable, True, False)
                Me.FpSpreadGak.CustomCellSetText(j, GetFooterGakCol(i), FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                                 FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                                 FarPoint.Win.TextOrientation.TextHorizontal, True, False, _
                                                 "ＭＳ ゴシック", 9.0F, System.Drawing.FontStyle.Regular, _
                                                 System.Windows.Forms.ImeMode.Disable, True, False)
                Me.FpSpreadGak.ActiveSheet.Columns(GetFooterGakCol(i)).Width = 20

                If j = ROW_Title1 Then
                    Me.FpSpreadGak.ActiveSheet.Cells(j, GetFooterGakCol(i)).RowSpan = 3
                End If
                Me.FpSpreadGak.ActiveSheet.Cells(j, GetFooterGakCol(i)).BackColor = CLR_Cha

                ' Compares the remark column i with _FooterCount. When they
                ' match, column i of FpSpreadR gets a vertical line from the first student row to
                ' its last row.
                If i + 1 = _FooterCount Then
                    Me.FpSpreadR.CustomCellSetLineOnly(ROW_Title3 + 1, i, _
                                    Me.FpSpreadR.ActiveSheet.RowCount - 1, i, _
                                    Color.Black, FarPoint.Win.LineStyle.Thin, False, False, True, False)
                End If

                ' The end row is FpSpreadR's last row index, which is the last list row. This
                ' vertical rule in FpSpreadGak therefore stops above the D rows that follow the
                ' list.
                If i + 1 = _FooterHyoteiCount Then
                    Me.FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, GetFooterGakCol(i), _
                        Me.FpSpreadR.ActiveSheet.RowCount - 1, GetFooterGakCol(i), _
                        Color.Black, FarPoint.Win.LineStyle.Thin, False, False, True, False)
                End If

            Next
        Next

        ' 備考と評価ヘッダー枠線
        Me.FpSpreadGak.CustomCellSetLineOnly(ROW_Title1, GetFooterGakCol(COL_R_1), _
                           ROW_Title3, GetFooterGakCol(COL_R_5), _
                           Color.Black, FarPoint.Win.LineStyle.Thin, True, True, True, True)

        ' Each D row's FpSpreadGak cell at the first COL_R column gets a smaller 6.75 point font
        ' and the same rule flags as the vertical rules above. The row whose index is one less
        ' than _FooterHyoteiCount also gets the row-closing rule.
        For j = ROW_D_1 To ROW_D_5
            Me.FpSpreadGak.CustomCellSetText(GetFooterGakRow(j), GetFooterGakCol(COL_R_1), _
                                             FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                             FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                             FarPoint.Win.TextOrientation.TextHorizontal, True, False, _
                                             "ＭＳ ゴシック", 6.75F, System.Drawing.FontStyle.Regular, _
                                             System.Windows.Forms.ImeMode.Disable, True, False)
            ' The span is _FooterHyoteiCount columns wide. The same value also picks which COL_R
            ' column got the vertical rule in the loop above.
            Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(j), GetFooterGakCol(COL_R_1)).ColumnSpan = _FooterHyoteiCount
            Me.FpSpreadGak.CustomCellSetLineOnly(GetFooterGakRow(j), GetFooterGakCol(COL_R_1), _
                                                    GetFooterGakRow(j), GetFooterGakCol(COL_R_1), _
                                                    Color.Black, FarPoint.Win.LineStyle.Thin, False, False, True, False)

            If j + 1 = _FooterHyoteiCount Then
                Me.FpSpreadGak.CustomCellSetLineOnly(GetFooterGakRow(j), GetFooterGakCol(COL_R_1), _
                                                    GetFooterGakRow(j), GetFooterGakCol(COL_R_1), _
                                                    Color.Black, FarPoint.Win.LineStyle.Thin, False, False, False, True)
            End If
        Next

#End Region

    End Sub

End Class
