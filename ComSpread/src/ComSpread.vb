Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' 学校用スプレッド。FarPoint の FpSpread に、キー移動（移動方向・先頭／最終セルアクション）、
''' クリップボード貼付のイベント、得点セル（欠席・満点）、評価セル、元に戻す、見出し強調などを加える。
''' </summary>
Partial Public Class ComSpread
    Inherits FpSpread

#Region "列挙"
    ''' <summary>キーを押した時のアクティブセルの移動方向（同じ値は同じ動き）</summary>
    Public Enum 移動方向
        移動なし = 0
        移動無し = 0
        ''' <summary>
        ''' Every member valued 0 is an alias of "no move". MoveBy returns False for them at once,
        ''' without any edge action or CustomKeyAction.
        ''' </summary>
        Keiyu無し = 0
        右_移動しない = 0
        ''' <summary>右へ。右端で最終セルアクション</summary>
        右 = 1
        ''' <summary>
        ''' Members valued 1 act as 右. When the current column is listed in TangenWordWrapEndColumn,
        ''' the move wraps to the unit's start column instead.
        ''' </summary>
        Right = 1
        右方向 = 1
        右_移動 = 1
        右横セル = 1
        セル右端 = 1
        ''' <summary>左へ。左端で先頭セルアクション</summary>
        左 = 2
        Left = 2
        左_移動 = 2
        左横セル = 2
        セル左端 = 2
        ''' <summary>下へ。下端で最終セルアクション</summary>
        下 = 3
        Down = 3
        下_移動 = 3
        下縦セル = 3
        ひとつ下へ = 3
        ''' <summary>
        ''' TabToIn shares the value 3, so it moves exactly as 下.
        ''' </summary>
        TabToIn = 3
        セル下端 = 3
        ''' <summary>上へ。上端で先頭セルアクション</summary>
        上 = 4
        Up = 4
        上縦セル = 4
        上方向 = 4
        セル上端 = 4
        ''' <summary>右へ。行末で次の行の先頭へ折り返す</summary>
        右折返し = 5
        ひとつ後ろへ = 5
        ''' <summary>
        ''' Value 5 is the default TabKeyAction. After the last input column it goes to the first
        ''' input cell of the next row that has one.
        ''' </summary>
        Tab = 5
        [Next] = 5
        次セル = 5
        NextCell = 5
        次項目 = 5
        ''' <summary>左へ。行頭で前の行の末尾へ折り返す</summary>
        左折返し = 6
        ひとつ前へ = 6
        ''' <summary>
        ''' Value 6 is the default ShiftTabKeyAction. Before the first input column it goes to the
        ''' last input column of the previous row that has one.
        ''' </summary>
        ShiftTab = 6
        Prev = 6
        ''' <summary>下へ。列の下端で次の列の先頭へ折り返す</summary>
        下折返し = 7
        ''' <summary>次の行の先頭セルへ</summary>
        下段左セル = 8
        ''' <summary>前の行の先頭セルへ</summary>
        上段左セル = 9
    End Enum

    ''' <summary>先頭（左端・上端）で、さらに戻ろうとした時の動作</summary>
    Public Enum 先頭セルアクション
        なし = 0
        無し = 0
        ''' <summary>
        ''' Zero-valued members match no case in EdgeAction, so reaching the top or left edge only
        ''' raises CustomKeyAction.
        ''' </summary>
        None = 0
        NOP = 0
        PreNone = 0
        処理しない = 0
        移動なし = 0
        セルフォーカスのみ = 0
        cell = 0
        Cell_Type = 0
        ComSpread標準 = 0
        アクティブ = 0
        アクティブセル = 0
        先頭のスプレッドのみ = 0
        ''' <summary>シートの先頭の入力セルへ</summary>
        先頭行 = 1
        先頭カラム = 1
        左上 = 1
        シート左上隅 = 1
        ''' <summary>
        ''' Value 1 sends the cell to FirstInputCell, the leftmost input cell of the first row that
        ''' has one.
        ''' </summary>
        TOPから = 1
        アクティブセル先頭 = 1
        ''' <summary>全体を選択する</summary>
        全選択 = 2
        ''' <summary>その場で入力を始める</summary>
        入力開始 = 3
        入力状態 = 3
        入力モード = 3
        入力 = 3
    End Enum

    ''' <summary>最終（右端・下端）で、さらに進もうとした時の動作</summary>
    Public Enum 最終セルアクション
        なし = 0
        無し = 0
        ''' <summary>
        ''' Zero-valued members match no case in EdgeAction, so passing the bottom or right edge
        ''' only raises CustomKeyAction.
        ''' </summary>
        None = 0
        NOP = 0
        アクション無し = 0
        アクションを実行しない = 0
        処理しない = 0
        移動なし = 0
        移動無し = 0
        end_none = 0
        セルフォーカスのみ = 0
        カーソルのみ移動 = 0
        cell = 0
        Cell_Type = 0
        ComSpread標準 = 0
        最終行 = 0
        最終カラム = 0
        ''' <summary>シートの先頭の入力セルへ戻る</summary>
        アクティブセル先頭 = 1
        初期の選択位置 = 1
        ''' <summary>次の行（列）の先頭へ折り返す</summary>
        下方向へ = 2
        左下 = 2
        アクティブセル移動 = 2
        ''' <summary>その場で入力を始める</summary>
        入力状態 = 3
    End Enum

    ''' <summary>貼付後のアクティブセルの動き</summary>
    Public Enum カーソル方向
        なし = 0
        無し = 0
        なし1 = 0
        ''' <summary>
        ''' Value 0 leaves the active cell on the paste anchor.
        ''' </summary>
        Non = 0
        NOP = 0
        変更なし = 0
        開始位置を移動しない = 0
        カーソル移動しない = 0
        単なる移動 = 0
        タブオーダー = 0
        CellAction = 0
        アクティブシートのみ = 0
        ''' <summary>貼り付けた範囲の右隣へ</summary>
        右 = 1
        RIGHT = 1
        ''' <summary>
        ''' Brackets are needed because Next is a Visual Basic keyword.
        ''' </summary>
        [Next] = 1
        ''' <summary>貼り付けた範囲の下へ</summary>
        下 = 2
        ''' <summary>
        ''' In ClipboardPaste, Down_Right acts as 下. The value 3 has no case there, so the active
        ''' cell stays on the anchor.
        ''' </summary>
        Down_Right = 2
        次行頭セル = 3
    End Enum

    ''' <summary>罫線の位置</summary>
    Public Enum 罫線位置
        ''' <summary>範囲の全セル（太さ 1）</summary>
        Full = 1
    End Enum
