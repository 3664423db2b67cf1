' Lets the user move the unit records loaded for G_Nen and G_SubjectCd between terms and a hold
' list, and then saves the result. Form_Shown splits the records into FpSpread1 (nonzero term) and
' FpSpread2 (term 0). Each record is stored in the Tag of its row's first cell, and every handler
' reads and writes those tags. ShowTangen only redraws a row's text from its tag. The hold,
' revive, up and down buttons move tags between rows or change a record's term, with each term
' capped at 40 units. OnOkButton renumbers Sort from the on-screen order and calls
' UpdateTC_TANTEN_MINI to write the list in one transaction.
Imports FarPoint.Win.Spread
Imports ComSpread
Imports ComTeacher
Imports ComDB.DBGlobal
Imports ComSys
Imports ComShare.MS.clsMsg
Imports ComShare.CS
Imports ComShare.GL.clsGlobal

Public Class F_Kokusan_Horyu
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>教師DBアクセスクラス</summary>
    Public Property C_TCN As TCN = Nothing
    ''' <summary>種類コード</summary>
    Public Property SyuruiCd As Integer = -1

#Region "定数定義 ------------------------------------------------------------------------------------"

    '==============================================================================================
    'スプレッドの列定数

    '--定数
    Private Const SPR_ROW_HEIGHT As Integer = 18
    '--列
    Private Const SPR_COL_GAKKI As Integer = 0
    Private Const SPR_COL_TANGENNM As Integer = 1
    Private Const SPR_COL_KANTEN1 As Integer = 2
    Private Const SPR_COL_HAITEN1 As Integer = 3
    Private Const SPR_COL_KANTEN2 As Integer = 4
    Private Const SPR_COL_HAITEN2 As Integer = 5
    Private Const SPR_COL_KANTEN3 As Integer = 6
    Private Const SPR_COL_HAITEN3 As Integer = 7
    Private Const SPR_COL_GENGO As Integer = 8
    Private Const SPR_COLTAG_GAKKI As Integer = 0
    Private Const SPR_COLTAG_TANGENCD As Integer = 1

    '==============================================================================================
    Private Const I_GAKKI As Integer = 0
    Private Const I_TANGENCD As Integer = 1
    Private Const I_TANGENNM As Integer = 2
    Private Const I_KANTEN1 As Integer = 3
    Private Const I_HAITEN1 As Integer = 4
    Private Const I_KANTEN2 As Integer = 5
    Private Const I_HAITEN2 As Integer = 6
    Private Const I_KANTEN3 As Integer = 7
    Private Const I_HAITEN3 As Integer = 8
    Private Const I_GAKKICD As Integer = 9
    Private Const I_GENGO As Integer = 10
    '==============================================================================================
    Private Const M_ERR_MSG As String = "学期内で登録できる単元の最大は４０です。"

#End Region

#Region "初期処理"

    ''' <summary>
    ''' Pressing Enter sends a Tab keystroke, so focus moves to the next control.
    ''' </summary>
    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{tab}")
        End If
    End Sub

    Private Sub Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.lblTangen.BackColor = clsCst.Color_ヘッダ
        Me.lblGaki.BackColor = clsCst.Color_ヘッダ

        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        Me.FpSpread1.InterfaceRenderer = Nothing
        Me.FpSpread2.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        Me.FpSpread2.InterfaceRenderer = Nothing

    FpSpread1_Sheet1.Columns(SPR_COL_TANGENNM).Width = 299

    '-----------------------------------
    Me.cmbGakki.Items.Clear()
    ' A term is offered only if it has a TC_SAIYO_MINI record for the subject, meaning FindData
    ' returns Gaki other than -1. Term 3 is left out when SyuruiCd is 2.
    For Each Gaki As SY_GAKI _
            In G_SY.L_SY_GAKI.FindList(G_TC.D_TC_INFO.Gakisei)
      Dim SaiyoRec As TC_SAIYO_MINI
      SaiyoRec = C_TCN.L_TC_SAIYO_MINI.FindData(Gaki.Gaki, 1, G_SubjectCd)
      If SaiyoRec.Gaki <> -1 Then
        If Gaki.Gaki = 3 AndAlso SyuruiCd = 2 Then
          Continue For
        End If
        Me.cmbGakki.Items.Add(Gaki)
        If Gaki.Gaki = G_Gaki Then
          Me.cmbGakki.SelectedItem = Gaki
        End If
      End If
      ' This check runs on every pass, so the first added term is selected at once and stays
      ' selected unless a later term equals G_Gaki. The combo's term is where revived units are
      ' placed.
      If Me.cmbGakki.SelectedItem Is Nothing AndAlso Me.cmbGakki.Items.Count > 0 Then
        Me.cmbGakki.SelectedIndex = 0
      End If
    Next

    Dim TangenList As List(Of TC_TANGEN_MINI)
    TangenList = G_TC.L_TC_TANGEN_MINI.FindList(G_Nen, -1, 1, G_SubjectCd)

    ' The list is read twice. The first pass counts rows per sheet so each RowCount can be set
    ' before the second pass stores each record as a Tag, keeping the list's order. Records with
    ' Gaki 0 go to FpSpread2 and all others go to FpSpread1.
    Dim intRow As Integer = 0
    Dim i2Row As Integer = 0
    For Each TangenRec As TC_TANGEN_MINI In TangenList
      If CInt(TangenRec.Gaki) <> 0 Then
        intRow += 1
      Else
        i2Row += 1
      End If
    Next
    FpSpread1_Sheet1.RowCount = intRow
    FpSpread2_Sheet1.RowCount = i2Row

    Dim intWk As Integer = 0
    Dim i2Wk As Integer = 0
    For Each TangenRec As TC_TANGEN_MINI In TangenList
      If CInt(TangenRec.Gaki) <> 0 Then
        FpSpread1_Sheet1.Cells(intWk, SPR_COL_GAKKI).Tag = TangenRec
        intWk += 1
      Else
        FpSpread2_Sheet1.Cells(i2Wk, SPR_COL_GAKKI).Tag = TangenRec
        i2Wk += 1
      End If
    Next
    ShowTangen(FpSpread1_Sheet1)
    ShowTangen(FpSpread2_Sheet1)
    ' A one-cell selection on row 0 is added only when the sheet has rows. The buttons act on the
    ' first selection and exit when there is none.
    If intRow > 0 Then
      FpSpread1_Sheet1.AddSelection(0, 0, 1, 1)
    End If
    If i2Row > 0 Then
      FpSpread2_Sheet1.AddSelection(0, 0, 1, 1)
    End If

    FpSpread1.Focus()
  End Sub

