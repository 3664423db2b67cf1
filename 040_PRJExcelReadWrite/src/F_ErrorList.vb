''' <summary>
''' 読込の誤りの一覧（シート・セル・エラー内容）
''' </summary>
Public Class F_ErrorList
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>起動のされ方（校務支援はシート列を出さない）</summary>
    Public Enum Enum起動モード
        通常
        校務支援システム書出読込
    End Enum

    Friend WithEvents ErrorSpread As ErrorSpread

    ''' <summary>
    ''' The controls are built in code, and the only button is Close. A sheet is added before
    ''' Initialize, which fills it from the error rows and uses Mode to decide whether the sheet
    ''' column shows.
    ''' </summary>
    Public Sub New(ByVal Mode As Enum起動モード, ByVal lstError As List(Of Object()))
        MyBase.New()
        Me.Name = "F_ErrorList"
        Me.TitleString = "読込エラー一覧"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(720, 460)
        Me.ボタン = ボタン種類.閉じる
        ErrorSpread = New ErrorSpread With {.Name = "ErrorSpread", .Location = New Point(20, 45), .Size = New Size(680, 340)}
        ErrorSpread.Sheets.Add(New FarPoint.Win.Spread.SheetView())
        Me.Controls.Add(ErrorSpread)
        ErrorSpread.Initialize(Mode, lstError)
    End Sub
End Class
