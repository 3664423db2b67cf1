Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class ComSpread

#Region "セル書式"
    ''' <summary>範囲の各セルに書式を付ける</summary>
    Private Sub SetRange(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, ByVal ct As ICellType,
                         ByVal h As CellHorizontalAlignment, ByVal v As CellVerticalAlignment, ByVal strFont As String, ByVal sngSize As Double,
                         ByVal style As FontStyle, ByVal ime As ImeMode, ByVal blnLocked As Boolean, ByVal blnTabStop As Boolean)
        ' Getting a multi-cell range lets each property below be set once for every cell from (r1,
        ' c1) to (r2, c2).
        Dim cell As Cell = ActiveSheet.Cells(r1, c1, r2, c2)
        cell.CellType = ct
        cell.HorizontalAlignment = h
        cell.VerticalAlignment = v
        ' Fonts come from the shared cache, so every cell with the same face, size and style gets
        ' the same Font object, and none is built per call.
        cell.Font = セルのフォント(strFont, CSng(sngSize), style)
        cell.ImeMode = ime
        cell.Locked = blnLocked
        cell.TabStop = blnTabStop
    End Sub

    ''' <summary>
    ''' Shared by all instances and keyed by face, size and style; entries are never removed or
    ''' disposed, so a font handed out stays usable for the life of the process.
    ''' </summary>
    Private Shared ReadOnly 作ったフォント As New Dictionary(Of String, Font)

    ''' <summary>
    ''' 書体・大きさ・飾りごとに一つだけ作って使い回すセルのフォント(破棄しないこと)。呼び出しごとに作ると、捨てたものが
    ''' GC の終了処理スレッドで消され、Mono ではその fontconfig 呼び出しが UI スレッドのものと重なって落ちる
    ''' </summary>
    Private Shared Function セルのフォント(ByVal strFont As String, ByVal sngSize As Single, ByVal style As FontStyle) As Font
        ' The size is formatted with the invariant culture, so 10.5 stays "10.5" and does not
        ' become "10,5"; a bold 10.5 font gives a key of the form name|10.5|1.
        Dim key As String = strFont & "|" & sngSize.ToString(Globalization.CultureInfo.InvariantCulture) & "|" & CInt(style).ToString()
        ' The lock makes the lookup and the add a single step, so two threads asking for the same
        ' key do not both create a font or both add it.
        SyncLock 作ったフォント
            Dim f As Font = Nothing
            If Not 作ったフォント.TryGetValue(key, f) Then
                f = New Font(strFont, sngSize, style)
                作ったフォント.Add(key, f)
            End If
            Return f
        End SyncLock
    End Function

    ''' <summary>文字セルにする（1 セル）</summary>
    Public Sub CustomCellSetText(ByVal intRow As Integer, ByVal intCol As Integer,
                                 ByVal h As CellHorizontalAlignment, ByVal v As CellVerticalAlignment, ByVal orientation As TextOrientation,
                                 ByVal blnWordWrap As Boolean, ByVal blnMultiline As Boolean, ByVal strFont As String, ByVal sngSize As Double,
                                 ByVal style As FontStyle, ByVal ime As ImeMode, ByVal blnLocked As Boolean,
                                 Optional ByVal blnTabStop As Object = Nothing, Optional ByVal intMaxLength As Integer = -1)
        ' Forwards as a one-cell range, so both overloads share the same defaults for the tab stop
        ' and the maximum length.
        CustomCellSetText(intRow, intCol, intRow, intCol, h, v, orientation, blnWordWrap, blnMultiline, strFont, sngSize, style, ime, blnLocked, blnTabStop, intMaxLength)
    End Sub

    ''' <summary>文字セルにする（範囲）</summary>
    ''' <param name="blnLocked">入力不可</param>
    ''' <param name="blnTabStop">キー移動で止まる（省略時は入力可なら止まる）</param>
    ''' <param name="intMaxLength">最大文字数（省略時は既定）</param>
    Public Sub CustomCellSetText(ByVal intRow As Integer, ByVal intCol As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer,
                                 ByVal h As CellHorizontalAlignment, ByVal v As CellVerticalAlignment, ByVal orientation As TextOrientation,
                                 ByVal blnWordWrap As Boolean, ByVal blnMultiline As Boolean, ByVal strFont As String, ByVal sngSize As Double,
                                 ByVal style As FontStyle, ByVal ime As ImeMode, ByVal blnLocked As Boolean,
                                 Optional ByVal blnTabStop As Object = Nothing, Optional ByVal intMaxLength As Integer = -1)
        Dim ct As New CustomTextCellType() With {.TextOrientation = orientation, .WordWrap = blnWordWrap, .Multiline = blnMultiline}
        ' Only a positive value overrides the text cell type's own maximum length; the default -1
        ' and 0 keep it.
        If intMaxLength > 0 Then ct.MaxLength = intMaxLength
        ' When blnTabStop is omitted, the tab stop follows the lock state: a locked cell is
        ' skipped by key movement and an unlocked one is a stop; a passed value is converted with
        ' CBool.
        SetRange(intRow, intCol, intRow2, intCol2, ct, h, v, strFont, sngSize, style, ime, blnLocked, If(blnTabStop Is Nothing, Not blnLocked, CBool(blnTabStop)))
    End Sub

    ''' <summary>文字セルにする（定義クラスで指定）</summary>
    Public Sub CustomCellSetText(ByVal intRow As Integer, ByVal intCol As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer, ByVal def As ComCellDefine)
        ' Only WordWrap is taken from the definition for the cell type; orientation and multiline
        ' keep the type's defaults.
        SetRange(intRow, intCol, intRow2, intCol2, New CustomTextCellType() With {.WordWrap = def.WordWrap}, def.HorizontalAlignment, def.VerticalAlignment,
                 def.FontName, def.FontSize, def.FontStyle, def.ImeMode, def.Locked, def.TabStop)
        ' An empty color leaves the existing background alone, so a definition without a color
        ' does not wipe earlier shading.
        If Not def.BackColor.IsEmpty Then ActiveSheet.Cells(intRow, intCol, intRow2, intCol2).BackColor = def.BackColor
    End Sub

    ''' <summary>縦書きの文字セルにする（列見出し用）</summary>
    Public Sub CustomCellSetVertical(ByVal intRow As Integer, ByVal intCol As Integer, ByVal h As CellHorizontalAlignment,
                                     ByVal blnWordWrap As Boolean, ByVal blnMultiline As Boolean, ByVal strFont As String, ByVal sngSize As Double,
                                     ByVal style As FontStyle, ByVal ime As ImeMode, ByVal blnLocked As Boolean, ByVal blnTabStop As Boolean)
        ' One cell only, with top-down text and vertical centring fixed regardless of the caller.
        SetRange(intRow, intCol, intRow, intCol, New CustomTextCellType() With {.TextOrientation = TextOrientation.TextTopDown, .WordWrap = blnWordWrap, .Multiline = blnMultiline},
                 h, CellVerticalAlignment.Center, strFont, sngSize, style, ime, blnLocked, blnTabStop)
    End Sub

    ''' <summary>見出しセルにする（入力不可・キー移動で止まらない）</summary>
    Public Sub CustomCellSetHeader(ByVal intRow As Integer, ByVal intCol As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer,
                                   ByVal h As CellHorizontalAlignment, ByVal v As CellVerticalAlignment, ByVal orientation As TextOrientation,
                                   ByVal blnWordWrap As Boolean, ByVal strFont As String, ByVal sngSize As Double, ByVal style As FontStyle)
        ' Header cells always get the IME disabled, are locked and are left out of key movement,
        ' so only layout and font are up to the caller.
        SetRange(intRow, intCol, intRow2, intCol2, New CustomTextCellType() With {.TextOrientation = orientation, .WordWrap = blnWordWrap},
                 h, v, strFont, sngSize, style, ImeMode.Disable, True, False)
    End Sub

    ''' <summary>数値セルにする</summary>
    Public Sub CustomCellSetNumber(ByVal intRow As Integer, ByVal intCol As Integer, ByVal h As CellHorizontalAlignment, ByVal v As CellVerticalAlignment,
                                   ByVal orientation As TextOrientation, ByVal blnWordWrap As Boolean, ByVal dblMin As Double, ByVal dblMax As Double,
                                   ByVal intDecimal As Integer, ByVal strFont As String, ByVal sngSize As Double, ByVal style As FontStyle,
                                   ByVal ime As ImeMode, ByVal blnLocked As Boolean, ByVal blnTabStop As Boolean)
        ' The minimum, maximum and decimal places are enforced by the number cell type itself;
        ' this overload covers a single cell only.
        Dim ct As New NumberCellType() With {.MinimumValue = dblMin, .MaximumValue = dblMax, .DecimalPlaces = intDecimal, .TextOrientation = orientation, .WordWrap = blnWordWrap}
        SetRange(intRow, intCol, intRow, intCol, ct, h, v, strFont, sngSize, style, ime, blnLocked, blnTabStop)
    End Sub

    ''' <summary>コンボボックスセルにする（1 セル）</summary>
    Public Sub CustomCellSetCombo(ByVal intRow As Integer, ByVal intCol As Integer, ByVal h As CellHorizontalAlignment, ByVal v As CellVerticalAlignment,
                                  ByVal items As String(), ByVal itemData As String(), ByVal editorValue As EditorValue,
                                  ByVal strFont As String, ByVal sngSize As Double, ByVal style As FontStyle, ByVal ime As ImeMode,
                                  ByVal blnLocked As Boolean, ByVal blnTabStop As Boolean)
        CustomCellSetCombo(intRow, intCol, intRow, intCol, h, v, items, itemData, editorValue, strFont, sngSize, style, ime, blnLocked, blnTabStop)
    End Sub

    ''' <summary>コンボボックスセルにする（範囲）</summary>
    Public Sub CustomCellSetCombo(ByVal intRow As Integer, ByVal intCol As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer,
                                  ByVal h As CellHorizontalAlignment, ByVal v As CellVerticalAlignment,
                                  ByVal items As String(), ByVal itemData As String(), ByVal editorValue As EditorValue,
                                  ByVal strFont As String, ByVal sngSize As Double, ByVal style As FontStyle, ByVal ime As ImeMode,
                                  ByVal blnLocked As Boolean, ByVal blnTabStop As Boolean)
        ' Items are the shown texts and ItemData the parallel values; EditorValue chooses which of
        ' them becomes the cell value.
        Dim ct As New CustomComboBoxCellType() With {.Items = items, .ItemData = itemData, .EditorValue = editorValue}
        SetRange(intRow, intCol, intRow2, intCol2, ct, h, v, strFont, sngSize, style, ime, blnLocked, blnTabStop)
    End Sub

    ''' <summary>得点セルにする（1 セル）</summary>
    Public Sub CustomCellSetTokuten(ByVal intRow As Integer, ByVal intCol As Integer, ByVal strFont As String, ByVal sngSize As Double,
                                    ByVal style As FontStyle, ByVal blnTabStop As Boolean, ByVal blnLocked As Boolean, ByVal intManten As Integer,
                                    ByVal blnKesseki As Boolean, ByVal msgType As CustomTokutenCellType.得点メッセージタイプ)
        CustomCellSetTokuten(intRow, intCol, intRow, intCol, strFont, sngSize, style, blnTabStop, blnLocked, intManten, blnKesseki, msgType)
    End Sub

    ''' <summary>得点セルにする（範囲）。0～満点と「欠」を受け、ダブルクリックで欠席、スペースで満点</summary>
    ''' <param name="blnTabStop">キー移動で止まる</param>
    ''' <param name="blnLocked">入力不可</param>
    ''' <param name="intManten">満点</param>
    ''' <param name="blnKesseki">欠席・満点のショートカットを使う</param>
    Public Sub CustomCellSetTokuten(ByVal intRow As Integer, ByVal intCol As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer,
                                    ByVal strFont As String, ByVal sngSize As Double, ByVal style As FontStyle, ByVal blnTabStop As Boolean,
                                    ByVal blnLocked As Boolean, ByVal intManten As Integer, ByVal blnKesseki As Boolean,
                                    ByVal msgType As CustomTokutenCellType.得点メッセージタイプ)
        Dim ct As New CustomTokutenCellType() With {.Manten = intManten, .Kesseki = blnKesseki, .MessageType = msgType}
        ' Scores are always right-aligned, vertically centred and typed with the IME off.
        SetRange(intRow, intCol, intRow2, intCol2, ct, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, strFont, sngSize, style, ImeMode.Disable, blnLocked, blnTabStop)
    End Sub

    ''' <summary>得点セルの満点（配点）を変える</summary>
    Public Sub CustomSetHaiten(ByVal intRow As Integer, ByVal intCol As Integer, ByVal intHaiten As Integer)
        ' Reads a single cell; the whole cell type is swapped rather than edited in place.
        Dim cell As Cell = ActiveSheet.Cells(intRow, intCol)
        Dim old As CustomTokutenCellType = TryCast(cell.CellType, CustomTokutenCellType)
        ' A fresh type also resets MaxLength to 3 through its constructor.
        Dim ct As New CustomTokutenCellType() With {.Manten = intHaiten}
        ' When the cell held a score type, its shortcut flag and message type carry over;
        ' otherwise they keep the new type's defaults, Kesseki True and message type 通常.
        If old IsNot Nothing Then
            ct.Kesseki = old.Kesseki
            ct.MessageType = old.MessageType
        End If
        ' Only the cell type changes; font, alignment, lock and tab stop are left as they were.
        cell.CellType = ct
    End Sub

    ''' <summary>評価セルにする（1 セル）</summary>
    Public Sub CustomCellSetHyoka(ByVal intRow As Integer, ByVal intCol As Integer, ByVal strFont As String, ByVal sngSize As Double,
                                  ByVal style As FontStyle, ByVal blnTabStop As Boolean, ByVal blnLocked As Boolean,
                                  ByVal blnDynamicChange As Boolean, ByVal blnNumberKey As Boolean)
        CustomCellSetHyoka(intRow, intCol, intRow, intCol, strFont, sngSize, style, blnTabStop, blnLocked, blnDynamicChange, blnNumberKey)
    End Sub

    ''' <summary>評価セルにする（範囲）。A/B/C を受け、blnNumberKey なら 3/2/1 も受ける</summary>
    Public Sub CustomCellSetHyoka(ByVal intRow As Integer, ByVal intCol As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer,
                                  ByVal strFont As String, ByVal sngSize As Double, ByVal style As FontStyle, ByVal blnTabStop As Boolean,
                                  ByVal blnLocked As Boolean, ByVal blnDynamicChange As Boolean, ByVal blnNumberKey As Boolean)
        Dim ct As New CustomHyokaCellType() With {.DynamicChange = blnDynamicChange, .NumberKey = blnNumberKey}
        ' Evaluations are always centred with the IME off, since they are single letters or
        ' digits.
        SetRange(intRow, intCol, intRow2, intCol2, ct, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, strFont, sngSize, style, ImeMode.Disable, blnLocked, blnTabStop)
    End Sub

    ''' <summary>評定セル（1～5 の数字 1 文字）にする</summary>
    Public Sub CustomCellSetHyotei(ByVal intRow As Integer, ByVal intCol As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer,
                                   ByVal strFont As String, ByVal sngSize As Double, ByVal style As FontStyle, ByVal blnTabStop As Boolean, ByVal blnLocked As Boolean)
        ' Like the evaluation cells, grades are centred with the IME off; the type limits input to
        ' one character.
        SetRange(intRow, intCol, intRow2, intCol2, New CustomHyoteiCellType(), CellHorizontalAlignment.Center, CellVerticalAlignment.Center,
                 strFont, sngSize, style, ImeMode.Disable, blnLocked, blnTabStop)
    End Sub

    ''' <summary>グラフ表示用のセル（入力不可）にする</summary>
    Public Sub CustomCellSetGraph(ByVal intRow As Integer, ByVal intCol As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer)
        Dim cell As Cell = ActiveSheet.Cells(intRow, intCol, intRow2, intCol2)
        ' No font or alignment is set, because the graph type paints a bar and no text.
        cell.CellType = New CustomGraphCellType()
        ' Locked and removed from key movement, so the bar cell is for display only.
        cell.Locked = True
        cell.TabStop = False
    End Sub

    ''' <summary>文字セルの編集開始時のカーソル位置を指定する</summary>
    Public Sub CustomCellSetFocusPosition(ByVal intRow As Integer, ByVal intCol As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer, ByVal pos As EditorFocusCursorPosition)
        For r As Integer = intRow To intRow2
            For c As Integer = intCol To intCol2
                ' Each cell is checked on its own; cells whose type is not a TextCellType or a
                ' subclass (the custom text, graph, score, grade and evaluation types are all
                ' subclasses) are skipped without error.
                Dim ct As TextCellType = TryCast(ActiveSheet.Cells(r, c).CellType, TextCellType)
                If ct IsNot Nothing Then ct.FocusPosition = pos
            Next
        Next
    End Sub
