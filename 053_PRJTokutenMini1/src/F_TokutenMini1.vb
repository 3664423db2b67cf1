' Lets a teacher enter and save small-test scores for one unit (単元) of the current subject, term
' and class, with up to three viewpoint (観点) columns per student. Students with 名簿番号 1–25 sit in
' FpSpread1; those from 26 on sit in FpSpread2, whose last row shows the class averages. Every
' cell edit, shortcut or paste goes through the same steps: SetTokutenToClass writes the row into
' the class data in C_CL, SetJidoTokuten redraws the row and its total, and SetClassAverage
' refreshes the average row. The class data is written to the database in one transaction by
' UpdateJD_TOKUTEN_MINI before the subject or class changes and before a sub-screen opens, and by
' ProcExecute on close, which also stores the cursor direction. An optional modeless numeric
' keypad window (_ComTenkey) shares the two spreads and is told the viewpoints after each reload.
Imports ComControl
Imports ComTeacher
Imports ComDialog
Imports ComClass
Imports ComSys
Imports ComShare.CS
Imports ComShare.GL.clsGlobal
Imports ComShare.MS.clsMsg
Imports ComDB.DBGlobal

''' <summary>
''' State lives mostly in cell tags. In row 0 of each viewpoint column the tag is its
''' TC_KANTEN_MINI. In column COL_MEIBONO of a student row the tag is the JD_BASE. In column
''' COL_NAME the tag is a List(Of JD_TOKUTEN_MINI) aligned with the viewpoint columns. ProcSearch
''' must build these tags in that order.
''' </summary>
Public Class F_TokutenMini1
    Inherits ComControl.ComHimaFormC

    '行間。列間はDesigner画面で指定。
    Private Const FIXED_ROWS As Integer = 2
    ''' <summary>
    ''' Used as the number of highlighted leading columns in ResetSpread. With FIXED_ROWS it also
    ''' marks where the student rows begin: rows 0 and 1 hold the viewpoint names and the 配点.
    ''' </summary>
    Private Const FIXED_COLS As Integer = 2

    Private Const COL_MEIBONO As Integer = 0 '名簿番号
    Private Const COL_NAME As Integer = 1 '名前
    ''' <summary>
    ''' The three viewpoint columns are filled from the left in the order the unit's viewpoints are
    ''' found, so index i in a row's score list always belongs to column COL_KANTEN_1 + i.
    ''' </summary>
    Private Const COL_KANTEN_1 As Integer = 2
    Private Const COL_KANTEN_2 As Integer = 3
    Private Const COL_KANTEN_3 As Integer = 4
    Private Const COL_TOTAL As Integer = 5 '合計
    ''' <summary>
    ''' Holds the student's JidoId as a value. The JD_BASE object itself is kept as the tag of the
    ''' COL_MEIBONO cell.
    ''' </summary>
    Private Const COL_JIDOID As Integer = 6 'JidoID

    ''' <summary>
    ''' Typed, pasted or set by shortcut into a score cell, this text marks the whole row absent
    ''' (Ketsu = 1). It is also shown in place of the row total while the row is absent.
    ''' </summary>
    Private Const TEXT_欠席 As String = "欠"

    '色
    Private ReadOnly CLR_HED As Color = ComShare.CS.clsCst.Color_強調タイトルベース '強調タイトルベース
    Private ReadOnly CLR_ALT As Color = ComShare.CS.clsCst.Color_通常ベース_2 '通常ベース_2
    Private ReadOnly CLR_SYO As Color = Color.FromArgb(225, 225, 225)
    ''' <summary>
    ''' Back color of the row cells from 名簿番号 to 合計 for students whose JD_BASE.TenFlg is 1.
    ''' SetJidoInfo also locks their viewpoint cells.
    ''' </summary>
    Private ReadOnly CLR_TEN As Color = Color.FromArgb(225, 225, 225)
    Private ReadOnly CLR_CUR As Color = Color.FromArgb(255, 255, 128)

    '単元
    Private _TC_TANGEN_MINI As TC_TANGEN_MINI = Nothing
    ''' <summary>
    ''' Declared WithEvents so the FormClosed and OnSetAllMax handlers below attach to whatever
    ''' keypad instance is current. It is Nothing whenever no keypad window is open.
    ''' </summary>
    Private WithEvents _ComTenkey As ComTenkey

#Region " 初期処理 "

    Public Sub New()
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

#End Region

#Region " フォームが閉じる際の処理(テンキー) "

    ''' <summary>
    ''' フォームが閉じる直前に呼び出されます
    ''' </summary>
    Private Sub F_Tokuten_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Closing the keypad fires its FormClosed handler, which disposes it and resets the field.
        If _ComTenkey IsNot Nothing Then
            _ComTenkey.Close()
        End If

    End Sub

    ''' <summary>
    ''' テンキーのフォーム 閉じる時に呼び出されます。
    ''' </summary>
    Private Sub ComTenkeyTest_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles _ComTenkey.FormClosed
        ' After Dispose the field is reset to Nothing, so the next OnTenkeyButton creates a fresh
        ' window instead of reusing a disposed one.
        _ComTenkey.Dispose()
        _ComTenkey = Nothing
    End Sub

#End Region

#Region " オーバーライド定義 "

    ''' <summary>
    ''' 教科変更:前処理(定期テストの場合のみ有効)
    ''' </summary>
    ''' <returns>変更可否 - 変更する場合は、Trueをセット</returns>
    Protected Overrides Function OnPreSubjectChanged() As Boolean

        ' The subject switch is refused only when CheckTokuten finds a score above its 配点. A
        ' database error is rethrown by UpdateJD_TOKUTEN_MINI rather than turned into False.
        If Not UpdateJD_TOKUTEN_MINI() Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' 教科変更:後処理(定期テストの場合のみ有効)
    ''' </summary>
    Protected Overrides Sub OnPostSubjectChanged()
        ' The unit list depends on the subject, so the selection is dropped and the combo is
        ' rebuilt for the new subject.
        SetTangenCombo(Nothing)
    End Sub

    ''' <summary>
    ''' 教科変更:最後の処理
    ''' </summary>
    Protected Overrides Sub OnFinishSubjectChanged()
        cmbTangen.Focus()
        ' Opening the list right away prompts the user to pick a unit, since nothing is shown
        ' until one is chosen.
        cmbTangen.DroppedDown = True
    End Sub

    ''' <summary>
    ''' クラス再読込み:前処理
    ''' </summary>
    ''' <returns>変更可否 - 変更する場合は、Trueをセット</returns>
    ''' <remarks>
    ''' クラスが変更された後、再読込み前に処理を行いたい場合オーバーライドして下さい。
    ''' </remarks>
    Protected Overrides Function OnPreClassDataReload() As Boolean

        ' Unsaved scores of the old class are written before its data is replaced; a failed 配点
        ' check keeps the current class.
        If Not UpdateJD_TOKUTEN_MINI() Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' クラス再読込み:後処理
    ''' </summary>
    ''' <remarks>
    ''' クラス再読込みの後、表示前に処理を行いたい場合オーバーライドして下さい。
    ''' </remarks>
    Protected Overrides Sub OnPostClassDataReload()
        ' The same unit stays selected after the class data reloads, and SetTangenCombo recomputes
        ' each unit's DataExist flag from the new class's scores.
        SetTangenCombo(_TC_TANGEN_MINI)
    End Sub

    ''' <summary>
    ''' 学期が変わった後の処理
    ''' </summary>
    Protected Overrides Sub OnPostGakiChanged()
        ' Units are looked up by G_Gaki, so a term change clears the selection.
        SetTangenCombo(Nothing)
    End Sub

#End Region

