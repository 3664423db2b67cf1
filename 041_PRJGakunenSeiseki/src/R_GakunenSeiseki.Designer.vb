Imports GrapeCity.ActiveReports.SectionReportModel

Partial Public Class R_GakunenSeiseki
    Inherits GrapeCity.ActiveReports.SectionReport

    '-----   レイアウト(インチ)   ----------
    ''' <summary>表の左端の列(観点名)の幅</summary>
    Private Const W_TITLE As Single = 1.0!
    ''' <summary>学期・学年の1列の幅</summary>
    Private Const W_COL As Single = 0.4!
    ''' <summary>表の1行の高さ</summary>
    Private Const H_ROW As Single = 0.22!
    ''' <summary>グラフの上端(表の6行の下)</summary>
    Private Const TOP_GRAPH As Single = 1.55!
    ''' <summary>グラフ1段の高さ</summary>
    Private Const H_GRAPH As Single = 1.0!
    ''' <summary>達成率100の棒の高さ</summary>
    Friend Const H_BAR_MAX As Single = 0.7!

    Private WithEvents PageHeader As PageHeader
    Private WithEvents Detail As Detail
    Private WithEvents PageFooter As PageFooter
    Private lblTitle As Label
    Private txtSubject As TextBox
    Private txtNendo As TextBox
    Private lblPrintDate As Label

    ''' <summary>
    ''' 帳票の部品を作る。明細は GetPrintDataSet の1行：上に画面と同じ表（学年・学期の見出し、観点4行 × 学年6 × 学期 1,2,3,9）、
    ''' 下に観点ごとの棒グラフ（intValue の達成率、上に値）。
    ''' </summary>
    Private Sub InitializeComponent()
        Me.PageHeader = New PageHeader()
        Me.Detail = New Detail()
        Me.PageFooter = New PageFooter()
        Me.lblTitle = New Label() With {.Name = "lblTitle", .Left = 0, .Top = 0.05!, .Width = 4.5!, .Height = 0.3!, .Text = "成績推移シート【学年別】", .Style = "font-size: 14pt; font-weight: bold"}
        Me.txtSubject = New TextBox() With {.Name = "txtSubject", .DataField = "strTitle", .Left = 4.6!, .Top = 0.1!, .Width = 1.5!, .Height = 0.25!, .Style = "font-size: 11pt"}
        Me.txtNendo = New TextBox() With {.Name = "txtNendo", .DataField = "strNendo", .Left = 6.2!, .Top = 0.1!, .Width = 1.5!, .Height = 0.25!, .Style = "font-size: 11pt"}
        Me.lblPrintDate = New Label() With {.Name = "lblPrintDate", .Left = 8.6!, .Top = 0.1!, .Width = 2.0!, .Height = 0.2!, .Style = "font-size: 8.25pt; text-align: right"}
        Me.PageHeader.Controls.AddRange(New ARControl() {Me.lblTitle, Me.txtSubject, Me.txtNendo, Me.lblPrintDate})
        Me.PageHeader.Height = 0.45!
        Me.PageHeader.Name = "PageHeader"

        Dim ctls As New List(Of ARControl)
        Dim intTerms() As Integer = {1, 2, 3, 9}
        '表の見出し(行0 学年、行1 学期)
        ctls.Add(Cell("lblKantenHead", Nothing, "観点", 0, 0, W_TITLE, H_ROW * 2, "center"))
        For j As Integer = 1 To 6
            Dim x As Single = ColLeft(j, 0)
            ctls.Add(Cell("lblGakunen" & j, Nothing, StrConv(j.ToString, VbStrConv.Wide) & "年", x, 0, W_COL * 4, H_ROW, "center"))
            For k As Integer = 0 To 2
                ctls.Add(Cell("txtGaki" & j & (k + 1), "strGaki" & (k + 1), "", ColLeft(j, k), H_ROW, W_COL, H_ROW, "center"))
            Next
            ctls.Add(Cell("lblNen" & j, Nothing, "年", ColLeft(j, 3), H_ROW, W_COL, H_ROW, "center"))
        Next
        '表の値(行2～5)とグラフ
        For i As Integer = 1 To 4
            Dim y As Single = H_ROW * (i + 1)
            Dim yGraph As Single = TOP_GRAPH + (i - 1) * H_GRAPH
            ctls.Add(Cell("txtKanten" & i, "strKanten" & i, "", 0, y, W_TITLE, H_ROW, "left"))
            ctls.Add(Cell("txtGraphKanten" & i, "strKanten" & i, "", 0, yGraph + 0.35!, W_TITLE, H_ROW, "center"))
            For j As Integer = 1 To 6
                For k As Integer = 0 To 3
                    Dim strKey As String = i.ToString & j.ToString & intTerms(k).ToString
                    ctls.Add(Cell("txtHyoka" & strKey, "strHyoka" & strKey, "", ColLeft(j, k), y, W_COL, H_ROW, "right"))
                    ctls.Add(New TextBox() With {.Name = "txtValue" & strKey, .DataField = "intValue" & strKey, .Left = ColLeft(j, k), .Top = yGraph, .Width = W_COL, .Height = 0.18!, .Style = "font-size: 7pt; text-align: center"})
                    ctls.Add(New Shape() With {.Name = "shpGraph" & strKey, .Left = ColLeft(j, k) + 0.1!, .Top = yGraph + 0.18! + H_BAR_MAX, .Width = W_COL - 0.2!, .Height = 0, .BackColor = BarColor(k), .LineColor = BarColor(k)})
                Next
                ctls.Add(New Line() With {.Name = "linBase" & i & j, .X1 = ColLeft(j, 0) + 0.05!, .Y1 = yGraph + 0.18! + H_BAR_MAX, .X2 = ColLeft(j, 3) + W_COL - 0.05!, .Y2 = yGraph + 0.18! + H_BAR_MAX, .LineColor = Color.Gray})
            Next
        Next
        '表の罫線
        Dim sngRight As Single = ColLeft(6, 3) + W_COL
        For r As Integer = 0 To 6
            If r = 1 Then
                For j As Integer = 1 To 6
                    ctls.Add(New Line() With {.X1 = ColLeft(j, 0), .Y1 = H_ROW, .X2 = ColLeft(j, 3) + W_COL, .Y2 = H_ROW})
                Next
            Else
                ctls.Add(New Line() With {.X1 = 0, .Y1 = H_ROW * r, .X2 = sngRight, .Y2 = H_ROW * r})
            End If
        Next
        ctls.Add(New Line() With {.X1 = 0, .Y1 = 0, .X2 = 0, .Y2 = H_ROW * 6})
        For j As Integer = 1 To 6
            For k As Integer = 0 To 3
                ctls.Add(New Line() With {.X1 = ColLeft(j, k), .Y1 = If(k = 0, 0, H_ROW), .X2 = ColLeft(j, k), .Y2 = H_ROW * 6})
            Next
        Next
        ctls.Add(New Line() With {.X1 = sngRight, .Y1 = 0, .X2 = sngRight, .Y2 = H_ROW * 6})
        Me.Detail.Controls.AddRange(ctls.ToArray)
        Me.Detail.Height = TOP_GRAPH + H_GRAPH * 4
        Me.Detail.Name = "Detail"
        Me.PageFooter.Height = 0.2!
        Me.PageFooter.Name = "PageFooter"

        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267717!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.4!
        Me.PageSettings.Margins.Top = 0.4!
        Me.PageSettings.Margins.Bottom = 0.4!
        Me.PrintWidth = 10.7!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
    End Sub

    ''' <summary>学年 j(1～6)の k 番目(0～2 学期、3 学年)の列の左端</summary>
    Private Shared Function ColLeft(ByVal j As Integer, ByVal k As Integer) As Single
        Return W_TITLE + ((j - 1) * 4 + k) * W_COL
    End Function

    ''' <summary>棒の色(画面の棒と同じ：1～3学期、学年)</summary>
    Private Shared Function BarColor(ByVal k As Integer) As Color
        Return {Color.SkyBlue, Color.MediumSeaGreen, Color.Orange, Color.RoyalBlue}(k)
    End Function

    ''' <summary>表の1マス(列 DataField の値、無ければ Text)</summary>
    Private Shared Function Cell(ByVal strName As String, ByVal strField As String, ByVal strText As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal strAlign As String) As TextBox
        Return New TextBox() With {.Name = strName, .DataField = strField, .Text = strText, .Left = x, .Top = y, .Width = w, .Height = h,
                                   .VerticalAlignment = GrapeCity.ActiveReports.Document.Section.VerticalTextAlignment.Middle,
                                   .Style = "font-size: 9pt; text-align: " & strAlign}
    End Function

End Class
