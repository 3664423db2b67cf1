Imports GrapeCity.ActiveReports.SectionReportModel

Partial Public Class R_SyokenSeito
    Inherits GrapeCity.ActiveReports.SectionReport

    Friend WithEvents Detail1 As Detail

    ''' <summary>
    ''' 帳票の部品を作る。一人一ページ（明細の後で改ページ）：帳票名・出力日・児童（SeitoName）、
    ''' その下に学期 1〜3 ごとの 学期名・学習・生活（SyokenPrintData.GetPrintDataSeito の列に結ぶ）。
    ''' </summary>
    Private Sub InitializeComponent()
        Me.Detail1 = New Detail() With {.Name = "Detail1", .Height = 10.0!, .NewPage = NewPage.After}

        Dim ctls As New List(Of ARControl) From {
            R_SyokenGakki.Fld("ReportName", 0, 0, 5.0!, 0.35!, "font-size: 14pt; font-weight: bold"),
            R_SyokenGakki.Fld("OutputDate", 5.2!, 0, 2.0!, 0.25!, "font-size: 9pt; text-align: right"),
            R_SyokenGakki.Fld("SeitoName", 0, 0.45!, 7.2!, 0.3!, "font-size: 12pt")}
        For i As Integer = 1 To 3
            Dim sngTop As Single = 0.9! + (i - 1) * 3.0!
            ctls.Add(R_SyokenGakki.Fld("GakkiName" & i, 0, sngTop, 1.0!, 0.3!, "font-size: 11pt; font-weight: bold"))
            ctls.Add(New Label() With {.Name = "lblGakusyu" & i, .Text = "学習", .Left = 1.1!, .Top = sngTop, .Width = 3.0!, .Height = 0.25!, .Style = "font-size: 10pt; font-weight: bold"})
            ctls.Add(New Label() With {.Name = "lblSeikatsu" & i, .Text = "生活", .Left = 4.2!, .Top = sngTop, .Width = 3.0!, .Height = 0.25!, .Style = "font-size: 10pt; font-weight: bold"})
            For Each fld As TextBox In {R_SyokenGakki.Fld("Gakusyu" & i, 1.1!, sngTop + 0.3!, 3.0!, 2.6!, "font-size: 10pt"), R_SyokenGakki.Fld("Seikatsu" & i, 4.2!, sngTop + 0.3!, 3.0!, 2.6!, "font-size: 10pt")}
                fld.ShrinkToFit = True ' 欄に入らない所見は字を縮めて終わりまで出す（和文の行は ＭＳ ゴシック より高く、10pt で 18 行入らない）
                ctls.Add(fld)
            Next
            ctls.Add(New Line() With {.Name = "Line" & i, .X1 = 0, .Y1 = sngTop + 2.95!, .X2 = 7.2!, .Y2 = sngTop + 2.95!})
        Next
        Me.Detail1.Controls.AddRange(ctls.ToArray)

        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.Margins.Bottom = 0.5!
        Me.PrintWidth = 7.2!
        Me.Sections.Add(Me.Detail1)
    End Sub

End Class
