Imports System.Drawing.Printing

''' <summary>
''' 一覧(FpSpread)の印刷設定の画面。用紙と向きを選ばせ、印刷の直前に RequestHeaderFooterString で
''' ヘッダー/フッターの文字を呼出元に作らせてから印刷する。
''' </summary>
Public Class ComPrintSettei
    Inherits ComHimaSubFormA

    ''' <summary>印刷の直前(HeaderString/FooterString を設定させる)</summary>
    Public Event RequestHeaderFooterString(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' The paper and orientation buttons sit in separate panels, so each group is mutually
    ''' exclusive on its own.
    ''' </summary>
    Private ReadOnly rdbA4 As ComRadioButton
    Private ReadOnly rdbB5 As ComRadioButton
    Private ReadOnly rdbA3 As ComRadioButton
    Private ReadOnly rdbTate As ComRadioButton
    Private ReadOnly rdbYoko As ComRadioButton

    ''' <summary>印刷する一覧</summary>
    Public Property FpSpread As FarPoint.Win.Spread.FpSpread
    Public Property HeaderString As String = String.Empty
    Public Property FooterString As String = String.Empty
    ''' <summary>印刷物の題名</summary>
    Public Property Title As String = String.Empty
    ''' <summary>設定を区別する画面名</summary>
    Public Property FormName As String = String.Empty

    Public Sub New()
        MyBase.New()
        Me.TitleString = "印刷の設定"
        Me.ClientSize = New Size(360, 230)
        Dim pnlPaper As New ComHimaSubPanel With {.Title = "用紙", .Location = New Point(10, 48), .Size = New Size(160, 110)}
        rdbA4 = New ComRadioButton With {.Text = "A4", .Location = New Point(15, 30), .AutoSize = True, .Checked = True}
        rdbB5 = New ComRadioButton With {.Text = "B5", .Location = New Point(15, 55), .AutoSize = True}
        rdbA3 = New ComRadioButton With {.Text = "A3", .Location = New Point(15, 80), .AutoSize = True}
        pnlPaper.Controls.AddRange(New Control() {rdbA4, rdbB5, rdbA3})
        Dim pnlMuki As New ComHimaSubPanel With {.Title = "向き", .Location = New Point(185, 48), .Size = New Size(160, 110)}
        rdbTate = New ComRadioButton With {.Text = "縦", .Location = New Point(15, 30), .AutoSize = True}
        rdbYoko = New ComRadioButton With {.Text = "横", .Location = New Point(15, 55), .AutoSize = True, .Checked = True}
        pnlMuki.Controls.AddRange(New Control() {rdbTate, rdbYoko})
        Me.Controls.AddRange(New Control() {pnlPaper, pnlMuki})
        ' btnOK comes from the base form and is relabelled as the print button.
        btnOK.Caption = "印刷"
    End Sub

    ''' <summary>選んでいる用紙</summary>
    Public Property PaperKind As PaperKind
        Get
            ' B5 and A3 are checked first. Any other state reads as A4.
            If rdbB5.Checked Then Return PaperKind.B5
            If rdbA3.Checked Then Return PaperKind.A3
            Return PaperKind.A4
        End Get
        Set(value As PaperKind)
            ' Setting any kind other than B5 or A3 selects A4.
            rdbB5.Checked = value = PaperKind.B5
            rdbA3.Checked = value = PaperKind.A3
            rdbA4.Checked = Not rdbB5.Checked AndAlso Not rdbA3.Checked
        End Set
    End Property

    ''' <summary>
    ''' ヘッダー/フッターを作らせて印刷する
    ''' </summary>
    Protected Overrides Function OnOkButton() As Boolean
        ' Without a spread, this returns True without raising the event or printing.
        If FpSpread Is Nothing Then Return True
        ' Raised before the strings are read, so handlers can fill HeaderString and FooterString
        ' for this print.
        RaiseEvent RequestHeaderFooterString(Me, EventArgs.Empty)
        Dim sheet = FpSpread.ActiveSheet
        ' A new PrintInfo is created when the sheet has none, so the settings below always have a
        ' target.
        If sheet.PrintInfo Is Nothing Then sheet.PrintInfo = New FarPoint.Win.Spread.PrintInfo()
        Dim pi = sheet.PrintInfo
        Dim ps As New PrinterSettings
        If PrinterSettings.InstalledPrinters.Count = 0 Then
            ' プリンターの無い機械では用紙を選ばず印刷プレビューを出す
            pi.Preview = True
        Else
            ' Uses the first paper size of the default printer settings whose Kind matches the
            ' selection. If none matches, PaperSize keeps its previous value.
            For Each sz As PaperSize In ps.PaperSizes
                If sz.Kind = Me.PaperKind Then pi.PaperSize = sz : Exit For
            Next
        End If
        pi.Orientation = If(rdbYoko.Checked, FarPoint.Win.Spread.PrintOrientation.Landscape, FarPoint.Win.Spread.PrintOrientation.Portrait)
        ' An empty HeaderString falls back to Title as the header.
        pi.Header = If(HeaderString = String.Empty, Title, HeaderString)
        pi.Footer = FooterString
        FpSpread.PrintSheet(sheet)
        Return True
    End Function
End Class
