Imports GrapeCity.ActiveReports.SectionReportModel

Partial Public Class R_SindanTatsuB
    Inherits GrapeCity.ActiveReports.SectionReport

    '-----   レイアウト(インチ)   ----------
    ''' <summary>単元名の列の幅</summary>
    Private Const W_TANGEN As Single = 1.5!
    ''' <summary>学習の目標(ねらい)の列の幅</summary>
    Private Const W_NERAI As Single = 3.6!
    ''' <summary>数値の列の幅</summary>
    Private Const W_NUM As Single = 0.55!
    ''' <summary>見出し行・明細行の高さ</summary>
    Private Const H_ROW As Single = 0.22!
    Private Const H_DETAIL As Single = 0.42!
    ''' <summary>表の上端(見出し部)</summary>
    Private Const TOP_TABLE As Single = 0.75!

    Private WithEvents PageHeader As PageHeader
    Private WithEvents Detail As Detail
    Private WithEvents PageFooter As PageFooter
    Private lblPrintDate As Label

    ''' <summary>
    ''' 帳票の部品を作る。見出しに帳票名・児童名・教科（SubTitle）と表の見出し（観点名 Kanten1～5）、
    ''' 明細は GetPrintData の1行（単元名、ねらい、配点合計、得点、目標の得点、到達率、目標の到達率、観点別5列）。
    ''' </summary>
    Private Sub InitializeComponent()
        Me.PageHeader = New PageHeader()
        Me.Detail = New Detail()
        Me.PageFooter = New PageFooter()

        Dim hed As New List(Of ARControl)
        hed.Add(New TextBox() With {.Name = "txtReportName", .DataField = "ReportName", .Left = 0, .Top = 0, .Width = 5.0!, .Height = 0.3!, .Style = "font-size: 14pt; font-weight: bold"})
        hed.Add(New TextBox() With {.Name = "txtSeitoName", .DataField = "SeitoName", .Left = 5.2!, .Top = 0.05!, .Width = 4.0!, .Height = 0.25!, .Style = "font-size: 11pt"})
        Me.lblPrintDate = New Label() With {.Name = "lblPrintDate", .Left = 9.2!, .Top = 0.05!, .Width = 1.5!, .Height = 0.2!, .Style = "font-size: 8pt; text-align: right"}
        hed.Add(Me.lblPrintDate)
        hed.Add(New TextBox() With {.Name = "txtSubTitle", .DataField = "SubTitle", .Left = 0, .Top = 0.45!, .Width = 4.0!, .Height = 0.25!, .Style = "font-size: 10pt"})
        hed.Add(Cell("lblTangen", Nothing, "単元名", ColLeft(0), TOP_TABLE, W_TANGEN, H_ROW * 2))
        hed.Add(Cell("lblNerai", Nothing, "学習の目標(ねらい)", ColLeft(1), TOP_TABLE, W_NERAI, H_ROW * 2))
        Dim strHead() As String = {"配点合計", "自分の得点", "目標の得点", "到達率", "目標の到達率"}
        For i As Integer = 0 To 4
            hed.Add(Cell("lblHead" & (i + 1), Nothing, strHead(i), ColLeft(i + 2), TOP_TABLE, W_NUM, H_ROW * 2))
        Next
        hed.Add(Cell("lblKanten", Nothing, "観点別到達率", ColLeft(7), TOP_TABLE, W_NUM * 5, H_ROW))
        For i As Integer = 1 To 5
            hed.Add(Cell("txtKanten" & i, "Kanten" & i, "", ColLeft(6 + i), TOP_TABLE + H_ROW, W_NUM, H_ROW))
        Next
        hed.AddRange(Rules(TOP_TABLE, TOP_TABLE + H_ROW * 2, TOP_TABLE + H_ROW))
        hed.Add(New Line() With {.X1 = ColLeft(7), .Y1 = TOP_TABLE + H_ROW, .X2 = ColLeft(12), .Y2 = TOP_TABLE + H_ROW})
        Me.PageHeader.Controls.AddRange(hed.ToArray)
        Me.PageHeader.Height = TOP_TABLE + H_ROW * 2
        Me.PageHeader.Name = "PageHeader"

        Dim det As New List(Of ARControl)
        det.Add(Cell("txtTangenNm", "TangenNm", "", ColLeft(0), 0, W_TANGEN, H_DETAIL, "left"))
        det.Add(Cell("txtNerai", "Nerai", "", ColLeft(1), 0, W_NERAI, H_DETAIL, "left"))
        Dim strField() As String = {"Haiten", "Tokuten", "TokutenA", "Totatsu", "TotatsuA"}
        For i As Integer = 0 To 4
            det.Add(Cell("txt" & strField(i), strField(i), "", ColLeft(i + 2), 0, W_NUM, H_DETAIL, "right"))
        Next
        For i As Integer = 1 To 5
            det.Add(Cell("txtValue" & i, "Totatsu" & i, "", ColLeft(6 + i), 0, W_NUM, H_DETAIL))
            det.Add(New TextBox() With {.Name = "txtHyokaMoto" & i, .DataField = "HyokaMoto" & i, .Visible = False})
        Next
        det.Add(New TextBox() With {.Name = "txtPageLast", .DataField = "PageLast", .Visible = False})
        det.AddRange(Rules(0, H_DETAIL))
        Me.Detail.Controls.AddRange(det.ToArray)
        Me.Detail.Height = H_DETAIL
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

    ''' <summary>列 n(0 単元名、1 ねらい、2～6 数値、7～11 観点)の左端</summary>
    Private Shared Function ColLeft(ByVal n As Integer) As Single
        If n = 0 Then Return 0
        If n = 1 Then Return W_TANGEN
        Return W_TANGEN + W_NERAI + (n - 2) * W_NUM
    End Function

    ''' <summary>表の罫線：上端 y1・下端 y2 の横線と、列の境の縦線（yKanten を渡すと観点の列の間の縦線はそこから下：見出し「観点別…」は5列にまたがる）</summary>
    Private Shared Function Rules(ByVal y1 As Single, ByVal y2 As Single, Optional ByVal yKanten As Single = -1) As ARControl()
        Dim lst As New List(Of ARControl)
        lst.Add(New Line() With {.X1 = 0, .Y1 = y1, .X2 = ColLeft(12), .Y2 = y1})
        lst.Add(New Line() With {.X1 = 0, .Y1 = y2, .X2 = ColLeft(12), .Y2 = y2})
        For n As Integer = 0 To 12
            lst.Add(New Line() With {.X1 = ColLeft(n), .Y1 = If(yKanten >= 0 AndAlso n > 7 AndAlso n < 12, yKanten, y1), .X2 = ColLeft(n), .Y2 = y2})
        Next
        Return lst.ToArray
    End Function

    ''' <summary>表の1マス(列 DataField の値、無ければ Text)</summary>
    Private Shared Function Cell(ByVal strName As String, ByVal strField As String, ByVal strText As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, Optional ByVal strAlign As String = "center") As TextBox
        Return New TextBox() With {.Name = strName, .DataField = strField, .Text = strText, .Left = x, .Top = y, .Width = w, .Height = h,
                                   .VerticalAlignment = GrapeCity.ActiveReports.Document.Section.VerticalTextAlignment.Middle,
                                   .Style = "font-size: 8pt; text-align: " & strAlign}
    End Function

End Class