#End Region

#Region "スプレッドアクション"
  ''' <summary>
  ''' The custom key action on FpSpread1 only moves focus to the OK button.
  ''' </summary>
  Private Sub FpSpread1_CustomKeyAction(sender As Object, e As ComSpread.CustomKeyActionEventArgs) Handles FpSpread1.CustomKeyAction
    btnOK.Focus()
  End Sub
#End Region

#Region "ボタン 登録"

#Region "ボタン 閉じる"

  ''' <summary>
  ''' Sort is rebuilt from the on-screen order. In FpSpread1 it restarts at 1 whenever a row's term
  ''' differs from the previous row's, so rows with terms 1,1,2,2,2 get Sort 1,2,1,2,3. This relies
  ''' on each term's rows staying together. Held rows get Sort 1..n and term 0 before saving.
  ''' </summary>
  Protected Overrides Function OnOkButton() As Boolean
    '--並び順書き換え
    Dim intGakki As Integer
    Dim intSort As Integer = 1
    intGakki = -1

    Dim intRow As Integer
    Dim wkTangen As TC_TANGEN_MINI
    For intRow = 0 To FpSpread1_Sheet1.RowCount - 1
      wkTangen = FpSpread1_Sheet1.Cells(intRow, SPR_COL_GAKKI).Tag
      If wkTangen.Gaki <> intGakki Then
        intSort = 1
        intGakki = wkTangen.Gaki
      End If
      wkTangen.Sort = intSort
      intSort += 1
    Next
    For intRow = 0 To FpSpread2_Sheet1.RowCount - 1
      wkTangen = FpSpread2_Sheet1.Cells(intRow, SPR_COL_GAKKI).Tag
      wkTangen.Sort = intRow + 1
      wkTangen.Gaki = 0
    Next

    Return UpdateTC_TANTEN_MINI()
  End Function

  ''' <summary>
  ''' Calls Reset on the shared unit list and closes without saving. Term and order changes are
  ''' written only through OnOkButton.
  ''' </summary>
  Protected Overrides Function OnCloseButton() As Boolean

    G_TC.L_TC_TANGEN_MINI.Reset()
    Return True
  End Function

