Imports System.ComponentModel
Imports JalvoRia.ExcelCreator.Xls
Imports XL = Microsoft.Office.Interop.Excel

''' <summary>
''' Excel 出力部品(XlsCreator の上)。書いたブックを閉じた後、UpdateWorkbook で Excel(相互運用の代替)のブックとして渡す。
''' </summary>
Public Class ComExcel
    Inherits XlsCreator

    ''' <summary>
    ''' ブックを保存して閉じた後に起きる(グラフ等を Excel の機能で整える)。終わると保存し直す。
    ''' </summary>
    Public Event UpdateWorkbook(ByVal xlsBook As XL.Workbook, ByVal AppParams() As Object)

    ''' <summary>UpdateWorkbook に渡す値</summary>
    Public Property AppParams As Object()
    Public Property ChangeNameAddressMode As Boolean
    Public Property ChangeRefSheetAddressMode As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal container As IContainer)
        MyBase.New(container)
    End Sub

    ''' <summary>
    ''' Path of the last opened book, saved so CloseBook can reopen it in Excel.
    ''' </summary>
    Private _FileName As String = String.Empty

    ''' <summary>既存のブックを開く(閉じる時に同じファイルへ保存)</summary>
    Public Overloads Function OpenBook(ByVal fileName As String) As Integer
        Return OpenBook(fileName, String.Empty)
    End Function

    ''' <summary>ブックを開く(templateName が空なら fileName 自身)</summary>
    Public Overloads Function OpenBook(ByVal fileName As String, ByVal templateName As String) As Integer
        _FileName = fileName
        Return MyBase.OpenBook(fileName, templateName)
    End Function

    Public Overloads Function OpenBook(ByVal fileName As String, ByVal templateName As String, ByVal password As String) As Integer
        _FileName = fileName
        Return MyBase.OpenBook(fileName, templateName, password)
    End Function

    ''' <summary>シートを1枚削除する</summary>
    Public Overloads Sub DeleteSheet(ByVal sheetNo As Integer)
        ' Deletes one sheet starting at sheetNo.
        MyBase.DeleteSheet(sheetNo, 1)
    End Sub

    ''' <summary>
    ''' セルの値(数字の文字は数値にして書く)
    ''' </summary>
    Public Property IntValue(ByVal address As String) As Object
        Get
            Return Me.Cell(address).Value
        End Get
        Set(value As Object)
            ' E.g. "12" is written as the number 12 while "abc", Nothing and DBNull are written
            ' unchanged.
            If value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso IsNumeric(value) Then
                Me.Cell(address).Value = CDbl(value)
            Else
                Me.Cell(address).Value = value
            End If
        End Set
    End Property

    ''' <summary>行・列(1 から)でセルに値を書く</summary>
    Public Sub SetValue(ByVal intRow As Integer, ByVal intCol As Integer, ByVal value As Object)
        ' Row and column are turned into an A1 address before the cell is read.
        Me.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCol)).Value = value
    End Sub

    ''' <summary>
    ''' ブックを閉じる。保存した時は UpdateWorkbook を起こして保存し直す。
    ''' </summary>
    Public Shadows Sub CloseBook(ByVal closeMode As Boolean)
        Dim strFile As String = _FileName
        MyBase.CloseBook(closeMode)
        ' Skipped when closing without saving, with no UpdateWorkbook handler, or when the file is
        ' missing; UpdateWorkbookEvent is the event's delegate.
        If Not closeMode OrElse UpdateWorkbookEvent Is Nothing OrElse String.IsNullOrEmpty(strFile) OrElse Not IO.File.Exists(strFile) Then Exit Sub
        ' A separate Excel instance opens the file only after the base has closed and written it.
        Dim app As New XL.Application()
        Dim wb As XL.Workbook = app.Workbooks.Open(strFile)
        Try
            RaiseEvent UpdateWorkbook(wb, AppParams)
            ' Saves only if the handlers return normally; Finally closes the book and quits Excel
            ' either way, then any exception propagates.
            wb.Save()
        Finally
            wb.Close()
            app.Quit()
        End Try
    End Sub
End Class

''' <summary>
''' 読込用の Excel 部品(行・列でセルを取る)
''' </summary>
Public Class ComExcelEx
    Inherits ComExcel

    ''' <summary>行・列(1 から)のセルの値(空のセルは空文字)</summary>
    Public Function CellEx(ByVal intRow As Integer, ByVal intCol As Integer) As Object
        Dim v As Object = Me.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCol)).Value
        ' A missing value becomes "" so callers need not test for Nothing.
        Return If(v, String.Empty)
    End Function
End Class

''' <summary>
''' Excel(相互運用の代替)でブックを開いて加工する部品の基底
''' </summary>
Public Class ExcelUtility
    Private _xlApp As XL.Application
    ''' <summary>開いているブック</summary>
    Protected _xlBook As XL.Workbook

    ''' <summary>ブックを開く</summary>
    Public Sub Open(ByVal strFile As String)
        ' Each Open starts its own Excel application, ended only by Close.
        _xlApp = New XL.Application()
        _xlBook = _xlApp.Workbooks.Open(strFile)
    End Sub

    ''' <summary>全シートの保護をパスワードで外す(Protect で掛け直す前に)</summary>
    Public Sub Locked(ByVal strPassword As String)
        For Each ws As XL.Worksheet In _xlBook.Worksheets
            ' Removes protection from each worksheet with the given password.
            ws.Unprotect(strPassword)
        Next
    End Sub

    ''' <summary>全シートをパスワードで保護する</summary>
    Public Sub Protect(ByVal strPassword As String, ByVal blnDrawingObjects As Boolean, ByVal blnContents As Boolean)
        For Each ws As XL.Worksheet In _xlBook.Worksheets
            ' Arguments go in order: password, DrawingObjects, Contents.
            ws.Protect(strPassword, blnDrawingObjects, blnContents)
        Next
    End Sub

    ''' <summary>ブックを保存する(開いたファイルへ)</summary>
    Public Sub Save(ByVal strFile As String)
        _xlBook.Save()
    End Sub

    ''' <summary>ブックを閉じる</summary>
    Public Sub Close()
        ' Each step is guarded and the fields are cleared, so a second Close does nothing.
        If _xlBook IsNot Nothing Then _xlBook.Close()
        If _xlApp IsNot Nothing Then _xlApp.Quit()
        _xlBook = Nothing
        _xlApp = Nothing
    End Sub
End Class
