Imports GrapeCity.ActiveReports.SectionReportModel

Partial Public Class R_Mimamori
    Inherits GrapeCity.ActiveReports.SectionReport

    '-----   レイアウト(インチ)   ----------
    ''' <summary>明細の列：名前(= GetPrintData の列名)、見出し、左端、幅</summary>
    Private Shared ReadOnly COLS As String() = {"TokoDate", "NenKumi", "Name", "comment", "Tag", "Sensei"}
    Private Shared ReadOnly TITLES As String() = {"日付", "年組", "氏名", "内容", "タグ", "先生"}
    Private Shared ReadOnly LEFTS As Single() = {0!, 1.35!, 1.95!, 3.05!, 5.75!, 6.55!}
    Private Shared ReadOnly WIDTHS As Single() = {1.35!, 0.6!, 1.1!, 2.7!, 0.8!, 0.95!}
    ''' <summary>明細１行の高さ</summary>
    Private Const ROW_H As Single = 0.5!
    ''' <summary>見出し行の上端と高さ</summary>
    Private Const TOP_HEAD As Single = 0.5!
    Private Const H_HEAD As Single = 0.25!

    Friend WithEvents PageHeader1 As PageHeader
    Friend WithEvents Detail1 As Detail
    Friend WithEvents PageFooter1 As PageFooter
    Friend lblTitle As Label
    Friend txtOutputDate As TextBox

    ''' <summary>
    ''' 帳票の部品を作る。ページヘッダーに 表題「みまもりノート」・出力日(OutputDate)・列見出し、
    ''' 明細に GetPrintData の各列を同じ名前の TextBox で置く。
    ''' </summary>
    Private Sub InitializeComponent()
        Me.PageHeader1 = New PageHeader() With {.Name = "PageHeader1", .Height = TOP_HEAD + H_HEAD}
        Me.Detail1 = New Detail() With {.Name = "Detail1", .Height = ROW_H}
        Me.PageFooter1 = New PageFooter() With {.Name = "PageFooter1", .Height = 0.2!}
        Me.lblTitle = New Label() With {.Name = "lblTitle", .Text = "みまもりノート", .Width = 4.0!, .Height = 0.35!, .Style = "font-size: 14pt; font-weight: bold"}
        Me.txtOutputDate = New TextBox() With {.Name = "OutputDate", .DataField = "OutputDate", .Left = 5.5!, .Width = 2.0!, .Height = 0.3!, .Style = "font-size: 9pt; text-align: right", .WordWrap = False}

        Dim head As New List(Of ARControl) From {Me.lblTitle, Me.txtOutputDate}
        Dim body As New List(Of ARControl)
        For i As Integer = 0 To COLS.Length - 1
            head.Add(New Label() With {.Name = "lbl" & COLS(i), .Text = TITLES(i), .Left = LEFTS(i), .Top = TOP_HEAD, .Width = WIDTHS(i), .Height = H_HEAD,
                                       .Style = "font-size: 9pt; text-align: center; background-color: LightGray"})
            body.Add(New TextBox() With {.Name = COLS(i), .DataField = COLS(i), .Left = LEFTS(i), .Width = WIDTHS(i), .Height = ROW_H, .Style = "font-size: 8pt"})
        Next
        body.Add(New Line() With {.Name = "lnDetail", .X1 = 0, .Y1 = ROW_H, .X2 = 7.5!, .Y2 = ROW_H})
        Me.PageHeader1.Controls.AddRange(head.ToArray)
        Me.Detail1.Controls.AddRange(body.ToArray)

        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267717!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.Margins.Left = 0.38! ' 幅 7.5 の明細が A4 縦（8.27）に収まる左右の余白
        Me.PageSettings.Margins.Right = 0.38!
        Me.PrintWidth = 7.5!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
    End Sub

End Class
