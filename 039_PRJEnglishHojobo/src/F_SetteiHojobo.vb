' Lets a user edit, for the 外国語活動 subject, the A/B/C score values of the current term and, for the
' selected unit, a grid of rows that pair a 観点 code with an evaluation-item text. ProcSearch loads
' data from C_TCN into the three number boxes and the FarPoint sheet. CheckData copies the grid
' back into the TC_TANGEN_HOJO objects kept in each row's cell Tag, and UpdateHojobo writes
' everything to the database in one transaction. Most actions that leave or reload the view (term
' change, unit change, close, Excel, several dialogs) call UpdateHojobo first and stop if it
' returns False, so edits are validated and stored before data is reloaded. _LoadFlag is raised
' while code sets controls, and the unit combo handler ignores changes made while it is set.
Option Explicit On

Imports ComDB.DBGlobal
Imports ComTeacher
Imports ComClass
Imports ComShare.CS
Imports ComShare.CS.clsCst
Imports ComShare.MS.clsMsg
Imports ComShare.GL.clsGlobal
Imports ComSys
Imports ComTangen
Imports ComControl.ComHimaFormB
Imports System.ComponentModel

Public Class F_SetteiHojobo

    Public Property P_FX_KANTEN_HOJO As LIST_FX_KANTEN_HOJO = Nothing
    ''' <summary>
    ''' The unit whose rows are shown in the grid; Nothing means only the header row exists, and
    ''' CheckData, SpreadClear, InitializeSpread and ProcSearch all branch on it.
    ''' </summary>
    Public Property P_TANGEN As TC_TANGEN = Nothing
    ''' <summary>
    ''' Number of frozen header rows at the top of the sheet; data rows start at this index.
    ''' </summary>
    Private ReadOnly FIXED_ROWS As Integer
    ''' <summary>
    ''' Template name passed to the Excel save dialog.
    ''' </summary>
    Private ReadOnly EXL_TMP_FILE As String
    Private ReadOnly EXL_SAVE_FILE As String     '出力ファイル名

    Sub New()
        MyBase.New()

        FIXED_ROWS = 1
        EXL_TMP_FILE = "補助簿の設定.xlsx"
        ' {0} is filled with G_Nen in ProcExcel, so G_Nen 3 gives 外国語活動補助簿の設定・3年.xlsx.
        EXL_SAVE_FILE = "外国語活動補助簿の設定・{0}年.xlsx"

        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Saves the current term's edits before the term switches and returns the result to the base
    ''' form, which is False when validation fails.
    ''' </summary>
    Protected Overrides Function OnPreGakiChanged() As Boolean
        Return UpdateHojobo()
    End Function

    ''' <summary>
    ''' Units belong to a term, so the combo is refilled for the new G_Gaki and the shown unit is
    ''' dropped.
    ''' </summary>
    Protected Overrides Sub OnPostGakiChanged()
        TangenComboSet()
        P_TANGEN = Nothing
    End Sub

    ''' <summary>
    ''' 単元コンボボックスのSelectedIndexChangedイベントデリゲート関数です。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbTangen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTangen.SelectedIndexChanged

        ' Skips changes made by code, such as restoring the previous selection below.
        If _LoadFlag = True Then Exit Sub

        ' If the previous unit's rows fail validation, the combo is put back on P_TANGEN with
        ' _LoadFlag raised so this handler is not re-entered, and the invalid rows stay on screen
        ' for correction.
        If Not UpdateHojobo() Then
            _LoadFlag = True
            cmbTangen.SelectedItem = P_TANGEN
            _LoadFlag = False
            Exit Sub
        End If

        ' P_TANGEN changes only after the old unit has been saved, because UpdateHojobo and
        ' CheckData use P_TANGEN.TangenCd for the rows being written.
        P_TANGEN = CType(cmbTangen.SelectedItem, TC_TANGEN)
        ProcSearch(画面表示理由.初期表示)
    End Sub

    ''' <summary>
    ''' クリアボタンの処理を行います。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        ' Only the score boxes are captured here, into memory; the grid is reloaded from C_TCN by
        ' ProcSearch at the end.
        SetSaiyo()

        Using dlg As New F_SetteiClear
            ' The dialog is told whether a unit is shown; the 単元 mode below dereferences P_TANGEN.
            If P_TANGEN Is Nothing Then
                dlg.TangenSelected = False
            Else
                dlg.TangenSelected = True
            End If

            If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            Try
                G_DB.Connect()
                G_DB.BeginTransaction()

                ' Unit mode clears only the shown unit in the current term; otherwise the clear
                ' runs once for each term chosen in the dialog, with an empty unit code.
                If dlg.ClearMode = F_SetteiClear.クリアモード.単元 Then
                    C_TCN.L_TC_TANGEN_HOJO.TangenHojoClear(G_Gaki, CInt(教科コード.外国語活動), P_TANGEN.TangenCd)
                Else
                    For Each basegaki As Integer In dlg.Gaki
                        C_TCN.L_TC_TANGEN_HOJO.TangenHojoClear(basegaki, CInt(教科コード.外国語活動), String.Empty)
                    Next
                End If

                ' All clears commit together; any exception rolls back and is rethrown, and the
                ' connection is closed in every case.
                G_DB.Commit()

            Catch ex As Exception
                G_DB.RollBack()
                Throw
            Finally
                G_DB.DisConnect(True)
            End Try

            ProcSearch(画面表示理由.初期表示)
        End Using
    End Sub

    ''' <summary>
    ''' デフォルトボタンの処理を行います。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click

        SetSaiyo()

        Using dlg As New F_EasySettei
            If P_TANGEN Is Nothing Then
                dlg.TangenSelected = False
            Else
                dlg.TangenSelected = True
            End If

            If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            Try
                G_DB.Connect()
                G_DB.BeginTransaction()

                ' Each affected unit has its rows cleared with -1 as the term argument and then
                ' refilled with defaults from G_SY; the other mode repeats this for every unit
                ' FindList returns for the current term.
                If dlg.SetteiMode = F_EasySettei.設定モード.単元 Then
                    C_TCN.L_TC_TANGEN_HOJO.TangenHojoClear(-1, CInt(教科コード.外国語活動), P_TANGEN.TangenCd)
                    C_TCN.L_TC_TANGEN_HOJO.外国語補助簿デフォルト設定(G_SY, P_TANGEN.TangenCd)
                Else
                    For Each tangen As TC_TANGEN In C_TCN.L_TC_TANGEN.FindList(G_Gaki, CInt(教科コード.外国語活動))
                        C_TCN.L_TC_TANGEN_HOJO.TangenHojoClear(-1, CInt(教科コード.外国語活動), tangen.TangenCd)
                        C_TCN.L_TC_TANGEN_HOJO.外国語補助簿デフォルト設定(G_SY, tangen.TangenCd)
                    Next
                End If

                G_DB.Commit()

            Catch ex As Exception
                G_DB.RollBack()
                Throw
            Finally
                G_DB.DisConnect(True)
            End Try

            ProcSearch(画面表示理由.初期表示)

        End Using
    End Sub

    ''' <summary>
    ''' 観点一括設定の処理を行います。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnKyotsu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKyotsu.Click
        ' Saved first because the dialog works on C_TCN and the screen is reloaded from it
        ' afterwards.
        If Not UpdateHojobo() Then
            Exit Sub
        End If

        Using dlg As New F_KyotsuSetteiEnglish
            ' The dialog gets this form's C_TCN, so its changes are what ProcSearch reads.
            dlg.C_TCN = C_TCN

            If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            ProcSearch(画面表示理由.初期表示)
        End Using
    End Sub

    ''' <summary>
    ''' 評価基準ボタンの処理を行います。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnHyoka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHyoka.Click

        Using dlg As New F_Setteiritsu
            ' The form is hidden while the dialog is open; on Cancel it is shown again with
            ' nothing reloaded, and any other result reloads everything.
            If Not UpdateHojobo() Then
                Exit Sub
            End If

            Me.Hide()
            dlg.IsSubDialog = True
            dlg.C_TCN = C_TCN

            If dlg.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Me.Show()
                Exit Sub
            End If

            Try
                G_DB.Connect()
                ' Rebuilds C_TCN from the database after the dialog's changes.
                C_TCN.ProcNew(メニューNO.二次_設定_単元別設定_職員別設定1関連, G_DB, G_SY, G_TC, G_TeacherId, G_Nen, False, True)

                ' Points the C_CL list at the lists just reloaded into C_TCN so both read the same
                ' data.
                C_CL.L_JD_TOKUTEN_HOJO.P_TC_SAIYO = C_TCN.L_TC_SAIYO
                C_CL.L_JD_TOKUTEN_HOJO.P_TC_SAIYOKANTEN = C_TCN.L_TC_SAIYOKANTEN

            Finally
                G_DB.DisConnect(True)
            End Try

            ' The unit list may have changed, so the combo is refilled and the selection cleared
            ' before reloading.
            TangenComboSet()
            P_TANGEN = Nothing
            ProcSearch(画面表示理由.初期表示)

            Me.Show()
        End Using
    End Sub

    ''' <summary>
    ''' 設定の書出＿読込ボタンの処理を行います。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnReadWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadWrite.Click

        If Not UpdateHojobo() Then
            Exit Sub
        End If

        Using dlg As New F_SetteiHozon
            dlg.C_TCN = C_TCN
            dlg.C_CL = C_CL

            If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            ProcSearch(画面表示理由.初期表示)
        End Using
    End Sub

    ''' <summary>
    ''' 全学期一括設定ボタンの処理を行います。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnItirituSettei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItirituSettei.Click

        Using dlg As New F_ItirituSettei
            ' SetSaiyo runs before the dialog opens so it sees the current box values in memory.
            SetSaiyo()

            dlg.C_TCN = C_TCN
            dlg.C_CL = C_CL

            If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            ' After the dialog only the score boxes are refreshed from the current term's
            ' TC_SAIYO, with _LoadFlag raised during the assignments.
            _LoadFlag = True
            Dim saiyo As TC_SAIYO = C_TCN.L_TC_SAIYO.FindData(G_Gaki, CInt(教科コード.外国語活動))

            numA.Enabled = True
            numB.Enabled = True
            numC.Enabled = True

            numA.Value = saiyo.KanA
            numB.Value = saiyo.KanB
            numC.Value = saiyo.KanC

            ' Clearing each box's undo/redo history stops undo from restoring the values from
            ' before the dialog.
            ClearControlUndoRedo(numA)
            ClearControlUndoRedo(numB)
            ClearControlUndoRedo(numC)

            _LoadFlag = False
        End Using
    End Sub

    ''' <summary>
    ''' エクセルボタンの処理を行います。
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnExcelButton()

        ' Saved first so the export reads stored data.
        If Not UpdateHojobo() Then
            Exit Sub
        End If
        ProcExcel()
    End Sub

    Protected Overrides Function OnCloseButton() As Boolean
        ' Closing goes ahead only when the save succeeds.
        Return UpdateHojobo()
    End Function

    ''' <summary>
    ''' 素点の妥当性検証イベントです。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub numA_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles numA.Validating, _
            numB.Validating, _
            numC.Validating

        ' Cancelling the event keeps focus in the box. An empty box or a value above 100 is
        ' refused, so 101 fails and 100 passes.
        Dim num As ComControl.ComNumber = CType(sender, ComControl.ComNumber)
        If String.IsNullOrEmpty(num.Text) Then
            ShowMessage(Me, メッセージID.未入力, "素点")
            e.Cancel = True

        ElseIf num.Value > 100 Then
            ShowMessage(Me, メッセージID.入力レンジ外例文あり, "素点", "100点")
            e.Cancel = True

        End If

    End Sub

