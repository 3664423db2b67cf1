' Edits up to eight observation checkpoints in a three-column grid: a name, a category picked from
' a combo, and a graph colour taken from that category's colour list. OnLoad reads the category,
' colour and fixed checkpoint lists. ResetSpread then puts each checkpoint from C_TCN in the row
' given by its RenNo, and SetDataRow builds each row. The checkpoint object lives in the name
' cell's Tag and its chosen colour in the category cell's Tag, and the category-change handler
' keeps that colour tag in step. OnOkButton checks every non-blank row and copies the grid back
' into the checkpoints. It asks before dropping checkpoints that recorded data uses, then saves
' everything in one transaction.
Imports ComClass
Imports ComDB
Imports ComLib.DB
Imports ComShare
Imports ComTangen
Imports ComTeacher
Imports FarPoint.Win.Spread

Public Class F_KomokuInput
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>
    ''' Category list; SetDataRow turns it into the combo values and labels for every data row.
    ''' </summary>
    Private L_FX_DOTOKU_KEITOU As LIST_FX_DOTOKU_KEITOU = Nothing
    ''' <summary>
    ''' Colour entries per category. PickupColor supplies a row's colour, ClearUseFlg receives a
    ''' colour an existing checkpoint gives up, and GetColorCnt feeds the missing-colour message.
    ''' </summary>
    Private L_FX_DOTOKU_KEITOU_COLOR As LIST_FX_DOTOKU_KEITOU_COLOR = Nothing
    ''' <summary>
    ''' Only its count is read. Stored checkpoints in rows up to that count are shown locked.
    ''' </summary>
    Private L_FX_DOTOKU_CHECKPOINT As LIST_FX_DOTOKU_CHECKPOINT = Nothing

#Region " 定数 "
    Const FIXED_ROWS As Integer = 1
    ''' <summary>
    ''' One title row plus eight input rows. Every row loop starts at 1 so that the title row is
    ''' skipped.
    ''' </summary>
    Const ROW_COUNT As Integer = 9
    Const ROW_Title1 As Integer = 0

    ''' <summary>
    ''' Rows 7 and 8 are paired in the category-change handler. A change in either one rechecks the
    ''' other, and a change in any other row rechecks row 7.
    ''' </summary>
    Const EDIT_ROW1 As Integer = 7
    Const EDIT_ROW2 As Integer = 8

    Const COL_COUNT As Integer = 3
    Const COL_CPNm As Integer = 0
    Const COL_KeitouNm As Integer = 1
    Const COL_KeitouColor As Integer = 2

#End Region

    ''' <summary>
    ''' Must be assigned before the form loads, because ResetSpread reads its checkpoint list and
    ''' OnOkButton writes edited checkpoints back into it.
    ''' </summary>
    Public Property C_TCN As ComTeacher.TCN = Nothing

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)

        ' This connection only reads the three lists. Finally closes it even if a list fails to
        ' load, so the grid is built after it is closed.
        Dim DB As Object = New ComLib.DB.clsDB
        Try
            DB.Connect(GL.Path.P_FixPass)

            L_FX_DOTOKU_KEITOU = New LIST_FX_DOTOKU_KEITOU(DB)
            L_FX_DOTOKU_KEITOU_COLOR = New LIST_FX_DOTOKU_KEITOU_COLOR(DB)
            L_FX_DOTOKU_CHECKPOINT = New LIST_FX_DOTOKU_CHECKPOINT(DB)
        Finally
            DB.DisConnect()
        End Try
        ' Must come after the lists are loaded, since SetDataRow reads all three of them.
        ResetSpread()
    End Sub

    ''' <summary>
    ''' Acts only on changes in the category column, keeping the row's colour tag in step with the
    ''' chosen category. A stored checkpoint keeps its category until OnOkButton compares it with
    ''' the cell.
    ''' </summary>
    Private Sub FpSpread1_CustomCellSelectedIndexChanged(sender As Object, e As EventArgs) Handles FpSpread1.CustomCellSelectedIndexChanged
        Dim intRow As Integer = FpSpread1_Sheet1.ActiveRowIndex
        Dim intTopFR As Integer = 0

        If FpSpread1_Sheet1.ActiveColumnIndex = COL_KeitouNm Then
            Dim checkPoint As TC_DOTOKU_CHECKPOINT = FpSpread1_Sheet1.Cells(intRow, COL_CPNm).Tag
            Dim keitouColor As FX_DOTOKU_KEITOU_COLOR = FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Tag
            ' A row without a stored checkpoint gets a new one on its first category pick. Its
            ' RenNo is the grid row, the same row ResetSpread uses to put it back. OnOkButton
            ' later overwrites the name and category copied here.
            If checkPoint Is Nothing Then
                checkPoint = New TC_DOTOKU_CHECKPOINT
                checkPoint.TeacherId = GL.clsGlobal.G_TeacherId
                checkPoint.Nen = GL.clsGlobal.G_Nen
                checkPoint.RenNo = intRow
                checkPoint.CPNm = FpSpread1_Sheet1.Cells(intRow, COL_CPNm).Value
                checkPoint.KeitouNo = CType(FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Value, Integer)
            Else
                ' For an existing checkpoint, the previous colour goes to ClearUseFlg by KeitouNo
                ' and SortNo before a new colour is picked. A checkpoint created just above skips
                ' this.
                If keitouColor IsNot Nothing Then L_FX_DOTOKU_KEITOU_COLOR.ClearUseFlg(keitouColor.KeitouNo, keitouColor.SortNo)
            End If
            FpSpread1_Sheet1.Cells(intRow, COL_CPNm).Tag = checkPoint

            ' -1 is the blank combo entry that SetDataRow adds first, so the row now has neither a
            ' category nor a colour.
            If FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Value = -1 Then
                FpSpread1_Sheet1.Cells(intRow, COL_KeitouColor).BackColor = Color.Empty
                FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Tag = Nothing
            Else
                ' Only the first entry PickupColor returns is used. An empty list leaves the row
                ' without a colour tag, and OnOkButton then refuses to save.
                Dim lstKeitouColor = L_FX_DOTOKU_KEITOU_COLOR.PickupColor(CType(FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Value, Integer))
                If lstKeitouColor.Count > 0 Then
                    keitouColor = lstKeitouColor(0)
                    FpSpread1_Sheet1.Cells(intRow, COL_KeitouColor).BackColor = Color.FromArgb(keitouColor.R, keitouColor.G, keitouColor.B)
                    FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Tag = keitouColor
                Else
                    FpSpread1_Sheet1.Cells(intRow, COL_KeitouColor).BackColor = Color.Empty
                    FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Tag = Nothing
                End If
            End If

            ' Picks the partner row: row 7 gives 8, row 8 gives 7, and any other row, such as 3,
            ' gives 7.
            If intRow = EDIT_ROW1 Then
                intTopFR = EDIT_ROW2
            Else
                intTopFR = EDIT_ROW1
            End If
            checkPoint = FpSpread1_Sheet1.Cells(intTopFR, COL_CPNm).Tag

            ' The partner is refreshed only if it holds a checkpoint and still lacks a colour tag,
            ' so a row that already has a colour keeps it.
            If checkPoint IsNot Nothing Then
                keitouColor = FpSpread1_Sheet1.Cells(intTopFR, COL_KeitouNm).Tag
                If keitouColor Is Nothing Then
                    If FpSpread1_Sheet1.Cells(intTopFR, COL_KeitouNm).Value = -1 Then
                        FpSpread1_Sheet1.Cells(intTopFR, COL_KeitouColor).BackColor = Color.Empty
                        FpSpread1_Sheet1.Cells(intTopFR, COL_KeitouNm).Tag = Nothing
                    Else
                        Dim lstKeitouColor = L_FX_DOTOKU_KEITOU_COLOR.PickupColor(CType(FpSpread1_Sheet1.Cells(intTopFR, COL_KeitouNm).Value, Integer))
                        If lstKeitouColor.Count > 0 Then
                            keitouColor = lstKeitouColor(0)
                            FpSpread1_Sheet1.Cells(intTopFR, COL_KeitouColor).BackColor = Color.FromArgb(keitouColor.R, keitouColor.G, keitouColor.B)
                            FpSpread1_Sheet1.Cells(intTopFR, COL_KeitouNm).Tag = keitouColor
                        Else
                            FpSpread1_Sheet1.Cells(intTopFR, COL_KeitouColor).BackColor = Color.Empty
                            FpSpread1_Sheet1.Cells(intTopFR, COL_KeitouNm).Tag = Nothing
                        End If
                    End If
                End If

            End If
        End If
    End Sub

    Protected Overrides Function OnOkButton() As Boolean
        Dim result As Boolean = False

        ' Checking pass over rows 1 to 8. The first failure shows a message, focuses that row's
        ' name cell and returns False before anything is changed or saved.
        For ii As Integer = 1 To FpSpread1_Sheet1.RowCount - 1
            Dim intRow As Integer = ii
            Dim checkPoint As TC_DOTOKU_CHECKPOINT = FpSpread1_Sheet1.Cells(intRow, COL_CPNm).Tag
            Dim keitouColor As FX_DOTOKU_KEITOU_COLOR = FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Tag

            ' Rows with an empty name and category -1 are skipped. A row with only one of the two
            ' filled fails one of the next two checks.
            If IsEmptyLine(intRow) Then
                Continue For
            End If

            If String.IsNullOrEmpty(FpSpread1_Sheet1.Cells(intRow, COL_CPNm).Value) Then
                MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.入力必須_フォーマット, "チェックポイント")
                FpSpread1.CustomSetActiveCell(intRow, COL_CPNm, True)
                Call FpSpread1.Focus()
                Return False
            End If
            If FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Value = -1 Then
                MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.入力必須_フォーマット, "系統")
                FpSpread1.CustomSetActiveCell(intRow, COL_CPNm, True)
                Call FpSpread1.Focus()
                Return False
            End If
            ' Each name is compared only with earlier rows, so the later of two equal names is
            ' reported. For example, "A" in rows 2 and 5 stops at row 5. Blank earlier rows cannot
            ' match, because this row's name is not empty.
            For jj As Integer = 1 To intRow - 1
                If FpSpread1_Sheet1.Cells(intRow, COL_CPNm).Value = FpSpread1_Sheet1.Cells(jj, COL_CPNm).Value Then
                    MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.二重入力_フォーマット, "チェックポイント")
                    FpSpread1.CustomSetActiveCell(intRow, COL_CPNm, True)
                    Call FpSpread1.Focus()
                    Return False
                End If
            Next
            ' A category is chosen but there is no colour tag, meaning PickupColor found none. The
            ' message shows the category text and the count from GetColorCnt.
            If keitouColor Is Nothing Then
                Dim keitouNm As String = ""
                Dim ColorCount As Integer = 0
                ColorCount = L_FX_DOTOKU_KEITOU_COLOR.GetColorCnt(FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Value)
                keitouNm = FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Text
                MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.エラー_グラフの色存在しない_フォーマット, keitouNm, ColorCount.ToString)
                FpSpread1.CustomSetActiveCell(intRow, COL_CPNm, True)
                Call FpSpread1.Focus()
                Return False
            End If
        Next

        ' Collects the RenNo of checkpoints that were blanked or whose name or category changed;
        ' these are checked against recorded data before saving.
        Dim DelPointList As New List(Of Integer)
        For ii As Integer = 1 To FpSpread1_Sheet1.RowCount - 1
            Dim intRow As Integer = ii
            Dim CheckPoint As TC_DOTOKU_CHECKPOINT = FpSpread1_Sheet1.Cells(intRow, COL_CPNm).Tag

            ' Rows that never received a checkpoint object are ignored, so blank rows without
            ' stored data are never written.
            If CheckPoint Is Nothing Then
                Continue For
            End If
            ' A blank row that still holds a stored checkpoint is a deletion. It gets DelFlg 1 and
            ' its RenNo joins the list checked for recorded data. A row filled again after a
            ' declined deletion is kept.
            CheckPoint.DelFlg = 0
            If IsEmptyLine(intRow) Then
                CheckPoint.DelFlg = 1
                DelPointList.Add(CheckPoint.RenNo)
            ElseIf CheckPoint.CPNm <> FpSpread1_Sheet1.Cells(intRow, COL_CPNm).Value Or
                   CheckPoint.KeitouNo <> FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Value Then

                ' A changed name or category keeps the checkpoint with DelFlg 0, but its RenNo
                ' still goes through the recorded-data check and possibly SetCheckPointOff.
                DelPointList.Add(CheckPoint.RenNo)
            End If
            ' The copy into the checkpoint and SetData happen before the confirmation below. If
            ' the user declines, these objects keep the edited values until the next OK. A blanked
            ' row stores an empty name and -1.
            CheckPoint.CPNm = FpSpread1_Sheet1.Cells(intRow, COL_CPNm).Value
            CheckPoint.KeitouNo = FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Value
            C_TCN.L_TC_DOTOKU_CHECKPOINT.SetData(CheckPoint)
        Next

        Dim SetFlg = False
        ' The check runs on its own connection. Finally closes it with DisConnect(True), also when
        ' the user answers No and the function returns False.
        If DelPointList.Count > 0 Then
            Try
                DBGlobal.G_DB.Connect()
                If ComClass.LIST_JD_DOTOKU_HOJOBO.CheckCheckPointUsed(DBGlobal.G_DB, DelPointList) Then
                    ' No cancels the whole save. Yes sets SetFlg, so SetCheckPointOff runs on the
                    ' same RenNo list inside the transaction.
                    If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.確認_チェックポイント削除) = Windows.Forms.DialogResult.No Then
                        result = False
                        Return result
                    End If
                    SetFlg = True
                End If
            Catch ex As Exception
                Throw
            Finally
                DBGlobal.G_DB.DisConnect(True)
            End Try
        End If

        ' The checkpoint update and SetCheckPointOff commit or roll back together. Any exception
        ' rolls back and is rethrown, so result becomes True only after Commit.
        Try
            DBGlobal.G_DB.Connect()

            DBGlobal.G_DB.BeginTransaction()

            C_TCN.L_TC_DOTOKU_CHECKPOINT.updateM_DOTOKU_CHECKPOINT(DBGlobal.G_DB)
            If SetFlg Then
                ComClass.LIST_JD_DOTOKU_HOJOBO.SetCheckPointOff(DBGlobal.G_DB, DelPointList)
            End If

            DBGlobal.G_DB.Commit()
            result = True
        Catch ex As Exception
            DBGlobal.G_DB.RollBack()
            Throw
        Finally
            DBGlobal.G_DB.DisConnect(True)
        End Try

        Return result
    End Function

    Private Sub ResetSpread()
        ' Plain focus and border rendering, no split boxes, and cells that stay in edit mode.
        FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        FpSpread1.InterfaceRenderer = Nothing
        FpSpread1.BorderCollapse = CType(0, FarPoint.Win.Spread.BorderCollapse)
        FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        FpSpread1.EditModePermanent = True

        ' Header texts and widths for the title row, which is then styled and locked as a whole.
        FpSpread1_Sheet1.ColumnCount = 3
        FpSpread1_Sheet1.Cells(0, COL_CPNm).Value = "見取りのポイント"
        FpSpread1_Sheet1.Columns(COL_CPNm).Width = 200
        FpSpread1_Sheet1.Cells(0, COL_CPNm).RowSpan = 1
        FpSpread1_Sheet1.Cells(0, COL_KeitouNm).Value = "系統"
        FpSpread1_Sheet1.Columns(COL_KeitouNm).Width = 100
        FpSpread1_Sheet1.Cells(0, COL_CPNm).Locked = True
        FpSpread1_Sheet1.Cells(0, COL_KeitouColor).Value = "グラフ色"
        FpSpread1_Sheet1.Columns(COL_KeitouColor).Width = 100
        FpSpread1_Sheet1.Cells(0, COL_KeitouColor).RowSpan = 1

        FpSpread1_Sheet1.Cells(ROW_Title1, COL_CPNm, ROW_Title1, COL_KeitouColor).Font = New Font("ＭＳ　ゴシック", 9)
        FpSpread1_Sheet1.Cells(ROW_Title1, COL_CPNm, ROW_Title1, COL_KeitouColor).BackColor = Color.Lavender
        FpSpread1_Sheet1.Cells(ROW_Title1, COL_CPNm, ROW_Title1, COL_KeitouColor).HorizontalAlignment = CellHorizontalAlignment.Center
        FpSpread1_Sheet1.Cells(ROW_Title1, COL_CPNm, ROW_Title1, COL_KeitouColor).VerticalAlignment = CellVerticalAlignment.Center
        FpSpread1_Sheet1.Cells(ROW_Title1, COL_CPNm, ROW_Title1, COL_KeitouColor).Locked = True

        FpSpread1_Sheet1.RowCount = ROW_COUNT

        ' Clears the checkpoint tags on the data rows, so any row not matched in the next loop is
        ' built as a new blank row.
        FpSpread1_Sheet1.Cells(1, COL_CPNm, ROW_COUNT - 1, COL_CPNm).Tag = Nothing

        ' RenNo is used directly as the row index, so each stored checkpoint returns to the row it
        ' was created in.
        For Each C_TC_DOTOKU_CHECKPOINT As TC_DOTOKU_CHECKPOINT In C_TCN.L_TC_DOTOKU_CHECKPOINT.LIST
            FpSpread1_Sheet1.Cells(C_TC_DOTOKU_CHECKPOINT.RenNo, COL_CPNm).Tag = C_TC_DOTOKU_CHECKPOINT
        Next

        For ii As Integer = 1 To FpSpread1_Sheet1.RowCount - 1
            Dim intRow As Integer = ii
            SetDataRow(intRow)
        Next
        ' Draws black one-pixel lines around every cell from the title row to the last data row.
        FpSpread1.CustomCellSetLineOnly(ROW_Title1, COL_CPNm, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1, Color.Black, 1, True, True, True, True)
    End Sub

    Private Sub SetDataRow(intRow As Integer)
        Dim keitouColor As FX_DOTOKU_KEITOU_COLOR
        Dim checkPoint As TC_DOTOKU_CHECKPOINT = FpSpread1_Sheet1.Cells(intRow, 0).Tag
        Dim pickupColor As List(Of FX_DOTOKU_KEITOU_COLOR) = Nothing

        ' Parallel lists of combo values and labels. Index 0 is "-1" with an empty label; this is
        ' the blank entry that IsEmptyLine and the checks in OnOkButton test for.
        Dim dictKeitou As New List(Of String)
        Dim dictKeitouNm As New List(Of String)

        dictKeitou.Add("-1")
        dictKeitouNm.Add(String.Empty)

        For Each keitou As FX_DOTOKU_KEITOU In L_FX_DOTOKU_KEITOU.LIST
            dictKeitou.Add(keitou.KeitouNo.ToString)
            dictKeitouNm.Add(keitou.KeitouNm)
        Next

        If checkPoint IsNot Nothing Then
            ' Stored checkpoints in rows up to the fixed list's count have all three cells locked.
            ' For example, with a count of 6, a checkpoint in row 4 is read-only, while one in row
            ' 7 takes the editable branch.
            If intRow <= L_FX_DOTOKU_CHECKPOINT.LIST.Count Then

                FpSpread1.CustomCellSetText(intRow, COL_CPNm, CellHorizontalAlignment.Left, CellVerticalAlignment.Center,
                                         FarPoint.Win.TextOrientation.TextHorizontal, False, True, "ＭＳ ゴシック", 9,
                                         FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, False, True, 15)
                FpSpread1_Sheet1.Cells(intRow, COL_CPNm).Value = checkPoint.CPNm
                FpSpread1_Sheet1.Cells(intRow, COL_CPNm).Locked = True

                FpSpread1.CustomCellSetCombo(intRow, COL_KeitouNm, CellHorizontalAlignment.Left, CellVerticalAlignment.Center,
                                          dictKeitouNm.ToArray, dictKeitou.ToArray, CType(2, CellType.EditorValue),
                                          "ＭＳ ゴシック", 9, FontStyle.Regular, Windows.Forms.ImeMode.Disable, False, True)
                FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Value = checkPoint.KeitouNo
                Dim cellKeitou As ComSpread.CustomComboBoxCellType = FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).CellType
                cellKeitou.ListWidth = 100
                cellKeitou.WordWrap = True
                FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Locked = True

                FpSpread1.CustomCellSetText(intRow, COL_KeitouColor, CellHorizontalAlignment.Left, CellVerticalAlignment.Center,
                                         FarPoint.Win.TextOrientation.TextHorizontal, False, True, "ＭＳ ゴシック", 9,
                                         FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, False, True, 15)

                keitouColor = Nothing
                Dim setColor As Color
                pickupColor = L_FX_DOTOKU_KEITOU_COLOR.PickupColor(checkPoint.KeitouNo)
                ' With no colour available, the cell turns white here (Color.Empty in the editable
                ' branch), the tag is cleared, a message is shown and the name cell is focused.
                ' Loading then goes on with the next row.
                If pickupColor.Count = 0 Then
                    FpSpread1_Sheet1.Cells(intRow, COL_KeitouColor).BackColor = Color.FromArgb(255, 255, 255)
                    FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Tag = Nothing
                    MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.エラー_メッセージ, "チェックポイントのグラフ色")
                    FpSpread1.CustomSetActiveCell(intRow, COL_CPNm, True)
                    FpSpread1.Focus()
                Else
                    keitouColor = pickupColor(0)
                    FpSpread1_Sheet1.Cells(intRow, COL_KeitouColor).BackColor = Color.FromArgb(keitouColor.R, keitouColor.G, keitouColor.B)
                    FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Tag = keitouColor
                End If
                FpSpread1_Sheet1.Cells(intRow, COL_KeitouColor).Locked = True
            Else
                FpSpread1.CustomCellSetText(intRow, COL_CPNm, CellHorizontalAlignment.Left, CellVerticalAlignment.Center,
                                         FarPoint.Win.TextOrientation.TextHorizontal, False, True, "ＭＳ ゴシック", 9,
                                         FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, False, True, 15)
                FpSpread1_Sheet1.Cells(intRow, COL_CPNm).Value = checkPoint.CPNm
                FpSpread1.CustomCellSetCombo(intRow, COL_KeitouNm, CellHorizontalAlignment.Left, CellVerticalAlignment.Center,
                                          dictKeitouNm.ToArray, dictKeitou.ToArray, CType(2, CellType.EditorValue),
                                          "ＭＳ ゴシック", 9, FontStyle.Regular, Windows.Forms.ImeMode.Disable, False, True)

                FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Value = checkPoint.KeitouNo
                Dim cellKeitou As ComSpread.CustomComboBoxCellType = FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).CellType
                cellKeitou.ListWidth = 100
                cellKeitou.WordWrap = True

                FpSpread1.CustomCellSetText(intRow, COL_KeitouColor, CellHorizontalAlignment.Left, CellVerticalAlignment.Center,
                                         FarPoint.Win.TextOrientation.TextHorizontal, False, True, "ＭＳ ゴシック", 9,
                                         FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, False, True, 15)

                keitouColor = Nothing
                Dim setColor As Color
                pickupColor = L_FX_DOTOKU_KEITOU_COLOR.PickupColor(checkPoint.KeitouNo)
                If pickupColor.Count = 0 Then
                    FpSpread1_Sheet1.Cells(intRow, COL_KeitouColor).BackColor = Color.Empty
                    FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Tag = Nothing
                    MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.エラー_メッセージ, "チェックポイントのグラフ色")
                    FpSpread1.CustomSetActiveCell(intRow, COL_CPNm, True)
                    FpSpread1.Focus()
                Else
                    keitouColor = pickupColor(0)
                    FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Tag = keitouColor
                    FpSpread1_Sheet1.Cells(intRow, COL_KeitouColor).BackColor = Color.FromArgb(keitouColor.R, keitouColor.G, keitouColor.B)
                End If
                FpSpread1_Sheet1.Cells(intRow, COL_KeitouColor).Locked = True
            End If
        Else
            FpSpread1.CustomCellSetText(intRow, COL_CPNm, CellHorizontalAlignment.Left, CellVerticalAlignment.Center,
                                     FarPoint.Win.TextOrientation.TextHorizontal, False, True, "ＭＳ ゴシック", 9,
                                     FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, False, True, 15)
            FpSpread1_Sheet1.Cells(intRow, COL_CPNm).Value = String.Empty
            FpSpread1.CustomCellSetCombo(intRow, COL_KeitouNm, CellHorizontalAlignment.Left, CellVerticalAlignment.Center,
                                      dictKeitouNm.ToArray, dictKeitou.ToArray, CType(2, CellType.EditorValue),
                                      "ＭＳ ゴシック", 9, FontStyle.Regular, Windows.Forms.ImeMode.Disable, False, True)

            FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Value = -1
            Dim cellKeitou As ComSpread.CustomComboBoxCellType = FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).CellType
            cellKeitou.ListWidth = 100
            cellKeitou.WordWrap = True

            FpSpread1.CustomCellSetText(intRow, COL_KeitouColor, CellHorizontalAlignment.Left, CellVerticalAlignment.Center,
                                     FarPoint.Win.TextOrientation.TextHorizontal, False, True, "ＭＳ ゴシック", 9,
                                     FontStyle.Regular, Windows.Forms.ImeMode.Hiragana, False, True, 15)
            FpSpread1_Sheet1.Cells(intRow, COL_KeitouColor).BackColor = Color.Empty
            FpSpread1_Sheet1.Cells(intRow, COL_KeitouColor).Locked = True

        End If
    End Sub

    ''' <summary>
    ''' True only when the name is empty and the category is -1. It reads cell values, not tags, so
    ''' a stored checkpoint's row that the user cleared counts as blank and OnOkButton marks it for
    ''' deletion.
    ''' </summary>
    Private Function IsEmptyLine(intRow As Integer) As Boolean
        If String.IsNullOrEmpty(FpSpread1_Sheet1.Cells(intRow, COL_CPNm).Value) AndAlso
           FpSpread1_Sheet1.Cells(intRow, COL_KeitouNm).Value = -1 Then
            Return True
        End If
        Return False
    End Function

End Class
