Imports System.ComponentModel
Imports GrapeCity.Win.Input.Interop

''' <summary>
''' 入力コントロール共通: フォーカス中の背景色(ActiveBackColor)と、入力前後の値の元に戻す記録(ComHimaFormC)
''' </summary>
Friend Class ComInputHelper
    ''' <summary>
    ''' The control whose background colour and undo record this helper manages, one helper per
    ''' control.
    ''' </summary>
    Private ReadOnly _Owner As Control
    ''' <summary>
    ''' Captured on each Enter so Leave can put the original colour back.
    ''' </summary>
    Private _SaveBackColor As Color
    ''' <summary>
    ''' Value at the moment focus arrived. Leave compares it with the value at leaving to decide
    ''' whether an undo entry is recorded.
    ''' </summary>
    Private _Before As Object

    Friend Sub New(ByVal owner As Control)
        _Owner = owner
    End Sub

    ''' <summary>
    ''' Must run at the start of each focus cycle, before Leave, because Leave depends on the colour
    ''' and value saved here.
    ''' </summary>
    Friend Sub Enter(ByVal activeBack As Color, ByVal noChange As Boolean, ByVal value As Object)
        _SaveBackColor = _Owner.BackColor
        ' Color.Empty means "no focus colour", so the background is left alone in that case and
        ' when noChange is True.
        If Not noChange AndAlso activeBack <> Color.Empty Then _Owner.BackColor = activeBack
        _Before = value
        ' Only a ComHimaFormC host takes part in undo/redo. On any other form, or when FindForm
        ' returns Nothing, the undo steps are skipped.
        Dim frm = TryCast(_Owner.FindForm, ComHimaFormC)
        If frm IsNot Nothing Then frm.UndoRedoEnter(_Owner, value)
    End Sub

    Friend Sub Leave(ByVal noChange As Boolean, ByVal value As Object)
        ' The saved colour is restored only when it is not Color.Empty and noChange is False.
        If Not noChange AndAlso _SaveBackColor <> Color.Empty Then _Owner.BackColor = _SaveBackColor
        Dim frm = TryCast(_Owner.FindForm, ComHimaFormC)
        ' Both values are compared as text, so Nothing and "" count as equal. For example,
        ' entering with "abc" and leaving with "abd" records the pair (abc, abd), while leaving
        ' with "abc" records nothing.
        If frm IsNot Nothing AndAlso Convert.ToString(_Before) <> Convert.ToString(value) Then frm.UndoRedoSetAfter(_Owner, _Before, value)
    End Sub

    Friend Sub ClearUndoRedo()
        Dim frm = TryCast(_Owner.FindForm, ComHimaFormC)
        If frm IsNot Nothing Then frm.ClearControlUndoRedo(_Owner)
    End Sub
End Class