#End Region

#Region "イベント"
    Public Event PasteCheck(ByVal sender As Object, ByVal e As PasteCheckEventArgs)
    Public Event PasteItemBefore(ByVal sender As Object, ByVal e As PasteItemBeforeEventArgs)
    Public Event PasteItemCheck(ByVal sender As Object, ByVal e As PasteItemCheckEventArgs)
    ''' <summary>
    ''' Raised after PasteItemCheck with the same args, and only if that handler did not cancel.
    ''' </summary>
    Public Event PasteItemCheck2(ByVal sender As Object, ByVal e As PasteItemCheckEventArgs)
    Public Event PasteItemExec(ByVal sender As Object, ByVal e As PasteItemExecEventArgs)
    Public Event PasteItemAfter(ByVal sender As Object, ByVal e As PasteItemAfterEventArgs)
    ''' <summary>
    ''' CustomKessekiSet is raised only after the absence is stored and the Enter move is done.
    ''' CustomKessekiUnset comes only from double-clicking an absent score cell.
    ''' </summary>
    Public Event CustomKessekiSet(ByVal sender As Object, ByVal e As CustomCellEventArgs)
    Public Event CustomKessekiUnset(ByVal sender As Object, ByVal e As CustomCellEventArgs)
    Public Event CustomMantenSet(ByVal sender As Object, ByVal e As CustomCellEventArgs)
    Public Event CustomActiveCellChanged(ByVal sender As Object, ByVal e As CustomCellEventArgs)
    Public Event CustomKeyAction(ByVal sender As Object, ByVal e As CustomKeyActionEventArgs)
    ''' <summary>
    ''' Has no sender. The value arrives as text, empty for Nothing.
    ''' </summary>
    Public Event CustomUndoRedo(ByVal intRow As Integer, ByVal intCol As Integer, ByVal strValue As String)
    Public Event CustomEditingControlClick(ByVal sender As Object, ByVal e As EventArgs)
    Public Event CustomEditingControlDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
    Public Event CustomEditingControlKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    Public Event CustomEditingControlKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
    Public Event CustomCellSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' ContextMenu is this control's ContextMenuStrip, which is Nothing unless SetContextMenu or
    ''' the host assigned one.
    ''' </summary>
    Public Event CustomContextMenuOpen(ByVal e As ContextMenuOpenEventArg)
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' These directions are read on each key press in PerformAction, so changing them takes effect
    ''' immediately without rebinding keys.
    ''' </summary>
    Public Property EnterKeyAction As 移動方向 = 移動方向.下
    Public Property TabKeyAction As 移動方向 = 移動方向.右折返し
    Public Property ShiftTabKeyAction As 移動方向 = 移動方向.左折返し
    Public Property UpKeyAction As 移動方向 = 移動方向.上
    Public Property DownKeyAction As 移動方向 = 移動方向.下
    Public Property LeftKeyAction As 移動方向 = 移動方向.左
    Public Property RightKeyAction As 移動方向 = 移動方向.右
    ''' <summary>
    ''' The H actions apply to left and right moves (including the wrap moves), and the V actions to
    ''' up and down moves. The default 0 means no move plus CustomKeyAction.
    ''' </summary>
    Public Property FirstExecActionH As 先頭セルアクション
    Public Property FirstExecActionV As 先頭セルアクション
    Public Property LastExecActionH As 最終セルアクション
    Public Property LastExecActionV As 最終セルアクション
    ''' <summary>貼付後のアクティブセルの動き</summary>
    Public Property MoveCellAction As カーソル方向
    ''' <summary>Enter キーで移動する</summary>
    Public Property EnterMove As Boolean = True
    ''' <summary>対になるスプレッド（ActiveSpread で使う）</summary>
    Public Property PairSpread As ComSpread
    ''' <summary>最終行の先に続くスプレッド（下移動・貼付の続き）</summary>
    Public Property PasteNextSpread As ComSpread
    Public Property PasteFromExcel As Boolean
    Public Property ExcelPaste As Boolean
    Public Property ColumnsFromExcel As Integer = 1
    ''' <summary>クリップボードからの貼付を許す</summary>
    Public Property ClipboardPasteFlg As Boolean = True
    ''' <summary>コピーだけ許し、貼付・切取りはしない</summary>
    Public Property コピーのみ As Boolean
    ''' <summary>編集中（最後に編集した）セル</summary>
    Public Property EditCell As Cell
    ''' <summary>利用者がセルを変更した</summary>
    Public Property CellModified As Boolean
    Public Property EditingValidateFlg As Boolean
    Public Property PasteValidateFlg As Boolean
    Public Property NotValidateFlg As Boolean
    Public Property RightClickCellMoveNotFlg As Boolean
    Public Property ScrollBarControl As Boolean = True
    ''' <summary>教科ごとの折返し（下端行で次の列の開始行へ）</summary>
    Public Property SubjectWordWrap As Boolean
    ''' <summary>
    ''' SubjectWordWrapStaRow and SubjectWordWrapEndRow are parallel lists. For example, EndRow {10,
    ''' 20} with StaRow {1, 11} makes a down move from row 10 go to row 1 in the next input column
    ''' to the right.
    ''' </summary>
    Public Property SubjectWordWrapStaRow As List(Of Integer)
    Public Property SubjectWordWrapEndRow As List(Of Integer)
    Public Property SubjectWordWrapPairMoveRow As Integer = -1
    ''' <summary>単元ごとの折返し（終了列で次の行の開始列へ）</summary>
    Public Property TangenWordWrap As Boolean
    Public Property TangenWrapAlways As Boolean
    ''' <summary>
    ''' TangenWordWrapStaColumn and TangenWordWrapEndColumn are parallel lists. For example, End {5}
    ''' with Sta {2} makes a right move from (3, 5) go to column 2 of the next input row below row
    ''' 3. TangenWrapAlways alone also enables this.
    ''' </summary>
    Public Property TangenWordWrapStaColumn As List(Of Integer)
    Public Property TangenWordWrapEndColumn As List(Of Integer)
    ''' <summary>アクティブ行の見出し列（HilightStaColumn から HilightColumns 列）とアクティブ列の見出し行を強調する</summary>
    Public Property HilightRows As Integer
    Public Property HilightColumns As Integer
    Public Property HilightStaRow As Integer
    Public Property HilightStaColumn As Integer
    ''' <summary>強調表示の色</summary>
    Public Shared ReadOnly HilightColor As Color = Color.FromArgb(255, 235, 135)

    Private _SetContextMenu As Boolean
    ''' <summary>True でコピー・貼付の右クリックメニューを付ける</summary>
    Public Property SetContextMenu As Boolean
        Get
            Return _SetContextMenu
        End Get
        Set(value As Boolean)
            _SetContextMenu = value
            ' The menu is built only when none exists yet. Setting the property back to False
            ' keeps a menu that was already attached.
            If value AndAlso Me.ContextMenuStrip Is Nothing Then
                Dim menu As New ContextMenuStrip()
                menu.Items.Add("コピー", Nothing, Sub() Me.ActiveSheet.ClipboardCopy())
                menu.Items.Add("貼り付け", Nothing, Sub() Me.ActiveSheet.ClipboardPaste())
                Me.ContextMenuStrip = menu
            End If
        End Set
    End Property

    ''' <summary>対のスプレッドのうち最後にフォーカスを得た方</summary>
    Public Property Activate As Boolean

    ''' <summary>対のスプレッドのうち操作中の方（対が無ければ自分）</summary>
    Public ReadOnly Property ActiveSpread As ComSpread
        Get
            ' The pair is returned only when it is flagged active and this one is not. If both are
            ' flagged, as right after construction, the result is Me.
            If PairSpread IsNot Nothing AndAlso PairSpread.Activate AndAlso Not Me.Activate Then Return PairSpread
            Return Me
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Maps action names registered by CustomSetKeyAction to directions. PerformAction consults it
    ''' only after every built-in name fails to match.
    ''' </summary>
    Private ReadOnly _KeyActions As New Dictionary(Of String, 移動方向)
    ''' <summary>
    ''' Holds the cell value from before the current edit or keystroke. ComSpread_Change uses it for
    ''' the undo "before" value and restores it when the input is refused.
    ''' </summary>
    Private _EditBefore As Object

    Public Sub New()
        MyBase.New()
        ' Starting as active makes ActiveSpread resolve to itself before either spread of a pair
        ' has had focus.
        Activate = True
        AddHandler Me.Change, AddressOf ComSpread_Change
        AddHandler Me.EditModeOn, AddressOf ComSpread_EditModeOn
        AddHandler Me.CellClick, AddressOf ComSpread_CellClick
        CustomEnterKey()
        CustomTabKey()
        CustomCursorKey()
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e)
        ' Focus passes the active flag from the pair to this spread, which is what ActiveSpread
        ' reads.
        Activate = True
        If PairSpread IsNot Nothing Then PairSpread.Activate = False
    End Sub

    ''' <summary>
    ''' Set on Enter and cleared in OnValidating only once validation passes with focus gone. The
    ''' flag gates OnValidating.
    ''' </summary>
    Private _Entered As Boolean

    Protected Overrides Sub OnEnter(e As EventArgs)
        _Entered = True
        MyBase.OnEnter(e)
    End Sub

    ''' <summary>
    ''' .NET と同じく、入った一覧だけを検証する（Mono の Form は閉じる時に入っていない子も検証する）
    ''' </summary>
    Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
        If Not _Entered Then Return
        MyBase.OnValidating(e)
        ' The flag stays set when validation was cancelled or focus is still inside, so the next
        ' validation pass runs again.
        If Not e.Cancel AndAlso Not ContainsFocus Then _Entered = False
    End Sub

