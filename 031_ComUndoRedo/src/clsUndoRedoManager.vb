' Records value changes made in form controls as undo/redo history, and keeps a separate history
' for each context. UndoRedoManager builds a string key from option flags, clsGlobal values, the
' combo and tab selections and a year value. It maps each key to its own UndoRedoList, so changing
' the context also changes which history is used. Callers report edits through SetAfter,
' SetAfterSyoken or SetAfterEx and call Leave when focus moves on; Undo and Redo hand off to the
' current list while _ExecFlag stops recording. UndoRedoRecord holds one change: the control and
' cell, the before and after values, the cursor positions and an error flag.
Imports ComShare.GL
Imports System.Windows.Forms

Public Class UndoRedoManager
    ''' <summary>
    ''' Raised by each public method that gets past its early exits, so listeners can query CanUndo
    ''' and CanRedo again and refresh their state.
    ''' </summary>
    Public Event UpdatedUndoRedo()

    ''' <summary>
    ''' These three flags decide whether G_Gaki, G_SubjectCd and G_ClassId from clsGlobal become
    ''' part of the history key.
    ''' </summary>
    Dim _UseGaki As Boolean = False
    Dim _UseSubject As Boolean = False
    Dim _UseClass As Boolean = False
    ''' <summary>
    ''' Only passed on to the list's Undo and Redo; the manager itself never reads it.
    ''' </summary>
    Dim _JidoList As Control = Nothing
    ''' <summary>
    ''' -1 leaves the year out of the key; NenChanged sets it.
    ''' </summary>
    Dim _Nen As Integer = -1
    ''' <summary>
    ''' Declared WithEvents so that a selection change in the tab or either combo runs a handler
    ''' that drops all history.
    ''' </summary>
    Private WithEvents _UseTab As TabControl = Nothing
    Private WithEvents _UseCombo1 As ComboBox = Nothing
    Private WithEvents _UseCombo2 As ComboBox = Nothing
    ''' <summary>
    ''' Maps each key string from GetKey to its UndoRedoList; GetList adds entries the first time a
    ''' key is used.
    ''' </summary>
    Dim _MAP As Hashtable = New Hashtable

    ''' <summary>
    ''' Set to True when a record is added and back to False by Leave; SetAfterEx checks it.
    ''' </summary>
    Dim _Open As Boolean = False

    ''' <summary>
    ''' True only while Undo or Redo runs, so any recording call made during replay, such as one
    ''' from a control the replay changes, returns at once.
    ''' </summary>
    Dim _ExecFlag As Boolean = False

    ''' <summary>
    ''' Any combo, the tab or the list control may be Nothing; a combo or tab that is Nothing is
    ''' left out of both the key and the selection checks.
    ''' </summary>
    Public Sub New(ByVal blnUseGaki As Boolean, ByVal blnUseSubject As Boolean,
                   ByVal blnUseClass As Boolean, ByVal cmbAny1 As ComboBox,
                   ByVal cmbAny2 As ComboBox, ByVal lstJido As Control, ByVal tabAny As TabControl)
        _UseGaki = blnUseGaki
        _UseSubject = blnUseSubject
        _UseClass = blnUseClass
        _UseCombo1 = cmbAny1
        _UseCombo2 = cmbAny2
        _UseTab = tabAny
        _JidoList = lstJido
    End Sub

    ''' <summary>
    ''' コントロールがフォーカスを得た場合に呼び出す
    ''' </summary>
    ''' <param name="prmControl">呼び出し元のフォーカスを得たコントロール</param>
    ''' <param name="prmValue">現在値(必ず文字列型にすること)</param>
    ''' <param name="prmRow">表コントロールの場合の行(行指定なしは-1)</param>
    ''' <param name="prmCol">表コントロールの場合の列(行指定なしは-1)</param>
    Public Sub Enter(ByVal prmControl As Control, ByVal prmValue As Object,
                    Optional ByVal prmRow As Integer = -1, Optional ByVal prmCol As Integer = -1)
        If _ExecFlag = True Then
            Exit Sub
        End If

        ' A combo with no selection would put _I-1 or _W-1 into the key, so nothing is done until
        ' both present combos have a selection.
        If _UseCombo1 IsNot Nothing Then
            If _UseCombo1.SelectedIndex = -1 Then
                Exit Sub
            End If
        End If
        If _UseCombo2 IsNot Nothing Then
            If _UseCombo2.SelectedIndex = -1 Then
                Exit Sub
            End If
        End If

        ' GetList adds an empty list for the current key if none exists yet, so calling Enter sets
        ' up the context's history.
        Dim lstUndoRedoList As UndoRedoList = GetList()
        Dim objURRecord As UndoRedoRecord = New UndoRedoRecord()

        RaiseEvent UpdatedUndoRedo()
    End Sub

    ''' <summary>
    ''' 処置後の値を設定する(処置後の値のみアップデートがかかる）
    ''' </summary>
    ''' <param name="prmControl">呼び出し元のフォーカスを得たコントロール</param>
    ''' <param name="prmBefore">処置前の元の値(必ず文字列型にすること)</param>
    ''' <param name="prmAfter">処置後の値(必ず文字列型にすること)</param>
    ''' <param name="prmBeforePos">処置前のカーソル位置</param>
    ''' <param name="prmAfterPos">処置後のカーソル位置</param>
    ''' <param name="prmRow">表コントロールの場合の行(行指定なしは-1)</param>
    ''' <param name="prmCol">表コントロールの場合の列(行指定なしは-1)</param>
    Public Sub SetAfterSyoken(ByVal prmControl As Control, ByVal prmBefore As Object, ByVal prmAfter As Object,
                                ByVal prmBeforePos As Integer, ByVal prmAfterPos As Integer,
                                Optional ByVal prmRow As Integer = -1, Optional ByVal prmCol As Integer = -1)
        If _ExecFlag = True Then
            Exit Sub
        End If
        Dim olst As UndoRedoList = GetList()
        Dim strAfter As String
        Dim strBefore As String
        ' Nothing counts as an empty string here, so Nothing to "" records nothing, while the
        ' record itself keeps the original objects.
        If prmBefore Is Nothing Then
            strBefore = String.Empty
        Else
            strBefore = prmBefore.ToString
        End If
        If prmAfter Is Nothing Then
            strAfter = String.Empty
        Else
            strAfter = prmAfter.ToString
        End If
        If strBefore = strAfter Then
            Exit Sub
        End If

        ''処置をしていたならば一旦クリーンアップ
        olst.Cleanup(True)

        ' Unlike SetAfter, this marks the record Syoken and stores both cursor positions.
        Dim orec As New UndoRedoRecord

        orec.Control = prmControl
        orec.Row = prmRow
        orec.Col = prmCol
        orec.Syoken = True
        orec.BeforePos = prmBeforePos
        orec.AfterPos = prmAfterPos

        orec.Before = prmBefore
        orec.After = prmAfter

        olst.Add(orec)
        ' Marks an open edit, which SetAfterEx checks on its next call.
        _Open = True
        RaiseEvent UpdatedUndoRedo()
    End Sub

    ''' <summary>
    ''' より詳細な文字列記録を行いたい場合に使用
    ''' </summary>
    ''' <param name="prmControl">呼び出し元のフォーカスを得たコントロール</param>
    ''' <param name="prmBefore">処置前の元の値(必ず文字列型にすること)</param>
    ''' <param name="prmAfter">処置後の値(必ず文字列型にすること)</param>
    ''' <param name="prmRow">表コントロールの場合の行(行指定なしは-1)</param>
    ''' <param name="prmCol">表コントロールの場合の列(行指定なしは-1)</param>
    Public Sub SetAfter(ByVal prmControl As Control, ByVal prmBefore As Object, ByVal prmAfter As Object,
                        Optional ByVal prmRow As Integer = -1, Optional ByVal prmCol As Integer = -1)
        If _ExecFlag = True Then
            Exit Sub
        End If
        Dim olst As UndoRedoList = GetList()
        Dim strAfter As String
        Dim strBefore As String
        If prmBefore Is Nothing Then
            strBefore = String.Empty
        Else
            strBefore = prmBefore.ToString
        End If
        If prmAfter Is Nothing Then
            strAfter = String.Empty
        Else
            strAfter = prmAfter.ToString
        End If
        If strBefore = strAfter Then
            Exit Sub
        End If

        ''処置をしていたならば一旦クリーンアップ
        olst.Cleanup(True)

        ' Same steps as SetAfterSyoken, but Syoken stays False and both cursor positions stay 0
        ' from the constructor.
        Dim orec As New UndoRedoRecord

        orec.Control = prmControl
        orec.Row = prmRow
        orec.Col = prmCol

        orec.Before = prmBefore
        orec.After = prmAfter

        olst.Add(orec)
        _Open = True
        RaiseEvent UpdatedUndoRedo()
    End Sub

    ''' <summary>
    ''' より詳細な文字列記録を行いたい場合に使用
    ''' </summary>
    ''' <param name="prmControl">呼び出し元のフォーカスを得たコントロール</param>
    ''' <param name="prmBefore">処置前の元の値(必ず文字列型にすること)</param>
    ''' <param name="prmAfter">処置後の値(必ず文字列型にすること)</param>
    ''' <param name="prmRow">表コントロールの場合の行(行指定なしは-1)</param>
    ''' <param name="prmCol">表コントロールの場合の列(行指定なしは-1)</param>
    ''' <param name="prmError">エラー値を設定したい場合はTrue : デフォルトFalse</param>
    Public Sub SetAfterEx(ByVal prmControl As Control, ByVal prmBefore As Object, ByVal prmAfter As Object,
                        Optional ByVal prmRow As Integer = -1, Optional ByVal prmCol As Integer = -1, Optional ByVal prmError As Boolean = False)
        If _ExecFlag = True Then
            Exit Sub
        End If
        Dim olst As UndoRedoList = GetList()
        Dim strAfter As String
        Dim strBefore As String
        If prmBefore Is Nothing Then
            strBefore = String.Empty
        Else
            strBefore = prmBefore.ToString
        End If
        If prmAfter Is Nothing Then
            strAfter = String.Empty
        Else
            strAfter = prmAfter.ToString
        End If
        If strBefore = strAfter Then
            Exit Sub
        End If

        ' When the record GetRecord returns is for the same control, row and column, no new record
        ' is added. An error-flagged record is overwritten in place with the new After value and
        ' error flag, keeping its Before; for example "5" to "x" (error), followed by "x" to "7",
        ' becomes one record "5" to "7" with no error. A pair that matches the record's own before
        ' and after values is treated as a repeat and dropped.
        Dim objLastRecord As UndoRedoRecord = olst.GetRecord
        If objLastRecord Is Nothing = False Then
            If objLastRecord.Control Is prmControl Then
                If objLastRecord.Row = prmRow AndAlso objLastRecord.Col = prmCol Then
                    '直前のレコードがエラーデータなら後戻りできる
                    If objLastRecord.ErrorValue = True Then
                        objLastRecord.After = prmAfter
                        objLastRecord.ErrorValue = prmError
                        Exit Sub
                    End If
                    If objLastRecord.IsSameValue(prmBefore, prmAfter) = True Then
                        Exit Sub
                    End If
                End If
            End If
        End If
        ''データ変更した場合

        ''処置をしていたならば一旦クリーンアップ
        If _Open = True Then
            ' Both branches clean up the list and add the same new record; only the closed branch
            ' also sets _Open, because in the open branch it is already True.
            olst.Cleanup(True)

            Dim oTwoUndoRedoRecord As UndoRedoRecord = olst.GetRecord
            Dim objURRecord_One As UndoRedoRecord = New UndoRedoRecord()
            objURRecord_One.Control = prmControl
            objURRecord_One.Row = prmRow
            objURRecord_One.Col = prmCol
            objURRecord_One.ErrorValue = prmError
            objURRecord_One.Before = prmBefore
            objURRecord_One.After = prmAfter

            olst.Add(objURRecord_One)
        Else
            olst.Cleanup(True)

            Dim objURRecord_Two As UndoRedoRecord = New UndoRedoRecord()
            objURRecord_Two.Control = prmControl
            objURRecord_Two.Row = prmRow
            objURRecord_Two.Col = prmCol
            objURRecord_Two.ErrorValue = prmError
            objURRecord_Two.Before = prmBefore
            objURRecord_Two.After = prmAfter

            olst.Add(objURRecord_Two)
            _Open = True
        End If
        RaiseEvent UpdatedUndoRedo()
    End Sub

    ''' <summary>
    ''' コントロールがフォーカスを失った場合に呼び出す
    ''' </summary>
    ''' <param name="prmControl">呼び出し元のフォーカスを失うコントロール</param>
    ''' <param name="prmValue">現在値(必ず文字列型にすること)</param>
    ''' <param name="prmRow">表コントロールの場合の行(行指定なしは-1)</param>
    ''' <param name="prmCol">表コントロールの場合の列(行指定なしは-1)</param>
    Public Sub Leave(ByVal prmControl As Control, ByVal prmValue As Object,
                        Optional ByVal prmRow As Integer = -1, Optional ByVal prmCol As Integer = -1)
        If _ExecFlag = True Then
            Exit Sub
        End If

        If _UseCombo1 IsNot Nothing Then
            If _UseCombo1.SelectedIndex = -1 Then
                Exit Sub
            End If
        End If
        If _UseCombo2 IsNot Nothing Then
            If _UseCombo2.SelectedIndex = -1 Then
                Exit Sub
            End If
        End If

        ' Closes the edit so SetAfterEx takes its other branch next time. The same combo-selection
        ' checks as Enter apply first.
        _Open = False

        RaiseEvent UpdatedUndoRedo()
    End Sub

    ''' <summary>
    ''' 戻る
    ''' </summary>
    Public Sub Undo()
        ' The flag is set before replay and cleared only after the event, so listeners reacting to
        ' UpdatedUndoRedo cannot record new edits either.
        _ExecFlag = True

        Dim olst As UndoRedoList = GetList()
        ' The list control and both combos are passed through to the list's own Undo.
        olst.Undo(_JidoList, _UseCombo1, _UseCombo2)

        RaiseEvent UpdatedUndoRedo()

        _ExecFlag = False
    End Sub

    ''' <summary>
    ''' 進む
    ''' </summary>
    Public Sub Redo()
        ' Mirrors Undo, with the same flag ordering around the list's Redo.
        _ExecFlag = True

        Dim olst As UndoRedoList = GetList()
        olst.Redo(_JidoList, _UseCombo1, _UseCombo2)

        RaiseEvent UpdatedUndoRedo()

        _ExecFlag = False
    End Sub

    ''' <summary>
    ''' Undo可能かどうか
    ''' </summary>
    Public Function CanUndo() As Boolean
        ' GetList adds an empty list for a new context, so the query answers for that fresh list.
        Dim olst As UndoRedoList = GetList()

        Return olst.CanUndo
    End Function

    ''' <summary>
    ''' Redo可能かどうか
    ''' </summary>
    Public Function CanRedo() As Boolean
        Dim olst = GetList()

        Return olst.CanRedo
    End Function

    ''' <summary>
    ''' Returns the list for the current key and never Nothing, adding a new empty list on first
    ''' use.
    ''' </summary>
    Private Function GetList(Optional ByVal prmExcludeCombo As Boolean = False) As UndoRedoList
        Dim strKey As String = GetKey(prmExcludeCombo)
        Dim lst As UndoRedoList = Nothing
        If _MAP.ContainsKey(strKey) = False Then
            lst = New UndoRedoList
            _MAP.Add(strKey, lst)
        Else
            lst = CType(_MAP.Item(strKey), UndoRedoList)
        End If
        Return lst
    End Function

    ''' <summary>
    ''' Parts are joined in a fixed order. For example, with _UseGaki and _UseSubject on, G_Gaki 2,
    ''' G_SubjectCd 10, combo indexes 0 and 3, _Nen 5 and tab index 1, the key is
    ''' "KEY_G2_S10_I0_W3_N5_T1"; with prmExcludeCombo True it is "KEY_G2_S10_N5_T1".
    ''' </summary>
    Private Function GetKey(Optional ByVal prmExcludeCombo As Boolean = False) As String
        Dim strKey As String = "KEY"
        If _UseGaki = True Then
            strKey = strKey & "_G" & clsGlobal.G_Gaki.ToString
        End If
        If _UseSubject = True Then
            strKey = strKey & "_S" & clsGlobal.G_SubjectCd.ToString
        End If
        If _UseClass = True Then
            ' G_ClassId is joined as it is, with no ToString call.
            strKey = strKey & "_C" & clsGlobal.G_ClassId
        End If
        If prmExcludeCombo = False Then
            If _UseCombo1 IsNot Nothing Then
                strKey = strKey & "_I" & _UseCombo1.SelectedIndex.ToString
            End If
            If _UseCombo2 IsNot Nothing Then
                strKey = strKey & "_W" & _UseCombo2.SelectedIndex.ToString
            End If
        End If
        If _Nen <> -1 Then
            strKey = strKey & "_N" & _Nen.ToString
        End If
        If _UseTab IsNot Nothing Then
            strKey = strKey & "_T" & _UseTab.SelectedIndex.ToString
        End If
        Return strKey
    End Function

    ''' <summary>
    ''' The year becomes part of every later key, and all existing histories are dropped.
    ''' </summary>
    Public Sub NenChanged(ByVal prmNen As Integer)
        _Nen = prmNen
        '年度が変わったので全記録をクリア
        AllClear()
        RaiseEvent UpdatedUndoRedo()
    End Sub

    ''' <summary>
    ''' Handles both combos. Any selection change empties the whole map, so lists stored under other
    ''' combo indexes do not survive it.
    ''' </summary>
    Private Sub UseCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _UseCombo2.SelectedIndexChanged, _UseCombo1.SelectedIndexChanged
        '年度、組み合わせが変わったので全記録をクリア
        AllClear()
        RaiseEvent UpdatedUndoRedo()
    End Sub

    ''' <summary>
    ''' A tab switch also empties the whole map, not just the list for the tab being left.
    ''' </summary>
    Private Sub UseTab_sss(sender As Object, e As EventArgs) Handles _UseTab.SelectedIndexChanged
        '年度、組み合わせが変わったので全記録をクリア
        AllClear()
        RaiseEvent UpdatedUndoRedo()
    End Sub

    ''' <summary>
    ''' Empties only the list for the current key; other contexts keep their history.
    ''' </summary>
    Public Sub Clear()
        Dim lst As UndoRedoList = GetList()
        lst.Clear()
        RaiseEvent UpdatedUndoRedo()
    End Sub

    ''' <summary>
    ''' Removes every list rather than emptying them; GetList adds fresh ones later as needed.
    ''' </summary>
    Public Sub AllClear()
        _MAP.Clear()
        RaiseEvent UpdatedUndoRedo()
    End Sub

    ''' <summary>
    ''' Clears within the current key's list only; the cell is given by row and column.
    ''' </summary>
    Public Sub CellClear(ByVal intRow As Integer, ByVal intCol As Integer)
        Dim lst As UndoRedoList = GetList()
        lst.CellClear(intRow, intCol)
        RaiseEvent UpdatedUndoRedo()
    End Sub

    ''' <summary>
    ''' 組み合わせ以外は同じ記録をすべて削除する
    ''' </summary>
    Public Sub ClearAllCombo()
        ' The key built without combo indexes is split into the part before the combo indexes and
        ' the year and tab part after them, and both are matched to find the lists to clear.
        Dim strKey As String = GetKey(True)
        Dim strSuffix As String = String.Empty
        If _Nen <> -1 Then
            strSuffix = "_N" & _Nen.ToString
        End If
        If _UseTab IsNot Nothing Then
            strSuffix = strSuffix & "_T" & _UseTab.SelectedIndex.ToString
        End If
        ' Continuing the GetKey example, the suffix "_N5_T1" is cut off to leave the prefix
        ' "KEY_G2_S10", so "KEY_G2_S10_I0_W3_N5_T1" and "KEY_G2_S10_W1_N5_T1" both match.
        Dim strPrefix As String = strKey.Substring(0, strKey.Length - strSuffix.Length)
        ' Matching lists are emptied but their keys stay in the map, so the collection being
        ' looped over does not change.
        For Each strMapKey As String In _MAP.Keys
            If (strMapKey = strKey OrElse strMapKey.StartsWith(strPrefix & "_I") OrElse strMapKey.StartsWith(strPrefix & "_W")) AndAlso strMapKey.EndsWith(strSuffix) Then
                Dim olst As UndoRedoList = CType(_MAP.Item(strMapKey), UndoRedoList)
                olst.Clear()
            End If
        Next

        RaiseEvent UpdatedUndoRedo()
    End Sub

    ''' <summary>
    ''' Removes that control's records from the current key's list only.
    ''' </summary>
    Public Sub ControlClear(ByVal prmControl As Control)
        Dim lst As UndoRedoList = GetList()
        lst.ControlClear(prmControl)
        RaiseEvent UpdatedUndoRedo()
    End Sub

End Class

''' <summary>
''' UndoRedoの１レコードを担うクラス
''' </summary>
Public Class UndoRedoRecord

    ''' <summary>
    ''' Row and Col of -1 mean the record is not tied to a cell, matching the recording methods'
    ''' default arguments; SetAfterEx compares all three to decide whether to merge.
    ''' </summary>
    Public Control As Control
    Public Row As Integer = -1
    Public Col As Integer = -1

    ''' <summary>
    ''' 逆戻りした状態かどうか
    ''' </summary>
    Public Undo As Boolean

    ''' <summary>
    ''' 初期設定
    ''' </summary>
    Public Sub New()
        ' Records start with no error and no Syoken flag, zero cursor positions, and combo indexes
        ' of -1.
        Syoken = False
        BeforePos = 0
        AfterPos = 0
        _ErrorValue = False
        ComboIndex1 = -1
        ComboIndex2 = -1
        Undo = False
    End Sub

    ''' <summary>
    ''' 処置中かどうか
    ''' </summary>
    Public Property Syoken() As Boolean
    ''' <summary>
    ''' 変更前のカーソル位置
    ''' </summary>
    Public Property BeforePos() As Integer
    ''' <summary>
    ''' 変更後のカーソル位置
    ''' </summary>
    Public Property AfterPos() As Integer

    ''' <summary>
    ''' 変更前の値
    ''' </summary>
    Public Property Before() As Object
    ''' <summary>
    ''' 変更後の値
    ''' </summary>
    Public Property After() As Object

    ''' <summary>
    ''' エラーデータかどうか
    ''' </summary>
    Private _ErrorValue As Boolean
    ''' <summary>
    ''' SetAfterEx reads this to decide whether a following edit on the same cell overwrites this
    ''' record instead of adding a new one.
    ''' </summary>
    Public Property ErrorValue() As Boolean
        Get
            Return _ErrorValue
        End Get
        Set(ByVal value As Boolean)
            _ErrorValue = value
        End Set
    End Property

    Public Property JidoId() As String

    ''' <summary>
    ''' Not set by the recording methods, so they stay at -1 from the constructor.
    ''' </summary>
    Public Property ComboIndex1() As Integer
    Public Property ComboIndex2() As Integer

    ''' <summary>
    ''' Compares both values by ToString, with Nothing equal only to Nothing. For example, a stored
    ''' Before of the integer 1 matches the string "1", but a stored Nothing does not match "".
    ''' </summary>
    Public Function IsSameValue(ByVal prmBefore As Object, ByVal prmAfter As Object) As Boolean
        Dim blnSameBefore As Boolean = False
        Dim blnSameAfter As Boolean = False
        If (Me.Before Is Nothing) AndAlso (prmBefore Is Nothing) Then
            blnSameBefore = True
        End If
        If (Me.Before IsNot Nothing) AndAlso (prmBefore IsNot Nothing) Then
            If Me.Before.ToString = prmBefore.ToString Then
                blnSameBefore = True
            End If
        End If
        If (Me.After Is Nothing) AndAlso (prmAfter Is Nothing) Then
            blnSameAfter = True
        End If
        If (Me.After IsNot Nothing) AndAlso (prmAfter IsNot Nothing) Then
            If Me.After.ToString = prmAfter.ToString Then
                blnSameAfter = True
            End If
        End If
        If blnSameBefore = True AndAlso blnSameAfter = True Then
            Return True
        End If
        Return False
    End Function

End Class
