' Handles the events of a form for editing evaluations and grades in two spreadsheet grids, with a
' student list, a ten-key pop-up window and buttons that open paste, grade and bulk-input screens.
' The inherited _LoadFlag is set while the form refills its own controls, and the reload,
' term-change and list-change handlers return early while it is set. Before the student, the term
' or the data changes, the handlers call SetJD_SIDO_HYOKA_HYOTEI. After a dialog returns OK, they
' clear the grids' undo history and call ProcSearch to redraw. Leaving, validating or undoing a
' cell in the Hyoka column goes through SetHyoka.
Option Explicit On

Imports System.Drawing

Partial Public Class F_HyoteiHen
    Inherits ComControl.ComHimaFormC

#Region "コントロール"

#End Region

#Region "フィールド＆プロパティ"

    ''' <summary>
    ''' テンキー設定１
    ''' </summary>
    Public Property TenkeySet1 As Boolean = False

    ''' <summary>
    ''' テンキー設定２
    ''' </summary>
    Public Property TenkeySet2 As Boolean = False

    ''' <summary>
    ''' 自動ID
    ''' </summary>
    Private _JidoId As String = String.Empty

    ''' <summary>
    ''' 自動ID
    ''' </summary>
    Public Property JidoId() As String
        Get
            Return Me._JidoId
        End Get
        Set(ByVal value As String)
            Me._JidoId = value
        End Set
    End Property

    ''' <summary>
    ''' 補助評価表示フラグ
    ''' </summary>
    Private _HojoHyokaFlg As Boolean = False

    ''' <summary>
    ''' 評定自動表示フラグ
    ''' </summary>
    Private _HyoteiAutoFlg As Boolean = False

    ''' <summary>
    ''' キー入力スキップフラグ
    ''' </summary>
    Private _KeyPressSkip As Boolean = False

#End Region

#Region "定数定義"

    ''' <summary>
    ''' 行タイトル１
    ''' </summary>
    Private ReadOnly ROW_TITLE1 As Integer = 0

    ''' <summary>
    ''' 行タイトル２
    ''' </summary>
    Private ReadOnly ROW_TITLE2 As Integer = 1

    ''' <summary>
    ''' 列インデックス : 教科名
    ''' </summary> 
    Private ReadOnly COL_SubjectNm As Integer = 0

    ''' <summary>
    ''' 列インデックス : 観点名
    ''' </summary> 
    Private ReadOnly COL_KantenNm As Integer = 1

    ''' <summary>
    ''' 列インデックス : テスト率
    ''' </summary> 
    Private ReadOnly COL_TestRitsu As Integer = 2

    ''' <summary>
    ''' 列インデックス : テスト評価
    ''' </summary> 
    Private ReadOnly COL_TestHyoka As Integer = 3

    ''' <summary>
    ''' 列インデックス : 満足度評価
    ''' </summary> 
    Private ReadOnly COL_HojoHyoka As Integer = 4

    ''' <summary>
    ''' 列インデックス : 評価
    ''' </summary> 
    Private ReadOnly COL_Hyoka As Integer = 5

    ''' <summary>
    ''' 列インデックス : 評定
    ''' </summary> 
    Private ReadOnly COL_Hyotei As Integer = 6

    ''' <summary>
    ''' 列インデックス : テスト評価（２列目）
    ''' </summary> 
    Private ReadOnly COL_Hyoka1 As Integer = 2

    ''' <summary>
    ''' 列インデックス : 補助か評価（２列目）
    ''' </summary> 
    Private ReadOnly COL_Hyoka2 As Integer = 3

    ''' <summary>
    ''' 列インデックス : 評価（２列目）
    ''' </summary> 
    Private ReadOnly COL_Hyoka3 As Integer = 4

#End Region

#Region "教科行スタイル用"

    ''' <summary>
    ''' Row background colours for subject rows; Color.Empty sets no explicit colour, so the grid's
    ''' default shows through.
    ''' </summary>
    Private ReadOnly CLR_Enabled As Color = Color.Empty

    Private ReadOnly CLR_Disabled As Color = Color.FromArgb(CType(225, Byte), CType(225, Byte), CType(225, Byte))

    Private ReadOnly CLR_Usucha As Color = Color.FromArgb(CType(245, Byte), CType(240, Byte), CType(220, Byte))

#End Region

#Region "教科区分"

    Private ReadOnly _AL_SUBJECT As Integer = -1

    Private ReadOnly _AL_SUBJECT_4 As Integer = -4

    Private ReadOnly _AL_SUBJECT_2 As Integer = -2

#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' InitializeComponent must run before any handler below runs, because every handler reads
    ''' FpSpread1, FpSpread2, lstJido or the buttons.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
    End Sub