#Region " コントロールイベント "

    ''' <summary>
    ''' 単元コンボのSelectedIndexChanged
    ''' </summary>
    Private Sub cmbTangen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' This handler is wired up only by AddHandler in SetTangenCombo, not by Handles. Choosing
        ' an empty selection leaves the grid as it is.
        _TC_TANGEN_MINI = DirectCast(cmbTangen.SelectedItem, TC_TANGEN_MINI)
        If _TC_TANGEN_MINI Is Nothing Then
            Return
        End If

        ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示)

    End Sub

    ''' <summary>
    ''' カーソルの向き指定のCheckedChanged
    ''' </summary>
    Private Sub rdbCursor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                          Handles rdbCursor1.CheckedChanged, rdbCursor2.CheckedChanged

        ' Select Case True runs the first Case whose radio button is checked, and both spreads
        ' always get the same Enter-key direction.
        Select Case True

            Case rdbCursor1.Checked
                FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.右
                FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.右

            Case rdbCursor2.Checked
                FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.下折返し
                FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.下折返し

        End Select

        ' While _LoadFlag is set, as during ModuleInitialize restoring the saved direction, the
        ' focus is not moved to the grid.
        If _LoadFlag Then Exit Sub

        FpSpread1.ActiveSpread.Focus()

    End Sub

    ''' <summary>
    ''' テンキー使用の場合、テンキーを起動する
    ''' </summary>
    Protected Overrides Sub OnTenkeyButton()

        ' The keypad needs a unit for its Gengo setting and its viewpoint list, so without one the
        ' user is only told that no unit exists.
        If _TC_TANGEN_MINI Is Nothing Then
            ShowMessage(Me, メッセージID.存在無し情報, "単元")
            Return
        End If

        '実体がNothingの時だけ、生成＆表示
        If _ComTenkey Is Nothing Then
            _ComTenkey = New ComTenkey
            _ComTenkey.SetStartPosition(Me)

            _ComTenkey.テンキー種別 = ComTenkey.Enumテンキー種別.幅異なる3ボタン式

            ' パラメーター設定
            _ComTenkey.P_CL = C_CL
            _ComTenkey.P_TC_TANGEN = Nothing
            _ComTenkey.OyaFpSpread1 = FpSpread1
            _ComTenkey.OyaFpSpread2 = FpSpread2

            ' Gengo is passed as a Boolean: True only when the unit's Gengo equals 1.
            _ComTenkey.Gengo = _TC_TANGEN_MINI.Gengo = 1

            _ComTenkey.JidoIdCol = COL_MEIBONO

            _ComTenkey.AllMaxFlg = True

            ' Must run after _ComTenkey has been assigned, because SetTenkeyKantenInfo returns at
            ' once when the field is Nothing.
            SetTenkeyKantenInfo()

            _ComTenkey.Show(Me)
        End If

        FpSpread1.ActiveSpread.Focus()

    End Sub

    ''' <summary>
    ''' クリアボタン押下
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        If _TC_TANGEN_MINI Is Nothing Then
            Return
        End If

        ' Answering No cancels the clear and puts the focus back on the grid.
        If ShowMessage(Me, メッセージID.クリア確認, "【" & _TC_TANGEN_MINI.TangenNm & "】") = Windows.Forms.DialogResult.No Then
            FpSpread1.ActiveSpread.Focus()
            Return
        End If

        ' The undo history is dropped before the bulk change, so no undo entry can write back a
        ' value from before the clear.
        AllClearUndoRedo() ' UNDO/REDO情報を全てクリア
        C_CL.L_JD_TOKUTEN_MINI.ClearTokuten(C_CL, G_Gaki, 1, G_SubjectCd, _TC_TANGEN_MINI.TangenCd)
        ' ClearTokuten changes the class data directly, so each row's score list is rebuilt from
        ' C_CL and redrawn before the averages are recomputed.
        SetTokutenInfo(False)
        SetClassAverage()

        FpSpread1.CustomSetLeftTopCell(True)

    End Sub

    ''' <summary>
    ''' 小テスト(得点集計)[小テスト入力]ボタン押下 
    ''' </summary>
    Private Sub btnTokutenSyukei1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTokutenSyukei1.Click

        ' Scores are saved before the sub-screen opens; if a score is above its 配点, this form
        ' stays open with that cell active.
        If Not UpdateJD_TOKUTEN_MINI() Then
            Exit Sub
        End If

        CloseTenkey()
        AllClearUndoRedo() '20131127 UNDO/REDO情報の消去を追加

        ' This form is hidden while the modal sub-screen runs, and the sub-screen gets the same
        ' C_TCN and C_CL objects. Afterwards the subject, class, term and unit are set back from
        ' the globals while _LoadFlag is True, and the grid is redrawn from C_CL.
        Me.Visible = False
        Using frmSub As New F_SyukeiMin1
            frmSub.C_TCN = C_TCN
            frmSub.C_CL = C_CL
            frmSub.SubMenuNo = MenuNo
            frmSub.ShowDialog()

            _LoadFlag = True
            ChangeSubject()
            cmbClass.SelectedValue = G_ClassId
            cmbGaki.SelectedValue = G_Gaki
            SetTangenCombo(Nothing)
            _LoadFlag = False

            ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示)

        End Using
        Me.Visible = True
        FpSpread1.ActiveSpread.Focus()

    End Sub


    ''' <summary>
    ''' 小テスト(得点集計)[小テスト得点集計]ボタン押下 
    ''' </summary>
    Private Sub btnTokutenSyukei2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTokutenSyukei2.Click

        If Not UpdateJD_TOKUTEN_MINI() Then
            Exit Sub
        End If

        CloseTenkey()
        AllClearUndoRedo() '20131127 UNDO/REDO情報の消去を追加

        Me.Visible = False
        ' Same hand-off as btnTokutenSyukei1_Click, with F_SyukeiMin2 as the sub-screen.
        Using frmSub As New F_SyukeiMin2
            frmSub.C_TCN = C_TCN
            frmSub.C_CL = C_CL
            frmSub.SubMenuNo = MenuNo
            frmSub.ShowDialog()

            _LoadFlag = True

            ChangeSubject()
            cmbClass.SelectedValue = G_ClassId

            ' A term value of 9 is changed to 1 before it is put back into the term combo and used
            ' by SetTangenCombo and ProcSearch.
            If G_Gaki = 9 Then
                G_Gaki = 1
            End If

            cmbGaki.SelectedValue = G_Gaki
            SetTangenCombo(Nothing)

            _LoadFlag = False

            ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示)

        End Using
        Me.Visible = True
        FpSpread1.ActiveSpread.Focus()

    End Sub

    ''' <summary>
    ''' プリント設定クリック イベントプロシージャ
    ''' </summary>
    Private Sub btnPrintSettei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintSettei.Click

        If Not UpdateJD_TOKUTEN_MINI() Then
            Exit Sub
        End If

        CloseTenkey()
        AllClearUndoRedo() '20131127 UNDO/REDO情報の消去を追加
        Me.Visible = False
        ' The print-settings dialog gets the same C_TCN and C_CL objects. The undo history is
        ' cleared again after it closes, and the subject, term and unit are reset before
        ' ProcSearch redraws the grid.
        Using frmSetteiMini As New F_SetteiMini1
            frmSetteiMini.C_TCN = C_TCN
            frmSetteiMini.C_CL = C_CL
            frmSetteiMini.IsSubDialog = True
            frmSetteiMini.ShowDialog()

            AllClearUndoRedo() '20131127 UNDO/REDO情報の消去を追加

            ChangeSubject()

            _LoadFlag = True
            cmbGaki.SelectedValue = G_Gaki
            _LoadFlag = False

            SetTangenCombo(Nothing)

            Me.ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示)

        End Using
        FpSpread1.ActiveSpread.Focus()
        Me.Visible = True

    End Sub

    ''' <summary>
    ''' 閉じる時の処理
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean

        ' Closing saves the scores and the cursor direction. The result is False when a score
        ' exceeds its 配点, and a database error is rethrown.
        Return ProcExecute()

    End Function

    ''' <summary>
    ''' LeaveCellイベント(SPREAD)
    ''' </summary>
    Private Sub FpSpread_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) _
                                    Handles FpSpread1.LeaveCell, FpSpread2.LeaveCell

        ' The spread that raised the event is the one whose row is written, so both spreads share
        ' this handler.
        Dim FpSpread As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)

        ' The absence mark is read from the active cell, the one being left, but SetTokutenToClass
        ' applies the resulting Ketsu to every viewpoint of row e.Row. Typing 欠 in one cell
        ' therefore marks the whole row absent, and SetJidoTokuten then shows 欠 in every cell.
        If FpSpread.ActiveSheet.ActiveCell.Text <> TEXT_欠席 Then
            SetTokutenToClass(FpSpread, e.Row, 0)
        Else
            SetTokutenToClass(FpSpread, e.Row, 1)
        End If

        SetJidoTokuten(FpSpread, e.Row)
        SetClassAverage()

    End Sub

    ''' <summary>元に戻す・やり直しで書き戻したセルも、離れたときと同じく学級のデータへ書き、行の合計と学級平均を出し直す</summary>
    Private Sub FpSpread1_CustomUndoRedo(intRow As Integer, intCol As Integer, strValue As String) Handles FpSpread1.CustomUndoRedo
        ' A LeaveCellEventArgs is built with the restored cell as both old and new position,
        ' because FpSpread_LeaveCell reads only e.Row.
        FpSpread_LeaveCell(FpSpread1, New FarPoint.Win.Spread.LeaveCellEventArgs(Nothing, intRow, intCol, intRow, intCol))
    End Sub

    Private Sub FpSpread2_CustomUndoRedo(intRow As Integer, intCol As Integer, strValue As String) Handles FpSpread2.CustomUndoRedo
        ' Same as FpSpread1_CustomUndoRedo, for the second spread.
        FpSpread_LeaveCell(FpSpread2, New FarPoint.Win.Spread.LeaveCellEventArgs(Nothing, intRow, intCol, intRow, intCol))
    End Sub

    ''' <summary>
    ''' Validatingイベント
    ''' TKDATAへの書き込みを行う
    ''' </summary>
    ''' <remarks>
    ''' フォーカスがアクティブセルにもどったとき（Once)にも発生する
    ''' </remarks>
    Private Sub FpSpread_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
                                     Handles FpSpread1.Validating, FpSpread2.Validating

        Dim FpSpread As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)

        ' When CheckValue fails, setting e.Cancel keeps the focus on the spread, and nothing is
        ' written to the class data.
        If Not FpSpread.CheckValue() Then
            e.Cancel = True
            Exit Sub
        End If

        ' The absent-or-not decision works as in FpSpread_LeaveCell, but on the active row.
        If FpSpread.ActiveSheet.ActiveCell.Text <> TEXT_欠席 Then
            SetTokutenToClass(FpSpread, FpSpread.ActiveSheet.ActiveRowIndex, 0)
        Else
            SetTokutenToClass(FpSpread, FpSpread.ActiveSheet.ActiveRowIndex, 1)
        End If

        SetJidoTokuten(FpSpread, FpSpread.ActiveSheet.ActiveRowIndex)
        SetClassAverage()

        ' An open keypad is given the spread so that it can show the current viewpoint scores.
        If _ComTenkey IsNot Nothing Then
            _ComTenkey.SetKantenTokuten(FpSpread)
        End If

    End Sub

    ''' <summary>
    ''' テンキーのフォーム 全点クリック時に呼び出されます。
    ''' </summary>
    Private Sub ComTenkey_OnSetAllMax(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
                                       Handles _ComTenkey.OnSetAllMax

        ' When there is no unit or the user declines the confirmation, the keypad's action is
        ' cancelled through e.Cancel and the focus returns to the grid.
        If Not SetAllManten() Then
            FpSpread1.ActiveSpread.Focus()
            e.Cancel = True
            Exit Sub
        End If

        FpSpread1.CustomSetLeftTopCell(False)

    End Sub

    ''' <summary>
    ''' 満点ショートカットキーイベント
    ''' </summary>
    Private Sub FpSpread_CustomMantenSet(ByVal sender As Object, ByVal e As ComSpread.CustomCellEventArgs) _
                                          Handles FpSpread1.CustomMantenSet, FpSpread2.CustomMantenSet

        Dim FpSpread As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)

        ' A full-marks shortcut always clears absence (Ketsu 0) for every viewpoint of the row
        ' before the cell values are stored.
        SetTokutenToClass(FpSpread, e.Row, 0)
        SetJidoTokuten(FpSpread, e.Row)
        SetClassAverage()

        If _ComTenkey IsNot Nothing Then
            _ComTenkey.SetKantenTokuten(FpSpread)
        End If

    End Sub

    ''' <summary>
    ''' 欠席ショートカットキーイベント
    ''' </summary>
    Private Sub FpSpread_CustomKessekiSet(ByVal sender As Object, ByVal e As ComSpread.CustomCellEventArgs) _
                                           Handles FpSpread1.CustomKessekiSet, FpSpread2.CustomKessekiSet

        Dim FpSpread As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)

        ' The absence shortcut marks every viewpoint of the row absent, and the row total then
        ' shows 欠.
        SetTokutenToClass(FpSpread, e.Row, 1)
        SetJidoTokuten(FpSpread, e.Row)
        SetClassAverage()

        If _ComTenkey IsNot Nothing Then
            _ComTenkey.SetKantenTokuten(FpSpread)
        End If

    End Sub


    Private Sub FpSpread_PasteItemExec(ByVal sender As Object, ByVal e As ComSpread.PasteItemExecEventArgs) _
                                        Handles FpSpread1.PasteItemExec, FpSpread2.PasteItemExec

        ' Runs once for each pasted cell. The class average is left to FpSpread_PasteItemAfter, so
        ' it is computed once per paste instead of once per cell.
        Dim FpSpread As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)

        Dim intKetsu As Integer = 0
        ' Pasting 欠 into any cell marks the whole row absent, just as typing it does.
        If e.PasteValue = TEXT_欠席 Then
            intKetsu = 1
        End If

        SetTokutenToClass(FpSpread, e.PasteRow, intKetsu)
        SetJidoTokuten(FpSpread, e.PasteRow)

    End Sub

    Private Sub FpSpread_PasteItemAfter(ByVal sender As Object, ByVal e As ComSpread.PasteItemAfterEventArgs) _
                                         Handles FpSpread1.PasteItemAfter, FpSpread2.PasteItemAfter
        SetClassAverage()
    End Sub