#Region "キー動作"
    ''' <summary>Enter キーを EnterKeyAction の移動にする</summary>
    Public Sub CustomEnterKey()
        ' These action names must match the Case labels in PerformAction exactly, or the key falls
        ' through to the base control.
        PutKey(Keys.Return, Keys.None, "CustomSimpleActionNextEnter")
    End Sub

    ''' <summary>Tab / Shift+Tab キーを TabKeyAction / ShiftTabKeyAction の移動にする</summary>
    Public Sub CustomTabKey()
        PutKey(Keys.Tab, Keys.None, "CustomSimpleActionNextTab")
        PutKey(Keys.Tab, Keys.Shift, "CustomSimpleActionNextShiftTab")
    End Sub

    ''' <summary>矢印キーを Up/Down/Left/RightKeyAction の移動にする</summary>
    Public Sub CustomCursorKey()
        PutKey(Keys.Up, Keys.None, "CustomSimpleActionNextUp")
        PutKey(Keys.Down, Keys.None, "CustomSimpleActionNextDown")
        PutKey(Keys.Left, Keys.None, "CustomSimpleActionNextLeft")
        PutKey(Keys.Right, Keys.None, "CustomSimpleActionNextRight")
    End Sub

    ''' <summary>任意のキーに移動方向を割り当てる</summary>
    ''' <param name="strName">動作名</param>
    ''' <param name="key">キー</param>
    ''' <param name="modifiers">修飾キー</param>
    ''' <param name="direction">移動方向</param>
    ''' <param name="blnWhenFocused">True なら編集していない時だけ効かせる</param>
    Public Sub CustomSetKeyAction(ByVal strName As String, ByVal key As Keys, ByVal modifiers As Keys, ByVal direction As 移動方向, ByVal blnWhenFocused As Boolean)
        ' The indexer overwrites an existing name, so re-registering a name changes its direction
        ' while keeping its earlier key bindings.
        _KeyActions(strName) = direction
        Dim map As InputMap = GetInputMap(If(blnWhenFocused, InputMapMode.WhenFocused, InputMapMode.WhenAncestorOfFocused))
        If map IsNot Nothing Then map.Put(New Keystroke(key, modifiers), strName)
    End Sub

    Private Sub PutKey(ByVal key As Keys, ByVal modifiers As Keys, ByVal strAction As String)
        Dim map As InputMap = GetInputMap(InputMapMode.WhenAncestorOfFocused)
        If map IsNot Nothing Then map.Put(New Keystroke(key, modifiers), strAction)
    End Sub

    ''' <summary>入力マップの動作を実行する（ComSpread 独自の動作名を解釈する）</summary>
    Protected Overrides Function PerformAction(ByVal action As Object) As Boolean
        ' Non-string actions (the library's own action objects), or a missing sheet, go to the
        ' base unchanged.
        Dim strAction As String = TryCast(action, String)
        If ActiveSheet Is Nothing OrElse strAction Is Nothing Then Return MyBase.PerformAction(action)
        Select Case strAction
            Case "CustomSimpleActionNextEnter", "CustomAction"
                ' With EnterMove off, Enter only commits the edit and the cell stays put.
                If Not EnterMove Then Return MyBase.PerformAction(SpreadActions.StopEditing)
                MoveBy(EnterKeyAction, strAction)
            Case "CustomSimpleActionNextTab" : MoveBy(TabKeyAction, strAction)
            Case "CustomSimpleActionNextShiftTab" : MoveBy(ShiftTabKeyAction, strAction)
            Case "CustomSimpleActionNextUp" : MoveBy(UpKeyAction, strAction)
            Case "CustomSimpleActionNextDown" : MoveBy(DownKeyAction, strAction)
            Case "CustomSimpleActionNextLeft" : MoveBy(LeftKeyAction, strAction)
            Case "CustomSimpleActionNextRight" : MoveBy(RightKeyAction, strAction)
            Case "CustomUndoAction", "Undo"
                ' The open edit is cancelled rather than committed, so its text cannot overwrite
                ' the value being restored.
                If EditMode Then CancelCellEditing()
                If FormUndoRedo() IsNot Nothing Then FormUndoRedo().Undo() Else _UndoList.Undo(Nothing, Nothing, Nothing)
            Case "Redo"
                If FormUndoRedo() IsNot Nothing Then FormUndoRedo().Redo() Else _UndoList.Redo(Nothing, Nothing, Nothing)
            Case "ClipboardPasteAll", "ClipboardPasteValues"
                ' Both paste variants go through the same ClipboardPaste, so pasting values is not
                ' distinguished from pasting everything.
                ClipboardPaste()
            Case "ClipboardCut", "ClipboardCutDataOnly"
                ' In copy-only mode, a cut becomes a copy, so the cells keep their values.
                If コピーのみ Then Return MyBase.PerformAction(SpreadActions.ClipboardCopy)
                Return MyBase.PerformAction(action)
            Case Else
                If _KeyActions.ContainsKey(strAction) Then
                    MoveBy(_KeyActions(strAction), strAction)
                Else
                    Return MyBase.PerformAction(action)
                End If
        End Select
        ' Every handled case reports True, whether or not MoveBy actually moved.
        Return True
    End Function

    ''' <summary>
    ''' アクティブセルを移動方向に動かす。行き先が無い端では先頭／最終セルアクションに従い、
    ''' 何もしない時は CustomKeyAction を起こす。
    ''' </summary>
    ''' <param name="direction">移動方向</param>
    ''' <param name="strAction">動作名（CustomKeyAction に渡す）</param>
    ''' <returns>移動した時 True</returns>
    Public Function MoveBy(ByVal direction As 移動方向, Optional ByVal strAction As String = "") As Boolean
        Dim sheet As SheetView = ActiveSheet
        If sheet Is Nothing Then Return False
        If EditMode Then
            ' The editor text is read before StopCellEditing ends the edit. It is then checked so
            ' a refused value keeps the cursor in place.
            Dim strText As String = EditingControl.Text
            StopCellEditing()
            ' 断った値（ComSpread_Change が元に戻す）なら、打ち直せるようそのセルに留まる
            If Not IsValidText(sheet.ActiveCell.CellType, strText) Then Return False
        End If
        Dim r As Integer = sheet.ActiveRowIndex
        Dim c As Integer = sheet.ActiveColumnIndex
        ' -1 means "no target". If either coordinate is still negative after the Select, the move
        ' becomes an edge action.
        Dim nr As Integer = -1, nc As Integer = -1
        ' These two flags choose which edge settings apply. For example, 左 gives horizontal True
        ' and forward False, so FirstExecActionH is used.
        Dim horizontal As Boolean = True
        Dim forward As Boolean = True

        Select Case direction
            Case 移動方向.移動なし
                Return False
            Case 移動方向.右, 移動方向.右折返し
                nc = InputCol(r, c, 1)
                nr = r
                Dim idx As Integer = WrapIndex(TangenWordWrapEndColumn, c)
                ' Unit wrap overrides the plain right move whenever the column is a listed end
                ' column, even when input columns lie further right.
                If (TangenWordWrap OrElse TangenWrapAlways) AndAlso idx >= 0 AndAlso TangenWordWrapStaColumn IsNot Nothing AndAlso idx < TangenWordWrapStaColumn.Count Then
                    nr = InputRow(r, TangenWordWrapStaColumn(idx), 1)
                    nc = If(nr >= 0, TangenWordWrapStaColumn(idx), -1)
                End If
                ' Only 右折返し falls back to the head of the next row. This also replaces a unit wrap
                ' that found no row.
                If nc < 0 AndAlso direction = 移動方向.右折返し Then NextRowHead(r, 1, nr, nc)
            Case 移動方向.左, 移動方向.左折返し
                forward = False
                nc = InputCol(r, c, -1)
                nr = r
                If nc < 0 AndAlso direction = 移動方向.左折返し Then
                    nr = InputRowAny(r, -1)
                    ' Starting at ColumnCount makes the backward scan begin at the last column.
                    nc = If(nr >= 0, InputCol(nr, sheet.ColumnCount, -1), -1)
                End If
            Case 移動方向.下, 移動方向.下折返し
                horizontal = False
                nr = InputRow(r, c, 1)
                nc = c
                Dim idx As Integer = WrapIndex(SubjectWordWrapEndRow, r)
                If SubjectWordWrap AndAlso idx >= 0 AndAlso SubjectWordWrapStaRow IsNot Nothing AndAlso idx < SubjectWordWrapStaRow.Count Then
                    nc = InputCol(SubjectWordWrapStaRow(idx), c, 1)
                    nr = If(nc >= 0, SubjectWordWrapStaRow(idx), -1)
                End If
                ' 下折返し continues at the top input row of the next column to the right that has any
                ' input cell. For example, from the bottom of column 3 it goes to the first input
                ' row of column 4.
                If nr < 0 AndAlso direction = 移動方向.下折返し Then
                    nc = InputCol(-1, c, 1)
                    nr = If(nc >= 0, InputRow(-1, nc, 1), -1)
                End If
            ' 上 has no wrap variant. At the top it always goes to EdgeAction with
            ' FirstExecActionV.
            Case 移動方向.上
                horizontal = False
                forward = False
                nr = InputRow(r, c, -1)
                nc = c
            Case 移動方向.下段左セル
                horizontal = False
                NextRowHead(r, 1, nr, nc)
            Case 移動方向.上段左セル
                horizontal = False
                forward = False
                NextRowHead(r, -1, nr, nc)
        End Select

        If nr >= 0 AndAlso nc >= 0 Then
            Return MoveActive(nr, nc)
        End If
        ' EdgeAction reads the active cell, which is still unchanged here.
        Return EdgeAction(direction, strAction, horizontal, forward)
    End Function

    ''' <summary>端に来た時の動作</summary>
    Private Function EdgeAction(ByVal direction As 移動方向, ByVal strAction As String, ByVal horizontal As Boolean, ByVal forward As Boolean) As Boolean
        Dim sheet As SheetView = ActiveSheet
        Dim r As Integer = sheet.ActiveRowIndex
        Dim c As Integer = sheet.ActiveColumnIndex
        If forward Then
            ' 続きのスプレッドがあれば、そこへ移る
            If Not horizontal AndAlso PasteNextSpread IsNot Nothing Then
                Dim fr As Integer = PasteNextSpread.InputRow(-1, c, 1)
                If fr >= 0 Then
                    PasteNextSpread.Focus()
                    PasteNextSpread.CustomSetActiveCell(fr, c)
                    Return True
                End If
            End If
            Select Case If(horizontal, LastExecActionH, LastExecActionV)
                Case 最終セルアクション.アクティブセル先頭
                    Dim tr, tc As Integer
                    ' When the sheet has no input cell, the case falls through to CustomKeyAction.
                    If FirstInputCell(tr, tc) Then Return MoveActive(tr, tc)
                Case 最終セルアクション.下方向へ
                    Dim tr As Integer = -1, tc As Integer = -1
                    If horizontal Then
                        ' Horizontally, the move goes to the next row's first input cell.
                        ' Vertically, it goes to the top input row of the next column to the
                        ' right.
                        NextRowHead(r, 1, tr, tc)
                    Else
                        tc = InputCol(-1, c, 1)
                        tr = If(tc >= 0, InputRow(-1, tc, 1), -1)
                    End If
                    If tr >= 0 AndAlso tc >= 0 Then Return MoveActive(tr, tc)
                Case 最終セルアクション.入力状態
                    ' Editing starts on the current cell. False is returned because the cell did
                    ' not move, and CustomKeyAction is not raised.
                    StartEdit(Nothing)
                    Return False
            End Select
        Else
            ' An upward move continues into the pair spread only when this spread is that pair's
            ' PasteNextSpread. Scanning from RowCount downwards finds its last input row in the
            ' same column.
            If Not horizontal AndAlso PairSpread IsNot Nothing AndAlso PairSpread.PasteNextSpread Is Me Then
                Dim lr As Integer = PairSpread.InputRow(PairSpread.ActiveSheet.RowCount, c, -1)
                If lr >= 0 Then
                    PairSpread.Focus()
                    PairSpread.CustomSetActiveCell(lr, c)
                    Return True
                End If
            End If
            Select Case If(horizontal, FirstExecActionH, FirstExecActionV)
                Case 先頭セルアクション.先頭行
                    Dim tr, tc As Integer
                    If FirstInputCell(tr, tc) Then Return MoveActive(tr, tc)
                Case 先頭セルアクション.全選択
                    sheet.ClearSelection()
                    ' The current selection is dropped and replaced by one whose coordinates are
                    ' all -1.
                    sheet.AddSelection(-1, -1, -1, -1)
                    Return False
                Case 先頭セルアクション.入力開始
                    StartEdit(Nothing)
                    Return False
            End Select
        End If
        ' Reached only when nothing moved and no edge setting acted. The event carries the
        ' original action name and the unmoved cell.
        RaiseEvent CustomKeyAction(Me, New CustomKeyActionEventArgs() With {.ActionName = strAction, .Direction = direction, .Row = r, .Column = c})
        Return False
    End Function

    Private Shared Function WrapIndex(ByVal lst As List(Of Integer), ByVal value As Integer) As Integer
        ' An unset list yields -1, which turns the wrap off.
        If lst Is Nothing Then Return -1
        ' IndexOf returns the first match, so with duplicate end entries the earliest start entry
        ' is used.
        Return lst.IndexOf(value)
    End Function

    ''' <summary>入力できるセルか（表示中・フォーカス可・タブストップ・結合の先頭）</summary>
    Friend Function IsInputCell(ByVal r As Integer, ByVal c As Integer) As Boolean
        Dim sheet As SheetView = ActiveSheet
        ' Out-of-range coordinates, including the -1 and RowCount sentinels used by the scans, are
        ' simply not input cells.
        If r < 0 OrElse c < 0 OrElse r >= sheet.RowCount OrElse c >= sheet.ColumnCount Then Return False
        If Not sheet.Rows(r).Visible OrElse sheet.Rows(r).Height <= 0 Then Return False
        If Not sheet.Columns(c).Visible OrElse sheet.Columns(c).Width <= 0 Then Return False
        Dim span = sheet.GetSpanCell(r, c)
        ' In a merged range, only the anchor cell counts, so moves never stop inside a merge.
        If span IsNot Nothing AndAlso (span.Row <> r OrElse span.Column <> c) Then Return False
        Dim cell As Cell = sheet.Cells(r, c)
        Return cell.CanFocus AndAlso cell.TabStop
    End Function

    ''' <summary>行 r の c から step 方向の次の入力列（無ければ -1）</summary>
    Friend Function InputCol(ByVal r As Integer, ByVal c As Integer, ByVal stp As Integer) As Integer
        Dim sheet As SheetView = ActiveSheet
        Dim i As Integer = c + stp
        While i >= 0 AndAlso i < sheet.ColumnCount
            ' With r < 0, whole columns are tested instead: the column must be visible, have
            ' width, and contain at least one input cell.
            If r < 0 Then
                If sheet.Columns(i).Visible AndAlso sheet.Columns(i).Width > 0 AndAlso InputRow(-1, i, 1) >= 0 Then Return i
            ElseIf IsInputCell(r, i) Then
                Return i
            End If
            i += stp
        End While
        Return -1
    End Function

    ''' <summary>列 c の r から step 方向の次の入力行（無ければ -1）</summary>
    Friend Function InputRow(ByVal r As Integer, ByVal c As Integer, ByVal stp As Integer) As Integer
        Dim sheet As SheetView = ActiveSheet
        ' The scan starts one step past r. Passing -1 with step 1 scans from row 0, and passing
        ' RowCount with step -1 scans from the last row.
        Dim i As Integer = r + stp
        While i >= 0 AndAlso i < sheet.RowCount
            If IsInputCell(i, c) Then Return i
            i += stp
        End While
        Return -1
    End Function

    ''' <summary>r から step 方向で入力セルを持つ次の行（無ければ -1）</summary>
    Private Function InputRowAny(ByVal r As Integer, ByVal stp As Integer) As Integer
        Dim sheet As SheetView = ActiveSheet
        Dim i As Integer = r + stp
        While i >= 0 AndAlso i < sheet.RowCount
            ' A row qualifies when a scan from column 0 finds any input cell in it.
            If InputCol(i, -1, 1) >= 0 Then Return i
            i += stp
        End While
        Return -1
    End Function

    Private Sub NextRowHead(ByVal r As Integer, ByVal stp As Integer, ByRef nr As Integer, ByRef nc As Integer)
        ' Both outputs are -1 when no later (or earlier) row has an input cell.
        nr = InputRowAny(r, stp)
        nc = If(nr >= 0, InputCol(nr, -1, 1), -1)
    End Sub

    ''' <summary>シートの先頭の入力セル</summary>
    Private Function FirstInputCell(ByRef r As Integer, ByRef c As Integer) As Boolean
        r = InputRowAny(-1, 1)
        c = If(r >= 0, InputCol(r, -1, 1), -1)
        Return r >= 0 AndAlso c >= 0
    End Function
#End Region

#Region "アクティブセル"
    ''' <summary>アクティブセルを移して表示する</summary>
    ''' <param name="intRow">行</param>
    ''' <param name="intCol">列</param>
    ''' <param name="blnFocus">True ならフォーカスも移す</param>
    Public Sub CustomSetActiveCell(ByVal intRow As Integer, ByVal intCol As Integer, Optional ByVal blnFocus As Boolean = False)
        If ActiveSheet Is Nothing Then Return
        ActiveSheet.SetActiveCell(intRow, intCol)
        ' Nearest scrolls only as far as needed to bring the cell into view.
        ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
        If blnFocus Then Me.Focus()
    End Sub

    ''' <summary>先頭の入力セル（左上）をアクティブにする</summary>
    ''' <param name="blnFocus">True ならフォーカスも移す</param>
    ''' <param name="blnScrollTop">True なら表示も左上へ戻す</param>
    Public Sub CustomSetLeftTopCell(ByVal blnFocus As Boolean, Optional ByVal blnScrollTop As Boolean = True)
        Dim r, c As Integer
        If ActiveSheet Is Nothing OrElse Not FirstInputCell(r, c) Then Return
        If blnScrollTop Then
            ' The viewport is reset to row 0 and column 0 before the move, so the view starts from
            ' the sheet's top left.
            SetViewportTopRow(0, 0)
            SetViewportLeftColumn(0, 0)
        End If
        CustomSetActiveCell(r, c, blnFocus)
    End Sub

    ''' <summary>(intRow, intCol) から移動方向に次のセルへ移る</summary>
    Public Sub CustomSetNextCell(ByVal direction As 移動方向, ByVal intRow As Integer, ByVal intCol As Integer, Optional ByVal blnFocus As Boolean = True, Optional ByVal blnShow As Boolean = True)
        If ActiveSheet Is Nothing Then Return
        ' The given cell is made active first so MoveBy moves relative to it. If MoveBy cannot
        ' move, that cell stays active.
        ActiveSheet.SetActiveCell(intRow, intCol)
        MoveBy(direction)
        If blnShow Then ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
        If blnFocus Then Me.Focus()
    End Sub

    ''' <summary>選択中の行（選択が無ければアクティブ行）</summary>
    Public Function GetSelectRow() As Integer
        For Each rng In ActiveSheet.GetSelections()
            ' Selections with a negative Row are skipped. If none qualify, the active row is used.
            If rng.Row >= 0 Then Return rng.Row
        Next
        Return ActiveSheet.ActiveRowIndex
    End Function

    ''' <summary>アクティブセルが変わった時：見出しを強調し CustomActiveCellChanged を起こす</summary>
    Protected Overrides Sub OnActiveCellChanged(ByVal row As Integer, ByVal column As Integer)
        MyBase.OnActiveCellChanged(row, column)
        ' Header highlighting runs only when at least one of HilightRows or HilightColumns is
        ' positive.
        If HilightRows > 0 OrElse HilightColumns > 0 Then HilightHeader(row, column)
        RaiseEvent CustomActiveCellChanged(Me, New CustomCellEventArgs(row, column))
    End Sub

    ''' <summary>検証イベント（Validating）を起こす</summary>
    Public Sub DoValidatingEvent()
        ' The base handler is called directly, bypassing this class's _Entered check.
        MyBase.OnValidating(New System.ComponentModel.CancelEventArgs())
    End Sub
