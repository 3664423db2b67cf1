Imports GrapeCity.ActiveReports.SectionReportModel

Partial Public Class R_ClassGakuryoku2020
    Inherits GrapeCity.ActiveReports.SectionReport

    Private PageHeader As PageHeader
    Private WithEvents Detail As Detail

    ''' <summary>
    ''' 帳票の部品を作る（R_ClassGakuryoku と同じ見出しと明細で、チャートの列は無い）
    ''' </summary>
    Private Sub InitializeComponent()
        Me.PageHeader = New PageHeader() With {.Name = "PageHeader", .Height = 0.75!}
        Me.PageHeader.Controls.AddRange(R_ClassGakuryoku.見出しの部品(4.5!).ToArray())
        Me.Detail = New Detail() With {.Name = "Detail"}
        Me.Detail.Controls.AddRange(R_ClassGakuryoku.明細の部品(4.5!).ToArray())
        Me.Detail.Height = 2.2!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.Margins.Left = 0.4!
        Me.PageSettings.Margins.Right = 0.4!
        Me.PrintWidth = 10.8!
    End Sub

End Class
