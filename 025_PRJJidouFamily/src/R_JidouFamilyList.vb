Imports GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' 家庭情報のリスト帳票の共通部分（F_JidouFamily.GetPrintDataGaki の表を 1 児童 1 行で印刷する）。
''' ページ見出しに題名・学級名・出力日と列見出し、明細に列 DataField の値と罫線。
''' </summary>
Public MustInherit Class R_JidouFamilyList
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>明細 1 行の高さ(インチ)</summary>
    Private Const H_ROW As Single = 0.3!

    ''' <summary>
    ''' The constructor creates these sections and adds them to Sections last, in header, detail,
    ''' footer order.
    ''' </summary>
    Protected WithEvents PageHeader As PageHeader
    Protected WithEvents Detail As Detail
    Protected WithEvents PageFooter As PageFooter

    ''' <summary>
    ''' 帳票の部品を作る
    ''' </summary>
    ''' <param name="strTitle">題名</param>
    ''' <param name="cols">列（見出し, DataField, 幅(インチ), 文字の寄せ）</param>
    Protected Sub New(ByVal strTitle As String, ByVal cols As (Header As String, Field As String, Width As Single, Align As String)())
        MyBase.New()
        ' The 0.75 height holds the title band from 0 to 0.3 and the heading row from 0.45 to 0.45
        ' + H_ROW = 0.75.
        Me.PageHeader = New PageHeader() With {.Name = "PageHeader", .Height = 0.75!}
        Me.Detail = New Detail() With {.Name = "Detail", .Height = H_ROW}
        Me.PageFooter = New PageFooter() With {.Name = "PageFooter", .Height = 0.2!}

        ' This is the total table width, and the output date box ends at this edge. With widths
        ' summing to 10.75, the box starts at 8.25.
        Dim sngWidth As Single = cols.Sum(Function(c) c.Width)
        Me.PageHeader.Controls.AddRange(New ARControl() {
            New Label() With {.Name = "lblTitle", .Text = strTitle, .Left = 0, .Top = 0, .Width = 3.0!, .Height = 0.3!, .Style = "font-size: 14pt; font-weight: bold"},
            New TextBox() With {.Name = "txtClassName", .DataField = "ClassName", .Left = 3.2!, .Top = 0.05!, .Width = 2.0!, .Height = 0.25!, .Style = "font-size: 11pt"},
            New TextBox() With {.Name = "txtOutputDate", .DataField = "OutputDate", .Left = sngWidth - 2.5!, .Top = 0.1!, .Width = 2.5!, .Height = 0.2!, .Style = "font-size: 9pt; text-align: right"}})

        ' x is the running left edge of each column; after the loop it equals the table width.
        Dim x As Single = 0
        For Each c In cols
            Me.PageHeader.Controls.Add(New Label() With {.Name = "lbl" & c.Field, .Text = c.Header, .Left = x, .Top = 0.45!, .Width = c.Width, .Height = H_ROW, .Style = "font-size: 9pt; text-align: center; background-color: #F5F0DC"})
            ' The text box is inset 0.03 on each side and 0.05 from the top so values clear the
            ' rule lines.
            Me.Detail.Controls.Add(New TextBox() With {.Name = "txt" & c.Field, .DataField = c.Field, .Left = x + 0.03!, .Top = 0.05!, .Width = c.Width - 0.06!, .Height = H_ROW - 0.05!, .Style = "font-size: 9pt; text-align: " & c.Align})
            ' Each column draws only its left rule in both bands; the right edge is closed after
            ' the loop.
            Me.PageHeader.Controls.Add(New Line() With {.X1 = x, .Y1 = 0.45!, .X2 = x, .Y2 = 0.45! + H_ROW})
            Me.Detail.Controls.Add(New Line() With {.X1 = x, .Y1 = 0, .X2 = x, .Y2 = H_ROW})
            x += c.Width
        Next
        Me.PageHeader.Controls.AddRange(New ARControl() {
            New Line() With {.X1 = x, .Y1 = 0.45!, .X2 = x, .Y2 = 0.45! + H_ROW},
            New Line() With {.X1 = 0, .Y1 = 0.45!, .X2 = x, .Y2 = 0.45!},
            New Line() With {.X1 = 0, .Y1 = 0.45! + H_ROW, .X2 = x, .Y2 = 0.45! + H_ROW}})
        ' Detail rows draw a bottom rule but no top one, so the first row's top is the heading
        ' row's bottom rule.
        Me.Detail.Controls.AddRange(New ARControl() {
            New Line() With {.X1 = x, .Y1 = 0, .X2 = x, .Y2 = H_ROW},
            New Line() With {.X1 = 0, .Y1 = H_ROW, .X2 = x, .Y2 = H_ROW}})

        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        ' PaperWidth and PaperHeight are portrait A4 inches. In landscape the printable width is
        ' 11.69 - 0.5 - 0.4, about 10.79, which the widest lists at 10.75 fit.
        Me.PageSettings.PaperWidth = 8.267717!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.4!
        Me.PageSettings.Margins.Top = 0.4!
        Me.PageSettings.Margins.Bottom = 0.4!
        ' The print width matches the table, so the date box's right edge lines up with the last
        ' column.
        Me.PrintWidth = x
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
    End Sub

End Class