#Region " フレームワーク処理 "

    ''' <summary>
    ''' 画面固有のコントロールの初期化処理を行います。
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ModuleInitialize()

        ' The combo is filled and set to P_TANGEN, which may already have been set on the form
        ' before it opened.
        TangenComboSet()
        cmbTangen.SelectedItem = P_TANGEN

        Dim im As FarPoint.Win.Spread.InputMap = FpSpread1.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
        ' Ctrl+X cuts only data and Ctrl+V pastes only values, so the combo and text cell types
        ' set in InitializeSpread are not overwritten by clipboard content.
        im.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.X, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCutDataOnly)
        im.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.V, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardPasteValues)
    End Sub

    ''' <summary>
    ''' 画面に表示されているデータの検索処理を行います
    ''' </summary>
    ''' <param name="Reason">画面表示理由</param>
    ''' <param name="params">理由の付加情報</param>
    ''' <remarks></remarks>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)

        ' An empty TeacherId marks a term with no stored settings.
        Dim saiyo As TC_SAIYO = C_TCN.L_TC_SAIYO.FindData(G_Gaki, CInt(教科コード.外国語活動))
        If saiyo.TeacherId = "" Then

            ' Every term of the school's term system that has no settings gets defaults A=5, B=3,
            ' C=1, full score 100, while existing terms are left alone; the current term is then
            ' read again.
            For Each sc As SY_GAKI In G_SY.L_SY_GAKI.FindList(G_TC.D_TC_INFO.Gakisei)
                Dim tcSaiyo As TC_SAIYO = C_TCN.L_TC_SAIYO.FindData(sc.Gaki, CInt(教科コード.外国語活動))

                If tcSaiyo.TeacherId = "" Then
                    tcSaiyo.TeacherId = G_TeacherId
                    tcSaiyo.Nen = G_Nen
                    tcSaiyo.Gaki = sc.Gaki
                    tcSaiyo.SubjectCd = CInt(教科コード.外国語活動)

                    tcSaiyo.NyuryokuKbn = 0
                    tcSaiyo.KanA = 5
                    tcSaiyo.KanB = 3
                    tcSaiyo.KanC = 1
                    tcSaiyo.Manten = 100

                    C_TCN.L_TC_SAIYO.SetDataHojobo(tcSaiyo, True, True)
                End If
            Next
            saiyo = C_TCN.L_TC_SAIYO.FindData(G_Gaki, CInt(教科コード.外国語活動))
        End If

        ' InitializeSpread sizes the sheet from P_TANGEN before SpreadClear empties its data rows.
        InitializeSpread()
        SpreadClear()
        ' _LoadFlag is raised while the boxes are set from the stored values.
        _LoadFlag = True
        numA.Enabled = True
        numB.Enabled = True
        numC.Enabled = True

        numA.Value = saiyo.KanA
        numB.Value = saiyo.KanB
        numC.Value = saiyo.KanC

        _LoadFlag = False

        ' With no unit shown, only the score boxes are filled.
        If P_TANGEN Is Nothing Then
            Exit Sub
        End If

        ' Rows are filled from the first data row in stored order, and rows with DelFlg 1 are
        ' skipped so the rest close up. Each Tag holds the object so CheckData updates it instead
        ' of adding a new one.
        Dim row As Integer = Me.FIXED_ROWS

        For Each data As TC_TANGEN_HOJO In C_TCN.L_TC_TANGEN_HOJO.FindList(CInt(教科コード.外国語活動), P_TANGEN.TangenCd)
            If data.DelFlg = 1 Then
                Continue For
            End If
            FpSpread1_Sheet1.Cells(row, 0).Tag = data
            FpSpread1_Sheet1.Cells(row, 0).Value = data.KantenCd
            FpSpread1_Sheet1.Cells(row, 1).Value = data.Komoku
            row = row + 1
        Next

        FpSpread1.CustomSetLeftTopCell(True)
    End Sub

    ''' <summary>
    ''' 単元コンボボックスにデータをセットします。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TangenComboSet()

        ' Only units whose kind is 通常 or 外国語活動 are listed, compared as strings against ToID().
        cmbTangen.Items.Clear()
        Dim list As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, G_Gaki, CInt(教科コード.外国語活動))
        For Each data As TC_TANGEN In list
            If data.TangenKbn.ToString = clsCst.単元区分.通常.ToID() OrElse _
               data.TangenKbn.ToString = clsCst.単元区分.外国語活動.ToID() Then
                data.UseMark = False
                cmbTangen.Items.Add(data)
            End If
        Next

    End Sub

    ''' <summary>
    ''' スプレッドシートの初期表示設定を行います。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeSpread()

        ' Reset drops earlier cell types, values and tags, so every call rebuilds the sheet from
        ' scratch.
        FpSpread1_Sheet1.Reset()

        FpSpread1_Sheet1.RowHeaderVisible = False
        FpSpread1_Sheet1.ColumnHeaderVisible = False
        FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)

        If P_TANGEN IsNot Nothing Then
            ' A shown unit gets 30 editable rows under the header; otherwise only the header row
            ' exists.
            FpSpread1_Sheet1.RowCount = FIXED_ROWS + 30
        Else
            FpSpread1_Sheet1.RowCount = FIXED_ROWS
        End If

        FpSpread1_Sheet1.ColumnCount = 2

        FpSpread1_Sheet1.FrozenRowCount = FIXED_ROWS

        FpSpread1_Sheet1.Rows(0).Height = 22
        FpSpread1_Sheet1.Columns(0).Width = 120
        FpSpread1_Sheet1.Columns(1).Width = 420
        FpSpread1_Sheet1.Rows(0).BackColor = Color_ヘッダ

        FpSpread1_Sheet1.Cells(0, 0).Value = "観点"
        FpSpread1_Sheet1.Cells(0, 1).Value = "評価項目"

        FpSpread1.CustomCellSetText(0, 0, 0, 1, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)

        For row As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            FpSpread1_Sheet1.Rows(row).Height = 37
        Next

        ' The combo's first item is blank with value "-1", meaning no 観点; CheckData treats both
        ' "-1" and an empty value as none.
        Dim eList As New List(Of String)
        Dim vList As New List(Of String)

        eList.Add(String.Empty)
        vList.Add("-1")

        For Each k As SY_KANTEN In G_SY.L_SY_KANTEN.FindPKanten(CInt(教科コード.外国語活動))
            ' Only 観点 entries whose PKantenCd and CKantenCd are both nonzero are offered.
            If k.PKantenCd <> 0 AndAlso _
               k.CKantenCd <> 0 Then
                eList.Add(k.KantenNm)
                vList.Add(k.KantenCd.ToString)
            End If
        Next
        ' ItemData makes the cell Value the code string from vList, which CheckData converts with
        ' CInt.
        FpSpread1.CustomCellSetCombo(FIXED_ROWS, 0, FpSpread1_Sheet1.RowCount - 1, 0, _
                                     FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, eList.ToArray, vList.ToArray, _
                                     FarPoint.Win.Spread.CellType.EditorValue.ItemData, "ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, False, True)

        ' The item column uses Hiragana IME and top alignment for wrapped text, while the 観点
        ' column has IME disabled.
        FpSpread1.CustomCellSetText(FIXED_ROWS, 1, FpSpread1_Sheet1.RowCount - 1, 1, _
                                    FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Top, _
                                    FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25F, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Hiragana, False, True)

        FpSpread1.CustomCellSetFocusPosition(FIXED_ROWS, 1, FpSpread1_Sheet1.RowCount - 1, 1, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.End)

        For row As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1
            FpSpread1_Sheet1.Cells(row, 1).CellPadding.Top = 1
        Next

        FpSpread1.CustomCellSetLineOnly(0, 0, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, True, True, True, True)

    End Sub

    ''' <summary>
    ''' スプレッドシートの中身をクリアします。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SpreadClear()

        ' With no unit there are no data rows to clear.
        If P_TANGEN Is Nothing Then
            Exit Sub
        End If

        FpSpread1_Sheet1.Cells(FIXED_ROWS, 0, FpSpread1_Sheet1.RowCount - 1, 1).Value = String.Empty
        ' Clearing the Tags stops a row from updating an object loaded for another unit.
        FpSpread1_Sheet1.Cells(FIXED_ROWS, 0, FpSpread1_Sheet1.RowCount - 1, 0).Tag = Nothing
        FpSpread1_Sheet1.Cells(FIXED_ROWS, 0, FpSpread1_Sheet1.RowCount - 1, 1).Locked = False
        FpSpread1_Sheet1.Cells(FIXED_ROWS, 0, FpSpread1_Sheet1.RowCount - 1, 1).TabStop = True

    End Sub

    ''' <summary>
    ''' 入力された素点設定をメモリに設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetSaiyo()

        ' Values go into the TC_SAIYO that FindData returns for the current term; nothing reaches
        ' the database here. The full score is fixed at 100 and the weight at 0.
        Dim saiyo As TC_SAIYO = C_TCN.L_TC_SAIYO.FindData(G_Gaki, CInt(教科コード.外国語活動))

        saiyo.NyuryokuKbn = 0
        saiyo.KanA = CInt(numA.Value)
        saiyo.KanB = CInt(numB.Value)
        saiyo.KanC = CInt(numC.Value)
        saiyo.Manten = 100
        saiyo.Omomi = 0

    End Sub

#End Region

#Region " 更新処理 "

    ''' <summary>
    ''' この画面で処理を行った結果、発生したデータの更新処理を行います。
    ''' </summary>
    ''' <returns>更新状態フラグ(True=成功,False=失敗)</returns>
    ''' <remarks></remarks>
    Private Function UpdateHojobo() As Boolean

        ' A validation failure returns False without touching the database; an exception during
        ' the update is rolled back and rethrown rather than returned as False.
        If Not CheckData() Then
            Return False
        End If

        ' Box values must be in memory before updateM_SAIYO runs.
        SetSaiyo()

        Dim ret As Boolean = False

        Try
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()

                C_TCN.L_TC_SAIYO.updateM_SAIYO()
                C_TCN.L_TC_SAIYOKANTEN.updateM_SAIYO_KANTEN()

                G_TC.L_TC_FNC.updateM_SENSEI_FNC()
                ' Unit rows are written only when a unit is shown, because CheckData prepares them
                ' only then.
                If P_TANGEN IsNot Nothing Then
                    C_TCN.L_TC_TANGEN_HOJO.updateM_TANGEN_HOJO()
                End If

                G_DB.Commit()

                ' After commit, and while the connection is still open, C_CL's list is rebuilt
                ' from the database.
                C_CL.L_JD_TOKUTEN_HOJO = New LIST_JD_TOKUTEN_HOJO(G_DB, C_CL, G_ClassId)

                ret = True

            Catch ex As Exception
                G_DB.RollBack()
                Throw

            End Try
        Finally
            G_DB.DisConnect(True)
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' データチェック処理
    ''' </summary>
    ''' <returns>OK:True NG:False</returns>
    ''' <remarks></remarks>
    Private Function CheckData() As Boolean

        ' Score order is checked first. With no unit shown there are no rows to check.
        If Not CheckSoten() Then
            Return False
        End If

        If P_TANGEN Is Nothing Then
            Return True
        End If

        ' Sort numbers rows in grid order and goes up once for each row that reaches the end of
        ' the loop, including rows being marked deleted.
        Dim sort As Integer = 1

        For row As Integer = FIXED_ROWS To FpSpread1_Sheet1.RowCount - 1

            Dim tangenHojo As TC_TANGEN_HOJO = DirectCast(FpSpread1_Sheet1.Cells(row, 0).Tag, TC_TANGEN_HOJO)

            ' No 観点 chosen: text without a 観点 is an error, and a blank row with no stored object
            ' is skipped without taking a sort number.
            If String.IsNullOrEmpty(CStr(FpSpread1_Sheet1.Cells(row, 0).Value)) OrElse _
               FpSpread1_Sheet1.Cells(row, 0).Value = "-1" Then

                If Not String.IsNullOrEmpty(CStr(FpSpread1_Sheet1.Cells(row, 1).Value)) Then
                    ShowMessage(Me, メッセージID.選択必要, "観点")
                    FpSpread1.CustomSetActiveCell(row, 0, True)
                    Return False
                End If

                If tangenHojo Is Nothing Then
                    Continue For
                End If

            Else
                ' A chosen 観点 requires item text.
                If String.IsNullOrEmpty(CStr(FpSpread1_Sheet1.Cells(row, 1).Value)) Then
                    ShowMessage(Me, メッセージID.入力必要, "評価項目")
                    FpSpread1.CustomSetActiveCell(row, 1, True)
                    Return False
                End If

            End If

            ' A filled row with no stored object becomes a new TC_TANGEN_HOJO for this unit; its
            ' RenNo comes from GetMaxRenNo before SetData adds it, and the Tag keeps it so the
            ' next save updates it.
            If tangenHojo Is Nothing Then
                tangenHojo = New TC_TANGEN_HOJO()
                tangenHojo.TeacherId = G_TeacherId
                tangenHojo.Nen = G_Nen
                tangenHojo.SubjectCd = CInt(教科コード.外国語活動)
                tangenHojo.TangenCd = P_TANGEN.TangenCd

                tangenHojo.KantenCd = CInt(FpSpread1_Sheet1.Cells(row, 0).Value)
                tangenHojo.RenNo = C_TCN.L_TC_TANGEN_HOJO.GetMaxRenNo(CInt(教科コード.外国語活動), P_TANGEN.TangenCd)
                C_TCN.L_TC_TANGEN_HOJO.SetData(tangenHojo)
                FpSpread1_Sheet1.Cells(row, 0).Tag = tangenHojo
            End If

            ' A stored row whose 観点 was cleared gets -1 here.
            If String.IsNullOrEmpty(CStr(FpSpread1_Sheet1.Cells(row, 0).Value)) Then
                tangenHojo.KantenCd = -1
            Else
                tangenHojo.KantenCd = CInt(FpSpread1_Sheet1.Cells(row, 0).Value)
            End If

            tangenHojo.Komoku = CStr(FpSpread1_Sheet1.Cells(row, 1).Value)
            tangenHojo.Sort = sort

            ' Only a stored row that was fully blanked gets DelFlg 1, since a -1 row with text was
            ' already refused. For example, with row 1 filled, row 2 blank and new, and row 3
            ' stored but now blank, row 1 gets sort 1, row 2 is skipped, and row 3 gets sort 2
            ' with DelFlg 1.
            If tangenHojo.KantenCd = -1 AndAlso String.IsNullOrEmpty(tangenHojo.Komoku) Then
                tangenHojo.DelFlg = 1
            Else
                tangenHojo.DelFlg = 0
            End If

            sort += 1
        Next

        Return True
    End Function

    ''' <summary>
    '''　素点の組み合わせをチェックする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 素点Ａの値は、素点Ｂの値より高くする
    ''' 素点Ｂの値は、Ｃより高くする
    ''' </remarks>
    Private Function CheckSoten() As Boolean
        ' The values must strictly decrease: A=5, B=5 fails the first check with focus on A, A=5,
        ' B=3, C=3 fails the second, and the defaults 5, 3, 1 pass.
        If numA.Value <= numB.Value Then
            ShowMessage(Me, メッセージID.入力値の大小比較, "Ａの素点", "Ｂの素点")
            numA.Focus()
            Return False
        End If

        If numB.Value <= numC.Value Then
            ShowMessage(Me, メッセージID.入力値の大小比較, "Ｂの素点", "Ｃの素点")
            numB.Focus()
            Return False
        End If

        Return True
    End Function

#End Region

#Region " Exel処理 "

    ''' <summary>
    ''' エクセル出力処理を行います。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcExcel()

        ' With no rows stored for the subject, nothing is exported and no message is shown.
        If C_TCN.L_TC_TANGEN_HOJO.FindList(CInt(教科コード.外国語活動)).Count = 0 Then
            Exit Sub
        End If

        Dim FileName As String = ComShare.clsUtil.ExcelSaveFileDialog(Me, EXL_TMP_FILE, String.Format(EXL_SAVE_FILE, G_Nen.ToString))

        ' An empty name means the save dialog was cancelled.
        If String.IsNullOrEmpty(FileName) Then
            Exit Sub
        End If

        With XlsCreator1
            .OpenBook(FileName, String.Empty)

            Dim tangenHojoList As List(Of TC_TANGEN_HOJO) = C_TCN.L_TC_TANGEN_HOJO.FindList(CInt(教科コード.外国語活動))
            If tangenHojoList.Count > 0 Then

                ' Sheet 0 is the template; a copy named 外国語活動 is added at the end and filled.
                .CopySheet(0, .SheetCount, "外国語活動")
                .SheetNo = .SheetCount - 1

                '行位置の初期化
                Dim row As Integer = 5

                ' The title goes only into the first unit block written.
                Dim suppressHeader As Boolean = True

                ' Terms and units are visited in the order the lists return them; units with no
                ' stored rows get no block.
                For Each sc As SY_GAKI In G_SY.L_SY_GAKI.FindList(G_TC.D_TC_INFO.Gakisei)
                    Dim tangenList As List(Of TC_TANGEN) = C_TCN.L_TC_TANGEN.PickupTangen(C_TCN, sc.Gaki, CInt(教科コード.外国語活動))

                    If tangenList.Count = 0 Then
                        Continue For
                    End If

                    For Each singen As TC_TANGEN In tangenList
                        Dim tangenHojo As List(Of TC_TANGEN_HOJO) = C_TCN.L_TC_TANGEN_HOJO.FindList(CInt(教科コード.外国語活動), singen.TangenCd)
                        If tangenHojo.Count = 0 Then
                            Continue For
                        End If

                        '行を挿入する
                        .RowCopy(0, row - 1)
                        ' Template rows 0 to 2 form a unit header block, and row 3 is the detail
                        ' row copied for each record.
                        .RowCopy(1, row)
                        .RowCopy(2, row + 1)

                        If suppressHeader Then
                            .Cell(ComShare.clsUtil.ExlR1C1ToA1(row, 2)).Value = "外国語活動補助簿の設定　" & G_Nen.ToString & "年"
                            suppressHeader = False
                        End If

                        row = row + 1
                        ' The leading apostrophe makes Excel keep the unit and term name as text.
                        .Cell(ComShare.clsUtil.ExlR1C1ToA1(row, 2)).Value = "'" & singen.TangenNm & "【" & sc.NmGaki & "】"

                        ' The unit name takes the row after the title line, and details start two
                        ' rows further on. For example, with row 5 at the start of a block, the
                        ' name is written at 6 and details begin at 8, so two details leave row at
                        ' 10 for the next block.
                        row = row + 2

                        For Each tangen As TC_TANGEN_HOJO In tangenHojo
                            ' Records flagged as deleted are not exported.
                            If tangen.DelFlg = 1 Then
                                Continue For
                            End If

                            '行を挿入する
                            .RowCopy(3, row - 1)

                            '明細内容を設定
                            Dim kanten As SY_KANTEN = G_SY.L_SY_KANTEN.FindData(CInt(教科コード.外国語活動), tangen.KantenCd)
                            ' The 観点 name is looked up in G_SY by code for column 2, and the item
                            ' text goes in column 3.
                            .Cell(ComShare.clsUtil.ExlR1C1ToA1(row, 2)).Value = kanten.KantenNm
                            .Cell(ComShare.clsUtil.ExlR1C1ToA1(row, 3)).Value = tangen.Komoku

                            row = row + 1

                        Next
                    Next
                Next

                ' The four template rows at the top of the new sheet are removed once all blocks
                ' are written.
                .RowDelete(0, 4)

            End If

            ' The template sheet is deleted so only the filled sheet is saved.
            .DeleteSheet(0, 1)

            XlsCreator1.CloseBook(True)

        End With

        ShowMessage(Me, メッセージID.エクセル出力完了)

    End Sub

#End Region

End Class
