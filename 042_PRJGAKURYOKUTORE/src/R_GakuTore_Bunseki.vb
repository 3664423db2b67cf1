Imports GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' 学力調査トレーニング診断シートの帳票（F_GakuBunseki.GetPrintData の1行＝児童1人の1教科）
''' 児童ごとに改ページし、教科ごとに A・B・合計と評価領域（5つ）の個人・学級平均・学年平均を出す
''' </summary>
Public Class R_GakuTore_Bunseki
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>問題（A・B）の見出し</summary>
    Public lblMondai As New Label With {.Name = "lblMondai", .Left = 0.6!, .Top = 0, .Width = 0.6!, .Height = 0.22!, .Style = "font-size: 7pt"}
    ''' <summary>到達率の見出し</summary>
    Public lblMTotatsu As New Label With {.Name = "lblMTotatsu", .Left = 0.6!, .Top = 0.88!, .Width = 0.6!, .Height = 0.22!, .Style = "font-size: 7pt"}

    Private Const H_ROW As Single = 0.22!
    Private Const W_COL As Single = 0.55!
    ''' <summary>
    ''' The group breaks on each change of strJidoId, and NewPage.Before puts each child on a new
    ''' page, so one child's rows must come next to each other.
    ''' </summary>
    Private WithEvents GroupHeader1 As New GroupHeader With {.Name = "GroupHeader1", .DataField = "strJidoId", .Height = 0.5!, .NewPage = GrapeCity.ActiveReports.SectionReportModel.NewPage.Before}
    ''' <summary>
    ''' Five rows: headings, 個人, 学級平均, 学年平均 and the individual 到達率 row.
    ''' </summary>
    Private WithEvents Detail As New Detail With {.Name = "Detail", .Height = H_ROW * 5}
    ''' <summary>
    ''' The footer has zero height and only closes each child's group.
    ''' </summary>
    Private WithEvents GroupFooter1 As New GroupFooter With {.Name = "GroupFooter1", .Height = 0}

    Public Sub New()
        MyBase.New()
        GroupHeader1.Controls.Add(New Label With {.Name = "lblTitle", .Text = "学力調査トレーニング　診断シート", .Left = 0, .Top = 0, .Width = 4, .Height = 0.3!, .Style = "font-size: 14pt; font-weight: bold"})
        GroupHeader1.Controls.Add(New TextBox With {.Name = "txtSeito", .DataField = "strSeito", .Left = 4.2!, .Top = 0.05!, .Width = 1.9!, .Height = 0.25!})
        GroupHeader1.Controls.Add(New TextBox With {.Name = "txtOutputDate", .DataField = "strOutputDate", .Left = 6.1!, .Top = 0.05!, .Width = 1.5!, .Height = 0.25!, .Style = "text-align: right"})
        Detail.Controls.Add(Cell("txtSubjectNm", "strSubjectNm", "", 0, 0, 0.6!, H_ROW))
        Detail.Controls.Add(lblMondai)
        ' lblMTotatsu sits at 0.88, which is 4 × H_ROW, the same row as the individual 到達率 cells.
        Detail.Controls.Add(lblMTotatsu)
        ' Index 0 is empty so the row index r is also the row position, with top = r × H_ROW.
        Dim strRows() As String = {"", "strKojin_", "strGHeikin_", "strNHeikin_"}
        Dim strRowNm() As String = {"", "個人", "学級平均", "学年平均"}
        Dim strCols() As String = {"A", "B", "G"}
        For c As Integer = 0 To 2
            ' Row 0 of each score column binds strA, strB or strG; e.g. c = 1 puts the B column at
            ' x = 1.75.
            Detail.Controls.Add(Cell("txt" & strCols(c), "str" & strCols(c), "", 1.2! + c * W_COL, 0, W_COL, H_ROW))
            For r As Integer = 1 To 3
                ' Field names join row prefix and column, e.g. strGHeikin_B in the 学級平均 row at top
                ' 0.44.
                Detail.Controls.Add(Cell("txt" & strRows(r) & strCols(c), strRows(r) & strCols(c), "", 1.2! + c * W_COL, r * H_ROW, W_COL, H_ROW))
            Next
            ' Only the individual row has a 到達率 cell (suffix T), at top 0.88.
            Detail.Controls.Add(Cell("txtKojin_" & strCols(c) & "T", "strKojin_" & strCols(c) & "T", "", 1.2! + c * W_COL, 4 * H_ROW, W_COL, H_ROW))
        Next
        For r As Integer = 1 To 3
            Detail.Controls.Add(Cell("lblRow" & r, Nothing, strRowNm(r), 0.6!, r * H_ROW, 0.6!, H_ROW))
        Next
        For k As Integer = 1 To 5
            ' Each of the five area columns is 0.88 wide; k = 5 starts at 3.0 + 4 × 0.88 = 6.52
            ' and ends at 7.4, inside PrintWidth 7.6.
            Dim x As Single = 3.0! + (k - 1) * W_COL * 1.6!
            ' Row 0 of each area column shows the area name from strKanten1 to strKanten5.
            Detail.Controls.Add(Cell("txtKanten" & k, "strKanten" & k, "", x, 0, W_COL * 1.6!, H_ROW))
            For r As Integer = 1 To 3
                Detail.Controls.Add(Cell("txt" & strRows(r) & "K" & k, strRows(r) & "K" & k, "", x, r * H_ROW, W_COL * 1.6!, H_ROW))
            Next
        Next
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.Margins.Left = 0.3!
        Me.PageSettings.Margins.Right = 0.3!
        ' 7.6 print width plus the two 0.3 margins is 8.2, within the A4 width.
        Me.PrintWidth = 7.6!
        Me.Sections.Add(GroupHeader1)
        Me.Sections.Add(Detail)
        Me.Sections.Add(GroupFooter1)
    End Sub

    ''' <summary>個人の到達率の 0（GetPrintData は入れていない教科も 0 にする）は、画面と Excel のグラフと同じく何も出さない</summary>
    Private Sub Detail_Format(sender As Object, e As EventArgs) Handles Detail.Format
        For Each c As String In {"A", "B", "G"}
            Dim t = CType(Detail.Controls("txtKojin_" & c & "T"), TextBox)
            ' Only text that is exactly "0" is blanked; a zero written in any other form is still
            ' printed.
            If t.Text = "0" Then t.Text = ""
        Next
    End Sub

    ''' <summary>表の1マス（幅に入らない観点名などは折り返し、下の行を下げる）</summary>
    Private Shared Function Cell(ByVal strName As String, ByVal strField As String, ByVal strText As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single) As TextBox
        Return New TextBox With {.Name = strName, .DataField = strField, .Text = strText, .Left = x, .Top = y, .Width = w, .Height = h,
                                 .Style = "font-size: 9pt; text-align: center", .CanGrow = True}
    End Function
End Class