#End Region

#Region "フォームイベント(Form,Controlのイベント)"

    '''-------------------------------------------------------------------------------
    ''' <summary>
    '''     F_AyumiSeikatsu_FormClosing
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    '''-------------------------------------------------------------------------------
    Private Sub F_AyumiSeikatsu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the ten-key window here raises its FormClosed event, and ComTenkey_FormClosed
        ' then disposes it and clears the reference.
        If Not (Me._ComTenkey Is Nothing) Then
            Me._ComTenkey.Close()
        End If
    End Sub

    '''-------------------------------------------------------------------------------
    ''' <summary>
    '''     テンキー画面クローズ時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    '''-------------------------------------------------------------------------------
    Private Sub ComTenkey_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles _ComTenkey.FormClosed
        ' Setting the reference to Nothing matters: OnTenkeyButton opens a new window only when
        ' _ComTenkey is Nothing, so a stale reference would block the ten-key button for good.
        If Not (Me._ComTenkey Is Nothing) Then
            Me._ComTenkey.Dispose()
            Me._ComTenkey = Nothing
        End If
    End Sub

    '''-------------------------------------------------------------------------------
    ''' <summary>
    '''     クラスデータ再読込前処理
    ''' </summary>
    '''-------------------------------------------------------------------------------
    Protected Overrides Function OnPreClassDataReload() As Boolean

        ' During an internal reload nothing is saved, and True lets the reload go on.
        If Me._LoadFlag = True Then
            Return True
        End If

        ' Otherwise the current edits are saved first, and ProcExecute's result becomes this
        ' method's result.
        Return Me.ProcExecute()

    End Function

    '''-------------------------------------------------------------------------------
    ''' <summary>
    '''     クラスデータ再読込後処理
    ''' </summary>
    '''-------------------------------------------------------------------------------
    Protected Overrides Sub OnPostClassDataReload()

        If Me._LoadFlag = True Then
            Exit Sub
        End If

        ' The flag is held around SetListJido so that refilling lstJido does not run
        ' lstJido_SelectedIndexChanged, which would save and search again. _JidoId then picks up
        ' whatever student the refilled list selected.
        Me._LoadFlag = True
        Call Me.SetListJido(False)
        Me._JidoId = Me.lstJido.SelectedValue
        Me._LoadFlag = False

        ' A new clsGakusyuYosu is wired with the global DB objects and this form's C_TCN and C_CL,
        ' and only CalcHyoteiAutoFlg is called on it. btnAllInput_Click repeats the same setup
        ' when the class changes.
        Dim Yosu As PRJ_Ayumi.clsGakusyuYosu = New PRJ_Ayumi.clsGakusyuYosu
        Yosu.C_DB = ComDB.DBGlobal.G_DB
        Yosu.C_SY = ComDB.DBGlobal.G_SY
        Yosu.C_TC = ComDB.DBGlobal.G_TC
        Yosu.C_TCN = Me.C_TCN
        Yosu.C_CL = Me.C_CL
        Yosu.PasteExecMode = PRJ_Ayumi.F_AyumiPaste1.起動モード.H1H4より呼び出される画面貼付
        Yosu.CalcHyoteiAutoFlg()

    End Sub

    '''-------------------------------------------------------------------------------
    ''' <summary>
    '''     学期変更前処理
    ''' </summary>
    '''-------------------------------------------------------------------------------
    Protected Overrides Function OnPreGakiChanged() As Boolean

        ' Outside a load, the current student's data goes through SetJD_SIDO_HYOKA_HYOTEI before
        ' the term switches. The method returns True in both cases.
        If Me._LoadFlag = True Then
            Return True
        End If

        Call Me.SetJD_SIDO_HYOKA_HYOTEI()

        Return True

    End Function

    '''-------------------------------------------------------------------------------
    ''' <summary>
    ''' FpSpread_LeaveCell : スプレッド枠外イベント発生処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    '''-------------------------------------------------------------------------------
    Private Sub FpSpread_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpread1.LeaveCell, FpSpread2.LeaveCell

        ' The row and column come from the sheet's active cell, not from the event arguments, so
        ' the undo/redo handlers below also act on the active cell.
        Dim spr As ComSpread.ComSpread = CType(sender, ComSpread.ComSpread)
        Dim irow As Integer = spr.ActiveSheet.ActiveRowIndex
        Dim icol As Integer = spr.ActiveSheet.ActiveColumnIndex

        ' Only COL_Hyoka (index 5) calls SetHyoka; a cell in any other column leaves nothing to do
        ' here.
        Select Case icol
            Case COL_Hyoka
                SetHyoka(spr, irow)
        End Select

    End Sub

    ''' <summary>元に戻す・やり直しで書き戻したセルも、離れたときと同じく評価を書き、自動評定なら評定を出し直す</summary>
    Private Sub FpSpread1_CustomUndoRedo(intRow As Integer, intCol As Integer, strValue As String) Handles FpSpread1.CustomUndoRedo
        ' The constructed arguments carry intRow and intCol with no sheet view, but
        ' FpSpread_LeaveCell reads the active cell instead.
        FpSpread_LeaveCell(FpSpread1, New FarPoint.Win.Spread.LeaveCellEventArgs(Nothing, intRow, intCol, intRow, intCol))
    End Sub

    ''' <summary>
    ''' Same as FpSpread1_CustomUndoRedo, for the second grid.
    ''' </summary>
    Private Sub FpSpread2_CustomUndoRedo(intRow As Integer, intCol As Integer, strValue As String) Handles FpSpread2.CustomUndoRedo
        FpSpread_LeaveCell(FpSpread2, New FarPoint.Win.Spread.LeaveCellEventArgs(Nothing, intRow, intCol, intRow, intCol))
    End Sub

    '''-------------------------------------------------------------------------------
    ''' <summary>
    '''     FpSpread_Validating : 値チェック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    '''-------------------------------------------------------------------------------
    Private Sub FpSpread_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles FpSpread1.Validating, FpSpread2.Validating
        ' Validating runs when the grid loses focus, so a Hyoka value gets SetHyoka even when the
        ' user leaves the grid without moving to another cell.
        Dim spr As ComSpread.ComSpread = CType(sender, ComSpread.ComSpread)
        Dim irow As Integer = spr.ActiveSheet.ActiveRowIndex
        Dim icol As Integer = spr.ActiveSheet.ActiveColumnIndex

        Select Case icol
            Case COL_Hyoka
                SetHyoka(spr, irow)
        End Select
    End Sub

    '''-------------------------------------------------------------------------------
    ''' <summary>
    '''     自動選択リストボックスチェンジイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    '''-------------------------------------------------------------------------------
    Private Sub lstJido_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstJido.SelectedIndexChanged

        ' Filling the list in code raises this event, so it is ignored while _LoadFlag is set.
        If Me._LoadFlag = True Then
            Exit Sub
        End If

        ' This runs while _JidoId still holds the previous selection. _JidoId is updated only
        ' afterwards, and ProcSearch then loads the newly chosen student.
        Call Me.SetJD_SIDO_HYOKA_HYOTEI()

        Me._JidoId = Me.lstJido.SelectedValue

        '再検索
        Me.ProcSearch(ComControl.ComMelvoraFormB.画面表示理由.最後に表示した内容, Nothing)

        ' Focus goes back to the list after the redraw.
        Me.lstJido.Focus()

    End Sub

    '''-------------------------------------------------------------------------------
    ''' <summary>
    '''     テンキーボタン押下時
    ''' </summary>
    ''' <remarks></remarks>
    '''-------------------------------------------------------------------------------
    Protected Overrides Sub OnTenkeyButton()

        ' Only one ten-key window exists at a time; ComTenkey_FormClosed clears the reference so
        ' it can be opened again.
        If Not (Me._ComTenkey Is Nothing) Then Exit Sub

        ' The window gets this form and both grids, then shows modeless with this form as owner.
        Me._ComTenkey = New F_TenkeyGak
        Me._ComTenkey.SetStartPosition(Me)
        Me._ComTenkey.OyaForm = Me
        Me._ComTenkey.OyaFpSpread1 = Me.FpSpread1
        Me._ComTenkey.OyaFpSpread2 = Me.FpSpread2
        Me._ComTenkey.Show(Me)
        'フォーカスがアクティブフォームコントロールに来てしまう為、元に戻す
        If Not (Me._ActiveControl Is Nothing) AndAlso TypeOf Me._ActiveControl Is ComSpread.ComSpread Then
            ' Refocusing only when the last active control was a ComSpread.
            Me._ActiveControl.Focus()
        End If
    End Sub


#Region "ファンクションキーイベント"

    '''-------------------------------------------------------------------------------
    ''' <summary>
    '''     クリア処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    '''-------------------------------------------------------------------------------
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        ' Answering No cancels; any other answer clears.
        If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID._20_クリア確認, "評価・評定") = System.Windows.Forms.DialogResult.No Then Exit Sub

        ' （UNDO/REDO) Spreadの入力状態を全クリア
        Me.AllClearUndoRedo()

        Dim spr As ComSpread.ComSpread
        Dim irow, icol As Integer

        ' The same clearing runs for FpSpread1 (i = 1) and FpSpread2 (i = 2).
        For i As Integer = 1 To 2
            spr = Nothing
            Select Case i
                Case 1
                    spr = Me.FpSpread1
                Case 2
                    spr = Me.FpSpread2
            End Select
            ' Rows start at ROW_TITLE2 + 1 = 2, skipping the two title rows, and columns run from
            ' COL_Hyoka to COL_Hyotei (5 and 6). For example, a 10-row sheet clears rows 2 to 9,
            ' touching only unlocked cells.
            For irow = ROW_TITLE2 + 1 To spr.ActiveSheet.RowCount - 1
                For icol = COL_Hyoka To COL_Hyotei
                    If spr.ActiveSheet.Cells(irow, icol).Locked = False Then
                        spr.ActiveSheet.Cells(irow, icol).Value = String.Empty
                        ' SetHyoka runs after the Hyoka cell is emptied so its dependent values
                        ' follow the blank; the Hyotei cell is only emptied.
                        If icol = COL_Hyoka Then
                            Call SetHyoka(spr, irow)
                        End If
                    End If
                Next icol
            Next irow

        Next i

        ' Both grids scroll back; FpSpread1 is handled last because it takes the focus.
        Me.FpSpread2.CustomSetLeftTopCell(True)
        Me.FpSpread1.CustomSetLeftTopCell(True)
        Me.FpSpread1.Focus()

    End Sub

    Private Sub btnPasteHyoka_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPasteHyoka.Click

        ' Current edits are saved before the paste screen reads the data.
        Call SetJD_SIDO_HYOKA_HYOTEI()

        ' G_Gaki = 9 takes the ProcPasteNenkanHyoka route; every other term uses ProcPasteHyoka.
        ' Both routes pass the same student and flags.
        If ComShare.GL.clsGlobal.G_Gaki = 9 Then
            'A通年評価貼付処理
            Dim Yosu As PRJ_Ayumi.clsGakusyuYosu = New PRJ_Ayumi.clsGakusyuYosu
            Yosu.C_DB = ComDB.DBGlobal.G_DB
            Yosu.C_SY = ComDB.DBGlobal.G_SY
            Yosu.C_TC = ComDB.DBGlobal.G_TC
            Yosu.C_TCN = Me.C_TCN
            Yosu.C_CL = Me.C_CL
            Yosu.NenkanPasteExecMode = PRJ_Ayumi.F_AyumiPasteNenkan.起動モード.H1H4より呼び出される画面貼付
            Yosu.JidoId = Me._JidoId
            Yosu.HojoHyokaFlg = Me._HojoHyokaFlg
            Yosu.HyoteiAutoFlg = Me._HyoteiAutoFlg
            ' Only OK changes the form. The undo history is dropped because ProcSearch reloads the
            ' grids it referred to.
            If Yosu.ProcPasteNenkanHyoka(Me.GetWindow()) = Windows.Forms.DialogResult.OK Then
                ' 戻る
                ' （UNDO/REDO) Spreadの入力状態を全クリア
                Me.AllClearUndoRedo()
                Me.ProcSearch(ComControl.ComMelvoraFormB.画面表示理由.最後に表示した内容, Nothing)
            End If
        Else
            Dim Yosu As PRJ_Ayumi.clsGakusyuYosu = New PRJ_Ayumi.clsGakusyuYosu
            Yosu.C_DB = ComDB.DBGlobal.G_DB
            Yosu.C_SY = ComDB.DBGlobal.G_SY
            Yosu.C_TC = ComDB.DBGlobal.G_TC
            Yosu.C_TCN = Me.C_TCN
            Yosu.C_CL = Me.C_CL
            Yosu.PasteExecMode = PRJ_Ayumi.F_AyumiPaste1.起動モード.H1H4より呼び出される画面貼付
            Yosu.JidoId = Me._JidoId
            Yosu.HojoHyokaFlg = Me._HojoHyokaFlg
            Yosu.HyoteiAutoFlg = Me._HyoteiAutoFlg
            If Yosu.ProcPasteHyoka(Me.GetWindow()) = Windows.Forms.DialogResult.OK Then
                ' 戻る
                ' （UNDO/REDO) Spreadの入力状態を全クリア
                Me.AllClearUndoRedo()
                Me.ProcSearch(ComControl.ComMelvoraFormB.画面表示理由.最後に表示した内容, Nothing)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The flow matches btnPasteHyoka_Click, but after OK _HyoteiAutoFlg is also re-read.
    ''' </summary>
    Private Sub btnPasteAyumi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPasteAyumi.Click

        Call SetJD_SIDO_HYOKA_HYOTEI()

        Dim Yosu As PRJ_Ayumi.clsGakusyuYosu = New PRJ_Ayumi.clsGakusyuYosu
        Yosu.C_DB = ComDB.DBGlobal.G_DB
        Yosu.C_SY = ComDB.DBGlobal.G_SY
        Yosu.C_TC = ComDB.DBGlobal.G_TC
        Yosu.C_TCN = Me.C_TCN
        Yosu.C_CL = Me.C_CL
        Yosu.AyumiPasteExecMode = PRJ_Ayumi.F_AyumiPaste3.起動モード.H1H4より呼び出される画面貼付
        Yosu.JidoId = Me._JidoId
        Yosu.HojoHyokaFlg = Me._HojoHyokaFlg
        Yosu.HyoteiAutoFlg = Me._HyoteiAutoFlg
        If Yosu.ProcPasteAyumiHyoka(Me.GetWindow()) = Windows.Forms.DialogResult.OK Then

            ' （UNDO/REDO) Spreadの入力状態を全クリア
            Me.AllClearUndoRedo()
            ' The flag is re-read before ProcSearch so that later uses of _HyoteiAutoFlg see the
            ' value after the paste.
            Me._HyoteiAutoFlg = Me.GetHyoteiAutoFlg()
            Me.ProcSearch(ComControl.ComMelvoraFormB.画面表示理由.最後に表示した内容, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' F_AyumiHyotei opens modally inside Using, so it is disposed whatever it returns. dr starts
    ''' as Cancel.
    ''' </summary>
    Private Sub btnFncHyotei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFncHyotei.Click

        Call SetJD_SIDO_HYOKA_HYOTEI()

        Dim dr As System.Windows.Forms.DialogResult = Windows.Forms.DialogResult.Cancel
        Using frm As New PRJ_Ayumi.F_AyumiHyotei
            frm.ExecMode = PRJ_Ayumi.F_AyumiHyotei.起動モード.H1H4より呼び出される画面貼付
            frm.C_TCN = Me.C_TCN
            frm.C_CL = Me.C_CL
            dr = frm.ShowDialog(Me.GetWindow())
        End Using

        ' Anything but OK leaves the grids and the undo history as they were.
        If dr <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        ' （UNDO/REDO) Spreadの入力状態を全クリア
        Me.AllClearUndoRedo()

        ' The flag decides whether the grades are recomputed below.
        Me._HyoteiAutoFlg = Me.GetHyoteiAutoFlg()

        '評定自動表示=「1:する」の場合
        If Me._HyoteiAutoFlg = True Then

            '学習集計を実行
            For Each Jido As ComClass.JD_BASE In Me.C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)
                ' Every student of the current class is paired with every subject. For example, 30
                ' students and 9 subjects make up to 270 SetHyoteiAutoValue calls.
                For Each Subject As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.LIST
                    Dim bolUseSubjectFlg As Boolean = True
                    ' For the 担任 teacher type, a subject counts only if CheckSenkaSubject passes
                    ' for the current grade; every other teacher type uses all subjects.
                    If ComShare.GL.clsGlobal.G_TeacherKbn = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.先生区分.担任) Then
                        bolUseSubjectFlg = ComDB.DBGlobal.G_TC.CheckSenkaSubject(ComShare.GL.clsGlobal.G_Nen, Subject.SubjectCd)
                    End If
                    If bolUseSubjectFlg Then Me.C_CL.L_JD_SIDO_HYOKA.SetHyoteiAutoValue(Me.C_TCN, Me.C_CL, Jido.JidoId, ComShare.GL.clsGlobal.G_Gaki, Subject.SubjectCd)
                Next
            Next

            '再描画処理
            Call Me.HyoReSearch(Me.FpSpread1, -1)
            ' Both grids are redrawn with -1 after all automatic grades are written.
            Call Me.HyoReSearch(Me.FpSpread2, -1)
        End If

        '制御をとる
        Me.ControlLock()

    End Sub

    '''-------------------------------------------------------------------------------
    ''' <summary>
    '''     全角入力ボタン押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    '''-------------------------------------------------------------------------------
    Private Sub btnAllInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllInput.Click

        ' The ten-key window is closed first because this form is about to hide.
        If Not (Me._ComTenkey Is Nothing) Then Me._ComTenkey.Close()

        '更新処理
        If ProcExecute() = False Then
            ' If the save fails, the form stays shown and F_AyumiL is not opened.
            Exit Sub
        End If

        Me.FpSpread1.Focus()

        ' The active cells' highlight is reset before hiding, so it does not show when the form
        ' comes back.
        Me.FpSpread1.CustomResetBackColor(Me.FpSpread1.ActiveSheet.ActiveCell)
        Me.FpSpread2.CustomResetBackColor(Me.FpSpread2.ActiveSheet.ActiveCell)

        '画面を非表示
        Me.Hide()

        '呼び出し先のフォームの設定
        Using frm As New PRJ_Ayumi.F_AyumiL
            ' F_AyumiL runs modally while this form is hidden, and may change the global class and
            ' term.
            frm.C_TCN = Me.C_TCN
            frm.C_CL = Me.C_CL
            frm.ExecMode = PRJ_Ayumi.F_AyumiL.起動モード.H1H4より呼び出される画面貼付
            frm.ShowDialog(Me.GetWindow)
        End Using
        Try
            ' The flag stops the handlers above that check _LoadFlag from saving or searching
            ' while the combos follow the globals. Finally clears it even if the search throws.
            Me._LoadFlag = True
            ' The old class is kept to spot a class change made on the other screen.
            Dim before As String = Me.cmbClass.SelectedValue
            Me.cmbClass.SelectedValue = ComShare.GL.clsGlobal.G_ClassId
            Me.cmbGaki.SelectedValue = ComShare.GL.clsGlobal.G_Gaki
            'クラスが変わった場合は再必要
            If Me.cmbClass.SelectedValue <> before Then
                ' Only when the class changed are the student list refilled and the
                ' automatic-grade flag recalculated, as in OnPostClassDataReload.
                Call Me.SetListJido(False)
                '[cmbClassのSelectedChangeに文言の物はないから]
                Dim Yosu As PRJ_Ayumi.clsGakusyuYosu = New PRJ_Ayumi.clsGakusyuYosu
                Yosu.C_DB = ComDB.DBGlobal.G_DB
                Yosu.C_SY = ComDB.DBGlobal.G_SY
                Yosu.C_TC = ComDB.DBGlobal.G_TC
                Yosu.C_TCN = Me.C_TCN
                Yosu.C_CL = Me.C_CL
                Yosu.PasteExecMode = PRJ_Ayumi.F_AyumiPaste1.起動モード.H1H4より呼び出される画面貼付
                Yosu.CalcHyoteiAutoFlg()
            End If
            '再検索
            Me.ProcSearch(ComControl.ComMelvoraFormB.画面表示理由.最後に表示した内容, Nothing)
        Finally
            Me._LoadFlag = False
        End Try
        '画面を表示
        Me.Show()

    End Sub

#End Region

#Region "画面関連イベント"

    '''-------------------------------------------------------------------------------
    ''' <summary>
    '''     閉じるボタンクリック時処理
    ''' </summary>
    ''' <remarks></remarks>
    '''-------------------------------------------------------------------------------
    Protected Overrides Function OnCloseButton() As Boolean

        ''更新処理
        If ProcExecute() = False Then
            ' A failed save keeps the form open by returning False.
            Return False
        End If

        Return True

    End Function

#End Region

#End Region

End Class
