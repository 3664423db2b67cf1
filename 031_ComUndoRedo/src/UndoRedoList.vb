' Keeps an undo/redo history of edit records for controls, where each record holds a control, row,
' column, before and after values, and a flag marking it as undone. The index searches assume that
' undone records sit after the active ones. Undo picks the last record not yet undone, and Redo
' picks the first undone one. Both write a value back into the control through a reflected Undo or
' UndoEx method. Cleanup, CellClear and ControlClear prune records, and CanUndo and CanRedo report
' whether a target index exists.
Imports System.Windows.Forms

''' <summary>アンドゥ管理テーブル</summary>
''' <remarks>アンドゥ管理テーブル</remarks>
Public Class UndoRedoList
    Inherits List(Of UndoRedoRecord)

    ''' <summary>末尾レコードを取得する</summary>
    Public Function GetRecord() As UndoRedoRecord
        ' Returns Nothing on an empty list instead of failing on index -1.
        If (Me.Count = 0) Then Return Nothing
        Return Me.Item(Me.Count - 1)
    End Function

    ''' <summary>不要データを削除する</summary>
    ''' <param name="prmAll">True...完全クリーン False...新しいレコードによる上書き</param>
    Public Sub Cleanup(prmAll As Boolean)
        Dim rec As UndoRedoRecord

        ' Walks from the end so that RemoveAt never shifts an index the loop has yet to visit.
        For i As Integer = Me.Count - 1 To 0 Step -1
            rec = Me.Item(i)

            ' A full cleanup also drops records already undone and records flagged as errors,
            ' which leaves no redo history behind.
            If (prmAll) Then
                ' 完全クリーンの場合

                If (rec.Undo = True) Then
                    Me.RemoveAt(i)
                    Continue For
                End If
                If (rec.ErrorValue = True) Then
                    Me.RemoveAt(i)
                    Continue For
                End If
            End If

            ' With both values Nothing the record can restore nothing and is removed, and with
            ' only After present it is kept. Records whose Before and After give the same ToString
            ' text, such as "5" and "5", are removed too.
            If (rec.Before Is Nothing = True) Then
                If (rec.After Is Nothing = True) Then
                    Me.RemoveAt(i)
                Else
                    ' beforeが無いのでとりあえず残しておく
                End If

            ElseIf (rec.After IsNot Nothing AndAlso rec.Before.ToString() = rec.After.ToString()) Then
                ' before, afterが同一内容なので記録を残す必要なし
                Me.RemoveAt(i)
            Else
                ' beforeのみあるなら復元は可能
            End If
        Next
    End Sub

    ''' <summary>セルに関するデータをクリアする</summary>
    ''' <param name="intRow">削除対象の行番号 (-1...全行ヒットリスト削除)</param>
    ''' <param name="intCol">削除対象の列番号 (-1...全列ヒットリスト削除)</param>
    Public Sub CellClear(intRow As Integer, intCol As Integer)
        Dim rec As UndoRedoRecord
        ' Iterates backward so that removals do not skip the entry that slides into a removed
        ' slot.
        For i As Integer = Me.Count - 1 To 0 Step -1
            rec = Me.Item(i)
            ' intCol = -1 matches every column, and intRow = -1 matches every row.
            If ((rec.Row = intRow OrElse intRow = -1) AndAlso (rec.Col = intCol OrElse intCol = -1)) Then
                Me.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>コントロールに関するデータをクリアする</summary>
    ''' <param name="prmControll">削除対象のコントロール</param>
    Public Sub ControlClear(prmControll As Control)
        Dim rec As UndoRedoRecord
        For i As Integer = Me.Count - 1 To 0 Step -1
            rec = Me.Item(i)
            ' Matches by reference, so only records for this exact control instance are removed.
            If (rec.Control Is prmControll) Then
                Me.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>UNDO処理</summary>
    ''' <param name="lstJido">自動チェックOFFリストコントロール　BitList型</param>
    ''' <param name="cmbAny1">コンボボックス　Any型</param>
    ''' <param name="cmbAny2">コンボボックス　Any型</param>
    Public Sub Undo(lstJido As Control, cmbAny1 As ComboBox, cmbAny2 As ComboBox)
        ' The target is the newest record not yet undone. With A and B active and C undone, index
        ' 1 (B) is chosen.
        Dim iIndex As Integer = GetUndoIndex()
        If (iIndex = -1) Then Return
        Dim rec As UndoRedoRecord = Me.Item(iIndex)
        Try
            Try
                ' Ordinary records call Undo(row, col, Before) on the control by reflection, while
                ' Syoken records call UndoEx and also pass BeforePos.
                If (rec.Syoken = False) Then
                    rec.Control.GetType().InvokeMember("Undo", Reflection.BindingFlags.InvokeMethod, Nothing, _
                        rec.Control, New Object() {rec.Row, rec.Col, rec.Before})
                Else
                    rec.Control.GetType().InvokeMember("UndoEx", Reflection.BindingFlags.InvokeMethod, Nothing, _
                        rec.Control, New Object() {rec.Row, rec.Col, rec.Before, rec.BeforePos})
                End If
            Catch ex As Exception
            End Try

            ' A failed reflected call is swallowed and the record is still marked undone, so the
            ' history moves on either way.
            rec.Undo = True

            ' After each undo, every record flagged with ErrorValue is removed from the whole
            ' list.
            For i As Integer = Me.Count - 1 To 0 Step -1
                rec = Me.Item(i)
                If (rec.ErrorValue) Then
                    Me.RemoveAt(i)
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>REDO処理</summary>
    ''' <param name="lstJido">自動チェックOFFリストコントロール　BitList型</param>
    ''' <param name="cmbAny1">コンボボックス　Any型</param>
    ''' <param name="cmbAny2">コンボボックス　Any型</param>
    Public Sub Redo(lstJido As Control, cmbAny1 As ComboBox, cmbAny2 As ComboBox)
        ' The target is the oldest undone record. After undoing B in A, B, C the flags read
        ' active, undone, undone, so index 1 (B) is redone before C.
        Dim iIndex As Integer = GetRedoIndex()
        If (iIndex = -1) Then Return
        Dim rec As UndoRedoRecord = Me.Item(iIndex)
        Try
            ' Replays After, plus AfterPos for Syoken records, through the same reflected Undo or
            ' UndoEx method that Undo uses.
            If (rec.Syoken = False) Then
                rec.Control.GetType().InvokeMember("Undo", Reflection.BindingFlags.InvokeMethod, Nothing, _
                    rec.Control, New Object() {rec.Row, rec.Col, rec.After})
            Else
                rec.Control.GetType().InvokeMember("UndoEx", Reflection.BindingFlags.InvokeMethod, Nothing, _
                    rec.Control, New Object() {rec.Row, rec.Col, rec.After, rec.AfterPos})
            End If

        Catch ex As Exception

        End Try
        ' The flag is cleared even when the reflected call failed.
        rec.Undo = False
    End Sub

    ''' <summary>最後のUndo()操作を得る</summary>
    ''' <returns>Undo済みの一番後ろのレコードを返す</returns>
    Public Function GetLastUndo() As UndoRedoRecord
        Dim iret As Integer = -1
        Dim rec As UndoRedoRecord
        ' Scans from index 0 and returns the first undone record, which is the same record
        ' GetRedoIndex targets, or Nothing when no record is undone.
        For i As Integer = 0 To Me.Count - 1
            rec = Me.Item(i)
            If (rec.Undo = True) Then
                Return rec
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>UNDOすべきインデックスを取得する</summary>
    ''' <returns>UNDOすべきインデックス</returns>
    Private Function GetUndoIndex() As Integer
        Dim iret As Integer = -1
        Dim rec As UndoRedoRecord
        ' Yields -1 when every record is undone or the list is empty.
        For i As Integer = Me.Count - 1 To 0 Step -1
            rec = Me.Item(i)
            If (rec.Undo = False) Then
                iret = i
                Exit For
            End If
        Next
        Return iret
    End Function

    ''' <summary>REDOすべきインデックスを取得する</summary>
    ''' <returns>REDOすべきインデックス</returns>
    Private Function GetRedoIndex() As Integer
        Dim iret As Integer = -1
        Dim rec As UndoRedoRecord
        ' Yields -1 when no record is undone.
        For i As Integer = 0 To Me.Count - 1
            rec = Me.Item(i)
            If (rec.Undo = True) Then
                iret = i
                Exit For
            End If
        Next
        Return iret
    End Function

    ''' <summary>アンドゥ可能(Undo()実行可能)か</summary>
    ''' <returns>True:Undo()実行可能</returns>
    Public Function CanUndo() As Boolean
        ' Reuses the same index search as Undo, so the answer agrees with what Undo would act on.
        Dim iIndex As Integer = GetUndoIndex()
        If (iIndex = -1) Then Return False
        Return True
    End Function

    ''' <summary>リドゥ可能(Redo()実行可能)か</summary>
    ''' <returns>True:Redo()実行可能</returns>
    Public Function CanRedo() As Boolean
        Dim iIndex As Integer = GetRedoIndex()
        If (iIndex = -1) Then Return False
        Return True
    End Function

End Class
