Imports FarPoint.Win.Spread
Imports ComUndoRedo

Partial Public Class ComSpread

#Region "貼付"
    ''' <summary>
    ''' クリップボードの文字（タブ区切り・改行区切り）をアクティブセルから貼り付ける。
    ''' PasteCheck（全体の中止）→ PasteItemBefore → 項目ごとに PasteItemCheck・PasteItemCheck2（値の書換え・中止）→
    ''' 値を入れて PasteItemExec → 最後に PasteItemAfter の順にイベントを起こす。ロックされたセル、隠れた行・列には貼らない。
    ''' </summary>
    Protected Overrides Sub ClipboardPaste()
        ' Paste is abandoned before touching the clipboard when pasting is switched off, the
        ' control is copy-only, or there is no sheet.
        If Not ClipboardPasteFlg OrElse コピーのみ OrElse ActiveSheet Is Nothing Then Return
        Dim strText As String = Nothing
        Try
            ' Clipboard.GetText throws when the clipboard cannot be opened, so any failure here is
            ' treated as having nothing to paste.
            strText = Clipboard.GetText()
        Catch ex As Exception
            Return
        End Try
        If String.IsNullOrEmpty(strText) Then Return
        ' An open editor is committed first, so its text lands in its cell before the paste can
        ' overwrite that cell.
        If EditMode Then StopCellEditing()

        Dim lines As New List(Of String())
        ' CRLF is normalised to LF and trailing LFs are trimmed, so a copied range that ends with
        ' a newline adds no empty row. For example, "1\t2\r\n3\t4\r\n" becomes two rows of two
        ' values each.
        For Each strLine As String In strText.Replace(vbCrLf, vbLf).TrimEnd(ControlChars.Lf).Split(ControlChars.Lf)
            lines.Add(strLine.Split(ControlChars.Tab))
        Next
        ' PasteCols is the widest row, so ragged rows report their maximum. Split always returns
        ' at least one element, so lines is never empty and Max cannot fail.
        Dim chk As New PasteCheckEventArgs() With {.PasteRows = lines.Count, .PasteCols = lines.Max(Function(a) a.Length)}
        RaiseEvent PasteCheck(Me, chk)
        If chk.Cancel Then Return

        Dim sheet As SheetView = ActiveSheet
        Dim r0 As Integer = sheet.ActiveRowIndex, c0 As Integer = sheet.ActiveColumnIndex
        RaiseEvent PasteItemBefore(Me, New PasteItemBeforeEventArgs() With {.PasteRow = r0, .PasteCol = c0})

        Dim intCount As Integer = 0
        ' Rows and columns start one before the anchor, so the first NextShownRow or NextShownCol
        ' step lands on the active cell itself, or on the first visible one after it.
        Dim r As Integer = r0 - 1
        For Each parts As String() In lines
            r = NextShownRow(r)
            ' Rows and values that run past the sheet's edge are dropped. No rows or columns are
            ' added.
            If r >= sheet.RowCount Then Exit For
            Dim c As Integer = c0 - 1
            For Each strValue As String In parts
                c = NextShownCol(c)
                If c >= sheet.ColumnCount Then Exit For
                If PasteOne(r, c, strValue) Then intCount += 1
            Next
        Next

        ' PasteItemAfter is raised even when nothing was pasted, with PasteCount 0. CellModified
        ' is set only when at least one cell was written.
        If intCount > 0 Then CellModified = True
        RaiseEvent PasteItemAfter(Me, New PasteItemAfterEventArgs() With {.PasteCount = intCount})
        Select Case MoveCellAction
            ' The hidden columns skipped while pasting are not counted here. For example, with c0
            ' = 2 and 3 pasted columns, the target column is 5, clamped to the last column.
            Case カーソル方向.右 : sheet.SetActiveCell(r0, Math.Min(sheet.ColumnCount - 1, c0 + chk.PasteCols))
            ' r is the last visible row the loop reached. It can equal RowCount when the loop
            ' stopped at the sheet's edge, hence the clamp. For 3 rows pasted at row 5 with all
            ' rows visible, the active row becomes 7.
            Case カーソル方向.下 : sheet.SetActiveCell(Math.Min(sheet.RowCount - 1, r), c0)
        End Select
        Invalidate()
    End Sub

    ''' <summary>1 項目を貼り付ける（貼った時 True）</summary>
    Private Function PasteOne(ByVal r As Integer, ByVal c As Integer, ByVal strValue As String) As Boolean
        Dim cell As Cell = ActiveSheet.Cells(r, c)
        ' Locked cells are skipped before any per-item event is raised for them.
        If cell.Locked Then Return False
        Dim e As New PasteItemCheckEventArgs() With {.PasteRow = r, .PasteCol = c, .PasteValue = strValue}
        RaiseEvent PasteItemCheck(Me, e)
        If e.Cancel Then Return False
        ' PasteItemCheck2 gets the same args object, so it sees any PasteValue rewritten by
        ' PasteItemCheck.
        RaiseEvent PasteItemCheck2(Me, e)
        If e.Cancel Then Return False
        ' A handler that set PasteValue to Nothing yields an empty string. Surrounding blanks are
        ' trimmed.
        Dim strPaste As String = If(e.PasteValue, String.Empty).Trim()
        ' Text the custom cell types reject is skipped silently. Unlike typed input, no message is
        ' shown.
        If Not IsValidText(cell.CellType, strPaste) Then Return False

        Dim before As Object = cell.Value
        ' Text is assigned rather than Value, so the cell type converts the string. The undo
        ' record therefore takes the converted cell.Value.
        cell.Text = strPaste
        AddUndo(r, c, before, cell.Value)
        ' The absence flag is set only for score cells whose pasted text is exactly the absence
        ' marker.
        Dim blnKesseki As Boolean = TypeOf cell.CellType Is CustomTokutenCellType AndAlso strPaste = CustomTokutenCellType.TEXT_欠席
        RaiseEvent PasteItemExec(Me, New PasteItemExecEventArgs() With {.PasteRow = r, .PasteCol = c, .PasteValue = strPaste, .Kesseki = blnKesseki})
        Return True
    End Function

    ''' <summary>
    ''' Only the Visible flag is checked here, not row height. The method can return RowCount when
    ''' no visible row remains, and the caller stops on that.
    ''' </summary>
    Private Function NextShownRow(ByVal r As Integer) As Integer
        r += 1
        While r < ActiveSheet.RowCount AndAlso Not ActiveSheet.Rows(r).Visible
            r += 1
        End While
        Return r
    End Function

    Private Function NextShownCol(ByVal c As Integer) As Integer
        c += 1
        While c < ActiveSheet.ColumnCount AndAlso Not ActiveSheet.Columns(c).Visible
            c += 1
        End While
        Return c
    End Function
