Imports Xunit
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports CS = ComSpread.ComSpread

''' <summary>ComSpread：キー移動の端、貼付のイベント順と中止、欠席・満点、セル種類ごとの値と文字</summary>
Public Class ComSpreadTests

    ''' <summary>3 行 × 3 列、列 1 はキー移動で止まらない</summary>
    Private Shared Function NewSpread() As CS
        Dim spr As New CS()
        Dim sheet As New SheetView()
        spr.Sheets.Add(sheet)
        sheet.RowCount = 3
        sheet.ColumnCount = 3
        ' TabStop False on column 1 in all three rows (cells 0,1 through 2,1) makes MoveBy skip
        ' that column, so a move right from column 0 lands on column 2.
        sheet.Cells(0, 1, 2, 1).TabStop = False
        Return spr
    End Function

    <Fact>
    Public Sub Enterで右端は最終セルアクションに従う()
        Dim spr As CS = NewSpread()
        Dim keyActions As Integer = 0
        ' Counting CustomKeyAction lets the test check that a move blocked at the right edge
        ' raises it exactly once.
        AddHandler spr.CustomKeyAction, Sub(s, e) keyActions += 1
        spr.ActiveSheet.SetActiveCell(0, 0)
        spr.MoveBy(CS.移動方向.右)                  ' 列 1 は飛ばす
        Assert.Equal(2, spr.ActiveSheet.ActiveColumnIndex)
        ' With なし as the horizontal last-cell action, moving right from the last column leaves the
        ' active cell at (0,2). The following 右折返し still wraps to column 0 of the next row.
        spr.LastExecActionH = CS.最終セルアクション.なし
        spr.MoveBy(CS.移動方向.右)                  ' 右端：動かず CustomKeyAction
        Assert.Equal(New Integer() {0, 2, 1}, {spr.ActiveSheet.ActiveRowIndex, spr.ActiveSheet.ActiveColumnIndex, keyActions})
        spr.MoveBy(CS.移動方向.右折返し)            ' 折返し：次の行の先頭
        Assert.Equal(New Integer() {1, 0}, {spr.ActiveSheet.ActiveRowIndex, spr.ActiveSheet.ActiveColumnIndex})
        spr.ActiveSheet.SetActiveCell(2, 2)
        ' With アクティブセル先頭 as the vertical action, Down from the bottom-right cell (2,2) goes to the
        ' first input cell (0,0).
        spr.LastExecActionV = CS.最終セルアクション.アクティブセル先頭
        spr.MoveBy(CS.移動方向.下)                  ' 下端：先頭の入力セルへ
        Assert.Equal(New Integer() {0, 0}, {spr.ActiveSheet.ActiveRowIndex, spr.ActiveSheet.ActiveColumnIndex})
    End Sub

    <Fact>
    Public Sub 先頭で戻る時はLeaveCellの取消しも守る()
        Dim spr As CS = NewSpread()
        spr.ActiveSheet.SetActiveCell(1, 0)
        ' From (1,0), 左折返し wraps to the last column of the previous row, which is (0,2).
        spr.MoveBy(CS.移動方向.左折返し)            ' 行頭：前の行の末尾へ
        Assert.Equal(New Integer() {0, 2}, {spr.ActiveSheet.ActiveRowIndex, spr.ActiveSheet.ActiveColumnIndex})
        ' A handler that cancels LeaveCell must stop MoveBy as well, so Down leaves the active row
        ' at 0.
        AddHandler spr.LeaveCell, Sub(s, e) e.Cancel = True
        spr.MoveBy(CS.移動方向.下)
        Assert.Equal(0, spr.ActiveSheet.ActiveRowIndex)
    End Sub

    <Fact>
    Public Sub 貼付はイベントを順に起こし中止を守る()
        Dim spr As CS = NewSpread()
        ' Locking (1,2) means the paste must skip that target cell.
        spr.ActiveSheet.Cells(1, 2).Locked = True
        Dim log As New List(Of String)
        ' The handlers log each event so the order can be compared afterwards. PasteCheck reports
        ' the clipboard width, which is 2 columns here.
        AddHandler spr.PasteCheck, Sub(s, e) log.Add("Check" & e.PasteCols)
        AddHandler spr.PasteItemBefore, Sub(s, e) log.Add("Before")
        AddHandler spr.PasteItemCheck, Sub(s, e)
                                           log.Add("Item" & e.PasteRow & e.PasteCol)
                                           ' Cancelling one item skips only that cell: "x" bound
                                           ' for (0,2) is not written and no Exec is logged for
                                           ' it.
                                           e.Cancel = (e.PasteValue = "x")
                                       End Sub
        ' PasteItemCheck2 can rewrite the value before it is written, so "a" and "b" land as "A"
        ' and "B".
        AddHandler spr.PasteItemCheck2, Sub(s, e) e.PasteValue = e.PasteValue.ToUpper()
        AddHandler spr.PasteItemExec, Sub(s, e) log.Add("Exec" & e.PasteRow & e.PasteCol)
        AddHandler spr.PasteItemAfter, Sub(s, e) log.Add("After" & e.PasteCount)
        spr.ActiveSheet.SetActiveCell(0, 1)
        ' Two rows by two columns pasted at (0,1) target (0,1), (0,2), (1,1) and (1,2). The
        ' expected log has one Item for each unlocked target, so locked (1,2) gets none. Exec
        ' appears only for targets not cancelled, and After reports a count of 2.
        Clipboard.SetText("a" & vbTab & "x" & vbCrLf & "b" & vbTab & "c" & vbCrLf)
        spr.ActiveSheet.ClipboardPaste()
        Assert.Equal("Check2,Before,Item01,Exec01,Item02,Item11,Exec11,After2", String.Join(",", log))
        Assert.Equal("A", spr.ActiveSheet.Cells(0, 1).Text)
        Assert.Equal("B", spr.ActiveSheet.Cells(1, 1).Text)
        Assert.Null(spr.ActiveSheet.Cells(0, 2).Value)          ' 取消し
        Assert.Null(spr.ActiveSheet.Cells(1, 2).Value)          ' ロック

        log.Clear()
        ' The added handler cancels PasteCheck, so the whole paste stops and nothing after the
        ' check is logged.
        AddHandler spr.PasteCheck, Sub(s, e) e.Cancel = True
        spr.ActiveSheet.ClipboardPaste()
        Assert.Equal("Check2", String.Join(",", log))            ' 全体の取消しで項目イベントは起きない
    End Sub

    <Fact>
    Public Sub 欠席と満点は値を入れ移動してからイベント()
        Dim spr As CS = NewSpread()
        ' Rows 0 to 2 of column 0 become score cells. SetManten below stores 50 and 51 is refused,
        ' which shows 50 is their full mark.
        spr.CustomCellSetTokuten(0, 0, 2, 0, "ＭＳ ゴシック", 9, FontStyle.Regular, True, False, 50, True, ComSpread.CustomTokutenCellType.得点メッセージタイプ.なし)
        spr.EnterKeyAction = CS.移動方向.下
        Dim got As New List(Of String)
        ' Each handler records the event row together with the active row at the moment the event
        ' fires. The value is set and the cursor moves down (per EnterKeyAction) before the event:
        ' 0→1 for full marks and 1→2 for absence.
        AddHandler spr.CustomMantenSet, Sub(s, e) got.Add("満点" & e.Row & "→" & spr.ActiveSheet.ActiveRowIndex)
        AddHandler spr.CustomKessekiSet, Sub(s, e) got.Add("欠席" & e.Row & "→" & spr.ActiveSheet.ActiveRowIndex)
        spr.ActiveSheet.SetActiveCell(0, 0)
        spr.SetManten()
        spr.CustomKessekiSetCell(1, 0)
        Assert.Equal("満点0→1,欠席1→2", String.Join(",", got))
        Assert.Equal(50, spr.ActiveSheet.Cells(0, 0).Value)
        Assert.Equal("欠", spr.ActiveSheet.Cells(1, 0).Text)
        ' 51 exceeds the full mark of 50, so SetValue returns False. CellModified is expected to
        ' be True after the earlier edits.
        Assert.False(spr.SetValue(2, 0, 51))                    ' 満点超えは入らない
        Assert.True(spr.CellModified)
    End Sub

    <Fact>
    Public Sub 打った得点を断るメッセージを閉じるとフォーカスは表に戻る()
        ' The button gives focus somewhere else to go, so the test can check that focus comes back
        ' to the grid once the refusal message closes.
        Using frm As New Form, btn As New Button
            Dim spr As CS = NewSpread()
            frm.Controls.AddRange({spr, btn})
            spr.CustomCellSetTokuten(0, 0, "ＭＳ ゴシック", 9, FontStyle.Regular, True, False, 20, True, ComSpread.CustomTokutenCellType.得点メッセージタイプ.通常)
            frm.Show()
            ' The message box is modal, so a timer started before committing clicks its first
            ' button from the message loop. The box is found by its form type name MessageBoxForm.
            Dim t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                                   t.Stop()
                                   Application.OpenForms.OfType(Of Form).First(Function(f) f.GetType.Name = "MessageBoxForm").Controls.OfType(Of Button).First.PerformClick()
                               End Sub
            ' Both ways of committing are tried: ending edit mode, as Enter does, and moving focus
            ' to the button. Each time 99 exceeds the full mark of 20 and is refused by a message.
            For Each 確定 As Action In {Sub() spr.EditMode = False, Sub() btn.Focus()}   ' Enter・他のコントロールへ
                spr.ActiveSheet.SetActiveCell(0, 0)
                spr.EditMode = True
                spr.EditingControl.Text = "99"
                ' DoEvents before and after the commit lets pending messages run, including the
                ' timer tick and any focus change.
                Application.DoEvents()
                t.Start()
                確定()                                       ' 満点超えはメッセージで断る
                Application.DoEvents()
                Assert.True(spr.Focused)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub 評価を断るメッセージは数字を受けない列では数字を挙げない()
        Using frm As New Form
            Dim spr As CS = NewSpread()
            frm.Controls.Add(spr)
            frm.Show()
            Dim texts As New List(Of String)
            Dim t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                                   ' The tick does nothing until the box exists. It then reads the
                                   ' private field msgbox_text by reflection and closes the box.
                                   Dim box = Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(f) f.GetType.Name = "MessageBoxForm")
                                   If box Is Nothing Then Return
                                   t.Stop()
                                   texts.Add(CStr(box.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(box)))
                                   box.Controls.OfType(Of Button).First.PerformClick()
                               End Sub
            For Each numberKey As Boolean In {True, False}
                ' NumberKey decides whether digits are accepted in the grade cell. The refusal for
                ' "x" mentions 3・2・1 only when NumberKey is True.
                spr.ActiveSheet.Cells(0, 0).CellType = New ComSpread.CustomHyokaCellType With {.NumberKey = numberKey}
                spr.ActiveSheet.SetActiveCell(0, 0)
                spr.EditMode = True
                spr.EditingControl.Text = "x"
                t.Start()
                ' CheckValue returns False for "x" once the timer has dismissed the message.
                Assert.False(spr.CheckValue())
            Next
            Assert.Equal({"A・B・C（または 3・2・1）を入力してください。", "A・B・Cを入力してください。"}, texts)
        End Using
    End Sub

    <Fact>
    Public Sub 断った得点ではEnterでも次のセルへ進まない()
        Dim spr As CS = NewSpread()
        ' Full mark 20 with message type なし, so no box has to be dismissed in this test.
        spr.CustomCellSetTokuten(0, 0, "ＭＳ ゴシック", 9, FontStyle.Regular, True, False, 20, True, ComSpread.CustomTokutenCellType.得点メッセージタイプ.なし)
        spr.ActiveSheet.SetActiveCell(0, 0)
        spr.EditMode = True
        spr.EditingControl.Text = "99"
        spr.MoveBy(spr.EnterKeyAction)                ' 満点超えは断って、打ち直せるようそのセルに留まる
        ' The value stays Nothing because the refused 99 is never written to the cell.
        Assert.Equal(New Object() {0, 0, Nothing}, {spr.ActiveSheet.ActiveRowIndex, spr.ActiveSheet.ActiveColumnIndex, spr.ActiveSheet.Cells(0, 0).Value})
    End Sub

    <Fact>
    Public Sub セル種類ごとに文字と値が往復する()
        Dim spr As CS = NewSpread()
        Dim sheet As SheetView = spr.ActiveSheet
        ' Column 0 gets a score cell with full mark 100 and column 1 a grade cell. Column 2 is a
        ' combo whose display items map to the item data "01" and "02", with ItemData as the cell
        ' value.
        spr.CustomCellSetTokuten(0, 0, "ＭＳ ゴシック", 9, FontStyle.Regular, True, False, 100, True, ComSpread.CustomTokutenCellType.得点メッセージタイプ.通常)
        spr.CustomCellSetHyoka(0, 1, "ＭＳ ゴシック", 9, FontStyle.Regular, True, False, False, True)
        spr.CustomCellSetCombo(0, 2, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, {"国語", "算数"}, {"01", "02"}, EditorValue.ItemData,
                               "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, False, True)
        spr.CustomCellSetNumber(1, 0, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.Auto, False, 0, 999, 1,
                                "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, False, True)
        spr.CustomCellSetText(1, 1, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False,
                              "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Hiragana, False, True, 5)

        ' Full-width digits "８５" are converted to the integer 85.
        sheet.Cells(0, 0).Text = "８５"
        Assert.Equal(85, sheet.Cells(0, 0).Value)
        ' "3" typed into the grade cell is stored as "A", following the 3・2・1 to A・B・C pairing in
        ' the grade message.
        sheet.Cells(0, 1).Text = "3"
        Assert.Equal("A", sheet.Cells(0, 1).Value)
        ' Setting the text selects the item shown as 算数, and Value returns its item data "02".
        sheet.Cells(0, 2).Text = "算数"
        Assert.Equal(New Object() {"02", "算数"}, {sheet.Cells(0, 2).Value, sheet.Cells(0, 2).Text})
        ' The number cell keeps one decimal place, so 12.34 becomes 12.3 in both the value and the
        ' text.
        sheet.Cells(1, 0).Text = "12.34"
        Assert.Equal(New Object() {12.3, "12.3"}, {sheet.Cells(1, 0).Value, sheet.Cells(1, 0).Text})
        ' The text cell keeps "001" as a string with its leading zeros.
        sheet.Cells(1, 1).Text = "001"
        Assert.Equal("001", sheet.Cells(1, 1).Value)
        Assert.Equal(New Boolean() {True, False}, {sheet.Cells(1, 1).TabStop, sheet.Cells(1, 1).Locked})
    End Sub

    <Fact>
    Public Sub 下へスクロールしても固定行は上に出たまま()
        Dim spr As CS = NewSpread()
        Dim sheet = spr.ActiveSheet
        ' 30 rows of 20 pixels with 2 frozen rows and no headers, so frozen row 1 occupies y 20 to
        ' 39.
        sheet.RowCount = 30
        sheet.FrozenRowCount = 2
        sheet.ColumnHeaderVisible = False
        sheet.RowHeaderVisible = False
        For r As Integer = 0 To 29 : sheet.Rows(r).Height = 20 : Next
        sheet.Cells(1, 0, 1, 2).BackColor = Color.Red        ' 固定の 2 行目（配点の行など）
        spr.Size = New Size(200, 200)
        ' Row 20 is scrolled to the top. The frozen rows must still be drawn above it, so pixel
        ' (30,30) inside row 1 stays red.
        spr.SetViewportTopRow(0, 20)
        Using bmp As New Bitmap(200, 200)
            spr.DrawToBitmap(bmp, New Rectangle(0, 0, 200, 200))
            Assert.Equal(Color.Red.ToArgb, bmp.GetPixel(30, 30).ToArgb)
        End Using
    End Sub

End Class
