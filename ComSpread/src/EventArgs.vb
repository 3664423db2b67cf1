''' <summary>セル単位のイベント引数（欠席・満点セット、アクティブセル変更）</summary>
Public Class CustomCellEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' Both values are only stored here; Row and Column stay public and writable, so a handler can
    ''' change them after the object is built.
    ''' </summary>
    Public Sub New(ByVal intRow As Integer, ByVal intColumn As Integer)
        Row = intRow
        Column = intColumn
    End Sub
    ''' <summary>行</summary>
    Public Property Row As Integer
    ''' <summary>列</summary>
    Public Property Column As Integer
End Class

''' <summary>貼付開始前チェックのイベント引数</summary>
Public Class PasteCheckEventArgs
    Inherits EventArgs
    ''' <summary>貼付する行数</summary>
    Public Property PasteRows As Integer
    ''' <summary>貼付する列数</summary>
    Public Property PasteCols As Integer
    ''' <summary>True で貼付全体を中止する</summary>
    Public Property Cancel As Boolean
End Class

''' <summary>貼付前（全体）のイベント引数</summary>
Public Class PasteItemBeforeEventArgs
    Inherits EventArgs
    ''' <summary>貼付先の先頭行</summary>
    Public Property PasteRow As Integer
    ''' <summary>貼付先の先頭列</summary>
    Public Property PasteCol As Integer
End Class

''' <summary>貼付する項目ごとのチェックのイベント引数（PasteValue は書き換え可）</summary>
Public Class PasteItemCheckEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' PasteRow and PasteCol give the target cell for this one item. All four properties are
    ''' writable, so a handler can replace PasteValue or set Cancel before the object is handed
    ''' back.
    ''' </summary>
    Public Property PasteRow As Integer
    Public Property PasteCol As Integer
    Public Property PasteValue As String
    ''' <summary>True でこの項目を貼り付けない</summary>
    Public Property Cancel As Boolean
End Class

''' <summary>項目を貼り付けた後のイベント引数</summary>
Public Class PasteItemExecEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' Carries the same cell and value fields as PasteItemCheckEventArgs, plus the Kesseki flag, so
    ''' a handler can tell which cell now holds which text.
    ''' </summary>
    Public Property PasteRow As Integer
    Public Property PasteCol As Integer
    Public Property PasteValue As String
    ''' <summary>欠席として貼り付けたか</summary>
    Public Property Kesseki As Boolean
End Class

''' <summary>貼付終了後のイベント引数</summary>
Public Class PasteItemAfterEventArgs
    Inherits EventArgs
    ''' <summary>貼り付けた項目数</summary>
    Public Property PasteCount As Integer
End Class

''' <summary>キー動作が端で行き止まった時のイベント引数</summary>
Public Class CustomKeyActionEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' ActionName and Direction name the key action and the way it was moving. Row and Column give
    ''' the cell where that movement stopped.
    ''' </summary>
    Public Property ActionName As String
    Public Property Direction As ComSpread.移動方向
    Public Property Row As Integer
    Public Property Column As Integer
End Class

''' <summary>右クリックメニューを開く時のイベント引数</summary>
Public Class ContextMenuOpenEventArg
    Inherits EventArgs
    ''' <summary>
    ''' ContextMenu holds a ContextMenuStrip that a handler can edit before it is shown. Cancel is a
    ''' plain flag, and its effect is decided by the code that raises the event.
    ''' </summary>
    Public Property RowIndex As Integer
    Public Property ColumnIndex As Integer
    Public Property ContextMenu As ContextMenuStrip
    Public Property Cancel As Boolean
End Class

''' <summary>セルの書式定義（CustomCellSetText にまとめて渡す）</summary>
Public Class ComCellDefine
    ''' <summary>
    ''' A new definition keeps every property initializer: left and centre alignment, a 9 point
    ''' regular font, locked, no tab stop, empty colours, IME NoControl and WordWrap False.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>既存の定義を複写する</summary>
    Public Sub New(ByVal src As ComCellDefine)
        ' Copies all eleven properties one by one. Every property is a value type or a String, so
        ' later changes to the copy never reach src. A property added to the class must also be
        ' copied here, or copies fall back to its default. A src of Nothing throws at this first
        ' read.
        HorizontalAlignment = src.HorizontalAlignment
        VerticalAlignment = src.VerticalAlignment
        FontName = src.FontName
        FontSize = src.FontSize
        FontStyle = src.FontStyle
        Locked = src.Locked
        TabStop = src.TabStop
        BackColor = src.BackColor
        DefaultBackColor = src.DefaultBackColor
        ImeMode = src.ImeMode
        WordWrap = src.WordWrap
    End Sub
    Public Property HorizontalAlignment As FarPoint.Win.Spread.CellHorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
    Public Property VerticalAlignment As FarPoint.Win.Spread.CellVerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
    Public Property FontName As String = "ＭＳ ゴシック"
    Public Property FontSize As Single = 9
    Public Property FontStyle As FontStyle = FontStyle.Regular
    Public Property Locked As Boolean = True
    Public Property TabStop As Boolean = False
    ''' <summary>
    ''' Color.Empty reports IsEmpty and differs from every real colour, so "no colour set" can be
    ''' told apart from an explicit black or white.
    ''' </summary>
    Public Property BackColor As Color = Color.Empty
    Public Property DefaultBackColor As Color = Color.Empty
    Public Property ImeMode As ImeMode = ImeMode.NoControl
    Public Property WordWrap As Boolean
End Class