#End Region

#Region "罫線"
    ''' <summary>罫線を加える（1 セル）。False の辺は今の罫線のまま</summary>
    Public Sub CustomCellSetLineOnly(ByVal intRow As Integer, ByVal intCol As Integer, ByVal clr As Color, ByVal intWidth As Integer,
                                     ByVal blnLeft As Boolean, ByVal blnTop As Boolean, ByVal blnRight As Boolean, ByVal blnBottom As Boolean)
        ' Forwards as a one-cell range in keep mode.
        CustomCellSetLineOnly(intRow, intCol, intRow, intCol, clr, intWidth, blnLeft, blnTop, blnRight, blnBottom)
    End Sub

    ''' <summary>範囲の各セルに罫線を加える。False の辺は今の罫線のまま</summary>
    Public Sub CustomCellSetLineOnly(ByVal intRow As Integer, ByVal intCol As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer,
                                     ByVal clr As Color, ByVal intWidth As Integer,
                                     ByVal blnLeft As Boolean, ByVal blnTop As Boolean, ByVal blnRight As Boolean, ByVal blnBottom As Boolean)
        ' Keep mode: sides passed as False keep whatever line the cell already had.
        SetLines(intRow, intCol, intRow2, intCol2, clr, intWidth, blnLeft, blnTop, blnRight, blnBottom, True)
    End Sub

    ''' <summary>範囲の各セルの罫線を指定どおりにする（False の辺は消す）</summary>
    Public Sub CustomCellSetLine(ByVal intRow As Integer, ByVal intCol As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer,
                                 ByVal clr As Color, ByVal intWidth As Integer,
                                 ByVal blnLeft As Boolean, ByVal blnTop As Boolean, ByVal blnRight As Boolean, ByVal blnBottom As Boolean)
        ' Replace mode: sides passed as False are cleared.
        SetLines(intRow, intCol, intRow2, intCol2, clr, intWidth, blnLeft, blnTop, blnRight, blnBottom, False)
    End Sub

    ''' <summary>
    ''' Builds a new four-sided border for every cell in the range, drawing each True side as a thin
    ''' line of the given color and width.
    ''' </summary>
    Private Sub SetLines(ByVal intRow As Integer, ByVal intCol As Integer, ByVal intRow2 As Integer, ByVal intCol2 As Integer,
                         ByVal clr As Color, ByVal intWidth As Integer, ByVal l As Boolean, ByVal t As Boolean, ByVal rr As Boolean, ByVal b As Boolean, ByVal blnKeep As Boolean)
        Dim sheet As SheetView = ActiveSheet
        Dim side As New ComplexBorderSide(ComplexBorderSideStyle.ThinLine, clr, intWidth)
        Dim none As New ComplexBorderSide(ComplexBorderSideStyle.None)
        ' The range is clipped to the sheet, so a negative start becomes 0 and an end past the
        ' last row or column is cut, and out-of-range parts are ignored rather than raising an
        ' error.
        For r As Integer = Math.Max(0, intRow) To Math.Min(intRow2, sheet.RowCount - 1)
            For c As Integer = Math.Max(0, intCol) To Math.Min(intCol2, sheet.ColumnCount - 1)
                Dim cell As Cell = sheet.Cells(r, c)
                ' In keep mode the current border is converted to a complex one so its sides can
                ' be reused; in replace mode old stays Nothing and every False side becomes none.
                Dim old As ComplexBorder = If(blnKeep, ToComplex(cell.Border), Nothing)
                ' Example: a cell with a red line border on all sides, with only bottom set True
                ' in blue and keep on, ends up red on the left, top and right and blue at the
                ' bottom.
                cell.Border = New ComplexBorder(If(l, side, If(old IsNot Nothing, old.Left, none)), If(t, side, If(old IsNot Nothing, old.Top, none)),
                                                If(rr, side, If(old IsNot Nothing, old.Right, none)), If(b, side, If(old IsNot Nothing, old.Bottom, none)))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Converts the current border into per-side form so that SetLines can keep the sides it is not
    ''' changing.
    ''' </summary>
    Private Shared Function ToComplex(ByVal border As Border) As ComplexBorder
        If border Is Nothing Then Return Nothing
        ' A complex border is returned as is, so its sides keep their own styles.
        If TypeOf border Is ComplexBorder Then Return DirectCast(border, ComplexBorder)
        Dim lb As LineBorder = TryCast(border, LineBorder)
        ' Borders that are neither complex nor line borders give Nothing, so keep mode treats all
        ' their unchanged sides as none.
        If lb Is Nothing Then Return Nothing
        Dim s As New ComplexBorderSide(ComplexBorderSideStyle.ThinLine, lb.Color, lb.Thickness)
        Dim n As New ComplexBorderSide(ComplexBorderSideStyle.None)
        ' A line border has one color and thickness, so each of its enabled sides becomes the same
        ' thin line and each disabled side becomes none.
        Return New ComplexBorder(If(lb.Left, s, n), If(lb.Top, s, n), If(lb.Right, s, n), If(lb.Bottom, s, n))
    End Function
#End Region

#Region "背景色・強調"
    ''' <summary>
    ''' Background colors before highlighting, per cell, for CustomResetBackColor to restore;
    ''' entries stay after restoring.
    ''' </summary>
    Private ReadOnly _SavedBack As New Dictionary(Of Long, Color)
    ''' <summary>
    ''' Header cells currently changed by HilightOne, with the color each had before, so
    ''' DehilightHeader can undo exactly those.
    ''' </summary>
    Private ReadOnly _Hilighted As New Dictionary(Of Long, Color)

    Private Shared Function Key(ByVal r As Integer, ByVal c As Integer) As Long
        ' Packs the row into the high 32 bits and the column into the low 32; row 2, column 5
        ' gives 2 * 4294967296 + 5 = 8589934597, and shifting right by 32 and masking with
        ' &HFFFFFFFF recovers 2 and 5.
        Return (CLng(r) << 32) Or CUInt(c)
    End Function

    ''' <summary>全セルの今の背景色を覚える（CustomResetBackColor で戻す）</summary>
    Public Sub CustomSaveBackColorAll()
        ' Both maps are emptied first, so later resets restore only the colors captured here, and
        ' any earlier header records are dropped without their colors being put back.
        _SavedBack.Clear()
        _Hilighted.Clear()
        Dim sheet As SheetView = ActiveSheet
        For r As Integer = 0 To sheet.RowCount - 1
            For c As Integer = 0 To sheet.ColumnCount - 1
                _SavedBack(Key(r, c)) = sheet.Cells(r, c).BackColor
            Next
        Next
    End Sub

    ''' <summary>セルを強調色にする</summary>
    Public Sub CustomSetBackColor(ByVal cell As Cell)
        If cell Is Nothing Then Return
        ' Only the first color seen is stored, so highlighting the same cell twice does not
        ' replace its original color with the highlight color.
        If Not _SavedBack.ContainsKey(Key(cell.Row, cell.Column)) Then _SavedBack(Key(cell.Row, cell.Column)) = cell.BackColor
        cell.BackColor = HilightColor
    End Sub

    ''' <summary>セルの背景色を覚えた色に戻す。blnAll なら覚えた全セルを戻す</summary>
    Public Sub CustomResetBackColor(ByVal cell As Cell, Optional ByVal blnAll As Boolean = False)
        Dim sheet As SheetView = ActiveSheet
        If blnAll Then
            ' Restores every remembered cell but keeps the map, so a later reset can restore them
            ' again.
            For Each kv In _SavedBack
                sheet.Cells(CInt(kv.Key >> 32), CInt(kv.Key And &HFFFFFFFFL)).BackColor = kv.Value
            Next
        ElseIf cell IsNot Nothing AndAlso _SavedBack.ContainsKey(Key(cell.Row, cell.Column)) Then
            cell.BackColor = _SavedBack(Key(cell.Row, cell.Column))
        End If
        ' Header highlights are undone on every reset, whether one cell or all cells were
        ' restored.
        DehilightHeader()
    End Sub

    ''' <summary>アクティブ行の見出し列・アクティブ列の見出し行を強調する</summary>
    Private Sub HilightHeader(ByVal row As Integer, ByVal col As Integer)
        ' Clears the previous header highlight first, so only the headers of the current row and
        ' column stay lit.
        DehilightHeader()
        Dim sheet As SheetView = ActiveSheet
        ' Covers HilightRows rows from HilightStaRow, cut at the sheet's row count; with a start
        ' of 0, two rows and column 5 this lights (0, 5) and (1, 5).
        For r As Integer = HilightStaRow To Math.Min(sheet.RowCount, HilightStaRow + HilightRows) - 1
            HilightOne(r, col)
        Next
        ' The same for the header columns on the active row, cut at the column count.
        For c As Integer = HilightStaColumn To Math.Min(sheet.ColumnCount, HilightStaColumn + HilightColumns) - 1
            HilightOne(row, c)
        Next
    End Sub

    Private Sub HilightOne(ByVal r As Integer, ByVal c As Integer)
        ' Negative indexes are skipped, as are cells already recorded, so a cell in both the
        ' header rows and the header columns keeps its first saved color and not the highlight
        ' color.
        If r < 0 OrElse c < 0 OrElse _Hilighted.ContainsKey(Key(r, c)) Then Return
        Dim cell As Cell = ActiveSheet.Cells(r, c)
        ' The color is recorded before it is overwritten; DehilightHeader depends on this order.
        _Hilighted(Key(r, c)) = cell.BackColor
        cell.BackColor = HilightColor
    End Sub

    ''' <summary>見出しの強調を消す</summary>
    Public Sub DehilightHeader()
        Dim sheet As SheetView = ActiveSheet
        For Each kv In _Hilighted
            Dim r As Integer = CInt(kv.Key >> 32), c As Integer = CInt(kv.Key And &HFFFFFFFFL)
            ' Records outside the current row or column count are skipped, so a sheet that shrank
            ' since highlighting does not raise an error.
            If r < sheet.RowCount AndAlso c < sheet.ColumnCount Then sheet.Cells(r, c).BackColor = kv.Value
        Next
        ' Emptied after restoring, so calling this twice in a row does nothing the second time.
        _Hilighted.Clear()
    End Sub