#End Region

#Region "編集"
    ''' <summary>
    ''' EditModePermanent（常に編集中）の時、セルの編集前のキーも編集コントロールのキーとして
    ''' CustomEditingControlKeyDown に渡す（ロックしたセルを除く）。
    ''' </summary>
    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If EditModePermanent AndAlso Not EditMode AndAlso ActiveSheet IsNot Nothing AndAlso ActiveSheet.RowCount > 0 AndAlso
           Not ActiveSheet.ActiveCell.Locked Then
            ' In permanent edit mode, keys that arrive before the editor opens reach
            ' CustomEditingControlKeyDown. A handled or suppressed key never reaches the base
            ' control.
            RaiseEditingKeyDown(Me, e)
            If e.Handled OrElse e.SuppressKeyPress Then Return
        End If
        MyBase.OnKeyDown(e)
    End Sub

    ''' <summary>CustomEditingControlKeyDown を起こす。処理側がアクティブセルの値を入れたら利用者の入力として元に戻す記録に加える</summary>
    Private Sub RaiseEditingKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim cell As Cell = ActiveSheet.ActiveCell
        Dim before As Object = cell.Value
        RaiseEvent CustomEditingControlKeyDown(sender, e)
        ' A handler that changed the active cell's value gets its change recorded as a user edit,
        ' with an undo entry and CellModified.
        If Not Object.Equals(before, cell.Value) Then AddUndo(cell.Row, cell.Column, before, cell.Value) : CellModified = True
    End Sub

    ''' <summary>マウスでアクティブセルが移ったか</summary>
    Private _ClickMoved As Boolean

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        ' The active cell is captured before the base handles the press, so _ClickMoved tells
        ' whether this very click moved it.
        Dim r As Integer = If(ActiveSheet Is Nothing, -1, ActiveSheet.ActiveRowIndex)
        Dim c As Integer = If(ActiveSheet Is Nothing, -1, ActiveSheet.ActiveColumnIndex)
        MyBase.OnMouseDown(e)
        _ClickMoved = ActiveSheet IsNot Nothing AndAlso (r <> ActiveSheet.ActiveRowIndex OrElse c <> ActiveSheet.ActiveColumnIndex)
    End Sub

    ''' <summary>
    ''' EditModePermanent の時、編集前のセルのクリックも CustomEditingControlClick に渡す。
    ''' 別のセルへ移ったクリックでは EditCell を空にする（最初のクリックはセルの選択）。
    ''' </summary>
    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        If Not EditModePermanent OrElse EditMode OrElse ActiveSheet Is Nothing Then Return
        If _ClickMoved Then EditCell = Nothing
        RaiseEvent CustomEditingControlClick(Me, e)
    End Sub
    Private Sub ComSpread_EditModeOn(ByVal sender As Object, ByVal e As EventArgs)
        Dim ed As Control = EditingControl
        If ed Is Nothing Then Return
        ' The value from before editing is stored for ComSpread_Change, and EditCell tracks the
        ' cell being edited.
        _EditBefore = ActiveSheet.ActiveCell.Value
        EditCell = ActiveSheet.ActiveCell
        AddHandler ed.Click, Sub(s, a) RaiseEvent CustomEditingControlClick(s, a)
        AddHandler ed.DoubleClick, Sub(s, a) RaiseEvent CustomEditingControlDoubleClick(s, a)
        AddHandler ed.KeyDown, AddressOf RaiseEditingKeyDown
        AddHandler ed.KeyPress, AddressOf Editor_KeyPress
        Dim cb As ComboBox = TryCast(ed, ComboBox)
        Dim cell As Cell = EditCell
        ' The cell and cell type are captured in the closure, so a later selection writes to the
        ' cell where editing began, even if the active cell has changed since.
        Dim ct As ComboBoxCellType = TryCast(cell.CellType, ComboBoxCellType)
        ' 選んだ値をセルに入れてから知らせる（呼出元はセルの値を読む）
        If cb IsNot Nothing Then AddHandler cb.SelectedIndexChanged, Sub(s, a)
                                                                          ' A SelectedIndex of -1 writes nothing, but the
                                                                          ' change is still reported.
                                                                          If ct IsNot Nothing AndAlso cb.SelectedIndex >= 0 Then SetCellByUser(cell.Row, cell.Column, ct.ValueOf(cb.SelectedIndex))
                                                                          RaiseEvent CustomCellSelectedIndexChanged(Me, a)
                                                                      End Sub
    End Sub

    Private Sub Editor_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        RaiseEvent CustomEditingControlKeyPress(sender, e)
        ' A handler that handles the key first also disables the refusal and space checks below.
        If e.Handled Then Return
        ' 評定セルは評定の数字しか受けない
        If IsRefusedKey(ActiveSheet.ActiveCell.CellType, e.KeyChar) Then e.Handled = True : Return
        ' 得点セルではスペースで満点
        If e.KeyChar = " "c AndAlso TypeOf ActiveSheet.ActiveCell.CellType Is CustomTokutenCellType Then
            e.Handled = True
            ' Deferred with BeginInvoke, so the edit is cancelled and full marks set only after
            ' the current key event has finished. This branch does not check the Kesseki flag.
            BeginInvoke(New MethodInvoker(Sub()
                                              CancelCellEditing()
                                              SetManten()
                                          End Sub))
        End If
    End Sub

    ''' <summary>編集確定後：得点・評価の検査、元に戻す記録、変更フラグ</summary>
    Private Sub ComSpread_Change(ByVal sender As Object, ByVal e As ChangeEventArgs)
        Dim cell As Cell = ActiveSheet.Cells(e.Row, e.Column)
        If Not IsValidText(cell.CellType, cell.Text) Then
            ShowInvalid(cell.CellType)
            ' A refused value reverts to the value from before the edit, and no undo record is
            ' made.
            cell.Value = _EditBefore
            Return
        End If
        AddUndo(e.Row, e.Column, _EditBefore, cell.Value)
        ' Updating the "before" value keeps a later Change from comparing against a value that is
        ' already committed.
        _EditBefore = cell.Value
        CellModified = True
    End Sub

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        Dim sheet As SheetView = ActiveSheet
        If sheet IsNot Nothing AndAlso Not EditMode AndAlso Not e.Handled AndAlso Not sheet.ActiveCell.Locked Then
            Dim ct As Object = sheet.ActiveCell.CellType
            ' Outside editing, space gives full marks only on score cells whose Kesseki flag is
            ' set.
            If e.KeyChar = " "c AndAlso TypeOf ct Is CustomTokutenCellType AndAlso DirectCast(ct, CustomTokutenCellType).Kesseki Then
                e.Handled = True
                SetManten()
                Return
            End If
            If IsRefusedKey(ct, e.KeyChar) Then e.Handled = True : Return
            Dim hyoka As CustomHyokaCellType = TryCast(ct, CustomHyokaCellType)
            If hyoka IsNot Nothing AndAlso Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
                ' A key that ToHyoka does not map is swallowed, and the cell is left unchanged.
                Dim s As String = hyoka.ToHyoka(e.KeyChar.ToString())
                If s IsNot Nothing Then
                    SetCellByUser(sheet.ActiveRowIndex, sheet.ActiveColumnIndex, s)
                    MoveBy(EnterKeyAction)
                End If
                Return
            End If
        End If
        ' The value is captured before the base may open an editor from this key, so
        ' ComSpread_Change gets the right "before" value.
        _EditBefore = If(sheet IsNot Nothing, sheet.ActiveCell.Value, Nothing)
        MyBase.OnKeyPress(e)
    End Sub

    ''' <summary>得点セルでダブルクリック：欠席にする（欠席なら解除する）</summary>
    Protected Overrides Sub OnCellDoubleClick(e As CellClickEventArgs)
        MyBase.OnCellDoubleClick(e)
        ' Header double-clicks (negative indices), and any already cancelled by a base handler,
        ' are ignored.
        If e.Cancel OrElse e.Row < 0 OrElse e.Column < 0 Then Return
        Dim cell As Cell = ActiveSheet.Cells(e.Row, e.Column)
        Dim ct As CustomTokutenCellType = TryCast(cell.CellType, CustomTokutenCellType)
        ' Toggling applies only to unlocked score cells whose Kesseki flag is set.
        If ct Is Nothing OrElse cell.Locked OrElse Not ct.Kesseki Then Return
        e.Cancel = True
        If cell.Text = CustomTokutenCellType.TEXT_欠席 Then
            SetCellByUser(e.Row, e.Column, Nothing)
            RaiseEvent CustomKessekiUnset(Me, New CustomCellEventArgs(e.Row, e.Column))
        Else
            CustomKessekiSetCell(e.Row, e.Column)
        End If
    End Sub

    ''' <summary>欠席をセットし、Enter と同じ移動をしてから CustomKessekiSet を起こす</summary>
    Public Sub CustomKessekiSetCell(ByVal intRow As Integer, ByVal intCol As Integer)
        SetCellByUser(intRow, intCol, CustomTokutenCellType.TEXT_欠席)
        ' The cell is made active first, so the Enter move starts from it.
        ActiveSheet.SetActiveCell(intRow, intCol)
        MoveBy(EnterKeyAction)
        RaiseEvent CustomKessekiSet(Me, New CustomCellEventArgs(intRow, intCol))
    End Sub

    ''' <summary>アクティブな得点セルを満点にし、Enter と同じ移動をしてから CustomMantenSet を起こす</summary>
    Public Sub SetManten()
        Dim r As Integer = ActiveSheet.ActiveRowIndex
        Dim c As Integer = ActiveSheet.ActiveColumnIndex
        Dim cell As Cell = ActiveSheet.Cells(r, c)
        Dim ct As CustomTokutenCellType = TryCast(cell.CellType, CustomTokutenCellType)
        If ct Is Nothing OrElse cell.Locked Then Return
        SetCellByUser(r, c, ct.Manten)
        MoveBy(EnterKeyAction)
        RaiseEvent CustomMantenSet(Me, New CustomCellEventArgs(r, c))
    End Sub

    ''' <summary>利用者の入力として値を入れる（元に戻す記録・変更フラグ）</summary>
    Private Sub SetCellByUser(ByVal r As Integer, ByVal c As Integer, ByVal value As Object)
        Dim cell As Cell = ActiveSheet.Cells(r, c)
        Dim before As Object = cell.Value
        cell.Value = value
        ' The record uses the value as passed, not cell.Value read back after the assignment.
        AddUndo(r, c, before, value)
        CellModified = True
    End Sub

    ''' <summary>テンキー等から値を入れる（ロック・得点範囲を検査）</summary>
    ''' <returns>入れた時 True</returns>
    Public Function SetValue(ByVal intRow As Integer, ByVal intCol As Integer, ByVal value As Object) As Boolean
        Dim cell As Cell = ActiveSheet.Cells(intRow, intCol)
        If cell.Locked Then Return False
        ' Nothing becomes an empty string and is validated like any other text.
        Dim strText As String = If(value Is Nothing, String.Empty, value.ToString())
        If Not IsValidText(cell.CellType, strText) Then
            ShowInvalid(cell.CellType)
            Return False
        End If
        Dim ct As BaseCellType = TryCast(cell.CellType, BaseCellType)
        ' BaseCellType.Parse converts the text. Other cell types get the raw string stored.
        SetCellByUser(intRow, intCol, If(ct IsNot Nothing, ct.Parse(strText), CObj(strText)))
        Return True
    End Function

    ''' <summary>アクティブセルの値が正しいか（得点は 0～満点か欠、評価は A/B/C、評定は 1～5）。誤りはメッセージを出す</summary>
    Public Function CheckValue() As Boolean
        If ActiveSheet Is Nothing OrElse ActiveSheet.RowCount = 0 Then Return True
        Dim cell As Cell = ActiveSheet.ActiveCell
        ' While editing, the editor's text is checked, because the cell has not yet been updated.
        Dim strText As String = If(EditMode, EditingControl.Text, cell.Text)
        If IsValidText(cell.CellType, strText) Then Return True
        ShowInvalid(cell.CellType)
        Return False
    End Function

    Private Shared Function IsValidText(ByVal ct As Object, ByVal strText As String) As Boolean
        Dim tokuten As CustomTokutenCellType = TryCast(ct, CustomTokutenCellType)
        If tokuten IsNot Nothing Then Return tokuten.IsValid(strText)
        Dim hyoka As CustomHyokaCellType = TryCast(ct, CustomHyokaCellType)
        If hyoka IsNot Nothing Then Return hyoka.ToHyoka(strText) IsNot Nothing
        Dim hyotei As CustomHyoteiCellType = TryCast(ct, CustomHyoteiCellType)
        If hyotei IsNot Nothing Then Return hyotei.IsValid(strText)
        ' Cell types other than the three custom ones accept any text.
        Return True
    End Function

    ''' <summary>評定セルに評定でない文字を打った</summary>
    Private Shared Function IsRefusedKey(ByVal ct As Object, ByVal ch As Char) As Boolean
        ' Control characters such as backspace always pass, so the user can still delete text.
        Return TypeOf ct Is CustomHyoteiCellType AndAlso Not Char.IsControl(ch) AndAlso Not DirectCast(ct, CustomHyoteiCellType).IsValid(ch.ToString())
    End Function

    Private Sub ShowInvalid(ByVal ct As Object)
        Dim tokuten As CustomTokutenCellType = TryCast(ct, CustomTokutenCellType)
        If tokuten IsNot Nothing Then
            ' Score cells with MessageType なし reject silently. CustomHyoteiCellType has no branch
            ' here, so a refused grade shows no message.
            If tokuten.MessageType = CustomTokutenCellType.得点メッセージタイプ.なし Then Return
            MessageBox.Show(Me, "0～" & tokuten.Manten & " の数字か「欠」を入力してください。", "入力エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf TypeOf ct Is CustomHyokaCellType Then
            MessageBox.Show(Me, If(DirectCast(ct, CustomHyokaCellType).NumberKey, "A・B・C（または 3・2・1）", "A・B・C") & "を入力してください。", "入力エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>右クリック：セルを移し（RightClickCellMoveNotFlg で抑止）CustomContextMenuOpen を起こす</summary>
    Private Sub ComSpread_CellClick(ByVal sender As Object, ByVal e As CellClickEventArgs)
        ' Only right-clicks on data cells are handled. Header clicks and negative indices return
        ' at once.
        If e.Button <> MouseButtons.Right OrElse e.ColumnHeader OrElse e.RowHeader OrElse e.Row < 0 OrElse e.Column < 0 Then Return
        If Not RightClickCellMoveNotFlg Then MoveActive(e.Row, e.Column)
        RaiseEvent CustomContextMenuOpen(New ContextMenuOpenEventArg() With {.RowIndex = e.Row, .ColumnIndex = e.Column, .ContextMenu = Me.ContextMenuStrip})
    End Sub
#End Region

End Class