#End Region

#Region "ボタン 保留"
  ''' <summary>
  ''' Moves the selected FpSpread1 row to the end of FpSpread2. The record's Gaki is not changed
  ''' here; OnOkButton sets it to 0 for every held row. The tag is read before RemoveRows because
  ''' removing a row shifts the rows below it up.
  ''' </summary>
  Private Sub btnReserve_Click(sender As Object, e As EventArgs) Handles btnReserve.Click
    Dim drCells As Model.CellRange() = FpSpread1_Sheet1.GetSelections
    If drCells.Length = 0 Then
      Exit Sub
    End If
    Dim intRow As Integer = 0
    Dim i2Row As Integer
    intRow = drCells(0).Row
    i2Row = FpSpread2_Sheet1.RowCount
    FpSpread2_Sheet1.RowCount += 1
    Dim wkTangen As TC_TANGEN_MINI = FpSpread1_Sheet1.Cells(intRow, SPR_COL_GAKKI).Tag
    FpSpread2_Sheet1.Cells(i2Row, SPR_COL_GAKKI).Tag = wkTangen
    FpSpread1_Sheet1.RemoveRows(intRow, 1)
    ShowTangen(FpSpread2_Sheet1, i2Row)
    FpSpread2_Sheet1.ClearSelection()
    FpSpread2_Sheet1.ActiveRowIndex = i2Row
    FpSpread2_Sheet1.ActiveColumnIndex = SPR_COL_GAKKI
    FpSpread2_Sheet1.AddSelection(i2Row, SPR_COL_GAKKI, 1, 1)
    FpSpread2.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
  End Sub


#End Region

#Region "ボタン 復活"
  Private Sub btnRevival_Click(sender As Object, e As EventArgs) Handles btnRevival.Click

    Dim drCells As Model.CellRange() = FpSpread2_Sheet1.GetSelections
    If drCells.Length = 0 Then
      Exit Sub
    End If
    ' The revived unit goes into the term currently chosen in cmbGakki.
    Dim SelGaki As SY_GAKI = Me.cmbGakki.SelectedItem
    Dim intRows As Integer = 0
    Dim intRow As Integer
    Dim wkTangen As TC_TANGEN_MINI
    For intRow = 0 To FpSpread1_Sheet1.RowCount - 1
      wkTangen = FpSpread1_Sheet1.Cells(intRow, SPR_COL_GAKKI).Tag
      If wkTangen.Gaki = SelGaki.Gaki Then
        intRows += 1
      End If
    Next
    ' A target term that already holds 40 units rejects the revive with the 40-unit message.
    If intRows = 40 Then
      ShowMessage(Me, メッセージID.単元は40まで)
      Exit Sub
    End If
    ' Inserts at the first row whose term is later than the target, so the unit becomes the last
    ' of its term. For example, with terms 1,1,2,3 and target 2, it goes in at row 3. With no
    ' later term it is appended.
    intRow = -1
    For intRows = 0 To FpSpread1_Sheet1.RowCount - 1
      wkTangen = FpSpread1_Sheet1.Cells(intRows, SPR_COL_GAKKI).Tag
      If wkTangen.Gaki > SelGaki.Gaki Then
        intRow = intRows
        Exit For
      End If
    Next
    If intRow = -1 Then
      FpSpread1_Sheet1.RowCount += 1
      intRow = FpSpread1_Sheet1.RowCount - 1
    Else
      FpSpread1_Sheet1.Rows.Add(intRow, 1)
    End If
    wkTangen = FpSpread2_Sheet1.Cells(drCells(0).Row, SPR_COL_GAKKI).Tag
    wkTangen.Gaki = SelGaki.Gaki
    FpSpread1_Sheet1.Cells(intRow, SPR_COL_GAKKI).Tag = wkTangen
    ShowTangen(FpSpread1_Sheet1, intRow)
    FpSpread1_Sheet1.ClearSelection()
    FpSpread1_Sheet1.ActiveRowIndex = intRow
    FpSpread1_Sheet1.ActiveColumnIndex = SPR_COL_GAKKI
    FpSpread1_Sheet1.AddSelection(intRow, SPR_COL_GAKKI, 1, 1)
    FpSpread1.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
    ' The held row is removed last. Selection moves to the row that slid into its place, or to the
    ' new last row if the last row was removed. Nothing is selected when FpSpread2 becomes empty.
    FpSpread2_Sheet1.RemoveRows(drCells(0).Row, 1)
    If FpSpread2_Sheet1.RowCount > 0 Then
      If drCells(0).Row < FpSpread2_Sheet1.RowCount Then
        FpSpread2_Sheet1.AddSelection(drCells(0).Row, SPR_COL_GAKKI, 1, 1)
      Else
        FpSpread2_Sheet1.AddSelection(FpSpread2_Sheet1.RowCount - 1, SPR_COL_GAKKI, 1, 1)
      End If

    End If
  End Sub
#End Region

#Region "ボタン 上"
  ''' <summary>
  ''' Across a term boundary the row does not move: the unit takes the term of the row above and
  ''' becomes that term's last unit, provided that term has fewer than 40. Within a term, the two
  ''' tags are swapped and the selection follows the unit. For example, with rows T1:A, T1:B, T2:C
  ''' and C selected, one press puts C in T1 at row 2, and a second press swaps it above B.
  ''' </summary>
  Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
    Dim drCells As Model.CellRange() = FpSpread1_Sheet1.GetSelections
    If drCells.Length = 0 Then
      Exit Sub
    End If

    ' Row 0 has no row above it, so there is nothing to do.
    If drCells(0).Row <= 0 Then
      Exit Sub
    End If

    Dim intRowOut As Integer
    Dim intRowIn As Integer
    intRowOut = drCells(0).Row
    intRowIn = drCells(0).Row - 1
    Dim wkTangenOut As TC_TANGEN_MINI = FpSpread1_Sheet1.Cells(intRowOut, SPR_COL_GAKKI).Tag
    Dim wkTangenIn As TC_TANGEN_MINI = FpSpread1_Sheet1.Cells(intRowIn, SPR_COL_GAKKI).Tag
    Dim intCell As Integer
    If wkTangenOut.Gaki <> wkTangenIn.Gaki Then
      '異なる学期の場合は、同じ学期に含める
      Dim intCount As Integer = 0
      For intRow As Integer = 0 To FpSpread1_Sheet1.RowCount - 1
        Dim wkTangen As TC_TANGEN_MINI = FpSpread1_Sheet1.Cells(intRow, SPR_COL_GAKKI).Tag
        If wkTangen.Gaki = wkTangenIn.Gaki Then
          intCount += 1
        End If
      Next
      If intCount = 40 Then
        ShowMessage(Me, メッセージID.単元は40まで)
        Exit Sub
      End If
      wkTangenOut.Gaki = wkTangenIn.Gaki
      intCell = intRowOut
    Else
      '同じ学期の場合は行の入れ替え
      FpSpread1_Sheet1.Cells(intRowOut, SPR_COL_GAKKI).Tag = wkTangenIn
      FpSpread1_Sheet1.Cells(intRowIn, SPR_COL_GAKKI).Tag = wkTangenOut
      intCell = intRowIn
    End If
    ' Both rows are redrawn because either tag or term may have changed.
    ShowTangen(FpSpread1_Sheet1, intRowOut)
    ShowTangen(FpSpread1_Sheet1, intRowIn)

    FpSpread1_Sheet1.SetActiveCell(intCell, SPR_COL_GAKKI)
    FpSpread1_Sheet1.ClearSelection()
    FpSpread1_Sheet1.AddSelection(intCell, SPR_COL_GAKKI, 1, 1)
    FpSpread1.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
  End Sub

#End Region

#Region "ボタン 下"
  ''' <summary>
  ''' Mirrors btnUp_Click. Across a boundary the unit joins the term below as its first unit; within
  ''' a term it swaps with the next row.
  ''' </summary>
  Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
    Dim drCells As Model.CellRange() = FpSpread1_Sheet1.GetSelections
    If drCells.Length = 0 Then
      Exit Sub
    End If

    ' The last row has no row below it, so there is nothing to do.
    If drCells(0).Row >= FpSpread1_Sheet1.RowCount - 1 Then
      Exit Sub
    End If

    Dim intRowOut As Integer
    Dim intRowIn As Integer
    intRowOut = drCells(0).Row
    intRowIn = drCells(0).Row + 1
    Dim wkTangenOut As TC_TANGEN_MINI = FpSpread1_Sheet1.Cells(intRowOut, SPR_COL_GAKKI).Tag
    Dim wkTangenIn As TC_TANGEN_MINI = FpSpread1_Sheet1.Cells(intRowIn, SPR_COL_GAKKI).Tag

    Dim intCell As Integer
    If wkTangenOut.Gaki <> wkTangenIn.Gaki Then
      '異なる学期の場合は、同じ学期に含める
      Dim intCount As Integer = 0
      For intRow As Integer = 0 To FpSpread1_Sheet1.RowCount - 1
        Dim wkTangen As TC_TANGEN_MINI = FpSpread1_Sheet1.Cells(intRow, SPR_COL_GAKKI).Tag
        If wkTangen.Gaki = wkTangenIn.Gaki Then
          intCount += 1
        End If
      Next
      If intCount = 40 Then
        ShowMessage(Me, メッセージID.単元は40まで)
        Exit Sub
      End If
      wkTangenOut.Gaki = wkTangenIn.Gaki
      intCell = intRowOut
    Else
      '同じ学期の場合は行の入れ替え
      FpSpread1_Sheet1.Cells(intRowOut, SPR_COL_GAKKI).Tag = wkTangenIn
      FpSpread1_Sheet1.Cells(intRowIn, SPR_COL_GAKKI).Tag = wkTangenOut
      intCell = intRowIn
    End If
    ShowTangen(FpSpread1_Sheet1, intRowOut)
    ShowTangen(FpSpread1_Sheet1, intRowIn)

    FpSpread1_Sheet1.SetActiveCell(intCell, SPR_COL_GAKKI)
    FpSpread1_Sheet1.ClearSelection()
    FpSpread1_Sheet1.AddSelection(intCell, SPR_COL_GAKKI, 1, 1)
    FpSpread1.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
  End Sub
#End Region

#End Region

#Region "ファンクション ShowTangen：単元表示"
  ''' <summary>
  ''' Redraws every row from FrozenRowCount on, so frozen rows are never read as records.
  ''' </summary>
  Private Sub ShowTangen(SheetView As SheetView)
    For intRow As Integer = SheetView.FrozenRowCount To SheetView.RowCount - 1
      ShowTangen(SheetView, intRow)
    Next
  End Sub
