<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_SyokenL
    Inherits ComControl.ComHimaFormC

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
    Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
    Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", False)
    Dim CellBorder1 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
    Dim CellBorder2 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0))
    Dim CellBorder3 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0))
    Dim CellBorder4 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0))
    Dim InputMap3 As FarPoint.Win.Spread.InputMap
    Dim InputMap2 As FarPoint.Win.Spread.InputMap
    Dim Row1Cell1_CellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
    Me.sprBody = New ComSpread.ComSpread()
    Me.sprBody_Sheet1 = New FarPoint.Win.Spread.SheetView()
    Me.XlsCreator1 = New ComControl.ComExcel(Me.components)
    Me.btnClear = New ComControl.ComHimaButton()
    Me.btnWordChanged = New ComControl.ComHimaButton()
    InputMap2 = New FarPoint.Win.Spread.InputMap()
    InputMap2.Parent = New FarPoint.Win.Spread.InputMap()
    InputMap3 = New FarPoint.Win.Spread.InputMap()
    InputMap3.Parent = New FarPoint.Win.Spread.InputMap()
    Me.pnlRight.SuspendLayout()
    Me.pnlFill.SuspendLayout()
    Me.pnlBase.SuspendLayout()
    CType(Me.picSubject6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picSubject7, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picSubject8, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picSubject4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picSubject9, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picSubject1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picSubject2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picSubject3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picSubject5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.sprBody, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.sprBody_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'pnlRight
    '
    Me.pnlRight.ArrangeValue = 10
    Me.pnlRight.Controls.Add(Me.btnClear)
    '
    'pnlFill
    '
    Me.pnlFill.Controls.Add(Me.sprBody)
    '
    'pnlUndoRedo
    '
    Me.pnlUndoRedo.Location = New System.Drawing.Point(932, 65)
    '
    'sprBody
    '
    Me.sprBody.AccessibleDescription = "sprBody, Sheet1, Row 0, Column 0, "
    Me.sprBody.AllowUserToTouchZoom = False
    Me.sprBody.AllowUserZoom = False
    Me.sprBody.BackColor = System.Drawing.Color.LightYellow
    Me.sprBody.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
    Me.sprBody.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.sprBody.CellModified = False
    Me.sprBody.ClipboardPasteFlg = True
    Me.sprBody.ColumnsFromExcel = 2
    Me.sprBody.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
    Me.sprBody.EditCell = Nothing
    Me.sprBody.EditModePermanent = True
    Me.sprBody.EditModeReplace = True
    Me.sprBody.EnterMove = True
    Me.sprBody.ExcelPaste = False
    Me.sprBody.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.シート左上隅
    Me.sprBody.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.シート左上隅
    Me.sprBody.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
    Me.sprBody.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
    Me.sprBody.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
    Me.sprBody.HorizontalScrollBar.Name = ""
    Me.sprBody.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
    Me.sprBody.HorizontalScrollBar.TabIndex = 0
    Me.sprBody.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
    Me.sprBody.ImeMode = System.Windows.Forms.ImeMode.Hiragana
    Me.sprBody.LastExecActionH = ComSpread.ComSpread.最終セルアクション.無し
    Me.sprBody.LastExecActionV = ComSpread.ComSpread.最終セルアクション.無し
    Me.sprBody.Location = New System.Drawing.Point(6, 11)
    Me.sprBody.MoveCellAction = ComSpread.ComSpread.カーソル方向.下
    Me.sprBody.Name = "sprBody"
    Me.sprBody.PairSpread = Nothing
    Me.sprBody.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
    Me.sprBody.PasteFromExcel = True
    Me.sprBody.PasteNextSpread = Nothing
    Me.sprBody.RetainSelectionBlock = False
    Me.sprBody.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
    Me.sprBody.ScrollBarControl = True
    Me.sprBody.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
    Me.sprBody.SetContextMenu = True
    Me.sprBody.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprBody_Sheet1})
    Me.sprBody.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.左
    Me.sprBody.ShowGrippersInEditingStatus = False
    Me.sprBody.Size = New System.Drawing.Size(865, 529)
    Me.sprBody.SubjectWordWrapEndRow = Nothing
    Me.sprBody.SubjectWordWrapPairMoveRow = -1
    Me.sprBody.SubjectWordWrapStaRow = Nothing
    Me.sprBody.TabIndex = 1
    Me.sprBody.TabKeyAction = ComSpread.ComSpread.移動方向.右
    Me.sprBody.TangenWordWrapEndColumn = Nothing
    Me.sprBody.TangenWordWrapStaColumn = Nothing
    Me.sprBody.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
    Me.sprBody.VerticalScrollBar.Name = ""
    Me.sprBody.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
    Me.sprBody.VerticalScrollBar.TabIndex = 5
    InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
    InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.Undo)
    InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Back, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.StartEditing)
    InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.StartEditing)
    InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke("="c), FarPoint.Win.Spread.SpreadActions.StartEditingFormula)
    InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopy)
    InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.V, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardPasteAll)
    InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.X, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCut)
    InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Insert, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopy)
    InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Delete, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ClipboardCut)
    InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Insert, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ClipboardPasteAll)
    InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F4, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.ShowSubEditor)
    InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Space, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.SelectRow)
    InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.Undo)
    InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Y, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.Redo)
    Me.sprBody.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
    InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.Control), "CustomUndoAction")
    InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
    InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToPreviousRow)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToPreviousColumnVisual)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnVisual)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousRow)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextRow)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousColumnVisual)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextColumnVisual)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToPreviousRow)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToPreviousColumnVisual)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnVisual)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, (System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control)), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousRow)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, (System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control)), FarPoint.Win.Spread.SpreadActions.ExtendToNextRow)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, (System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control)), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousColumnVisual)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, (System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control)), FarPoint.Win.Spread.SpreadActions.ExtendToNextColumnVisual)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToPreviousPageOfRows)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[Next], System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextPageOfRows)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToPreviousPageOfColumns)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[Next], System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToNextPageOfColumns)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousPageOfRows)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[Next], System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextPageOfRows)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, (System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control)), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousPageOfColumns)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[Next], (System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control)), FarPoint.Win.Spread.SpreadActions.ExtendToNextPageOfColumns)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToFirstColumn)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[End], System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToLastColumn)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToFirstCell)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[End], System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToLastCell)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToFirstColumn)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[End], System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToLastColumn)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, (System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control)), FarPoint.Win.Spread.SpreadActions.ExtendToFirstCell)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.[End], (System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control)), FarPoint.Win.Spread.SpreadActions.ExtendToLastCell)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Space, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.SelectColumn)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Space, (System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control)), FarPoint.Win.Spread.SpreadActions.SelectSheet)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Escape, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.CancelEditing)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.StopEditing)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnWrap)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.MoveToPreviousColumnWrap)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.ClearCell)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F3, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.DateTimeNow)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F4, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.ShowSubEditor)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Alt), FarPoint.Win.Spread.SpreadActions.ComboShowList)
    InputMap3.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Alt), FarPoint.Win.Spread.SpreadActions.ComboShowList)
    Me.sprBody.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap3)
    Me.sprBody.SetViewportLeftColumn(0, 0, 2)
    Me.sprBody.SetViewportTopRow(0, 0, 1)
    Me.sprBody.SetActiveViewport(0, -1, -1)
    '
    'sprBody_Sheet1
    '
    Me.sprBody_Sheet1.Reset()
    Me.sprBody_Sheet1.SheetName = "Sheet1"
    ' Formulas and custom names must be loaded with R1C1 reference style
    Me.sprBody_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1Style
    Me.sprBody_Sheet1.ColumnCount = 2
    Me.sprBody_Sheet1.ColumnFooter.RowCount = 0
    Me.sprBody_Sheet1.RowCount = 2
    Me.sprBody_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
    Me.sprBody_Sheet1.Cells.Get(0, 0).Border = CellBorder1
    Me.sprBody_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
    Me.sprBody_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
    Me.sprBody_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
    Me.sprBody_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
    Me.sprBody_Sheet1.Cells.Get(0, 0).Locked = True
    Me.sprBody_Sheet1.Cells.Get(0, 0).RowSpan = 2
    Me.sprBody_Sheet1.Cells.Get(0, 0).TabStop = False
    Me.sprBody_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
    Me.sprBody_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Lavender
    Me.sprBody_Sheet1.Cells.Get(0, 1).Border = CellBorder2
    Me.sprBody_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
    Me.sprBody_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
    Me.sprBody_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
    Me.sprBody_Sheet1.Cells.Get(0, 1).Locked = True
    Me.sprBody_Sheet1.Cells.Get(0, 1).TabStop = False
    Me.sprBody_Sheet1.Cells.Get(0, 1).Value = "出席" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "番号"
    Me.sprBody_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
    Me.sprBody_Sheet1.Cells.Get(1, 0).Border = CellBorder3
    Me.sprBody_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
    Me.sprBody_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
    Me.sprBody_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.sprBody_Sheet1.Cells.Get(1, 0).Locked = True
    Me.sprBody_Sheet1.Cells.Get(1, 0).ParseFormatInfo = CType(CType(CultureInfo1.NumberFormat.Clone(), System.Globalization.NumberFormatInfo), System.IFormatProvider)
    CType(Me.sprBody_Sheet1.Cells.Get(1, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
    Me.sprBody_Sheet1.Cells.Get(1, 0).ParseFormatString = "n"
    Me.sprBody_Sheet1.Cells.Get(1, 0).TabStop = False
    Me.sprBody_Sheet1.Cells.Get(1, 0).Value = 1
    Me.sprBody_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
    Me.sprBody_Sheet1.Cells.Get(1, 1).Border = CellBorder4
    Me.sprBody_Sheet1.Cells.Get(1, 1).CellType = Row1Cell1_CellType1
    Me.sprBody_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
    Me.sprBody_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.sprBody_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
    Me.sprBody_Sheet1.ColumnFooter.RowCount = 0
    Me.sprBody_Sheet1.ColumnHeader.Visible = False
    Me.sprBody_Sheet1.Columns.Get(0).Width = 24.0!
    Me.sprBody_Sheet1.Columns.Get(1).Width = 135.0!
    Me.sprBody_Sheet1.FrozenColumnCount = 2
    Me.sprBody_Sheet1.FrozenRowCount = 1
    Me.sprBody_Sheet1.RowHeader.Columns.Default.Resizable = False
    Me.sprBody_Sheet1.RowHeader.Visible = False
    Me.sprBody_Sheet1.Rows.Get(0).Height = 18.0!
    Me.sprBody_Sheet1.Rows.Get(1).Height = 120.0!
    Me.sprBody_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1Style
    '
    'XlsCreator1
    '
    Me.XlsCreator1.AppParams = Nothing
    Me.XlsCreator1.ChangeNameAddressMode = False
    Me.XlsCreator1.ChangeRefSheetAddressMode = False
    Me.XlsCreator1.TemporaryPath = ""
    '
    'btnClear
    '
    Me.btnClear.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
    Me.btnClear.BackColor = System.Drawing.Color.Transparent
    Me.btnClear.CausesValidation = False
    Me.btnClear.ImageName = "クリア"
    Me.btnClear.Location = New System.Drawing.Point(14, 0)
    Me.btnClear.Name = "btnClear"
    Me.btnClear.Size = New System.Drawing.Size(185, 33)
    Me.btnClear.TabIndex = 3
    '
    'btnWordChanged
    '
    Me.btnWordChanged.BackColor = System.Drawing.Color.Transparent
    Me.btnWordChanged.ImageName = "B_語尾の変換B"
    Me.btnWordChanged.Location = New System.Drawing.Point(1021, 67)
    Me.btnWordChanged.Name = "btnWordChanged"
    Me.btnWordChanged.Size = New System.Drawing.Size(102, 33)
    Me.btnWordChanged.TabIndex = 2
    '
    'F_SyokenL
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1140, 689)
    Me.Controls.Add(Me.btnWordChanged)
    Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.タブレット手書
    Me.IsSubDialog = True
    Me.MaximizeBox = False
    Me.MaximumSize = New System.Drawing.Size(1156, 728)
    Me.MenuNo = ComShare.CS.clsCst.メニューNO.所見用記録ノート_学期別
    Me.Name = "F_SyokenL"
    Me.Tag = ""
    Me.Title = "日常の記録（所見用）"
    Me.UNDOREDO使用 = True
    Me.UseMaximumButton = False
    Me.教科コンボ使用 = False
    Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.学期別複数種目
    Me.Controls.SetChildIndex(Me.pnlUndoRedo, 0)
    Me.Controls.SetChildIndex(Me.pnlRight, 0)
    Me.Controls.SetChildIndex(Me.btnClose, 0)
    Me.Controls.SetChildIndex(Me.btnCancel, 0)
    Me.Controls.SetChildIndex(Me.cmbClass, 0)
    Me.Controls.SetChildIndex(Me.pnlBase, 0)
    Me.Controls.SetChildIndex(Me.btnTenkey, 0)
    Me.Controls.SetChildIndex(Me.btnWordChanged, 0)
    Me.pnlRight.ResumeLayout(False)
    Me.pnlFill.ResumeLayout(False)
    Me.pnlBase.ResumeLayout(False)
    CType(Me.picSubject6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picSubject7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picSubject8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picSubject4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picSubject9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picSubject1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picSubject2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picSubject3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picSubject5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.sprBody, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.sprBody_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents sprBody As ComSpread.ComSpread
  Friend WithEvents sprBody_Sheet1 As FarPoint.Win.Spread.SheetView
  Friend WithEvents XlsCreator1 As ComControl.ComExcel
  Friend WithEvents btnClear As ComControl.ComHimaButton
  Friend WithEvents btnWordChanged As ComControl.ComHimaButton
End Class
