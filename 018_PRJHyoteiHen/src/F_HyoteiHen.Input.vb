' Handles entry of evaluation letters and grade digits in two grids, and moves their data between
' the grids and the class and teacher data lists. Key-down handlers write a mapped value straight
' into the active COL_Hyoka or COL_Hyotei cell and set the shared _KeyPressSkip field, which the
' key-press handlers then read to decide whether to swallow the typed character. Clicks and pastes
' feed the same columns through value cycling and normalisation, and SetHyoka is called after a
' Hyoka change. ModuleInitialize prepares the student list and flags, ProcSearch fills both grids
' for the selected student, and ProcExecute pushes grid values into the lists and saves them in
' one transaction.
Imports ComClass
Imports ComControl
Imports ComDB
Imports ComShare
Imports ComShare.CS
Imports ComShare.GL
Imports ComSpread
Imports ComSys
Imports ComTeacher
Imports FarPoint.Win.Spread.Model

Partial Public Class F_HyoteiHen
    Inherits ComControl.ComHimaFormC

#Region "定数定義"
#End Region

    ''' <summary>
    ''' In the two evaluation columns the editor never types a character itself. Accepted keys are
    ''' turned into a stored value here, and every other key is suppressed except Left, Right,
    ''' Delete and Back. In VB And binds tighter than Or, so the number-pad keys are accepted with
    ''' any modifier held, while the top-row digits and the letters need no modifier; for example,
    ''' Shift+A is rejected.
    ''' </summary>
    Private Sub FpSpread1_CustomEditingControlKeyDown(sender As Object, e As KeyEventArgs) Handles FpSpread1.CustomEditingControlKeyDown
        Dim RowIdx As Integer = FpSpread1.ActiveSheet.ActiveRowIndex
        Dim ColIdx As Integer = FpSpread1.ActiveSheet.ActiveColumnIndex
        ' Columns other than COL_Hyoka and COL_Hyotei are left untouched, so keys pass to the
        ' editor as usual.
        Select Case ColIdx
            Case COL_Hyoka
                '一旦初期化し、評価のチェック対象キーである場合のみ状態をスキップ可
                _KeyPressSkip = False
                '評価のチェック対象キー判定（KeyPressイベントに正しく値が渡らないための対処）
                If e.KeyCode = Keys.NumPad1 Or e.KeyCode = Keys.NumPad2 Or e.KeyCode = Keys.NumPad3 _
                    Or (e.KeyCode = Keys.D1 Or e.KeyCode = Keys.D2 Or e.KeyCode = Keys.D3) And e.Modifiers = Keys.None _
                    Or (e.KeyCode = Keys.A Or e.KeyCode = Keys.B Or e.KeyCode = Keys.C) And e.Modifiers = Keys.None Then

                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' 動的なセルの切り替え
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim vBuf As String = String.Empty

                    ' The letters store themselves, while the digits map inversely: pressing 1
                    ' stores "C" and pressing 3 stores "A", so both scales meet in the letter
                    ' form.
                    Select Case e.KeyCode
                        Case Keys.A
                            vBuf = "A"
                        Case Keys.B
                            vBuf = "B"
                        Case Keys.C
                            vBuf = "C"

                        Case Keys.D1, Keys.NumPad1
                            vBuf = "C"
                        Case Keys.D2, Keys.NumPad2
                            vBuf = "B"
                        Case Keys.D3, Keys.NumPad3
                            vBuf = "A"
                    End Select

                    ' The value is written before validation is raised, so the validating event
                    ' sees the new value instead of the old editor text.
                    Me.FpSpread1.ActiveSheet.Cells(RowIdx, ColIdx).Value = vBuf
                    '上下へ移動
                    Me.FpSpread1.DoValidatingEvent()
                    ' The cursor is repositioned with the no-move direction on the same row and
                    ' column that were just written.
                    Me.FpSpread1.CustomSetNextCell(ComSpread.ComSpread.移動方向.移動なし, RowIdx, ColIdx, False, True)

                ElseIf e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right _
                    Or e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                    '状態をスキップ可に変えて処理終了
                    _KeyPressSkip = True
                    ' Leaving before SuppressKeyPress lets these editing keys reach the editor,
                    ' and the True flag tells the key-press handler not to swallow them.
                    Exit Sub
                End If
                ' Reached both after a mapped value is written and for any key not accepted above,
                ' so typing "x" in this column changes nothing.
                e.SuppressKeyPress = True

           Case COL_Hyotei
                '一旦初期化し、評価のチェック対象キーである場合のみ状態をスキップ可
                _KeyPressSkip = False
                '評価のチェック対象キー判定（KeyPressイベントに正しく値が渡らないための対処）
                If e.KeyCode = Keys.NumPad1 Or e.KeyCode = Keys.NumPad2 Or e.KeyCode = Keys.NumPad3 _
        Or (e.KeyCode = Keys.D1 Or e.KeyCode = Keys.D2 Or e.KeyCode = Keys.D3) And e.Modifiers = Keys.None _
        Or (e.KeyCode = Keys.A Or e.KeyCode = Keys.B Or e.KeyCode = Keys.C) And e.Modifiers = Keys.None Then
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' 動的なセルの切り替え
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim vBuf As String = String.Empty

                    ' The grade column uses digits: A, B and C become 3, 2 and 1, and digits are
                    ' stored as typed, which is the reverse of the letter mapping used in the
                    ' Hyoka column.
                    Select Case e.KeyCode
                        Case Keys.A
                            vBuf = "3"
                        Case Keys.B
                            vBuf = "2"
                        Case Keys.C
                            vBuf = "1"

                        Case Keys.D1, Keys.NumPad1
                            vBuf = "1"
                        Case Keys.D2, Keys.NumPad2
                            vBuf = "2"
                        Case Keys.D3, Keys.NumPad3
                            vBuf = "3"
                    End Select

                    Me.FpSpread1.ActiveSheet.Cells(RowIdx, ColIdx).Value = vBuf
                    '上下へ移動
                    Me.FpSpread1.DoValidatingEvent()
                    Me.FpSpread1.CustomSetNextCell(ComSpread.ComSpread.移動方向.移動なし, RowIdx, ColIdx, False, True)

                ElseIf e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right _
                    Or e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                    '状態をスキップ可に変えて処理終了
                    _KeyPressSkip = True
                    Exit Sub
                End If
                e.SuppressKeyPress = True

        End Select
    End Sub

    ''' <summary>
    ''' Same key rules as the FpSpread1 handler, applied to the second grid. Both handlers write the
    ''' same _KeyPressSkip field.
    ''' </summary>
    Private Sub FpSpread2_CustomEditingControlKeyDown(sender As Object, e As KeyEventArgs) Handles FpSpread2.CustomEditingControlKeyDown
        Dim RowIdx As Integer = FpSpread2.ActiveSheet.ActiveRowIndex
        Dim ColIdx As Integer = FpSpread2.ActiveSheet.ActiveColumnIndex
        Select Case ColIdx
            Case COL_Hyoka
                '一旦初期化し、評価のチェック対象キーである場合のみ状態をスキップ可
                _KeyPressSkip = False
                '評価のチェック対象キー判定（KeyPressイベントに正しく値が渡らないための対処）
                If e.KeyCode = Keys.NumPad1 Or e.KeyCode = Keys.NumPad2 Or e.KeyCode = Keys.NumPad3 _
                    Or (e.KeyCode = Keys.D1 Or e.KeyCode = Keys.D2 Or e.KeyCode = Keys.D3) And e.Modifiers = Keys.None _
                    Or (e.KeyCode = Keys.A Or e.KeyCode = Keys.B Or e.KeyCode = Keys.C) And e.Modifiers = Keys.None Then

                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' 動的なセルの切り替え
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim vBuf As String = String.Empty

                    ' Same letter mapping as the first grid: 1 becomes "C", 2 becomes "B" and 3
                    ' becomes "A".
                    Select Case e.KeyCode
                        Case Keys.A
                            vBuf = "A"
                        Case Keys.B
                            vBuf = "B"
                        Case Keys.C
                            vBuf = "C"

                        Case Keys.D1, Keys.NumPad1
                            vBuf = "C"
                        Case Keys.D2, Keys.NumPad2
                            vBuf = "B"
                        Case Keys.D3, Keys.NumPad3
                            vBuf = "A"
                    End Select

                    Me.FpSpread2.ActiveSheet.Cells(RowIdx, ColIdx).Value = vBuf
                    '上下へ移動
                    Me.FpSpread2.DoValidatingEvent()
                    Me.FpSpread2.CustomSetNextCell(ComSpread.ComSpread.移動方向.移動なし, RowIdx, ColIdx, False, True)

                ElseIf e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right _
                    Or e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                    '状態をスキップ可に変えて処理終了
                    _KeyPressSkip = True
                    Exit Sub
                End If
                e.SuppressKeyPress = True

           Case COL_Hyotei
                '一旦初期化し、評価のチェック対象キーである場合のみ状態をスキップ可
                _KeyPressSkip = False
                '評価のチェック対象キー判定（KeyPressイベントに正しく値が渡らないための対処）
                If e.KeyCode = Keys.NumPad1 Or e.KeyCode = Keys.NumPad2 Or e.KeyCode = Keys.NumPad3 _
        Or (e.KeyCode = Keys.D1 Or e.KeyCode = Keys.D2 Or e.KeyCode = Keys.D3) And e.Modifiers = Keys.None _
        Or (e.KeyCode = Keys.A Or e.KeyCode = Keys.B Or e.KeyCode = Keys.C) And e.Modifiers = Keys.None Then
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' 動的なセルの切り替え
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim vBuf As String = String.Empty

                    ' Same digit mapping as the first grid: A becomes "3", B becomes "2" and C
                    ' becomes "1".
                    Select Case e.KeyCode
                        Case Keys.A
                            vBuf = "3"
                        Case Keys.B
                            vBuf = "2"
                        Case Keys.C
                            vBuf = "1"

                        Case Keys.D1, Keys.NumPad1
                            vBuf = "1"
                        Case Keys.D2, Keys.NumPad2
                            vBuf = "2"
                        Case Keys.D3, Keys.NumPad3
                            vBuf = "3"
                    End Select

                    Me.FpSpread2.ActiveSheet.Cells(RowIdx, ColIdx).Value = vBuf
                    '上下へ移動
                    Me.FpSpread2.DoValidatingEvent()
                    Me.FpSpread2.CustomSetNextCell(ComSpread.ComSpread.移動方向.移動なし, RowIdx, ColIdx, False, True)

                ElseIf e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right _
                    Or e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                    '状態をスキップ可に変えて処理終了
                    _KeyPressSkip = True
                    Exit Sub
                End If
                e.SuppressKeyPress = True

        End Select
    End Sub

    ''' <summary>
    ''' Companion to the key-down handler, which always runs first and sets _KeyPressSkip. When the
    ''' flag is False (an accepted value key or a rejected key), the character is marked handled so
    ''' the editor does not add it to the value already written. When the flag is True (Left, Right,
    ''' Delete or Back), the key press passes through.
    ''' </summary>
    Private Sub FpSpread1_CustomEditingControlKeyPress(sender As Object, e As KeyPressEventArgs) Handles FpSpread1.CustomEditingControlKeyPress
        Dim RowIdx As Integer = FpSpread1.ActiveSheet.ActiveRowIndex
        Dim ColIdx As Integer = FpSpread1.ActiveSheet.ActiveColumnIndex
        Select Case ColIdx
            Case COL_Hyoka
                ''評価の値を一気に書き込めるときはする処理は無効にする
                If _KeyPressSkip = False Then
                    e.Handled = True
                End If
            Case COL_Hyotei
                '評価の値を一気に書き込めるときはする処理は無効にする
                If _KeyPressSkip = False Then
                    e.Handled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Same flag check as the FpSpread1 key-press handler, for the second grid.
    ''' </summary>
    Private Sub FpSpread2_CustomEditingControlKeyPress(sender As Object, e As KeyPressEventArgs) Handles FpSpread2.CustomEditingControlKeyPress
        Dim RowIdx As Integer = FpSpread2.ActiveSheet.ActiveRowIndex
        Dim ColIdx As Integer = FpSpread2.ActiveSheet.ActiveColumnIndex
        Select Case ColIdx
            Case COL_Hyoka
                ''評価の値を一気に書き込めるときはする処理は無効にする
                If _KeyPressSkip = False Then
                    e.Handled = True
                End If
            Case COL_Hyotei
                '評価の値を一気に書き込めるときはする処理は無効にする
                If _KeyPressSkip = False Then
                    e.Handled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Shared click handler for both grids. It reads the grid from FpSpread1.ActiveSpread instead
    ''' of the sender, and ignores non-mouse events, buttons other than the left one, and locked
    ''' cells.
    ''' </summary>
    Private Sub FpSpread_EditingControlClick(sender As Object, e As EventArgs) Handles _
        FpSpread1.CustomEditingControlClick, FpSpread2.CustomEditingControlClick
        'ユーザーコントロールとしてはFpSpreadというプロパティに「スプレッドのパーツ」を渡していることに
        '注意してください
        If (TypeOf e Is MouseEventArgs) = False Then Exit Sub

        Dim vSpread As ComSpread.ComSpread = Me.FpSpread1.ActiveSpread
        Dim RowIdx As Integer = vSpread.ActiveSheet.ActiveRowIndex
        Dim ColIdx As Integer = vSpread.ActiveSheet.ActiveColumnIndex
        Dim vMouse As System.Windows.Forms.MouseEventArgs = CType(e, System.Windows.Forms.MouseEventArgs)

        If vMouse.Button <> System.Windows.Forms.MouseButtons.Left Then Exit Sub

        If vSpread.ActiveSheet.Cells(RowIdx, ColIdx).Locked = True Then Exit Sub

        ' The first click on a grid with no edit cell, or one whose TenkeySet flag is raised,
        ' clears that flag and starts editing the active cell without changing its value. Later
        ' clicks cycle the value.
        If vSpread.EditCell Is Nothing _
            OrElse (vSpread Is Me.FpSpread1 AndAlso Me.TenkeySet1 = True) _
            OrElse (vSpread Is Me.FpSpread2 AndAlso Me.TenkeySet2 = True) Then

            If vSpread Is Me.FpSpread1 Then
                Me.TenkeySet1 = False
            Else
                Me.TenkeySet2 = False
            End If
            '' EditCell の設定（設定することでセル選択言．）
            vSpread.EditCell = vSpread.ActiveSheet.ActiveCell
            Exit Sub
        End If

        'カーソルキーのときクリックと同じ値設定する
        Select Case ColIdx

            ' Letter cycle: A→B→C→empty→A. Any other text, including empty, becomes "A". SetHyoka
            ' then runs for the row, the same follow-up that FpSpread_PasteItemExec does after a
            ' paste.
            Case Me.COL_Hyoka
                Dim vBuf As String = String.Empty
                Dim vValue As String = vSpread.ActiveSheet.Cells(RowIdx, ColIdx).Text
                If vValue = "A" Then
                    vBuf = "B"
                ElseIf vValue = "B" Then
                    vBuf = "C"
                ElseIf vValue = "C" Then
                    vBuf = String.Empty
                Else
                    vBuf = "A"
                End If
                vSpread.SetValue(RowIdx, ColIdx, vBuf)
                Me.SetHyoka(vSpread, RowIdx)

            ' Digit cycle: 3→2→1→empty→3, with any other text becoming "3". No SetHyoka-style
            ' follow-up runs for this column.
            Case Me.COL_Hyotei
                Dim vBuf As String = String.Empty
                Dim vValue As String = vSpread.ActiveSheet.Cells(RowIdx, ColIdx).Text
                If vValue = "3" Then
                    vBuf = "2"
                ElseIf vValue = "2" Then
                    vBuf = "1"
                ElseIf vValue = "1" Then
                    vBuf = String.Empty
                Else
                    vBuf = "3"
                End If
                vSpread.SetValue(RowIdx, ColIdx, vBuf)

        End Select
            ' Edit mode is switched on for every click that gets this far, including unlocked
            ' cells outside the two evaluation columns.
            vSpread.EditMode = True
    End Sub

    ''' <summary>
    ''' Normalises each pasted item before it is applied. Full-width text is narrowed with StrConv,
    ''' and lowercase a, b and c are uppercased. An empty item skips all checks and pastes as empty.
    ''' </summary>
    Private Sub FpSpread_PasteItemCheck2(sender As Object, e As PasteItemCheckEventArgs) Handles _
        FpSpread1.PasteItemCheck2, FpSpread2.PasteItemCheck2
        Dim Spread As ComSpread.ComSpread = CType(sender, ComSpread.ComSpread)
        Dim RowIdx As Integer
        Dim ColIdx As Integer
        Dim IsColSpanCell As Boolean

        ColIdx = e.PasteCol
        Select Case ColIdx
            Case COL_Hyoka
                '全半角
                e.PasteValue = StrConv(e.PasteValue, VbStrConv.Narrow)
                If String.IsNullOrEmpty(e.PasteValue) = False Then
                    'ＡＢＣの小文字なら大文字に
                    If e.PasteValue = "a" _
                        OrElse e.PasteValue = "b" _
                        OrElse e.PasteValue = "c" Then
                        e.PasteValue = StrConv(e.PasteValue, VbStrConv.Uppercase)
                    End If
                    'ＡＢＣだったらそのまま
                    '１２３だったらＡＢＣに
                    '１２３ＡＢＣでなかったらキャンセル
                    Select Case e.PasteValue
                        ' Letters pass through unchanged, and digits map inversely: a pasted
                        ' full-width "２" narrows to "2" and is stored as "B". Anything else is
                        ' blanked and the item is cancelled.
                        Case "A", "a"
                        Case "B", "b"
                        Case "C", "c"
                        Case "1"
                            e.PasteValue = "C"
                        Case "2"
                            e.PasteValue = "B"
                        Case "3"
                            e.PasteValue = "A"
                        Case Else
                            e.PasteValue = String.Empty
                            e.Cancel = True
                    End Select
                End If

            Case COL_Hyotei
                '全半角
                e.PasteValue = StrConv(e.PasteValue, VbStrConv.Narrow)
                If String.IsNullOrEmpty(e.PasteValue) = False Then
                    'ＡＢＣの小文字なら大文字に
                    If e.PasteValue = "a" _
                        OrElse e.PasteValue = "b" _
                        OrElse e.PasteValue = "c" Then
                        e.PasteValue = StrConv(e.PasteValue, VbStrConv.Uppercase)
                    End If
                    'これからコピーの場所はセル結合可能なため
                    'まず先頭セルで状態の調査
                    Dim span As CellRange = Spread.ActiveSheet.GetSpanCell(e.PasteRow, e.PasteCol)
                    IsColSpanCell = False
                    'ただし、アクティブセルからのコピーの結合を除く
                    If Not span Is Nothing Then
                        If span.Row <> e.PasteRow OrElse _
                         span.Column <> e.PasteCol Then

                            IsColSpanCell = True
                        End If
                    End If
                    '結合があれば貼り付けは行わない
                    'なければ、ＡＢＣまたは１２３だったら１２３に
                    'ＡＢＣ１２３でなかったらキャンセル
                    If IsColSpanCell = False Then
                        Select Case e.PasteValue
                            Case "A", "a"
                                e.PasteValue = "3"
                            Case "B", "b"
                                e.PasteValue = "2"
                            Case "C", "c"
                                e.PasteValue = "1"
                            Case "1", "2", "3"
                            Case Else
                                e.PasteValue = String.Empty
                                e.Cancel = True
                        End Select
                    Else
                        e.PasteValue = String.Empty
                    End If
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Runs after each pasted item is applied. A Hyoka paste gets the same SetHyoka follow-up as a
    ''' click, and a Hyotei paste gets none.
    ''' </summary>
    Private Sub FpSpread_PasteItemExec(sender As Object, e As PasteItemExecEventArgs) Handles _
        FpSpread1.PasteItemExec, FpSpread2.PasteItemExec
        Dim Spread As ComSpread.ComSpread = CType(sender, ComSpread.ComSpread)

        Select Case e.PasteCol
            Case COL_Hyoka
                Me.SetHyoka(Spread, e.PasteRow)
        End Select
    End Sub

    ''' <summary>
    ''' Runs these steps in order: the mini-test setting, the student list (keeping _JidoId when one
    ''' is already set), the supplementary-book flag, and then the automatic grade flag calculation.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()

        'ミニテストの評価反映設定
        C_CL.MiniTestHanei()

        '初期化メイン処理
        Me.SetListJido(_JidoId <> "")

        '補助簿評価フラグ
        Dim vTFnc As TC_FNC = DBGlobal.G_TC.L_TC_FNC.FindData(clsGlobal.G_TeacherId, clsGlobal.G_Nen)
        ' The flag is True only when the teacher's stored value is exactly 1. ProcSearch uses it
        ' to choose the source for the third evaluation column in non-9 terms.
        _HojoHyokaFlg = (vTFnc.HojoHyokaFlg = 1)

        '歩み
        Dim Ayumi As New PRJ_Ayumi.clsGakusyuYosu     '歩みワークの学習余力の実装値を使わせてもらう
        ' The helper receives the same global DB, system, teacher and class contexts that this
        ' form uses, and the paste mode, all before CalcHyoteiAutoFlg is called.
        Ayumi.C_DB = DBGlobal.G_DB
        Ayumi.C_SY = DBGlobal.G_SY
        Ayumi.C_TC = DBGlobal.G_TC

        Ayumi.C_TCN = C_TCN
        Ayumi.C_CL = Me.C_CL

        Ayumi.PasteExecMode = PRJ_Ayumi.F_AyumiPaste1.起動モード.評価反映
        Ayumi.CalcHyoteiAutoFlg()
    End Sub

    ''' <summary>
    ''' サーチ処理
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComMelvoraFormB.画面表示理由, ByVal ParamArray params() As Object)

        ' _LoadFlag stays True while the grids are rebuilt and is reset in Finally, even if
        ' loading throws.
        Try
            _LoadFlag = True

            'コントロールの表示・非表示を設定
            Me.ControlGaki()

            '初期化
            Me.ResetSpread()

            'ヘッダー部のプロパティ設定
            Me.HeaderCellSetInfo()

            'ディテール部のプロパティ設定
            Me.DetailCellSetInfo()

            'タイトル項目の行（1行目）
            Dim RowIdx As Integer = ROW_TITLE2 + 1
            ' Subjects whose codes fall between 教科1 and 各教科 go to FpSpread1, those between 教科2 and
            ' Ａ教科 go to FpSpread2, and all others are skipped. RowIdx carries over between
            ' subjects and is reset only at the first code of each range, so row placement follows
            ' the order of the subject list.
            For Each Subject As SY_SUBJECT In DBGlobal.G_SY.L_SY_SUBJECT.LIST
                Dim vSpread As ComSpread.ComSpread = Nothing
                If CInt(InputCharTypeExtend.ToID(clsCst.教科コード.教科1)) <= Subject.SubjectCd _
                    AndAlso Subject.SubjectCd <= CInt(InputCharTypeExtend.ToID(clsCst.教科コード.各教科)) Then
                    vSpread = Me.FpSpread1
                ElseIf CInt(InputCharTypeExtend.ToID(clsCst.教科コード.教科2)) <= Subject.SubjectCd _
                    AndAlso Subject.SubjectCd <= CInt(InputCharTypeExtend.ToID(clsCst.教科コード.Ａ教科)) Then
                    vSpread = Me.FpSpread2
                Else
                    Continue For
                End If

                If Subject.SubjectCd = CInt(InputCharTypeExtend.ToID(clsCst.教科コード.教科1)) Then
                    RowIdx = ROW_TITLE2 + 1
                ElseIf Subject.SubjectCd = CInt(InputCharTypeExtend.ToID(clsCst.教科コード.教科2)) Then
                    RowIdx = ROW_TITLE2 + 1
                End If

                '教科名
                vSpread.ActiveSheet.Cells(RowIdx, Me.COL_SubjectNm).Value = Subject.SubjectNm
                '教科の評定
                Dim p_Subject As JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(_JidoId, clsGlobal.G_Gaki, Subject.SubjectCd)
                ' The subject's grade is written on the subject's first row. RowIdx advances once
                ' per viewpoint row below, not once per subject.
                vSpread.ActiveSheet.Cells(RowIdx, Me.COL_Hyotei).Value = clsUtil.gfncEmptyCnvInt(p_Subject.Hyotei)
                vSpread.ActiveSheet.Cells(RowIdx, Me.COL_Hyotei).Tag = "1"
                For Each Kanten As SY_KANTEN In DBGlobal.G_SY.L_SY_KANTEN.GetKantenRyoiki(Subject.SubjectCd, False)
                    ' The subject code tag is set on every viewpoint row, while the subject name
                    ' appears only on the first row.
                    vSpread.ActiveSheet.Cells(RowIdx, Me.COL_SubjectNm).Tag = Subject.SubjectCd
                    '観点
                    vSpread.ActiveSheet.Cells(RowIdx, Me.COL_KantenNm).Value = Kanten.KantenNm
                    vSpread.ActiveSheet.Cells(RowIdx, Me.COL_KantenNm).Tag = Kanten.KantenCd

                    Dim colID As Integer
                    ' When G_Gaki is 9, the loop reads terms 1, 2, 3 and 9, skipping 4 to 8. Terms
                    ' 1 to 3 fill COL_Hyoka1 to COL_Hyoka3 and term 9 fills COL_Hyoka.
                    If clsGlobal.G_Gaki = 9 Then
                        For Gaki As Integer = 1 To 9
                            If 4 <= Gaki AndAlso Gaki <= 8 Then Continue For
                            Dim p_KantenHyoteiHen As JD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(_JidoId, Gaki, Subject.SubjectCd, clsUtil.GetPKanten(Kanten.KantenCd))
                            colID = -1
                            Select Case Gaki
                                Case 1 : colID = Me.COL_Hyoka1
                                Case 2 : colID = Me.COL_Hyoka2
                                Case 3 : colID = Me.COL_Hyoka3
                                Case 9 : colID = Me.COL_Hyoka
                            End Select
                            vSpread.ActiveSheet.Cells(RowIdx, colID).Value = p_KantenHyoteiHen.Hyoka
                        Next
                    Else
                        ' For other terms, the first two columns depend on the viewpoint type. 態度
                        ' rows show "-" and the evaluation value, and other rows show the
                        ' achievement rate and a provisional evaluation.
                        If Kanten.Is態度 = True Then
                            '態度
                            '観点評価
                            Dim p_KanEv As JD_RESULT = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(clsGlobal.G_Gaki, _JidoId, Subject.SubjectCd, Kanten.KantenCd)
                            vSpread.ActiveSheet.Cells(RowIdx, Me.COL_Hyoka1).Value = "-"
                            vSpread.ActiveSheet.Cells(RowIdx, Me.COL_Hyoka2).Value = p_KanEv.Hyoka

                        Else
                            '態度以外
                            '単元観点
                            Dim p_Kanten As JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, _JidoId, clsGlobal.G_Gaki, Subject.SubjectCd, Kanten.KantenCd, False)
                            '観点充足率
                            vSpread.ActiveSheet.Cells(RowIdx, Me.COL_Hyoka1).Value = clsUtil.gfncEmptyCnvInt(p_Kanten.TotatuRitu)
                            '観点評価（仮）
                            vSpread.ActiveSheet.Cells(RowIdx, Me.COL_Hyoka2).Value = p_Kanten.Hyoka
                        End If

                        '補助簿評価
                        If _HojoHyokaFlg = True Then
                            ' With the supplementary-book flag set, column 3 shows the test and
                            ' supplementary-book evaluation; without it, column 3 shows the
                            ' evaluation value.
                            vSpread.ActiveSheet.Cells(RowIdx, Me.COL_Hyoka3).Value = C_CL.L_JD_TOKUTEN_HOJO.GetTestHojoboHyoka(clsGlobal.G_Gaki, _JidoId, Subject.SubjectCd, Kanten.KantenCd)
                        Else
                            '観点評価
                            Dim p_KanEv As JD_RESULT = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(clsGlobal.G_Gaki, _JidoId, Subject.SubjectCd, Kanten.KantenCd)
                            vSpread.ActiveSheet.Cells(RowIdx, Me.COL_Hyoka3).Value = p_KanEv.Hyoka
                        End If
                        '観点評価　貼り付け後ここに表示される
                        Dim p_SHyoka As JD_SIDO_HYOKA
                        ' COL_Hyoka shows the saved evaluation for the current term, which a paste
                        ' or manual entry then replaces.
                        p_SHyoka = C_CL.L_JD_SIDO_HYOKA.FindData(_JidoId, clsGlobal.G_Gaki, Subject.SubjectCd, clsUtil.GetPKanten(Kanten.KantenCd))
                        vSpread.ActiveSheet.Cells(RowIdx, Me.COL_Hyoka).Value = p_SHyoka.Hyoka
                    End If

                    RowIdx = RowIdx + 1
                Next
            Next

            ' Back colours are saved only after every value is written, and the lock state is
            ' applied afterwards.
            Me.FpSpread1.CustomSaveBackColorAll()
            Me.FpSpread2.CustomSaveBackColorAll()

            'コントロールのロック状態
            ControlLock()

            '上段に戻る
            Me.FpSpread2.CustomSetLeftTopCell(True, False)
            ' FpSpread2 is scrolled first, then FpSpread1 with its last argument True, just before
            ' FpSpread1 receives focus.
            Me.FpSpread1.CustomSetLeftTopCell(True, True)

            Me.FpSpread1.Focus()

        Finally
            _LoadFlag = False
        End Try

    End Sub

    ''' <summary>
    ''' Grid values are copied into the in-memory lists before connecting. The three update calls
    ''' then run in one transaction. Any exception rolls back and is rethrown, and the connection is
    ''' closed in Finally on both paths.
    ''' </summary>
    Private Function ProcExecute() As Boolean

        'マスターへの値設定
        SetJD_SIDO_HYOKA_HYOTEI()

        Try
            DBGlobal.G_DB.Connect()
            Try

                '■ トランザクション開始
                DBGlobal.G_DB.BeginTransaction()

                'マスター書き込み
                C_TCN.L_TC_SIDO_HYOTEI.updateM_SIDO_HYOTEI()

                '書き込み
                C_CL.L_JD_SIDO_HYOKA.updateD_SIDO_HYOKA()
                C_CL.L_JD_SIDO_HYOTEI.updateD_SIDO_HYOTEI()

                '■ トランザクションコミット
                DBGlobal.G_DB.Commit()

                Return True

            Catch ex As Exception
                DBGlobal.G_DB.RollBack()
                Throw

            End Try
        Finally
            DBGlobal.G_DB.DisConnect(True)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Fills the student list from L_JD_BASE. When the list is empty, the selection and _JidoId are
    ''' left unchanged.
    ''' </summary>
    Private Sub SetListJido(ByVal InitFlg As Boolean)
        Me.lstJido.SetListJido(C_CL.L_JD_BASE)

        If C_CL.L_JD_BASE.LIST.Count > 0 Then

            ' Without a remembered student, the first record whose TenFlg is not 1 is selected. If
            ' every record has TenFlg 1, no selection is made here.
            If InitFlg = False Then
                For Each p_JidoInfo As JD_BASE In C_CL.L_JD_BASE.LIST
                    If p_JidoInfo.TenFlg <> 1 Then
                        Me.lstJido.SelectedValue = p_JidoInfo.JidoId
                        Exit For
                    End If
                Next
            Else
                Me.lstJido.SelectedValue = _JidoId
            End If

            ' _JidoId is read back from the list, so it follows whatever the list actually
            ' selected.
            _JidoId = Me.lstJido.SelectedValue
        End If
    End Sub

    ''' <summary>
    ''' Caches the automatic grade flag, then sets the paste button's look by term. Term 9 uses an
    ''' image with no caption, and other terms use the blue image with a caption. The Ayumi paste
    ''' button is made visible in both cases.
    ''' </summary>
    Private Sub ControlGaki()
        _HyoteiAutoFlg = Me.GetHyoteiAutoFlg()
        If clsGlobal.G_Gaki = 9 Then
            Me.btnPasteHyoka.ImageName = "B_年間評価の貼り付け"
            Me.btnPasteHyoka.Caption = String.Empty
            Me.btnPasteAyumi.Visible = True
        Else
            Me.btnPasteHyoka.ImageName = "B_blue"
            Me.btnPasteHyoka.Caption = "テスト・補助簿$の評価の貼り付け"
            Me.btnPasteAyumi.Visible = True
        End If
    End Sub

End Class