''' <summary>
''' 文字入力(GrapeCity Edit の代替の上)。Enter で次へ移り PressEnterKey を起こす。
''' </summary>
Public Class ComEdit
    Inherits Edit

    ''' <summary>
    ''' Each member takes its value from ComMoveType, so OnKeyDown can cast MoveType straight to
    ''' ComMoveType. Each control offers only the subset it accepts.
    ''' </summary>
    Public Enum 遷移タイプ
        Normal = ComMoveType.Normal
        Enter = ComMoveType.Enter
        DownEnter = ComMoveType.DownEnter
        Space = ComMoveType.Space
        キー = ComMoveType.キー
        なし = ComMoveType.なし
    End Enum

    ''' <summary>Enter キーが押された</summary>
    Public Event PressEnterKey(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Created in the constructor, so it exists before any focus event can reach OnEnter or
    ''' OnLeave.
    ''' </summary>
    Private ReadOnly _Helper As ComInputHelper

    ''' <summary>フォーカス中の背景色</summary>
    Public Property ActiveBackColor As Color = Color.Empty
    ''' <summary>True ならフォーカスで背景色を変えない</summary>
    Public Property NoChangeBackColor As Boolean
    ''' <summary>True なら内容が入りきらない時だけスクロールバーを出す</summary>
    Public Property ScrollBarControl As Boolean
    ''' <summary>Tag に入力前の値を残す</summary>
    Public Property TagSave As Boolean
    Public Property SingleBorderColor As Color = Color.Empty
    Public Property MoveType As 遷移タイプ = 遷移タイプ.Normal
    ''' <summary>Enter で移る先(無ければ次のコントロール)</summary>
    Public Property NextControl As Control

    ''' <summary>複数行で折り返す</summary>
    Public Property WordWrapEx As Boolean
        Get
            ' WordWrapEx is a plain pass-through to the base WordWrap.
            Return Me.WordWrap
        End Get
        Set(value As Boolean)
            Me.WordWrap = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        _Helper = New ComInputHelper(Me)
    End Sub

    ''' <summary>値を設定する(元に戻すの記録に残す)</summary>
    Public Sub SetValue(ByVal strValue As String)
        ' Unlike the focus path, this records the before/after pair directly and does so even when
        ' strValue equals the current text.
        Dim strBefore As String = Me.Text
        Me.Text = strValue
        Dim frm = TryCast(Me.FindForm, ComHimaFormC)
        If frm IsNot Nothing Then frm.UndoRedoSetAfter(Me, strBefore, strValue)
    End Sub

    ''' <summary>元に戻す/やり直し(UndoRedoList から呼ばれる)</summary>
    Public Overloads Sub Undo(ByVal intRow As Integer, ByVal intCol As Integer, ByVal value As Object)
        ' Row and column are not used by this single-value control. Convert.ToString turns Nothing
        ' into empty text.
        Me.Text = Convert.ToString(value)
    End Sub

    ''' <summary>このコントロールの元に戻すの記録を消す</summary>
    Public Overloads Sub ClearUndoRedo()
        _Helper.ClearUndoRedo()
    End Sub

    Protected Overrides Sub OnEnter(e As EventArgs)
        MyBase.OnEnter(e)
        ' With TagSave, Tag is overwritten on every focus arrival with the text as it stands then.
        If TagSave Then Me.Tag = Me.Text
        ' The base Enter runs first, and only then is the current Text saved as the "before" value
        ' and the colour changed.
        _Helper.Enter(ActiveBackColor, NoChangeBackColor, Me.Text)
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)
        ' The colour is restored and the undo entry recorded before the base Leave runs.
        _Helper.Leave(NoChangeBackColor, Me.Text)
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        ' The scroll bar is adjusted only for multiline boxes with ScrollBarControl set. Otherwise
        ' ScrollBars is left as configured.
        If ScrollBarControl AndAlso Me.Multiline Then
            ' The text is measured wrapped at the client width with unlimited height. For example,
            ' a measured height of 60 against a client height of 40 turns on the vertical bar, and
            ' 30 removes it.
            Dim sz As Size = TextRenderer.MeasureText(Me.Text, Me.Font, New Size(Me.ClientSize.Width, Integer.MaxValue), TextFormatFlags.WordBreak)
            Me.ScrollBars = If(sz.Height > Me.ClientSize.Height, ScrollBars.Vertical, ScrollBars.None)
        End If
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        ' In a multiline box that accepts Return, Enter inserts a new line, so PressEnterKey is
        ' not raised.
        If e.KeyCode = Keys.Enter AndAlso Not (Me.Multiline AndAlso Me.AcceptsReturn) Then
            RaiseEvent PressEnterKey(Me, EventArgs.Empty)
        End If
        ' In a multiline box only Enter is offered to ComMove, so arrow and other keys still move
        ' the caret inside the text. When MoveByKey returns True, the key is consumed and the base
        ' handler is skipped.
        If Not (Me.Multiline AndAlso e.KeyCode <> Keys.Enter) AndAlso ComMove.MoveByKey(Me, CType(MoveType, ComMoveType), e.KeyCode, NextControl) Then
            ' SuppressKeyPress also drops the following KeyPress, so the handled key does not
            ' reach the box as input.
            e.Handled = True : e.SuppressKeyPress = True
            Exit Sub
        End If
        MyBase.OnKeyDown(e)
    End Sub
End Class

''' <summary>
''' 数値入力(GrapeCity Number の代替の上)
''' </summary>
Public Class ComNumber
    Inherits Number

    Public Enum 遷移タイプ
        Normal = ComMoveType.Normal
        標準 = ComMoveType.標準
        Enter = ComMoveType.Enter
        TAB = ComMoveType.TAB
        Tabと矢印キー = ComMoveType.Tabと矢印キー
        モード1 = ComMoveType.モード1
        移動_正 = ComMoveType.移動_正
    End Enum

    Private ReadOnly _Helper As ComInputHelper

    Public Property ActiveBackColor As Color = Color.Empty
    Public Property NoChangeBackColor As Boolean
    Public Property TagSave As Boolean
    Public Property MoveType As 遷移タイプ = 遷移タイプ.Normal

    Public Sub New()
        MyBase.New()
        _Helper = New ComInputHelper(Me)
    End Sub

    ''' <summary>元に戻す/やり直し(UndoRedoList から呼ばれる)</summary>
    Public Overloads Sub Undo(ByVal intRow As Integer, ByVal intCol As Integer, ByVal value As Object)
        ' Nothing or empty text clears the number. Any other value goes through CDec, which throws
        ' for text that is not numeric.
        If value Is Nothing OrElse Convert.ToString(value) = String.Empty Then
            Me.Value = Nothing
        Else
            Me.Value = CDec(value)
        End If
    End Sub

    Protected Overrides Sub OnEnter(e As EventArgs)
        MyBase.OnEnter(e)
        ' Tag keeps the Value object itself, not its text form.
        If TagSave Then Me.Tag = Me.Value
        ' Values are handed to the helper as text, so an empty Value and Nothing compare as equal
        ' on Leave.
        _Helper.Enter(ActiveBackColor, NoChangeBackColor, Convert.ToString(Me.Value))
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)
        _Helper.Leave(NoChangeBackColor, Convert.ToString(Me.Value))
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        ' No NextControl is passed, so movement is left to what ComMove does when none is given.
        If ComMove.MoveByKey(Me, CType(MoveType, ComMoveType), e.KeyCode, Nothing) Then
            e.Handled = True : e.SuppressKeyPress = True
            Exit Sub
        End If
        MyBase.OnKeyDown(e)
    End Sub
End Class

''' <summary>
''' 日付入力(GrapeCity Date の代替の上)
''' </summary>
Public Class ComDate
    Inherits GrapeCity.Win.Input.Interop.Date

    Public Enum 遷移タイプ
        Normal = ComMoveType.Normal
        Enter = ComMoveType.Enter
    End Enum

    Public Property MoveType As 遷移タイプ = 遷移タイプ.Normal

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If ComMove.MoveByKey(Me, CType(MoveType, ComMoveType), e.KeyCode, Nothing) Then
            e.Handled = True : e.SuppressKeyPress = True
            Exit Sub
        End If
        MyBase.OnKeyDown(e)
    End Sub
End Class

''' <summary>
''' 書式入力(GrapeCity Mask の代替の上)
''' </summary>
Public Class ComMask
    Inherits Mask

    Public Enum 遷移タイプ
        Normal = ComMoveType.Normal
        Enter = ComMoveType.Enter
    End Enum

    Public Property MoveType As 遷移タイプ = 遷移タイプ.Normal
    ''' <summary>フォーカス中の背景色</summary>
    Public Property ActiveBackColor As Color = Color.Empty
    ''' <summary>Tag に入力前の値を残す</summary>
    Public Property TagSave As Boolean
    ''' <summary>
    ''' This control does not use ComInputHelper. It keeps its own saved colour and records no undo
    ''' entries.
    ''' </summary>
    Private _SaveBackColor As Color

    Protected Overrides Sub OnEnter(e As EventArgs)
        MyBase.OnEnter(e)
        If TagSave Then Me.Tag = Me.Value
        _SaveBackColor = Me.BackColor
        ' Enter and Leave test the same ActiveBackColor, so the saved colour is restored only when
        ' a focus colour was applied.
        If ActiveBackColor <> Color.Empty Then Me.BackColor = ActiveBackColor
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)
        If ActiveBackColor <> Color.Empty Then Me.BackColor = _SaveBackColor
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If ComMove.MoveByKey(Me, CType(MoveType, ComMoveType), e.KeyCode, Nothing) Then
            e.Handled = True : e.SuppressKeyPress = True
            Exit Sub
        End If
        MyBase.OnKeyDown(e)
    End Sub
End Class

''' <summary>
''' ボタン
''' </summary>
Public Class ComButton
    Inherits Button

    Protected Overrides Sub OnFontChanged(e As EventArgs)
        ' When ComFont.和文に替える returns True, the base handler is not called, so FontChanged is not
        ' raised for that change.
        If Not ComFont.和文に替える(Me) Then MyBase.OnFontChanged(e)
    End Sub
End Class

''' <summary>
''' ラジオボタン
''' </summary>
Public Class ComRadioButton
    Inherits RadioButton
End Class

''' <summary>
''' チェックボックス(遷移タイプ に従い Enter/Space で次へ)
''' </summary>
Public Class ComCheckBox
    Inherits CheckBox

    Public Enum 遷移タイプ
        Normal = ComMoveType.Normal
        Space = ComMoveType.Space
        Tabと矢印キー = ComMoveType.Tabと矢印キー
        手動 = ComMoveType.手動
        次項目へ = ComMoveType.次項目へ
        移動_正 = ComMoveType.移動_正
    End Enum

    Public Property MoveType As 遷移タイプ = 遷移タイプ.Normal

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        ' Space is never passed to ComMove, so it still toggles the check. Only Handled is set
        ' here, not SuppressKeyPress.
        If e.KeyCode <> Keys.Space AndAlso ComMove.MoveByKey(Me, CType(MoveType, ComMoveType), e.KeyCode, Nothing) Then
            e.Handled = True
            Exit Sub
        End If
        MyBase.OnKeyDown(e)
    End Sub
End Class