#End Region

#Region "元に戻す"
    ''' <summary>
    ''' Records are kept here only when the containing form exposes no UndoRedo manager (see
    ''' AddUndo).
    ''' </summary>
    Private ReadOnly _UndoList As New UndoRedoList()

    ''' <summary>セルの変更を元に戻す記録に加える</summary>
    Private Sub AddUndo(ByVal r As Integer, ByVal c As Integer, ByVal before As Object, ByVal after As Object)
        ' Values are compared through their string forms, with Nothing treated as "". So 5 and "5"
        ' count as equal and no record is made.
        If Object.Equals(If(before, "").ToString(), If(after, "").ToString()) Then Return
        ' When the form has a manager, the record goes only there and the local list is left
        ' untouched.
        If FormUndoRedo() IsNot Nothing Then FormUndoRedo().SetAfter(Me, before, after, r, c) : Return
        _UndoList.Cleanup(False)
        _UndoList.RemoveAll(Function(rec) rec.Undo)
        _UndoList.Add(New UndoRedoRecord() With {.Control = Me, .Row = r, .Col = c, .Before = before, .After = after})
    End Sub

    ''' <summary>画面の元に戻す/やり直しの記録（UNDOREDO使用の ComHimaFormC の UndoRedo。画面のボタンと同じ記録を使う）</summary>
    Private Function FormUndoRedo() As UndoRedoManager
        ' Reflection finds a property named UndoRedo of type UndoRedoManager on the form. The
        ' lookup is repeated on every call, and Nothing results when there is no form or no such
        ' property.
        Dim p = If(FindForm() Is Nothing, Nothing, FindForm().GetType().GetProperty("UndoRedo", GetType(UndoRedoManager)))
        Return If(p Is Nothing, Nothing, CType(p.GetValue(FindForm()), UndoRedoManager))
    End Function

    ''' <summary>元に戻す・やり直しで値を書き戻す（UndoRedoList から呼ばれる）。CustomUndoRedo を起こす</summary>
    Public Sub Undo(ByVal intRow As Integer, ByVal intCol As Integer, ByVal objValue As Object)
        ' The value is written directly and the cell made active, so the user sees the restored
        ' cell. The event passes the value as text, with Nothing as "".
        ActiveSheet.Cells(intRow, intCol).Value = objValue
        ActiveSheet.SetActiveCell(intRow, intCol)
        CellModified = True
        RaiseEvent CustomUndoRedo(intRow, intCol, If(objValue Is Nothing, String.Empty, objValue.ToString()))
    End Sub
#End Region

End Class