#End Region

#Region "ファンクション ShowTangen：単元表示"
  ''' <summary>
  ''' Text comes only from the record in column 0's Tag. On a two-column sheet, column 0 shows the
  ''' term name looked up for the record's Gaki and column 1 shows the unit name. Any other sheet
  ''' shows the unit name in column 0. The whole row is locked, so changes happen only through the
  ''' buttons.
  ''' </summary>
  Private Sub ShowTangen(SheetView As SheetView, intRow As Integer)

    Dim wkTangen As TC_TANGEN_MINI
    wkTangen = SheetView.Cells(intRow, SPR_COL_GAKKI).Tag

    If SheetView.ColumnCount = 2 Then
      Dim Gaki As SY_GAKI
      Gaki = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, wkTangen.Gaki)
      SheetView.Cells(intRow, SPR_COL_GAKKI).Value = Gaki.NmGaki
      SheetView.Cells(intRow, SPR_COL_TANGENNM).Value = wkTangen.TangenNm
    Else
      SheetView.Cells(intRow, SPR_COL_GAKKI).Value = wkTangen.TangenNm
    End If
    SheetView.Cells(intRow, SPR_COL_GAKKI, intRow, SheetView.ColumnCount - 1).Locked = True
  End Sub
#End Region

#Region "ファンクション UpdateTC_TANTEN_MINI：単元更新"
  ''' <summary>
  ''' Writes the shared unit list inside one transaction. Any failure rolls back and rethrows the
  ''' exception to the caller. The Finally block disconnects on both success and failure.
  ''' </summary>
  Private Function UpdateTC_TANTEN_MINI() As Boolean
    Try
      G_DB.Connect()
      Try
        G_DB.BeginTransaction()

        G_TC.L_TC_TANGEN_MINI.updateM_TANGEN_MINI()

        G_DB.Commit()
        Return True
      Catch ex As Exception
        G_DB.RollBack()
        Throw
      End Try
    Finally
      Call G_DB.DisConnect(True)
    End Try
  End Function
#End Region

End Class
