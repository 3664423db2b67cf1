Imports GrapeCity.ActiveReports.SectionReportModel

Partial Public Class R_NenkanSui
    Inherits GrapeCity.ActiveReports.SectionReport

    '-----   レイアウト(インチ)   ----------
    ''' <summary>グラフ1枚の幅・高さ(840×600 の画像と同じ比)</summary>
    Private Const W_GRAPH As Single = 3.5!
    Private Const H_GRAPH As Single = 2.5!
    ''' <summary>右の列の左端</summary>
    Private Const X_RIGHT As Single = 3.8!
    ''' <summary>1段目のグラフの見出しの上端と、段の間隔(見出し+グラフ+余白)</summary>
    Private Const TOP_GRAPH As Single = 0.9!
    Private Const H_STEP As Single = 2.95!
    ''' <summary>教科名の見出しの高さ</summary>
    Private Const H_LABEL As Single = 0.25!

    Friend WithEvents Detail As Detail
    Friend txtReportName As TextBox
    Friend txtSeitoName As TextBox
    Friend txtOutputDate As TextBox
    Friend picHanrei As Picture

    ''' <summary>
    ''' 帳票の部品を作る。明細1件(児童1人)で1ページ：上に 帳票名・児童名・出力日、その下に
    ''' 教科ごとの見出し(lblSubject 教科コード)とグラフ(picSubject 教科コード)を Excel のシートと同じ並び
    ''' (国語・算数／社会・理科／英語・凡例)で置く。
    ''' </summary>
    Private Sub InitializeComponent()
        Me.Detail = New Detail() With {.Name = "Detail", .Height = TOP_GRAPH + H_STEP * 3, .NewPage = NewPage.After}
        Me.txtReportName = New TextBox() With {.Name = "txtReportName", .DataField = "ReportName", .Width = 4.5!, .Height = 0.35!, .Style = "font-size: 14pt; font-weight: bold", .WordWrap = False}
        Me.txtSeitoName = New TextBox() With {.Name = "txtSeitoName", .DataField = "SeitoName", .Left = 2.8!, .Top = 0.4!, .Width = 4.5!, .Height = 0.3!, .Style = "font-size: 11pt; text-align: right", .WordWrap = False}
        Me.txtOutputDate = New TextBox() With {.Name = "txtOutputDate", .DataField = "OutputDate", .Left = 5.3!, .Width = 2.0!, .Height = 0.25!, .Style = "font-size: 9pt; text-align: right", .WordWrap = False}
        Me.picHanrei = New Picture() With {.Name = "picHanrei", .Left = X_RIGHT + 0.3!, .Top = TOP_GRAPH + H_STEP * 2 + H_LABEL, .Width = 2.6!, .Height = 0.8!}

        Dim ctls As New List(Of ARControl) From {Me.txtReportName, Me.txtSeitoName, Me.txtOutputDate, Me.picHanrei}
        ' 国語・算数・社会・理科・英語の位置(列, 段)
        Dim places(,) As Integer = {{1, 0, 0}, {3, 1, 0}, {2, 0, 1}, {4, 1, 1}, {10, 0, 2}}
        For i As Integer = 0 To places.GetLength(0) - 1
            Dim x As Single = If(places(i, 1) = 0, 0!, X_RIGHT)
            Dim y As Single = TOP_GRAPH + H_STEP * places(i, 2)
            ctls.Add(New Label() With {.Name = "lblSubject" & places(i, 0), .Left = x, .Top = y, .Width = W_GRAPH, .Height = H_LABEL, .Style = "font-size: 11pt; text-align: center",
                                       .VerticalAlignment = GrapeCity.ActiveReports.Document.Section.VerticalTextAlignment.Middle})
            ctls.Add(New Picture() With {.Name = "picSubject" & places(i, 0), .Left = x, .Top = y + H_LABEL, .Width = W_GRAPH, .Height = H_GRAPH})
        Next
        Me.Detail.Controls.AddRange(ctls.ToArray)

        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267717!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.4!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.Margins.Bottom = 0.4!
        Me.PrintWidth = 7.3!
        Me.Sections.Add(Me.Detail)
    End Sub

End Class
