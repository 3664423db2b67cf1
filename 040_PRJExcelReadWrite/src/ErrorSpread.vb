''' <summary>
''' ErrorSpread is a grid that lists errors: a frozen header row, then one row per entry with sheet,
''' cell and error text. Initialize sets the look and keyboard movement, sizes the sheet from the
''' list and, in one launch mode, hides the sheet column. It then applies locked, non-tab-stop cell
''' styles, writes the header and one row per array, and draws borders on every cell last. Call it
''' with the error list before the grid is shown.
''' </summary>
Public Class ErrorSpread
    Inherits ComSpread.ComSpread


    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Sub Initialize(ByVal Mode As F_ErrorList.Enum起動モード, ByVal lstError As System.Collections.Generic.List(Of Object()))

        With Me

            ' The built-in row and column headers are turned off because row 0 is filled by hand
            ' as the header and frozen below.
            Me.ActiveSheet.ColumnHeaderRowCount = 0
            Me.ActiveSheet.RowHeaderColumnCount = 0
            Me.AllowUserZoom = False

            'スプレッド表示用の設定
            'Borderを表示チェック用
            Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            Me.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            Me.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
            Me.InterfaceRenderer = Nothing
            Me.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Separate

            '右クリックメニュー
            Me.SetContextMenu = True

            Me.EditMode = True
            Me.EditModePermanent = False
            Me.RightClickCellMoveNotFlg = True

            Me.PasteFromExcel = True

            Me.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
            Me.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

            Me.TabKeyAction = ComSpread.ComSpread.移動方向.右
            Me.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.左

            Me.UpKeyAction = ComSpread.ComSpread.移動方向.上
            Me.DownKeyAction = ComSpread.ComSpread.移動方向.下

            Me.EnterKeyAction = ComSpread.ComSpread.移動方向.右

            Me.RightKeyAction = ComSpread.ComSpread.移動方向.右
            Me.LeftKeyAction = ComSpread.ComSpread.移動方向.左

            .ActiveSheet.Rows.Default.Height = 26

            ' One extra row holds the header, so 3 errors give 4 rows (row 0 header, rows 1–3
            ' data); an empty list leaves only the header.
            .ActiveSheet.RowCount = lstError.Count + 1
            .ActiveSheet.FrozenRowCount = 1
            .ActiveSheet.ColumnCount = 3
            .ActiveSheet.Columns(0).Width = 260
            .ActiveSheet.Columns(1).Width = 70
            .ActiveSheet.Columns(2).Width = 340

            '校務支援システムの書出/読込の場合シート列を隠す
            If Mode = F_ErrorList.Enum起動モード.校務支援システム書出読込 Then
                .ActiveSheet.Columns(0).Visible = False
                .ActiveSheet.Columns(2).Width = 600
            End If

            'スプレッドセット
            Dim cdStringMidCenter As New ComSpread.ComCellDefine
            Dim cdStringMidLeft As ComSpread.ComCellDefine
            Dim cdStringMidRight As ComSpread.ComCellDefine

            'フォント設定
            cdStringMidCenter.FontName = Me.Font.FontFamily.Name
            cdStringMidCenter.FontSize = Me.Font.SizeInPoints
            cdStringMidCenter.FontStyle = Me.Font.Style

            'セル設定　文字（中央揃え）
            cdStringMidCenter.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            cdStringMidCenter.Locked = True
            cdStringMidCenter.TabStop = False
            ' Both copies are taken before the header colour is set below, so only the header row
            ' gets the header background.
            cdStringMidLeft = New ComSpread.ComCellDefine(cdStringMidCenter)
            cdStringMidRight = New ComSpread.ComCellDefine(cdStringMidCenter)

            cdStringMidCenter.BackColor = ComShare.CS.clsCst.Color_ヘッダ
            cdStringMidCenter.DefaultBackColor = ComShare.CS.clsCst.Color_ヘッダ

            cdStringMidRight.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            '列見出し設定
            CustomCellSetText(0, 0, 0, 2, cdStringMidCenter)
            CustomCellSetText(1, 0, .ActiveSheet.RowCount - 1, 0, cdStringMidRight)
            CustomCellSetText(1, 1, .ActiveSheet.RowCount - 1, 1, cdStringMidLeft)
            CustomCellSetText(1, 2, .ActiveSheet.RowCount - 1, 2, cdStringMidRight)

            'ヘッダー
            .ActiveSheet.Cells(0, 0).Value = "シート"
            .ActiveSheet.Cells(0, 1).Value = "セル"
            .ActiveSheet.Cells(0, 2).Value = "エラー内容"

            Dim intCnt As Integer = 1

            ' Each array needs at least four elements; the cell text joins element 2 before
            ' element 1, so "B" and 5 give "B5", and Nothing in either throws on ToString.
            For Each arr As Object() In lstError

                .ActiveSheet.Cells(intCnt, 0).Value = arr(0)
                .ActiveSheet.Cells(intCnt, 1).Value = arr(2).ToString & arr(1).ToString
                .ActiveSheet.Cells(intCnt, 2).Value = arr(3)

                intCnt += 1

            Next

            ' The border spans every row and column, from header to last data row, as one black
            ' line of width 1.
            Call CustomCellSetLineOnly(0, 0, .ActiveSheet.RowCount - 1, .ActiveSheet.ColumnCount - 1, Color.Black, 1, True, True, True, True)

        End With

    End Sub


End Class
