Imports GrapeCity.ActiveReports.SectionReportModel

Partial Public Class R_SyokenGakki
    Inherits GrapeCity.ActiveReports.SectionReport

    Friend WithEvents PageHeader1 As PageHeader
    Friend WithEvents Detail1 As Detail
    Friend WithEvents PageFooter1 As PageFooter

    ''' <summary>
    ''' 帳票の部品を作る。ページ見出しに 帳票名・出力日・学期・クラスと列見出し（番号・氏名・学習・生活）、
    ''' 明細は一人一行（SyokenPrintData.GetPrintDataGaki の列に結ぶ）。
    ''' </summary>
    Private Sub InitializeComponent()
        Me.PageHeader1 = New PageHeader() With {.Name = "PageHeader1", .Height = 1.0!}
        Me.Detail1 = New Detail() With {.Name = "Detail1", .Height = 0.9!, .CanGrow = True}
        Me.PageFooter1 = New PageFooter() With {.Name = "PageFooter1", .Height = 0.2!}

        Me.PageHeader1.Controls.AddRange(New ARControl() {
            Fld("ReportName", 0, 0, 5.0!, 0.35!, "font-size: 14pt; font-weight: bold"),
            Fld("OutputDate", 5.2!, 0, 2.0!, 0.25!, "font-size: 9pt; text-align: right"),
            Fld("GakkiName", 0, 0.4!, 1.5!, 0.25!, "font-size: 11pt"),
            Fld("ClassName", 1.6!, 0.4!, 2.0!, 0.25!, "font-size: 11pt"),
            Cap("番号", 0, 0.45!), Cap("氏名", 0.45!, 1.35!), Cap("学習", 1.8!, 2.7!), Cap("生活", 4.5!, 2.7!)})

        Me.Detail1.Controls.AddRange(New ARControl() {
            Fld("Syuseki", 0, 0, 0.45!, 0.9!, "font-size: 10pt; text-align: center"),
            Fld("SeitoName", 0.45!, 0, 1.35!, 0.9!, "font-size: 10pt"),
            Fld("Gakusyu", 1.8!, 0, 2.7!, 0.9!, "font-size: 9pt"),
            Fld("Seikatsu", 4.5!, 0, 2.7!, 0.9!, "font-size: 9pt"),
            New Line() With {.Name = "LineBottom", .X1 = 0, .Y1 = 0.9!, .X2 = 7.2!, .Y2 = 0.9!}})
        ' 長い所見は行を伸ばして全部出す（下の罫線もその下へ）
        CType(Me.Detail1.Controls("txtGakusyu"), TextBox).CanGrow = True
        CType(Me.Detail1.Controls("txtSeikatsu"), TextBox).CanGrow = True

        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.Margins.Bottom = 0.5!
        Me.PrintWidth = 7.2!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
    End Sub

    ''' <summary>データ列に結ぶ欄</summary>
    Friend Shared Function Fld(ByVal strField As String, ByVal sngLeft As Single, ByVal sngTop As Single, ByVal sngWidth As Single, ByVal sngHeight As Single, ByVal strStyle As String) As TextBox
        Return New TextBox() With {.Name = "txt" & strField, .DataField = strField, .Left = sngLeft, .Top = sngTop, .Width = sngWidth, .Height = sngHeight, .Style = strStyle}
    End Function

    ''' <summary>列見出し（見出し行の下段）</summary>
    Private Shared Function Cap(ByVal strText As String, ByVal sngLeft As Single, ByVal sngWidth As Single) As Label
        Return New Label() With {.Name = "lbl" & strText, .Text = strText, .Left = sngLeft, .Top = 0.75!, .Width = sngWidth, .Height = 0.22!, .Style = "font-size: 10pt; font-weight: bold; text-align: center"}
    End Function

End Class
