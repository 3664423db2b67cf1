' Drives two paired grids that show one child's evaluation per viewpoint and grade per subject for
' the current term (G_Gaki). ResetSpread, HeaderCellSetInfo and DetailCellSetInfo set up the
' grids' look, headers and data cells. ControlLock then locks or opens each row by subject and
' reads the Hyotei column Tag that DetailCellSetInfo initializes. Each data row keeps its subject
' code and viewpoint code in the Tags of its two name columns; SetHyoka, HyoReSearch and
' SetJD_SIDO_HYOKA_HYOTEI parse those Tags to find records in C_CL. Term 9 switches to a per-term
' header, and _HyoteiAutoFlg decides whether grades are recalculated after each edit or typed by
' hand.
Imports ComSpread.Base
Imports FarPoint.Win.Spread
Imports ComShare.CS

Partial Public Class F_HyoteiHen
    Inherits ComControl.ComHimaFormC

#Region "メンバ変数の定義"

    '児童ID
    '観点別評価を補助簿で反映するフラグ
    '評定を自動で計算するフラグ

    '成績ヘッダ行

    'テンキー用クラス

    '学期評価・評定可背景色(水)
    '学期評価・評定不可背景色(灰)
    '使用観点背景色(白)

#End Region

#Region "内部関数"

    ''' <summary>
    ''' スプレッドの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetSpread()
        ' The two grids point at each other as pairs, but only FpSpread1 names a grid (FpSpread2)
        ' that pastes continue into; the reverse direction is not set.
        FpSpread1.PairSpread = FpSpread2
        FpSpread2.PairSpread = FpSpread1
        FpSpread1.PasteNextSpread = FpSpread2

        Dim FpSpread As ComSpread.ComSpread
        ' Every pass of this loop applies the same setup, first to FpSpread1 and then to
        ' FpSpread2.
        For I As Integer = 1 To 2
            '初期化
            FpSpread = Nothing

            '対象スプレッド
            Select Case I
                Case 1
                    FpSpread = FpSpread1
                Case 2
                    FpSpread = FpSpread2
            End Select

            'スプレッドの初期処理
            FpSpread.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
            FpSpread.InterfaceRenderer = Nothing
            FpSpread.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse


            FpSpread.ColumnSplitBoxPolicy = SplitBoxPolicy.Never
            FpSpread.RowSplitBoxPolicy = SplitBoxPolicy.Never
            FpSpread.EditModePermanent = True
            FpSpread.SubjectWordWrap = True
            Dim StaRow As List(Of Integer)
            Dim EndRow As List(Of Integer)
            ' Both grids get the same five three-row bands: 2–4, 5–7, 8–10, 11–13 and 14–16. Start
            ' and end lists pair up by index, so if a band is added, StaRow and EndRow must stay
            ' aligned.
            Select Case I
                Case 1
                    StaRow = New List(Of Integer)()
                    EndRow = New List(Of Integer)()
                    StaRow.Add(2)
                    StaRow.Add(5)
                    StaRow.Add(8)
                    StaRow.Add(11)
                    StaRow.Add(14)

                    EndRow.Add(4)
                    EndRow.Add(7)
                    EndRow.Add(10)
                    EndRow.Add(13)
                    EndRow.Add(16)
                    FpSpread.SubjectWordWrapStaRow = StaRow
                    FpSpread.SubjectWordWrapEndRow = EndRow
                Case 2
                    Dim StaRow2 As New List(Of Integer)()
                    Dim EndRow2 As New List(Of Integer)()
                    StaRow2.Add(2)
                    StaRow2.Add(5)
                    StaRow2.Add(8)
                    StaRow2.Add(11)
                    StaRow2.Add(14)

                    EndRow2.Add(4)
                    EndRow2.Add(7)
                    EndRow2.Add(10)
                    EndRow2.Add(13)
                    EndRow2.Add(16)
                    FpSpread.SubjectWordWrapStaRow = StaRow2
                    FpSpread.SubjectWordWrapEndRow = EndRow2
                Case Else

            End Select

            ' Title cells go back to single spans so that the spans HeaderCellSetInfo sets for
            ' either header layout start clean; otherwise a span left over from the other layout
            ' would remain.
            For intRow As Integer = ROW_TITLE1 To ROW_TITLE2
                For intCol As Integer = COL_Hyoka1 To COL_Hyoka
                    FpSpread.ActiveSheet.Cells(intRow, intCol).RowSpan = 1
                    FpSpread.ActiveSheet.Cells(intRow, intCol).ColumnSpan = 1
                Next
            Next

            ' Data rows begin below ROW_TITLE2. The three per-term columns get CLR_Usucha and the
            ' evaluation and grade columns get CLR_Enabled; ControlLock later repaints the rows it
            ' locks.
            For intRow As Integer = ROW_TITLE2 + 1 To FpSpread.ActiveSheet.RowCount - 1
                FpSpread.ActiveSheet.Cells(intRow, COL_Hyoka1).BackColor = CLR_Usucha
                FpSpread.ActiveSheet.Cells(intRow, COL_Hyoka2).BackColor = CLR_Usucha
                FpSpread.ActiveSheet.Cells(intRow, COL_Hyoka3).BackColor = CLR_Usucha

                FpSpread.ActiveSheet.Cells(intRow, COL_Hyoka).BackColor = CLR_Enabled
                FpSpread.ActiveSheet.Cells(intRow, COL_Hyotei).BackColor = CLR_Enabled
            Next
        Next

    End Sub

    ''' <summary>
    ''' ヘッダ情報セット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HeaderCellSetInfo()
        Dim FpSpread As ComSpread.ComSpread

        '表示項目分だけ、ループ
        For I As Integer = 1 To 2
            '初期化
            FpSpread = Nothing

            '対象スプレッド
            Select Case I
                Case 1
                    FpSpread = FpSpread1
                Case 2
                    FpSpread = FpSpread2
            End Select

            Dim FontSize As Single
            ' Every title cell is styled at 10.5pt, except 9pt at ROW_TITLE1/COL_Hyoka3 and at
            ' ROW_TITLE2 over the four evaluation columns, where multi-line or term labels go.
            For row As Integer = ROW_TITLE1 To ROW_TITLE2
                For col As Integer = 0 To FpSpread.ActiveSheet.ColumnCount - 1
                    FontSize = 10.5
                    If (row = ROW_TITLE1 AndAlso col = COL_Hyoka3) Then
                        FontSize = 9
                    ElseIf (row = ROW_TITLE2 AndAlso (col = COL_Hyoka1 OrElse col = COL_Hyoka2 OrElse col = COL_Hyoka3 OrElse col = COL_Hyoka)) Then
                        FontSize = 9
                    Else
                        FontSize = 10.5
                    End If
                    FpSpread.CustomCellSetText(row, col, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Horizontal, True, False, "ＭＳ ゴシック", FontSize, FontStyle.Regular, ImeMode.Disable, True, False)
                Next
                ' This label block sits inside the row loop, so it runs once per title row and
                ' writes the same values each time. Term 9 builds a per-term header: "評価" spans
                ' four columns from COL_Hyoka1, term names go beneath it and "年間" goes under
                ' COL_Hyoka.
                If ComShare.GL.clsGlobal.G_Gaki = 9 Then
                    FpSpread.ActiveSheet.Cells(ROW_TITLE1, COL_KantenNm).Value = "観点／学期"
                    FpSpread.ActiveSheet.Cells(ROW_TITLE1, COL_Hyoka1).ColumnSpan = 4
                    FpSpread.ActiveSheet.Cells(ROW_TITLE1, COL_Hyoka1).Value = "評価"
                    ' Term names come from the SY_GAKI list filtered by the teacher's Gakisei.
                    For Each L_SY_GAKI As ComSys.SY_GAKI In ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei)
                        ' Only terms 1–3 have a column. Other Gaki values are ignored, and a term
                        ' missing from the list leaves its header cell as it was.
                        Select Case L_SY_GAKI.Gaki
                            Case 1
                                FpSpread.ActiveSheet.Cells(ROW_TITLE2, COL_Hyoka1).Value = L_SY_GAKI.NmGaki
                            Case 2
                                FpSpread.ActiveSheet.Cells(ROW_TITLE2, COL_Hyoka2).Value = L_SY_GAKI.NmGaki
                            Case 3
                                FpSpread.ActiveSheet.Cells(ROW_TITLE2, COL_Hyoka3).Value = L_SY_GAKI.NmGaki
                            Case Else

                        End Select
                    Next
                    FpSpread.ActiveSheet.Cells(ROW_TITLE2, COL_Hyoka).Value = "年間"
                Else
                    ' For other terms, "テスト" spans two columns over "到達率" and "評価", while
                    ' COL_Hyoka3 and COL_Hyoka each span both title rows.
                    FpSpread.ActiveSheet.Cells(ROW_TITLE1, COL_KantenNm).Value = "観点"
                    FpSpread.ActiveSheet.Cells(ROW_TITLE1, COL_Hyoka1).ColumnSpan = 2
                    FpSpread.ActiveSheet.Cells(ROW_TITLE1, COL_Hyoka3).RowSpan = 2
                    FpSpread.ActiveSheet.Cells(ROW_TITLE1, COL_Hyoka).RowSpan = 2
                    FpSpread.ActiveSheet.Cells(ROW_TITLE1, COL_Hyoka1).Value = "テスト"
                    FpSpread.ActiveSheet.Cells(ROW_TITLE2, COL_Hyoka1).Value = "到達率"
                    FpSpread.ActiveSheet.Cells(ROW_TITLE2, COL_Hyoka2).Value = "評価"

                    ' The COL_Hyoka3 heading changes with _HojoHyokaFlg and becomes a three-line
                    ' label when it is True.
                    If _HojoHyokaFlg = True Then
                        FpSpread.ActiveSheet.Cells(ROW_TITLE1, COL_Hyoka3).Value = "テスト" & vbCrLf & "＋" & vbCrLf & "補助簿"
                    Else
                        FpSpread.ActiveSheet.Cells(ROW_TITLE1, COL_Hyoka3).Value = "補助簿"
                    End If
                    FpSpread.ActiveSheet.Cells(ROW_TITLE1, COL_Hyoka).Value = "評価"

                End If

            Next
        Next

    End Sub

    ''' <summary>
    ''' データスプレッドセルの設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DetailCellSetInfo()
        Dim FpSpread As ComSpread.ComSpread


        '表示項目分だけ、ループ
        For FpNum As Integer = 1 To 2
            '初期化
            FpSpread = Nothing

            '対象スプレッド
            Select Case FpNum
                Case 1
                    FpSpread = FpSpread1
                Case 2
                    FpSpread = FpSpread2
            End Select

            ' Each data row is styled column by column. Columns that match no Case keep their
            ' current formatting.
            For intRow As Integer = ROW_TITLE2 + 1 To FpSpread.ActiveSheet.RowCount - 1
                For intCol As Integer = 0 To FpSpread.ActiveSheet.ColumnCount - 1

                    Select Case intCol
                        Case COL_SubjectNm
                            FpSpread.CustomCellSetText(intRow, intCol, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Custom, True, True, "ＭＳ ゴシック", 10.5, FontStyle.Regular, ImeMode.Disable, True, False)
                        Case COL_KantenNm
                            FpSpread.CustomCellSetText(intRow, intCol, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Horizontal, True, True, "ＭＳ ゴシック", 10.5, FontStyle.Regular, ImeMode.Disable, True, False)
                        Case COL_Hyoka1, COL_Hyoka2, COL_Hyoka3
                            FpSpread.CustomCellSetText(intRow, intCol, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Horizontal, True, True, "ＭＳ ゴシック", 10.5, FontStyle.Regular, ImeMode.Disable, True, False)
                        Case COL_Hyoka, COL_Hyotei
                            FpSpread.CustomCellSetText(intRow, intCol, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Horizontal, False, False, "ＭＳ ゴシック", 10.5, FontStyle.Regular, ImeMode.Disable, False, True, 1)
                        Case Else

                    End Select
                Next

                ' The grade Tag starts as an empty string, which compares unequal to "1" in
                ' HyoReSearch, ControlLock and SetJD_SIDO_HYOKA_HYOTEI. A Nothing Tag would make
                ' their Tag.ToString() throw, so this method must run before those methods.
                FpSpread.ActiveSheet.Cells(intRow, COL_Hyotei).Tag = String.Empty
            Next
        Next
    End Sub

    ''' <summary>
    ''' 入力された成績を児童ファイルに保存
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetHyoka(ByVal FpSpread As ComSpread.ComSpread, ByVal intRow As Integer)
        Dim JD_SIDO_HYOKA_Entity As ComClass.JD_SIDO_HYOKA
        Dim intSubjectCd As Integer
        Dim intKantenCd As Integer

        ' The codes are parsed from the name cells' Tags. A missing or non-numeric Tag makes
        ' ToString or CInt throw, and nothing is saved.
        intSubjectCd = CInt(FpSpread.ActiveSheet.Cells(intRow, COL_SubjectNm).Tag.ToString())
        intKantenCd = CInt(FpSpread.ActiveSheet.Cells(intRow, COL_KantenNm).Tag.ToString())

        ' The lookup key and the stored KantenCd both pass through GetPKanten, so the record that
        ' is read and the record that is written share one key. The key fields are assigned again
        ' before SetData, so the saved entity carries this row's keys whatever FindData returned.
        JD_SIDO_HYOKA_Entity = C_CL.L_JD_SIDO_HYOKA.FindData(_JidoId, ComShare.GL.clsGlobal.G_Gaki, intSubjectCd, ComShare.clsUtil.GetPKanten(intKantenCd))

        JD_SIDO_HYOKA_Entity.JidoId = _JidoId
        JD_SIDO_HYOKA_Entity.Gaki = ComShare.GL.clsGlobal.G_Gaki
        JD_SIDO_HYOKA_Entity.SubjectCd = intSubjectCd
        '観点コードの学期表示に対応するため、戻す
        JD_SIDO_HYOKA_Entity.KantenCd = ComShare.clsUtil.GetPKanten(intKantenCd)
        ' The evaluation is stored as the cell's displayed Text, not its Value.
        JD_SIDO_HYOKA_Entity.Hyoka = FpSpread.ActiveSheet.Cells(intRow, COL_Hyoka).Text

        C_CL.L_JD_SIDO_HYOKA.SetData(JD_SIDO_HYOKA_Entity)

        '選択中の教科で自動評定に設定している場合、再評定を行う
        If _HyoteiAutoFlg = True Then
            ' The grade is recalculated from the evaluations saved just above, and then only this
            ' subject's rows are reloaded. Reversing the order would redisplay the old grade.
            C_CL.L_JD_SIDO_HYOKA.SetHyoteiAutoValue(C_TCN, C_CL, _JidoId, ComShare.GL.clsGlobal.G_Gaki, intSubjectCd)
            '評定再検索
            HyoReSearch(FpSpread, intSubjectCd)
        End If

    End Sub

    ''' <summary>
    ''' 評定再検索
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HyoReSearch(ByVal FpSpread As ComSpread.ComSpread, prmSubjectCd As Integer)
        Dim JD_SIDO_HYOTEI_Entity As ComClass.JD_SIDO_HYOTEI
        Dim intSubjectCd As Integer

        ' A prmSubjectCd of -1 refreshes every data row regardless of Tag. Any other value
        ' refreshes only that subject's rows whose grade Tag is "1". For example, with 3 and two
        ' subject-3 rows tagged "" and "1", only the second row updates.
        For intRow As Integer = ROW_TITLE2 + 1 To FpSpread.ActiveSheet.RowCount - 1
            '行単位の教科コードを取得
            intSubjectCd = CInt(FpSpread.ActiveSheet.Cells(intRow, COL_SubjectNm).Tag.ToString())

            If prmSubjectCd = -1 OrElse
               (intSubjectCd = prmSubjectCd AndAlso FpSpread.ActiveSheet.Cells(intRow, COL_Hyotei).Tag.ToString() = "1") Then

                JD_SIDO_HYOTEI_Entity = C_CL.L_JD_SIDO_HYOTEI.FindData(_JidoId, ComShare.GL.clsGlobal.G_Gaki, intSubjectCd)
                ' The stored grade goes through gfncEmptyCnvInt before it is shown.
                FpSpread.ActiveSheet.Cells(intRow, COL_Hyotei).Value = ComShare.clsUtil.gfncEmptyCnvInt(JD_SIDO_HYOTEI_Entity.Hyotei)
            End If
        Next

    End Sub

    ''' <summary>
    ''' コントロールを使用使用
    ''' </summary>
    ''' <remarks>選択教科によってロックを外す</remarks>
    Private Sub ControlLock()
        Dim FpSpread As ComSpread.ComSpread
        Dim intSubjectCd As Integer
        Dim bolUseSubjectFlg As Boolean

        '表示項目分だけ、ループ
        For FpNum As Integer = 1 To 2
            '初期化
            FpSpread = Nothing

            '対象スプレッド
            Select Case FpNum
                Case 1
                    FpSpread = FpSpread1

                Case 2
                    FpSpread = FpSpread2
            End Select


            ' A row opens when CheckUseSubject accepts its subject for grade G_Nen. For a homeroom
            ' teacher, CheckSenkaSubject narrows this further, so a subject in use can still end
            ' up locked.
            For intRow As Integer = ROW_TITLE2 + 1 To FpSpread.ActiveSheet.RowCount - 1
                intSubjectCd = CInt(FpSpread.ActiveSheet.Cells(intRow, COL_SubjectNm).Tag.ToString)
                bolUseSubjectFlg = ComShare.clsUtil.CheckUseSubject(ComShare.GL.clsGlobal.G_Nen, CStr(intSubjectCd))
                If bolUseSubjectFlg = True Then
                    '選択中の教科が使用教科だったら、担当科目・使用科目のロックを外す
                    If ComDB.DBGlobal.G_TC.D_TC_INFO.TeacherKbn.ToString = ComShare.CS.clsCst.先生区分.担任.ToID() Then
                        '担任の場合、担当科目・使用科目のロックを外す
                        bolUseSubjectFlg = ComDB.DBGlobal.G_TC.CheckSenkaSubject(ComShare.GL.clsGlobal.G_Nen, intSubjectCd)
                    End If
                End If

                If bolUseSubjectFlg Then
                    ' The grade cell is editable only when auto grading is off. With it on, the
                    ' cell is locked, gets no tab stop and is painted CLR_Disabled. The evaluation
                    ' column is not touched here.
                    ControlCell(FpSpread, intRow, COL_Hyotei, Not _HyoteiAutoFlg, True, True)
                    '自動評定ではない場合
                    If Not _HyoteiAutoFlg Then
                        '評定確定colがOnの行は通運動対象に含めないためにセット
                        If FpSpread.ActiveSheet.Cells(intRow, COL_Hyotei).Tag.ToString = "1" Then
                            ' With manual grading, SubjectWordWrapPairMoveRow is assigned only for
                            ' rows whose grade Tag is "1". With auto grading, every open row
                            ' assigns it.
                            FpSpread.SubjectWordWrapPairMoveRow = intRow
                        End If
                    Else
                        FpSpread.SubjectWordWrapPairMoveRow = intRow
                    End If

                    '担当科目外(ロックを掛ける)
                Else
                    '背景色の設定
                    For intCol As Integer = COL_Hyoka1 To COL_Hyoka3
                        ' On locked rows, the per-term columns turn grey, and the evaluation and
                        ' grade cells are locked, removed from tab order and greyed.
                        FpSpread.ActiveSheet.Cells(intRow, intCol).BackColor = CLR_Disabled
                    Next

                    ControlCell(FpSpread, intRow, COL_Hyoka, False, True, True)
                    ControlCell(FpSpread, intRow, COL_Hyotei, False, True, True)

                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Locked is always the inverse of Enabled. TabStop follows Enabled only when TabStopSetFlg is
    ''' True, and color changes only when ColorSetFlg is True; every call in this class passes True
    ''' for both.
    ''' </summary>
    Private Sub ControlCell(ByVal FpSpread As ComSpread.ComSpread, ByVal intRow As Integer, ByVal intCol As Integer, ByVal Enabled As Boolean, ByVal TabStopSetFlg As Boolean, ByVal ColorSetFlg As Boolean)
        FpSpread.ActiveSheet.Cells(intRow, intCol).Locked = Not Enabled
        If TabStopSetFlg = True Then
            FpSpread.ActiveSheet.Cells(intRow, intCol).TabStop = Enabled
        End If

        If ColorSetFlg = True Then
            If Enabled = True Then
                FpSpread.ActiveSheet.Cells(intRow, intCol).BackColor = CLR_Enabled
            Else
                FpSpread.ActiveSheet.Cells(intRow, intCol).BackColor = CLR_Disabled
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True as soon as any grade setting for the current term has AutoFlg 1. An empty list
    ''' or no such entry gives False.
    ''' </summary>
    Private Function GetHyoteiAutoFlg() As Boolean
        Dim HyoteiAutoFlg As Boolean = False
        Dim TC_SIDO_HYOTEI_Entity As ComTeacher.TC_SIDO_HYOTEI

        For Each TC_SIDO_HYOTEI_Entity In C_TCN.L_TC_SIDO_HYOTEI.FindList(ComShare.GL.clsGlobal.G_Gaki)

            If TC_SIDO_HYOTEI_Entity.AutoFlg = 1 Then
                HyoteiAutoFlg = True
                Exit For
            End If
        Next

        Return HyoteiAutoFlg

    End Function
#End Region

    ''' <summary>
    ''' 電卓起動
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetTenkey() As Form
        ' Hands the base form the existing _ComTenkey instance rather than creating a new one.
        Return _ComTenkey
    End Function

    ''' <summary>
    ''' 評価&評定テーブルを更新するロジック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetJD_SIDO_HYOKA_HYOTEI()
        Dim FpSpread As ComSpread.ComSpread
        Dim intKantenCd As Integer
        Dim intSubjectCd As Integer
        Dim Entity As ComClass.JD_SIDO_HYOKA
        Dim HyoteiEntity As ComClass.JD_SIDO_HYOTEI

        ' Bulk save: unlike SetHyoka, this writes every data row of both grids and never triggers
        ' an automatic grade recalculation.
        For I As Integer = 1 To 2
            '初期化
            FpSpread = Nothing

            '対象スプレッド
            Select Case I
                Case 1
                    FpSpread = FpSpread1
                Case 2
                    FpSpread = FpSpread2
            End Select

            For intRow As Integer = ROW_TITLE2 + 1 To FpSpread.ActiveSheet.RowCount - 1


                intSubjectCd = CInt(FpSpread.ActiveSheet.Cells(intRow, COL_SubjectNm).Tag.ToString())
                intKantenCd = CInt(FpSpread.ActiveSheet.Cells(intRow, COL_KantenNm).Tag.ToString())

                ' As in SetHyoka, the viewpoint code goes through GetPKanten for both the lookup
                ' and the stored KantenCd, and the key fields are reassigned before saving.
                Entity = C_CL.L_JD_SIDO_HYOKA.FindData(_JidoId, ComShare.GL.clsGlobal.G_Gaki, intSubjectCd, ComShare.clsUtil.GetPKanten(intKantenCd))

                Entity.JidoId = _JidoId
                Entity.Gaki = ComShare.GL.clsGlobal.G_Gaki
                Entity.SubjectCd = intSubjectCd
                '観点コードの学期表示に対応するため、戻す
                Entity.KantenCd = ComShare.clsUtil.GetPKanten(intKantenCd)
                Entity.Hyoka = FpSpread.ActiveSheet.Cells(intRow, COL_Hyoka).Text

                C_CL.L_JD_SIDO_HYOKA.SetData(Entity)

                ' A grade is written only for rows whose grade Tag is "1". The cell text passes
                ' through gfncNullDefInt before it is stored in Hyotei.
                If FpSpread.ActiveSheet.Cells(intRow, COL_Hyotei).Tag.ToString = "1" Then
                    HyoteiEntity = C_CL.L_JD_SIDO_HYOTEI.FindData(_JidoId, ComShare.GL.clsGlobal.G_Gaki, intSubjectCd)

                    HyoteiEntity.JidoId = _JidoId
                    HyoteiEntity.Gaki = ComShare.GL.clsGlobal.G_Gaki
                    HyoteiEntity.SubjectCd = intSubjectCd
                    HyoteiEntity.Hyotei = ComShare.clsUtil.gfncNullDefInt(FpSpread.ActiveSheet.Cells(intRow, COL_Hyotei).Text)

                    C_CL.L_JD_SIDO_HYOTEI.SetData(HyoteiEntity)
                End If


            Next
        Next
    End Sub
End Class