#End Region

#Region " データ読込み・設定 "

    ''' <summary>
    ''' 初期表示時、必要なデータを読込む
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()

        ' No unit is selected on first display, so the grid stays empty until the user picks one.
        SetTangenCombo(Nothing)

        ' ＰＲＩＮＴ設定 初期値
        Dim TC_PRINT_DEFAULT As TC_PRINT_DEFAULT
        Dim strS01 As String
        TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        ' スクロール方向 取得
        strS01 = TC_PRINT_DEFAULT.S01
        If strS01 = "1" Then
            ' 右
            rdbCursor1.Checked = True
        ElseIf strS01 = "2" Then
            ' 下
            rdbCursor2.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' データの検索＆表示
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)

        ' Order matters. SetKantenData stores the header tags that SetJidoInfo and SetTokutenInfo
        ' read, and SetJidoInfo stores the JD_BASE tags that SetTokutenInfo needs. ResetSpread
        ' must clear all tags first, or a previous unit's viewpoints would remain.
        SetTangenCombo(_TC_TANGEN_MINI)

        ResetSpread()

        SetKantenData()
        SetJidoInfo()
        SetTokutenInfo(True)

        SetClassAverage()

        FpSpread1.CustomSaveBackColorAll()
        FpSpread1.CustomSetLeftTopCell(True)

        ' When no unit is selected on a redisplay other than the first one, the focus goes to the
        ' unit combo.
        If _TC_TANGEN_MINI Is Nothing AndAlso Reason <> 画面表示理由.初期表示 Then
            cmbTangen.Focus()
        End If

        ' An open keypad gets the viewpoint list of the newly displayed unit.
        If Not _ComTenkey Is Nothing Then
            SetTenkeyKantenInfo()
            _ComTenkey.RefreshEx()
        End If

    End Sub

    ''' <summary>
    ''' 単元コンボデータ設定
    ''' </summary>
    Private Sub SetTangenCombo(ByVal prmTC_TANGEN_MINI As TC_TANGEN_MINI)

        '単元
        RemoveHandler cmbTangen.SelectedIndexChanged, AddressOf cmbTangen_SelectedIndexChanged
        '単元コンボのItemをクリア
        cmbTangen.Items.Clear()
        ' The change handler is detached while the items are cleared and refilled. Otherwise
        ' setting SelectedItem would call ProcSearch, which calls this method again.
        For Each TC_TANGEN_MINI As TC_TANGEN_MINI In G_TC.L_TC_TANGEN_MINI.FindList(G_Nen, G_Gaki, 1, G_SubjectCd)

            ' DataExist becomes True as soon as one record of the unit has an absence, or has a
            ' score other than -1 with DelFlg not 1. For example, one student absent with every
            ' other score at -1 already counts as data.
            TC_TANGEN_MINI.DataExist = False

            Dim L_JD_TOKUTEN_MINI As List(Of JD_TOKUTEN_MINI) = _
                 C_CL.L_JD_TOKUTEN_MINI.FindList(G_Gaki, String.Empty, 1, G_SubjectCd, TC_TANGEN_MINI.TangenCd)

            For Each JD_TOKUTEN_MINI As JD_TOKUTEN_MINI In L_JD_TOKUTEN_MINI
                If JD_TOKUTEN_MINI.Ketsu = 1 OrElse (JD_TOKUTEN_MINI.Tokuten <> -1 AndAlso JD_TOKUTEN_MINI.DelFlg <> 1) Then
                    TC_TANGEN_MINI.DataExist = True
                    Exit For
                End If
            Next

            cmbTangen.Items.Add(TC_TANGEN_MINI)
        Next

        '単元コンボにセット
        cmbTangen.SelectedItem = prmTC_TANGEN_MINI
        '単元コンボの値をセット
        _TC_TANGEN_MINI = prmTC_TANGEN_MINI
        '単元コンボイベント登録
        AddHandler cmbTangen.SelectedIndexChanged, AddressOf cmbTangen_SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' 観点キー作成
    ''' </summary>
    Private Sub SetKantenData()

        ' Without a unit the header cells stay blank, as ResetSpread left them, and no column gets
        ' a tag.
        If _TC_TANGEN_MINI Is Nothing Then
            Exit Sub
        End If

        ' Viewpoints fill the columns from COL_KANTEN_1 onward in the order FindList returns them;
        ' the name comes from the subject's SY_KANTEN entry.
        Dim L_TC_KANTEN_MINI As List(Of TC_KANTEN_MINI) = G_TC.L_TC_KANTEN_MINI.FindList(1, _TC_TANGEN_MINI.TangenCd)
        Dim intCol As Integer = COL_KANTEN_1
        Dim intHaiten As Integer = 0
        Dim blnKantenExist As Boolean = False

        For Each TC_KANTEN_MINI As TC_KANTEN_MINI In L_TC_KANTEN_MINI
            Dim SY_KANTEN As SY_KANTEN = G_SY.L_SY_KANTEN.FindData(G_SubjectCd, TC_KANTEN_MINI.KantenCd)

            FpSpread1_Sheet1.Cells(0, intCol).Value = SY_KANTEN.KantenNm
            FpSpread1_Sheet1.Cells(1, intCol).Value = TC_KANTEN_MINI.Haiten

            ' This tag is what the other methods test to find out whether a column is in use for
            ' the current unit.
            FpSpread1_Sheet1.Cells(0, intCol).Tag = TC_KANTEN_MINI

            FpSpread2_Sheet1.Cells(0, intCol).Value = SY_KANTEN.KantenNm
            FpSpread2_Sheet1.Cells(1, intCol).Value = TC_KANTEN_MINI.Haiten

            FpSpread2_Sheet1.Cells(0, intCol).Tag = TC_KANTEN_MINI

            ' For a unit with Gengo 1, viewpoint 4 is shown in red in the header, the 配点 row and
            ' the average row. SetJidoInfo also locks it in the student rows.
            If _TC_TANGEN_MINI.Gengo = 1 AndAlso TC_KANTEN_MINI.KantenCd = 4 Then
                FpSpread1_Sheet1.Cells(0, intCol).ForeColor = Color.Red
                FpSpread1_Sheet1.Cells(1, intCol).ForeColor = Color.Red
                FpSpread2_Sheet1.Cells(0, intCol).ForeColor = Color.Red
                FpSpread2_Sheet1.Cells(1, intCol).ForeColor = Color.Red
                FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, intCol).ForeColor = Color.Red
            Else
                FpSpread1_Sheet1.Cells(0, intCol).ForeColor = Color.Black
                FpSpread1_Sheet1.Cells(1, intCol).ForeColor = Color.Black
                FpSpread2_Sheet1.Cells(0, intCol).ForeColor = Color.Black
                FpSpread2_Sheet1.Cells(1, intCol).ForeColor = Color.Black
                FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, intCol).ForeColor = Color.Black
            End If

            ' The 配点 total adds the viewpoints a student's total adds (SetJidoTokuten): for 国語,
            ' not KantenCd 5 and 6 when Gengo is 0, and not KantenCd 4 (the sum of 5 and 6)
            ' otherwise. Example: 言語 25, 漢字 15 and 言葉 10 give 25. With no viewpoints the cell
            ' is left blank instead of 0.
            If G_SubjectCd.ToString() <> ComShare.CS.clsCst.教科コード.国語.ToID() OrElse
               If(_TC_TANGEN_MINI.Gengo = 0, TC_KANTEN_MINI.KantenCd <> 5 AndAlso TC_KANTEN_MINI.KantenCd <> 6, TC_KANTEN_MINI.KantenCd <> 4) Then
                intHaiten += TC_KANTEN_MINI.Haiten
            End If
            blnKantenExist = True

            intCol += 1
        Next

        ' When the unit has no viewpoints, the 配点 total is left blank instead of 0.
        If blnKantenExist Then
            FpSpread1_Sheet1.Cells(1, COL_TOTAL).Value = intHaiten
            FpSpread2_Sheet1.Cells(1, COL_TOTAL).Value = intHaiten
        Else
            FpSpread1_Sheet1.Cells(1, COL_TOTAL).Value = String.Empty
            FpSpread2_Sheet1.Cells(1, COL_TOTAL).Value = String.Empty
        End If


    End Sub

    ''' <summary>
    ''' 児童数分の行を作成する
    ''' </summary>
    Private Sub SetJidoInfo()
        Dim idx As Integer
        ' Each student goes into a spread and row by 名簿番号. Numbers 1 to 25 go to FpSpread1 at row
        ' 名簿番号 + 1, so 名簿番号 1 lands on row 2. From 26 on, students go to FpSpread2 at row 名簿番号 −
        ' 24, so 名簿番号 30 lands on row 6.
        For idx = 0 To C_CL.L_JD_BASE.LIST.Count - 1
            Dim JD_BASE As JD_BASE = C_CL.L_JD_BASE.LIST(idx)

            Dim FpSpread As ComSpread.ComSpread
            Dim intRow As Integer

            If JD_BASE.MeiboNo < 26 Then
                FpSpread = GetFpSpread(1)
                intRow = JD_BASE.MeiboNo + FIXED_ROWS - 1
            Else
                FpSpread = GetFpSpread(2)
                intRow = JD_BASE.MeiboNo + FIXED_ROWS - 26
            End If

            FpSpread.ActiveSheet.Cells(intRow, COL_MEIBONO).Tag = JD_BASE
            ' The 名簿番号 is written through ComShare.clsUtil.gfncEmptyCnvInt.
            FpSpread.ActiveSheet.Cells(intRow, COL_MEIBONO).Value = ComShare.clsUtil.gfncEmptyCnvInt(CInt(JD_BASE.MeiboNo.ToString()))
            FpSpread.ActiveSheet.Cells(intRow, COL_NAME).Value = JD_BASE.Name

            FpSpread.ActiveSheet.Cells(intRow, COL_JIDOID).Value = JD_BASE.JidoId

            Dim intKantenCol As Integer
            ' Header tags are read from the same spread as the row; SetKantenData writes identical
            ' tags into both spreads.
            For intKantenCol = COL_KANTEN_1 To COL_KANTEN_3
                Dim TC_KANTEN_MINI As TC_KANTEN_MINI = _
                        DirectCast(FpSpread.ActiveSheet.Cells(0, intKantenCol).Tag, TC_KANTEN_MINI)
                If TC_KANTEN_MINI IsNot Nothing Then
                    FpSpread.ActiveSheet.Cells(intRow, intKantenCol).Tag = TC_KANTEN_MINI.KantenCd.ToString()
                    FpSpread.CustomSetHaiten(intRow, intKantenCol, TC_KANTEN_MINI.Haiten)

                    ' For a unit with Gengo 1, viewpoint 4 cells are locked and skipped by Tab, so
                    ' the user does not type into them. SetTokutenToClass fills them through
                    ' SetGengoTokuten.
                    If _TC_TANGEN_MINI.Gengo = 1 AndAlso TC_KANTEN_MINI.KantenCd = 4 Then
                        FpSpread.ActiveSheet.Cells(intRow, intKantenCol).ForeColor = Color.Red
                        FpSpread.ActiveSheet.Cells(intRow, intKantenCol).Locked = True
                        FpSpread.ActiveSheet.Cells(intRow, intKantenCol).TabStop = False
                    Else
                        FpSpread.ActiveSheet.Cells(intRow, intKantenCol).ForeColor = Color.Black
                        FpSpread.ActiveSheet.Cells(intRow, intKantenCol).Locked = False
                        FpSpread.ActiveSheet.Cells(intRow, intKantenCol).TabStop = True
                    End If
                End If
            Next

            ' This runs after the viewpoint loop, so a TenFlg row stays locked even in columns the
            ' loop had just unlocked.
            If JD_BASE.TenFlg = 1 Then
                FpSpread.ActiveSheet.Cells(intRow, COL_MEIBONO, intRow, COL_TOTAL).BackColor = CLR_TEN
                FpSpread.ActiveSheet.Cells(intRow, COL_KANTEN_1, intRow, COL_KANTEN_3).Locked = True
                FpSpread.ActiveSheet.Cells(intRow, COL_KANTEN_1, intRow, COL_KANTEN_3).TabStop = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' 得点を表示する
    ''' </summary>
    Private Sub SetTokutenInfo(ByVal prmInitial As Boolean)

        Dim intCnt As Integer

        ' Rows without a JD_BASE tag have no student and get no score list, so later methods skip
        ' them.
        For intCnt = 1 To 2
            Dim FpSpread As ComSpread.ComSpread = GetFpSpread(intCnt)
            Dim intRow As Integer
            ' The range covers every row, including the last row of FpSpread2; that row carries no
            ' JD_BASE tag, so it gets no score list.
            For intRow = FIXED_ROWS To FpSpread.ActiveSheet.RowCount - 1
                Dim JD_BASE As JD_BASE = DirectCast(FpSpread.ActiveSheet.Cells(intRow, COL_MEIBONO).Tag, JD_BASE)
                If JD_BASE IsNot Nothing Then
                    Dim L_JD_TOKUTEN_MINI As New List(Of JD_TOKUTEN_MINI)
                    Dim intKantenCol As Integer
                    For intKantenCol = COL_KANTEN_1 To COL_KANTEN_3
                        Dim TC_KANTEN_MINI As TC_KANTEN_MINI = _
                        DirectCast(FpSpread.ActiveSheet.Cells(0, intKantenCol).Tag, TC_KANTEN_MINI)
                        ' Only tagged viewpoint columns add an entry, and they are contiguous from
                        ' COL_KANTEN_1, so the list index always matches the column offset.
                        If TC_KANTEN_MINI IsNot Nothing Then
                            Dim JD_TOKUTEN_MINI As JD_TOKUTEN_MINI =
                                     C_CL.L_JD_TOKUTEN_MINI.FindData(G_Gaki, JD_BASE.JidoId, 1, G_SubjectCd, _TC_TANGEN_MINI.TangenCd, TC_KANTEN_MINI.KantenCd)
                            ' A record with an empty JidoId counts as no record, and Nothing keeps
                            ' its place in the list so the positions stay aligned.
                            If Not String.IsNullOrEmpty(JD_TOKUTEN_MINI.JidoId) Then
                                L_JD_TOKUTEN_MINI.Add(JD_TOKUTEN_MINI)
                            Else
                                L_JD_TOKUTEN_MINI.Add(Nothing)
                            End If
                        End If
                    Next
                    ' The row keeps references to these records. Later edits change them in place
                    ' through SetTokutenToClass, so C_CL sees every change without another lookup.
                    FpSpread.ActiveSheet.Cells(intRow, COL_NAME).Tag = L_JD_TOKUTEN_MINI
                    SetJidoTokuten(FpSpread, intRow)
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' 児童得点を表示する
    ''' </summary>
    Private Sub SetJidoTokuten(ByVal FpSpread As ComSpread.ComSpread, ByVal intRow As Integer)

        ' Rows without a score list are left unchanged.
        Dim L_JD_TOKUTEN_MINI As List(Of JD_TOKUTEN_MINI) = DirectCast(FpSpread.ActiveSheet.Cells(intRow, COL_NAME).Tag, List(Of JD_TOKUTEN_MINI))
        If L_JD_TOKUTEN_MINI Is Nothing Then Exit Sub
        Dim intTokutenTotal As Integer = 0
        Dim intKetsu As Integer = 0
        Dim blnTokutenExsit As Boolean = False
        Dim intCnt As Integer
        For intCnt = 0 To L_JD_TOKUTEN_MINI.Count - 1
            Dim JD_TOKUTEN_MINI As JD_TOKUTEN_MINI = L_JD_TOKUTEN_MINI(intCnt)
            If JD_TOKUTEN_MINI IsNot Nothing Then
                ' A score of -1 means nothing was entered. It is shown through gfncEmptyCnvInt and
                ' left out of the total. For example, scores 8, -1 and 5 give a total of 13, and a
                ' row where every score is -1 gets a blank total.
                If JD_TOKUTEN_MINI.Ketsu <> 1 Then
                    FpSpread.ActiveSheet.Cells(intRow, COL_KANTEN_1 + intCnt).Value = ComShare.clsUtil.gfncEmptyCnvInt(JD_TOKUTEN_MINI.Tokuten)
                    If JD_TOKUTEN_MINI.Tokuten <> -1 Then

                        If G_SubjectCd.ToString() = ComShare.CS.clsCst.教科コード.国語.ToID() Then
                            If _TC_TANGEN_MINI.Gengo = 0 Then
                                If JD_TOKUTEN_MINI.KantenCd = 5 OrElse JD_TOKUTEN_MINI.KantenCd = 6 Then
                                    Continue For
                                End If
                            ElseIf JD_TOKUTEN_MINI.KantenCd = 4 Then
                                Continue For
                            End If
                        End If

                        intTokutenTotal += JD_TOKUTEN_MINI.Tokuten
                        blnTokutenExsit = True
                    End If
                Else
                    ' 項目が欠席の場合、欠席フラグを立てる。
                    FpSpread.ActiveSheet.Cells(intRow, COL_KANTEN_1 + intCnt).Value = TEXT_欠席
                    intKetsu = 1
                End If
            Else
                FpSpread.ActiveSheet.Cells(intRow, COL_KANTEN_1 + intCnt).Value = String.Empty
            End If
        Next

        ' Viewpoint columns beyond the list are cleared, or show 欠 when the row is absent. With
        ' two viewpoints, only COL_KANTEN_3 is affected; with none, all three columns are.
        For intCnt = L_JD_TOKUTEN_MINI.Count To 2
            If intKetsu = 1 Then
                FpSpread.ActiveSheet.Cells(intRow, COL_KANTEN_1 + intCnt).Value = TEXT_欠席
            Else
                FpSpread.ActiveSheet.Cells(intRow, COL_KANTEN_1 + intCnt).Value = String.Empty
            End If
        Next

        ' Absence wins: if any record of the row is absent, the total shows 欠, whatever scores the
        ' other records hold.
        If intKetsu = 0 Then
            If blnTokutenExsit Then
                FpSpread.ActiveSheet.Cells(intRow, COL_TOTAL).Value = intTokutenTotal
            Else
                FpSpread.ActiveSheet.Cells(intRow, COL_TOTAL).Value = String.Empty
            End If
        Else
            FpSpread.ActiveSheet.Cells(intRow, COL_TOTAL).Value = TEXT_欠席
        End If

    End Sub

    ''' <summary>
    ''' 児童得点をクラスデータにセットする
    ''' </summary>
    Private Sub SetTokutenToClass(ByVal FpSpread As FarPoint.Win.Spread.FpSpread, ByVal intRow As Integer, ByVal intKetsu As Integer)

        Dim JD_BASE As JD_BASE = DirectCast(FpSpread.ActiveSheet.Cells(intRow, COL_MEIBONO).Tag, JD_BASE)
        ' Rows without a student, such as the average row, are ignored.
        If JD_BASE Is Nothing Then
            Exit Sub
        End If

        Dim L_JD_TOKUTEN_MINI As List(Of JD_TOKUTEN_MINI) = DirectCast(FpSpread.ActiveSheet.Cells(intRow, COL_NAME).Tag, List(Of JD_TOKUTEN_MINI))
        Dim intCnt As Integer
        ' The loop walks the row's score list that SetTokutenInfo stored, one entry per viewpoint
        ' column in use.
        For intCnt = 0 To L_JD_TOKUTEN_MINI.Count - 1
            Dim TC_KANTEN_MINI As TC_KANTEN_MINI = DirectCast(FpSpread.ActiveSheet.Cells(0, COL_KANTEN_1 + intCnt).Tag, TC_KANTEN_MINI)
            If TC_KANTEN_MINI Is Nothing Then Continue For
            Dim JD_TOKUTEN_MINI As JD_TOKUTEN_MINI = L_JD_TOKUTEN_MINI(intCnt)
            ' When a viewpoint has no record yet, a new one is built for this term, student,
            ' subject, unit and viewpoint. It is registered in C_CL and also put into the row's
            ' list, so the next edit of the row reuses it instead of adding a second record.
            If JD_TOKUTEN_MINI Is Nothing Then
                JD_TOKUTEN_MINI = New JD_TOKUTEN_MINI
                JD_TOKUTEN_MINI.Gaki = G_Gaki
                JD_TOKUTEN_MINI.JidoId = JD_BASE.JidoId
                JD_TOKUTEN_MINI.MiniKbn = 1
                JD_TOKUTEN_MINI.SubjectCd = G_SubjectCd
                JD_TOKUTEN_MINI.TangenCd = _TC_TANGEN_MINI.TangenCd
                JD_TOKUTEN_MINI.KantenCd = TC_KANTEN_MINI.KantenCd
                JD_TOKUTEN_MINI.DelFlg = 0
                C_CL.L_JD_TOKUTEN_MINI.SetData(JD_TOKUTEN_MINI)
                L_JD_TOKUTEN_MINI(intCnt) = JD_TOKUTEN_MINI
            End If
            ' The same absence flag is applied to every viewpoint of the row. For example, if a
            ' row shows 欠 in all three cells and the user types 7 in the first, Ketsu becomes 0
            ' for all three and the scores become 7, -1 and -1, because the cells still showing 欠
            ' count as empty.
            JD_TOKUTEN_MINI.Ketsu = intKetsu

            JD_TOKUTEN_MINI.DelFlg = 0

            If JD_TOKUTEN_MINI.Ketsu <> 1 Then
                If Not String.IsNullOrEmpty(FpSpread.ActiveSheet.Cells(intRow, COL_KANTEN_1 + intCnt).Text) AndAlso _
                            FpSpread.ActiveSheet.Cells(intRow, COL_KANTEN_1 + intCnt).Text <> TEXT_欠席 Then
                    ' The cell text is turned into the score with CInt.
                    JD_TOKUTEN_MINI.Tokuten = _
                         CInt(FpSpread.ActiveSheet.Cells(intRow, COL_KANTEN_1 + intCnt).Text)
                Else
                    JD_TOKUTEN_MINI.Tokuten = -1
                End If
            Else
                JD_TOKUTEN_MINI.Tokuten = -1
            End If

        Next

        ' For a Gengo 1 unit, SetGengoTokuten is called for this student after every write, so
        ' viewpoint 4 follows the scores just stored.
        If _TC_TANGEN_MINI IsNot Nothing AndAlso _TC_TANGEN_MINI.Gengo = 1 Then
            C_CL.L_JD_TOKUTEN_MINI.SetGengoTokuten(JD_BASE.JidoId, G_Gaki, 1, G_SubjectCd, _TC_TANGEN_MINI.TangenCd)
        End If

    End Sub

    ''' <summary>
    '''  形成小テスト情報を更新します.
    ''' </summary>
    Private Function UpdateJD_TOKUTEN_MINI() As Object
        ' A score above its 配点 stops the save before any database work, with that cell made active
        ' by CheckTokuten.
        If Not CheckTokuten() Then
            Return False
        End If

        Dim blnResult As Object = False

        ' The unit master and all score records are written in one transaction. On failure it is
        ' rolled back and the exception is rethrown, and the connection is closed either way.
        Try
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()

                G_TC.L_TC_TANGEN_MINI.updateM_TANGEN_MINI()

                C_CL.L_JD_TOKUTEN_MINI.updateD_TOKUTEN_MINI()

                G_DB.Commit()
                blnResult = True

            Catch ex As Exception
                G_DB.RollBack()
                Throw

            End Try
        Finally
            G_DB.DisConnect(True)
        End Try
        Return blnResult
    End Function

    ''' <summary>
    ''' 全点クリック時点セット
    ''' </summary>
    Private Function SetAllManten() As Boolean

        ' The keypad handler treats False as a cancel, both when no unit is selected and when the
        ' user declines.
        If _TC_TANGEN_MINI Is Nothing Then
            Return False
        End If

        If ShowMessage(Me, メッセージID.満点等確認, "【" & _TC_TANGEN_MINI.TangenNm & "】") = Windows.Forms.DialogResult.No Then
            Return False
        End If

        AllClearUndoRedo() ' UNDO/REDO情報を全てクリア
        ' SetManten changes the class data for the whole unit, so every row is rebuilt from C_CL
        ' and the averages are recomputed afterwards.
        C_CL.L_JD_TOKUTEN_MINI.SetManten(C_CL, G_Gaki, 1, G_SubjectCd, _TC_TANGEN_MINI.TangenCd)
        SetTokutenInfo(True)
        SetClassAverage()

        Return True

    End Function

    ''' <summary>
    ''' クラス平均値をセットする
    ''' </summary>
    Private Sub SetClassAverage()

        ' Without a unit the average row keeps the blanks that ResetSpread set.
        If _TC_TANGEN_MINI Is Nothing Then
            Exit Sub
        End If

        ' The average of each viewpoint is computed from the class data, not from cell text, and
        ' is written to the last row of FpSpread2. Columns without a viewpoint are blanked.
        For intCol As Integer = COL_KANTEN_1 To COL_KANTEN_3

            Dim TC_KANTEN_MINI As TC_KANTEN_MINI = DirectCast(FpSpread1_Sheet1.Cells(0, intCol).Tag, TC_KANTEN_MINI)
            If TC_KANTEN_MINI IsNot Nothing Then
                Dim JD_RESULT As JD_RESULT
                JD_RESULT = C_CL.L_JD_TOKUTEN_MINI.TangenKantenClassAverage(G_Gaki, 1, G_SubjectCd, _TC_TANGEN_MINI.TangenCd, TC_KANTEN_MINI.KantenCd)
                FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, intCol).Value = ComShare.clsUtil.gfncEmptyCnvInt(JD_RESULT.TokutenAvg)
            Else
                FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, intCol).Value = String.Empty
            End If
        Next

        Dim JD_RESULT_CLASS As JD_RESULT
        ' The average of the row totals comes from TangenClassAverageEx and goes in the 合計 column
        ' of the same row.
        JD_RESULT_CLASS = C_CL.L_JD_TOKUTEN_MINI.TangenClassAverageEx(G_Gaki, 1, G_SubjectCd, _TC_TANGEN_MINI.TangenCd)

        FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, COL_TOTAL).Value = ComShare.clsUtil.gfncEmptyCnvInt(JD_RESULT_CLASS.TokutenAvg)

    End Sub

    ''' <summary>
    ''' FpSpread取得
    ''' </summary>
    Private Function GetFpSpread(ByVal intCnt As Integer) As ComSpread.ComSpread
        ' Any number other than 1 or 2 falls back to FpSpread1.
        Select Case intCnt
            Case 1
                Return FpSpread1
            Case 2
                Return FpSpread2
            Case Else
                Return FpSpread1
        End Select
    End Function

    ''' <summary>
    ''' SPREADの初期設定
    ''' </summary>
    Private Sub ResetSpread()

        ' The spreads are linked to each other as pairs, and FpSpread1 is given FpSpread2 as its
        ' PasteNextSpread.
        FpSpread1.PairSpread = FpSpread2
        FpSpread2.PairSpread = FpSpread1
        FpSpread1.PasteNextSpread = FpSpread2

        Dim FpSpread As ComSpread.ComSpread
        Dim intCnt As Integer
        For intCnt = 1 To 2
            FpSpread = GetFpSpread(intCnt)

            FpSpread.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
            FpSpread.InterfaceRenderer = Nothing
            FpSpread.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
            FpSpread.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            FpSpread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            FpSpread.EditModePermanent = True
            FpSpread.HilightRows = FIXED_ROWS
            FpSpread.HilightColumns = FIXED_COLS
            FpSpread.CustomCellSetHeader(0, 0, 1, 1, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, "ＭＳ ゴシック", 11.0!, Drawing.FontStyle.Regular)
            ' Row 0 holds the viewpoint names, written top to bottom; row 1 holds the
            ' right-aligned 配点 values for columns 2 to 5.
            FpSpread.CustomCellSetHeader(0, 2, 0, 5, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextTopDown, False, "ＭＳ ゴシック", 11.0!, Drawing.FontStyle.Regular)
            FpSpread.CustomCellSetHeader(1, 2, 1, 5, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, "ＭＳ ゴシック", 11.0!, Drawing.FontStyle.Regular)
            FpSpread.CustomCellSetText(FIXED_ROWS, COL_MEIBONO, FpSpread.ActiveSheet.RowCount - 1, COL_MEIBONO, _
                                        FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                                        False, False, "ＭＳ ゴシック", 11.0!, Drawing.FontStyle.Regular, Windows.Forms.ImeMode.[Disable], True, False)
            FpSpread.CustomCellSetText(FIXED_ROWS, COL_NAME, FpSpread.ActiveSheet.RowCount - 1, COL_NAME, _
                                        FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, _
                                        False, False, "ＭＳ ゴシック", 11.0!, Drawing.FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, True, False)
            FpSpread.ActiveSheet.Cells(0, COL_KANTEN_1, 0, COL_KANTEN_3).Value = String.Empty
            FpSpread.ActiveSheet.Cells(1, COL_KANTEN_1, 1, COL_TOTAL).Value = String.Empty
            FpSpread.ActiveSheet.Cells(0, COL_KANTEN_1, 0, COL_KANTEN_3).Tag = Nothing

            ' In FpSpread1 every row is a student row. In FpSpread2 the last row is the average
            ' row, so it gets no score cell type and keeps its own cells.
            If intCnt = 1 Then
                FpSpread.CustomCellSetTokuten(FIXED_ROWS, COL_KANTEN_1, FpSpread.ActiveSheet.RowCount - 1, COL_KANTEN_3, "ＭＳ ゴシック", 11.0!, Drawing.FontStyle.Regular, True, False, -1, True, ComSpread.CustomTokutenCellType.得点メッセージタイプ.通常)
                FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, FpSpread.ActiveSheet.RowCount - 1, COL_TOTAL).Tag = Nothing
                FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, FpSpread.ActiveSheet.RowCount - 1, COL_TOTAL).Value = String.Empty
                FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, FpSpread.ActiveSheet.RowCount - 1, COL_TOTAL).BackColor = Color.Empty
            Else
                FpSpread.CustomCellSetTokuten(FIXED_ROWS, COL_KANTEN_1, FpSpread.ActiveSheet.RowCount - 2, COL_KANTEN_3, "ＭＳ ゴシック", 11.0!, Drawing.FontStyle.Regular, True, False, -1, True, ComSpread.CustomTokutenCellType.得点メッセージタイプ.通常)
                FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, FpSpread.ActiveSheet.RowCount - 2, COL_TOTAL).Tag = Nothing
                FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, FpSpread.ActiveSheet.RowCount - 2, COL_TOTAL).Value = String.Empty
                FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_MEIBONO, FpSpread.ActiveSheet.RowCount - 2, COL_TOTAL).BackColor = Color.Empty
            End If
            ' The viewpoint tags set by SetJidoInfo are cleared in every row, including the
            ' average row.
            FpSpread.ActiveSheet.Cells(FIXED_ROWS, COL_KANTEN_1, FpSpread.ActiveSheet.RowCount - 1, COL_KANTEN_3).Tag = Nothing

        Next

        ' The average row is blanked separately, because the student-row clearing above stops one
        ' row short of it.
        FpSpread2_Sheet1.Cells(FpSpread2_Sheet1.RowCount - 1, COL_KANTEN_1, FpSpread2_Sheet1.RowCount - 1, COL_TOTAL).Value = String.Empty
    End Sub

    ''' <summary>
    ''' クラスオブジェクトを対象テストに該当するデータのみにする
    ''' </summary>
    Private Sub ClearTokutenList(ByVal prmL_JD_TOKUTEN_MINI As List(Of JD_TOKUTEN_MINI))

        For i As Integer = prmL_JD_TOKUTEN_MINI.Count - 1 To 0 Step -1

            If prmL_JD_TOKUTEN_MINI(i).Ketsu <> 1 AndAlso prmL_JD_TOKUTEN_MINI(i).Tokuten = -1 Then
                prmL_JD_TOKUTEN_MINI.RemoveAt(i)
            End If
        Next i

    End Sub

    ''' <summary>
    ''' テンキーセット情報
    ''' </summary>
    ''' <remarks>
    ''' テンキーセット情報のセット</remarks>
    Private Sub SetTenkeyKantenInfo()

        If _ComTenkey Is Nothing Then Return


        ' The keypad's list is reset to six empty slots on every call, even when no unit is
        ' selected.
        _ComTenkey.KantenInfo.Clear()
        _ComTenkey.KantenInfo.Add(Nothing)
        _ComTenkey.KantenInfo.Add(Nothing)
        _ComTenkey.KantenInfo.Add(Nothing)
        _ComTenkey.KantenInfo.Add(Nothing)
        _ComTenkey.KantenInfo.Add(Nothing)
        _ComTenkey.KantenInfo.Add(Nothing)

        If _TC_TANGEN_MINI Is Nothing Then
            Exit Sub
        End If

        ' Viewpoints fill the slots from index 0 in column order, and each entry stores its grid
        ' column, so the keypad can find the cell to write into.
        Dim intKantenCol As Integer = 0
        For intCol As Integer = COL_KANTEN_1 To COL_KANTEN_3
            Dim TC_KANTEN_MINI As TC_KANTEN_MINI = _
                DirectCast(FpSpread1_Sheet1.Cells(0, intCol).Tag, TC_KANTEN_MINI)
            If TC_KANTEN_MINI IsNot Nothing Then
                Dim TenkeyKanten As New TenkeyKanten
                TenkeyKanten.KantenCd = TC_KANTEN_MINI.KantenCd
                ' The name comes from the header cell that SetKantenData filled.
                TenkeyKanten.KantenNm = CType(FpSpread1.ActiveSpread.ActiveSheet.Cells(0, intCol).Value, String)
                TenkeyKanten.Col = intCol

                _ComTenkey.KantenInfo(intKantenCol) = TenkeyKanten
                intKantenCol += 1
            End If
        Next intCol

    End Sub

    ''' <summary>
    ''' 得点チェック
    '''   点数を入力した後に行う処理
    ''' </summary>
    Private Function CheckTokuten() As Boolean

        ' With no unit selected there are no scores to check, so saving is allowed.
        If _TC_TANGEN_MINI Is Nothing Then
            Return True
        End If

        If Not CheckTokuten(FpSpread1) Then
            Return False
        End If

        If Not CheckTokuten(FpSpread2) Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' 得点が配点を超えている場合、エラーとする
    ''' </summary>
    ''' <param name="FpSpread">チェック対象スプレッド</param>
    ''' <returns>チェック結果(True:エラー無し, False:エラー有り)</returns>
    Private Function CheckTokuten(ByVal FpSpread As ComSpread.ComSpread) As Boolean

        ' The stored records are compared, not the cell text. An absent record is skipped, and a
        ' score of -1 passes any 配点 of 0 or more. For example, with 配点 10, a stored score of 12
        ' shows the input error and activates that cell.
        For intRow As Integer = FIXED_ROWS To FpSpread.ActiveSheet.RowCount - 1

            Dim L_JD_TOKUTEN_MINI As List(Of JD_TOKUTEN_MINI) = DirectCast(FpSpread.ActiveSheet.Cells(intRow, COL_NAME).Tag, List(Of JD_TOKUTEN_MINI))
            If L_JD_TOKUTEN_MINI Is Nothing Then
                Continue For
            End If

            For i As Integer = 0 To L_JD_TOKUTEN_MINI.Count - 1
                Dim TC_KANTEN_MINI As TC_KANTEN_MINI = DirectCast(FpSpread.ActiveSheet.Cells(0, COL_KANTEN_1 + i).Tag, TC_KANTEN_MINI)
                If TC_KANTEN_MINI Is Nothing Then
                    Continue For
                End If

                Dim JD_TOKUTEN_MINI As JD_TOKUTEN_MINI = L_JD_TOKUTEN_MINI(i)
                If JD_TOKUTEN_MINI IsNot Nothing Then
                    If JD_TOKUTEN_MINI.Ketsu <> 1 AndAlso JD_TOKUTEN_MINI.Tokuten > TC_KANTEN_MINI.Haiten Then
                        ShowMessage(Me, メッセージID.入力エラー, "配点")
                        FpSpread.CustomSetActiveCell(intRow, COL_KANTEN_1 + i, True)
                        Return False
                    End If
                End If
            Next
        Next

        Return True

    End Function

    ''' <summary>
    ''' テンキーを閉じる
    ''' </summary>
    Private Sub CloseTenkey()
        ' Closing the keypad fires its FormClosed handler, which disposes it and resets the field;
        ' the field is reset here too.
        If _ComTenkey Is Nothing Then
            Exit Sub
        End If
        _ComTenkey.Close()
        _ComTenkey = Nothing
    End Sub

    ''' <summary>
    ''' 閉じる処理実行
    ''' </summary>
    ''' <returns>更新成否</returns>
    ''' <remarks></remarks>
    Private Function ProcExecute() As Boolean

        ' Same check-then-save flow as UpdateJD_TOKUTEN_MINI. The cursor-direction record is added
        ' to the same transaction, so a rollback undoes it together with the scores.
        If Not CheckTokuten() Then
            Return False
        End If
        Dim blnResult As Boolean = False

        Try
            G_DB.Connect()

            Try
                G_DB.BeginTransaction()

                G_TC.L_TC_TANGEN_MINI.updateM_TANGEN_MINI()

                C_CL.L_JD_TOKUTEN_MINI.updateD_TOKUTEN_MINI()

                Dim TC_PRINT_DEFAULT As TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()
                G_TC.L_TC_PRINT_DEFAULT.SetData(TC_PRINT_DEFAULT)
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()


                ' Commitする
                G_DB.Commit()
                blnResult = True

            Catch ex As Exception
                G_DB.RollBack()
                Throw

            End Try

        Finally
            G_DB.DisConnect(True)

        End Try

        Return blnResult

    End Function

    ''' <summary>
    ''' TC_PRINT_DEFAULT にてｳｨﾝﾄﾞｳﾃｨﾙ、
    ''' </summary>
    ''' <remarks></remarks>
    Private Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT

        Dim rTC_PRINT_DEFAULT As TC_PRINT_DEFAULT

        ' The form's existing record is updated in place: teacher and title are set, and S01 is
        ' set from the checked radio button. If neither button is checked, S01 keeps the value it
        ' had.
        rTC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        rTC_PRINT_DEFAULT.TeacherId = G_TeacherId
        rTC_PRINT_DEFAULT.Title = Me.Name

        Select Case True
            Case rdbCursor1.Checked
                rTC_PRINT_DEFAULT.S01 = "1" ' カーソル方向（右）
            Case rdbCursor2.Checked
                rTC_PRINT_DEFAULT.S01 = "2" ' カーソル方向（下）
        End Select

        Return rTC_PRINT_DEFAULT

    End Function

    Protected Overrides Function GetTenkey() As System.Windows.Forms.Form
        ' Returns the open keypad window, or Nothing when none is open.
        Return _ComTenkey
    End Function

#End Region

End Class