#End Region

#Region "行の状態"
    ''' <summary>行の評価セルを欠席（空・入力不可）にする／戻す</summary>
    Public Sub CustomSetHyokaKesseki(ByVal intRow As Integer, ByVal blnKesseki As Boolean)
        Dim sheet As SheetView = ActiveSheet
        ' Every column in the row is scanned, and only cells whose type is the evaluation type are
        ' changed.
        For c As Integer = 0 To sheet.ColumnCount - 1
            Dim cell As Cell = sheet.Cells(intRow, c)
            If TypeOf cell.CellType Is CustomHyokaCellType Then
                ' The value is cleared only when marking absent; clearing the mark unlocks the
                ' cell but leaves it empty.
                If blnKesseki Then cell.Value = Nothing
                cell.Locked = blnKesseki
            End If
        Next
    End Sub

    ''' <summary>転出した児童の行にする（灰色・入力不可・キー移動で止まらない）</summary>
    Public Sub CustomSetTensyutu(ByVal intRow As Integer)
        Dim sheet As SheetView = ActiveSheet
        ' The range covers every column of the row, so the gray color, lock and tab stop settings
        ' apply to the whole row at once; nothing here undoes them.
        Dim cell As Cell = sheet.Cells(intRow, 0, intRow, sheet.ColumnCount - 1)
        cell.BackColor = Color.LightGray
        cell.Locked = True
        cell.TabStop = False
    End Sub
#End Region

End Class
